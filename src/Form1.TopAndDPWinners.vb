' Reads out the players in ListView1 ranked by the whole-number score in sub-item 2, then the
' strings held in list, and separately deletes confirmed players before rewriting the save file
' from the rows that remain. The ranking handler copies the rows into a private ListView and
' counts how many players share each score. It then walks the scores from high to low to give
' dense places, and speaks every player whose place is within the TopNumPlayers setting, marking
' shared scores as ties. The delete handler removes each confirmed selected row and updates the
' first column header with the new count. It then writes every remaining row through EncryptSpin
' into MasterMind.rbu in the startup folder, one line per row.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Speaks the ranking first and then the list entries, calling Delay with TalkDelay after each
    ''' spoken line; a failure in the ranking does not stop the list part from running.
    ''' </summary>
    Private Sub ListTopAndDPWinnersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListTopAndDPWinnersToolStripMenuItem.Click
        ' The settings are copied into fields on every click, so a changed TalkDelay takes effect
        ' the next time the list is read out.
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay
        TopNumPlayers = My.Settings.TopNumPlayers
        ' With no rows nothing is spoken at all, not even the list entries, because both the
        ' ranking and the list part sit in the Else.
        If ListView1.Items.Count = 0 Then
            Dim message As String = "No players in the list!"
            Dim caption As String = "Players not found!"
            MessageBox.Show(message, caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ' At most one of the five blocks below runs, chosen by the setting's value; they
            ' differ only in how many places are kept and, for 1, the singular wording. A value
            ' outside 1 to 5 speaks no ranking and goes straight to the list part.
            If My.Settings.TopNumPlayers = 3 Then
                DapiSpeak("The Top " & My.Settings.TopNumPlayers & " Winners are... ", 5000)
                Delay(TalkDelay)
                Try
                    ' scores holds every player's score, sortView holds copies of the rows that
                    ' are used up one by one as scores are matched, and scoreCounts maps each
                    ' score to how many players have it, which later decides the tie marking.
                    Dim scores As New ArrayList()
                    Dim sortView As New ListView()
                    Dim scoreCounts As New Dictionary(Of Integer, Integer)()
                    For Each itm As ListViewItem In ListView1.Items
                        ' CInt throws for an empty or non-numeric score, and the Catch reports it
                        ' after the opening line has already been spoken.
                        scores.Add(CInt(itm.SubItems(2).Text))
                        ' A ListViewItem can belong to only one ListView, so a clone is added;
                        ' removing copies from sortView later leaves ListView1 untouched.
                        sortView.Items.Add(itm.Clone())
                        If scoreCounts.ContainsKey(CInt(itm.SubItems(2).Text)) Then
                            Dim count As Integer = scoreCounts(CInt(itm.SubItems(2).Text))
                            count += 1
                            scoreCounts(CInt(itm.SubItems(2).Text)) = count
                        Else
                            scoreCounts.Add(CInt(itm.SubItems(2).Text), 1)
                        End If
                    Next
                    ' Sort followed by Reverse gives the scores from highest to lowest, so 10, 7,
                    ' 10, 5 becomes 10, 10, 7, 5.
                    scores.Sort()
                    scores.Reverse()
                    Dim lastScore As Integer = 0
                    Dim place As Integer = 0
                    Dim winners As New List(Of String)()
                    For i As Integer = 0 To scores.Count - 1
                        ' Finds a remaining player whose score (sub-item 2) is this score. If no
                        ' item matches, found is Nothing and the next line throws into the Catch.
                        Dim found As ListViewItem = FindScoreRow(sortView, 2, scores(i))
                        ' Removing the matched copy makes the next equal score find a different
                        ' player, so two players on 10 are both named rather than the same one
                        ' twice.
                        sortView.Items.RemoveAt(found.Index)
                        ' Places are dense: the place rises by one only when the score changes, so
                        ' 10, 10, 7, 5 get places 1, 1, 2, 3. The place = 0 test lets the first
                        ' score open place 1 even when that score equals the starting lastScore of
                        ' 0.
                        If place = 0 Or lastScore <> CInt(scores(i)) Then
                            lastScore = CInt(scores(i))
                            place += 1
                        End If
                        ' Every player whose place is 1 to 3 is kept, so ties can make the list
                        ' longer than three names; with 10, 10, 7, 5 all four players are kept,
                        ' two of them at place 1.
                        If place = 1 Then
                            winners.Add(found.SubItems(0).Text & " = " & found.SubItems(2).Text)
                        End If
                        If place = 2 Then
                            winners.Add(found.SubItems(0).Text & " = " & found.SubItems(2).Text)
                        End If
                        If place = 3 Then
                            winners.Add(found.SubItems(0).Text & " = " & found.SubItems(2).Text)
                        End If
                    Next
                    ' Each entry is split back at "=" to recover the score for the tie lookup; a
                    ' player name that itself contains "=" would put part of the name in parts(1),
                    ' and CInt on that lands in the Catch.
                    For Each winner As String In winners
                        Dim parts() As String = winner.Split("="c)
                        Dim ties As Integer = scoreCounts(CInt(parts(1).Trim()))
                        ' A count above one means another player has the same score, and since
                        ' every player with a kept score is kept, that tied partner is always
                        ' spoken too, also with "tie".
                        If ties > 1 Then
                            DapiSpeak(winner & "  tie", 5000)
                            Delay(TalkDelay)
                        Else
                            DapiSpeak(winner, 5000)
                            Delay(TalkDelay)
                        End If
                    Next
                    DapiSpeak("** End of List **", 5000)
                    Delay(1)
                Catch ex As Exception
                    ' Any failure in the block, from a bad score to FindScoreRow returning
                    ' Nothing, ends this ranking here with names already spoken left as they are;
                    ' the list part below still runs.
                    MessageBox.Show("Error reading file." & ex.Message)
                End Try
            End If
            ' Same steps as the three-place block, keeping places 1 to 4.
            If My.Settings.TopNumPlayers = 4 Then
                DapiSpeak("The Top " & My.Settings.TopNumPlayers & " Winners are... ", 5000)
                Delay(TalkDelay)
                Try
                    Dim scores As New ArrayList()
                    Dim sortView As New ListView()
                    Dim scoreCounts As New Dictionary(Of Integer, Integer)()
                    For Each itm As ListViewItem In ListView1.Items
                        scores.Add(CInt(itm.SubItems(2).Text))
                        sortView.Items.Add(itm.Clone())
                        If scoreCounts.ContainsKey(CInt(itm.SubItems(2).Text)) Then
                            Dim count As Integer = scoreCounts(CInt(itm.SubItems(2).Text))
                            count += 1
                            scoreCounts(CInt(itm.SubItems(2).Text)) = count
                        Else
                            scoreCounts.Add(CInt(itm.SubItems(2).Text), 1)
                        End If
                    Next
                    scores.Sort()
                    scores.Reverse()
                    Dim lastScore As Integer = 0
                    Dim place As Integer = 0
                    Dim winners As New List(Of String)()
                    For i As Integer = 0 To scores.Count - 1
                        Dim found As ListViewItem = FindScoreRow(sortView, 2, scores(i))
                        sortView.Items.RemoveAt(found.Index)
                        If place = 0 Or lastScore <> CInt(scores(i)) Then
                            lastScore = CInt(scores(i))
                            place += 1
                        End If
                        If place = 1 Then
                            winners.Add(found.SubItems(0).Text & " = " & found.SubItems(2).Text)
                        End If
                        If place = 2 Then
                            winners.Add(found.SubItems(0).Text & " = " & found.SubItems(2).Text)
                        End If
                        If place = 3 Then
                            winners.Add(found.SubItems(0).Text & " = " & found.SubItems(2).Text)
                        End If
                        If place = 4 Then
                            winners.Add(found.SubItems(0).Text & " = " & found.SubItems(2).Text)
                        End If
                    Next
                    For Each winner As String In winners
                        Dim parts() As String = winner.Split("="c)
                        Dim ties As Integer = scoreCounts(CInt(parts(1).Trim()))
                        If ties > 1 Then
                            DapiSpeak(winner & "  tie", 5000)
                            Delay(TalkDelay)
                        Else
                            DapiSpeak(winner, 5000)
                            Delay(TalkDelay)
                        End If
                    Next
                    DapiSpeak("** End of List **", 5000)
                    Delay(1)
                Catch ex As Exception
                    MessageBox.Show("Error reading file." & ex.Message)
                End Try
            End If
            ' Same steps again, keeping places 1 to 5.
            If My.Settings.TopNumPlayers = 5 Then
                DapiSpeak("The Top " & My.Settings.TopNumPlayers & " Winners are... ", 5000)
                Delay(TalkDelay)
                Try
                    Dim scores As New ArrayList()
                    Dim sortView As New ListView()
                    Dim scoreCounts As New Dictionary(Of Integer, Integer)()
                    For Each itm As ListViewItem In ListView1.Items
                        scores.Add(CInt(itm.SubItems(2).Text))
                        sortView.Items.Add(itm.Clone())
                        If scoreCounts.ContainsKey(CInt(itm.SubItems(2).Text)) Then
                            Dim count As Integer = scoreCounts(CInt(itm.SubItems(2).Text))
                            count += 1
                            scoreCounts(CInt(itm.SubItems(2).Text)) = count
                        Else
                            scoreCounts.Add(CInt(itm.SubItems(2).Text), 1)
                        End If
                    Next
                    scores.Sort()
                    scores.Reverse()
                    Dim lastScore As Integer = 0
                    Dim place As Integer = 0
                    Dim winners As New List(Of String)()
                    For i As Integer = 0 To scores.Count - 1
                        Dim found As ListViewItem = FindScoreRow(sortView, 2, scores(i))
                        sortView.Items.RemoveAt(found.Index)
                        If place = 0 Or lastScore <> CInt(scores(i)) Then
                            lastScore = CInt(scores(i))
                            place += 1
                        End If
                        If place = 1 Then
                            winners.Add(found.SubItems(0).Text & " = " & found.SubItems(2).Text)
                        End If
                        If place = 2 Then
                            winners.Add(found.SubItems(0).Text & " = " & found.SubItems(2).Text)
                        End If
                        If place = 3 Then
                            winners.Add(found.SubItems(0).Text & " = " & found.SubItems(2).Text)
                        End If
                        If place = 4 Then
                            winners.Add(found.SubItems(0).Text & " = " & found.SubItems(2).Text)
                        End If
                        If place = 5 Then
                            winners.Add(found.SubItems(0).Text & " = " & found.SubItems(2).Text)
                        End If
                    Next
                    For Each winner As String In winners
                        Dim parts() As String = winner.Split("="c)
                        Dim ties As Integer = scoreCounts(CInt(parts(1).Trim()))
                        If ties > 1 Then
                            DapiSpeak(winner & "  tie", 5000)
                            Delay(TalkDelay)
                        Else
                            DapiSpeak(winner, 5000)
                            Delay(TalkDelay)
                        End If
                    Next
                    DapiSpeak("** End of List **", 5000)
                    Delay(1)
                Catch ex As Exception
                    MessageBox.Show("Error reading file." & ex.Message)
                End Try
            End If
            ' Same steps, keeping places 1 and 2; with scores 9, 9, 9, 4 all four players are
            ' named, the three on 9 each with "tie" and the one on 4 at place 2.
            If My.Settings.TopNumPlayers = 2 Then
                DapiSpeak("The Top " & My.Settings.TopNumPlayers & " Winners are... ", 5000)
                Delay(TalkDelay)
                Try
                    Dim scores As New ArrayList()
                    Dim sortView As New ListView()
                    Dim scoreCounts As New Dictionary(Of Integer, Integer)()
                    For Each itm As ListViewItem In ListView1.Items
                        scores.Add(CInt(itm.SubItems(2).Text))
                        sortView.Items.Add(itm.Clone())
                        If scoreCounts.ContainsKey(CInt(itm.SubItems(2).Text)) Then
                            Dim count As Integer = scoreCounts(CInt(itm.SubItems(2).Text))
                            count += 1
                            scoreCounts(CInt(itm.SubItems(2).Text)) = count
                        Else
                            scoreCounts.Add(CInt(itm.SubItems(2).Text), 1)
                        End If
                    Next
                    scores.Sort()
                    scores.Reverse()
                    Dim lastScore As Integer = 0
                    Dim place As Integer = 0
                    Dim winners As New List(Of String)()
                    For i As Integer = 0 To scores.Count - 1
                        Dim found As ListViewItem = FindScoreRow(sortView, 2, scores(i))
                        sortView.Items.RemoveAt(found.Index)
                        If place = 0 Or lastScore <> CInt(scores(i)) Then
                            lastScore = CInt(scores(i))
                            place += 1
                        End If
                        If place = 1 Then
                            winners.Add(found.SubItems(0).Text & " = " & found.SubItems(2).Text)
                        End If
                        If place = 2 Then
                            winners.Add(found.SubItems(0).Text & " = " & found.SubItems(2).Text)
                        End If
                    Next
                    For Each winner As String In winners
                        Dim parts() As String = winner.Split("="c)
                        Dim ties As Integer = scoreCounts(CInt(parts(1).Trim()))
                        If ties > 1 Then
                            DapiSpeak(winner & "  tie", 5000)
                            Delay(TalkDelay)
                        Else
                            DapiSpeak(winner, 5000)
                            Delay(TalkDelay)
                        End If
                    Next
                    DapiSpeak("** End of List **", 5000)
                    Delay(1)
                Catch ex As Exception
                    MessageBox.Show("Error reading file." & ex.Message)
                End Try
            End If
            ' Same steps with only place 1 kept, so every player sharing the highest score is
            ' named, each marked as a tie when there is more than one.
            If My.Settings.TopNumPlayers = 1 Then
                DapiSpeak("The Top " & My.Settings.TopNumPlayers & " Winner is... ", 5000)
                Delay(TalkDelay)
                Try
                    Dim scores As New ArrayList()
                    Dim sortView As New ListView()
                    Dim scoreCounts As New Dictionary(Of Integer, Integer)()
                    For Each itm As ListViewItem In ListView1.Items
                        scores.Add(CInt(itm.SubItems(2).Text))
                        sortView.Items.Add(itm.Clone())
                        If scoreCounts.ContainsKey(CInt(itm.SubItems(2).Text)) Then
                            Dim count As Integer = scoreCounts(CInt(itm.SubItems(2).Text))
                            count += 1
                            scoreCounts(CInt(itm.SubItems(2).Text)) = count
                        Else
                            scoreCounts.Add(CInt(itm.SubItems(2).Text), 1)
                        End If
                    Next
                    scores.Sort()
                    scores.Reverse()
                    Dim lastScore As Integer = 0
                    Dim place As Integer = 0
                    Dim winners As New List(Of String)()
                    For i As Integer = 0 To scores.Count - 1
                        Dim found As ListViewItem = FindScoreRow(sortView, 2, scores(i))
                        sortView.Items.RemoveAt(found.Index)
                        If place = 0 Or lastScore <> CInt(scores(i)) Then
                            lastScore = CInt(scores(i))
                            place += 1
                        End If
                        If place = 1 Then
                            winners.Add(found.SubItems(0).Text & " = " & found.SubItems(2).Text)
                        End If
                    Next
                    For Each winner As String In winners
                        Dim parts() As String = winner.Split("="c)
                        Dim ties As Integer = scoreCounts(CInt(parts(1).Trim()))
                        If ties > 1 Then
                            DapiSpeak(winner & "  tie", 5000)
                            Delay(TalkDelay)
                        Else
                            DapiSpeak(winner, 5000)
                            Delay(TalkDelay)
                        End If
                    Next
                    DapiSpeak("** End of List **", 5000)
                    Delay(1)
                Catch ex As Exception
                    MessageBox.Show("Error reading file." & ex.Message)
                End Try
            End If
            ' This part runs after whichever ranking block ran, whether that block finished or
            ' went to its Catch.
            If list.count = 0 Then
                Dim message As String = "No players have been called!"
                Dim caption As String = "Players not found!"
                MessageBox.Show(message, caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                DapiSpeak("The DP Winners are... ", 5000)
                Delay(TalkDelay)
                For Each entry As String In list
                    ' Only the text before the first "|" of each entry is spoken; an entry with no
                    ' "|" yields a one-element array and is spoken whole.
                    Dim parts() As String = entry.Split("|"c)
                    DapiSpeak(parts(0), 5000)
                    Delay(TalkDelay)
                Next
                DapiSpeak("** End of List **", 5000)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation of each selected row, removes the confirmed ones, and then rewrites
    ''' the save file from all rows left in ListView1.
    ''' </summary>
    Private Sub DeletePlayerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeletePlayerToolStripMenuItem.Click
        ' The warning does not leave the method: with nothing selected the loop below does
        ' nothing, but the header and the save file are still rewritten.
        If ListView1.SelectedItems.Count < 1 Then
            Dim message As String = "No player is selected to delete!"
            Dim caption As String = "No Selected Player!"
            MessageBox.Show(message, caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        For Each itm As ListViewItem In ListView1.SelectedItems
            Dim message As String = "Are you sure you want to delete " & itm.Text & "?"
            Dim caption As String = "Delete Player?"
            Dim result As DialogResult
            result = MessageBox.Show(message, caption, _
            MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question)
            If result = DialogResult.Yes Then
                ' The removed item's Text is still readable after Remove, so the spoken message
                ' names the player who was just deleted.
                itm.Remove()
                DapiSpeak("x " & itm.Text & " has been deleted from the game x", 5000)
            End If
        Next
        ' The header shows the number of rows left after deletion, for example "Players 7" once
        ' one of eight rows is removed.
        ListView1.Columns(0).Text = "Players " & ListView1.Items.Count
        Try
            Dim sw As StreamWriter
            ' CreateText truncates any existing file, so a failure further down leaves only what
            ' was written before it.
            sw = File.CreateText(Application.StartupPath & "\MasterMind.rbu")
            Dim strLine As String = ""
            Dim strEncrypted As String = ""
            Dim i As Integer
            For i = 0 To ListView1.Items.Count - 1
                Dim itm As ListViewItem = ListView1.Items(i)
                ' Each row must have sub-items 0 to 10, otherwise an exception goes to the Catch;
                ' all eleven are joined with "|" plus a trailing "|", so values A to K become
                ' "A|B|C|D|E|F|G|H|I|J|K|" before EncryptSpin.
                strLine = (itm.SubItems(0).Text & "|" & itm.SubItems(1).Text & "|" & itm.SubItems(2).Text & "|" & itm.SubItems(3).Text & "|" & itm.SubItems(4).Text & "|" & itm.SubItems(5).Text & "|" & itm.SubItems(6).Text & "|" & itm.SubItems(7).Text & "|" & itm.SubItems(8).Text & "|" & itm.SubItems(9).Text & "|" & itm.SubItems(10).Text & "|")
                strEncrypted = EncryptSpin(strLine)
                ' Rows are written in their current display order, one EncryptSpin result per
                ' line, so the file mirrors ListView1 exactly after the deletions.
                sw.WriteLine(strEncrypted)
            Next i
            sw.Close()
        Catch ex As Exception
            ' A failure while writing is only shown to the user; rows already written stay in the
            ' file and the deleted rows stay gone from ListView1.
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
