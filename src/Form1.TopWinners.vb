' Announces the leaders of the player list aloud when the menu item is clicked, reading each
' player's name from column 0 and numeric score from column 2 of ListView1. The TopNumPlayers
' setting sets how many rank levels are announced, and each value from 1 to 5 has its own copy of
' the same pipeline. That pipeline speaks a header, copies and tallies the rows, sorts the scores
' from high to low, gathers every row within the first N distinct scores, then speaks each
' gathered row with a tie marker when its score is shared. Spoken lines go through DapiSpeak and
' are followed by Delay with the TalkDelay setting. An exception inside a pipeline is caught and
' shown in a message box, and the announcement stops at that point.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Sort List by most correct and rank scores"


    ''' <summary>
    ''' Only setting values 1 through 5 match one of the five blocks below; any other value reloads
    ''' the settings and returns without speaking or showing anything.
    ''' </summary>
    Private Sub ListTopWinnersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListTopWinnersToolStripMenuItem.Click
        ' Settings are reread on every click, so a TalkDelay changed since the last run is the
        ' value passed to every Delay call below.
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay
        TopNumPlayers = My.Settings.TopNumPlayers

        ' An empty list gets a warning box instead of an announcement, so the ranking loops never
        ' run with no rows.
        If ListView1.Items.Count = 0 Then
            Dim msg1 As String
            Dim caption1 As String
            msg1 = "No players in the list!"
            caption1 = "Players not found!"
            MessageBox.Show(msg1, caption1, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Dim text As String
            ' The 3-winner block; the 4, 5, 2 and 1 blocks below repeat it with more or fewer rank
            ' checks, so a change to the ranking logic has to be made in all five.
            If My.Settings.TopNumPlayers = 3 Then
                text = "The Top " & My.Settings.TopNumPlayers & " Winners are... "
                ' The header is spoken before the Try, so it is heard even when reading the scores
                ' then fails.
                DapiSpeak(text, 5000)
                Delay(TalkDelay)

                Try
                    ' Ranks holds every score as an Integer, sortView holds clones of the rows so
                    ' removals during lookup never touch ListView1, and WinnerDictionary maps each
                    ' score to how many players have it.
                    Dim Ranks As New ArrayList
                    Dim sortView As New ListView
                    Dim WinnerDictionary As New Dictionary(Of Integer, Integer)

                    For Each li As ListViewItem In ListView1.Items
                        ' CInt throws on a score cell that is not numeric, which sends control to
                        ' the Catch below.
                        Ranks.Add(CInt(li.SubItems(2).Text))
                        sortView.Items.Add(li.Clone)

                        ' Counting players per score: for scores 10, 8, 8, 5 this ends as 10→1,
                        ' 8→2, 5→1, and a count above 1 is what later marks a spoken line as a
                        ' tie.
                        If WinnerDictionary.ContainsKey(CInt(li.SubItems(2).Text)) Then
                            Dim winnertally As Integer = WinnerDictionary(CInt(li.SubItems(2).Text))
                            winnertally += 1
                            WinnerDictionary(CInt(li.SubItems(2).Text)) = winnertally
                        Else
                            WinnerDictionary.Add(CInt(li.SubItems(2).Text), 1)
                        End If
                    Next
                    

                    ' Sort then Reverse gives descending order, so the highest score is read first
                    ' and equal scores sit next to each other.
                    Ranks.Sort()
                    Ranks.Reverse()

                    Dim iCount As Integer = 0
                    ' The first score always opens rank 1, even a highest score of 0.
                    Dim CurrentRank As Integer = 0

                    Dim WinnersList As New List(Of String)
                    For i As Integer = 0 To Ranks.Count - 1
                        ' Each score, in descending order, is matched back to a row of the copy;
                        ' removing that row means the next occurrence of the same score is looked
                        ' up among the remaining rows, so tied players are not matched to the same
                        ' row twice.
                        Dim lv As ListViewItem = FindScoreRow(sortView, 2, Ranks(i))
                        sortView.Items.RemoveAt(lv.Index)

                        ' iCount is a dense rank that rises only when the score differs from the
                        ' previous one: for 10, 8, 8, 5 the ranks are 1, 2, 2, 3.
                        If iCount = 0 Or Not CurrentRank = CInt(Ranks(i)) Then
                            CurrentRank = CInt(Ranks(i))
                            iCount += 1
                        End If

                        ' Every row ranked 1 to 3 is kept, so ties can make the list longer than
                        ' three players: for 10, 9, 9, 8, 7 the first four rows are kept and 7 is
                        ' dropped, though the loop still walks all scores.
                        If (iCount = 1) Then
                            ' Entries are built as name, " = ", score; the announcement loop
                            ' depends on this layout to split the score back out.
                            WinnersList.Add(lv.SubItems(0).Text & " = " & lv.SubItems(2).Text)
                        End If

                        If (iCount = 2) Then
                            WinnersList.Add(lv.SubItems(0).Text & " = " & lv.SubItems(2).Text)
                        End If

                        If (iCount = 3) Then
                            WinnersList.Add(lv.SubItems(0).Text & " = " & lv.SubItems(2).Text)
                        End If
                    Next

                    For Each wnr As String In WinnersList
                        ' Splitting on the equals sign leaves the score with a leading space in
                        ' words(1); for "Ann = 8" Trim gives "8" and CInt gives the key 8 for
                        ' WinnerDictionary.
                        Dim words As String() = wnr.Split(New Char() {"="c})

                        Dim tally = WinnerDictionary(CInt(words(1).Trim()))
                        ' A shared score, such as two players on 8, adds the tie marker to each of
                        ' those players' lines; a unique score is spoken unchanged.
                        If (tally > 1) Then
                            text = wnr & "  tie"
                            DapiSpeak(text, 5000)
                            Delay(TalkDelay)
                        Else
                            DapiSpeak(wnr, 5000)
                            Delay(TalkDelay)
                        End If
                    Next

                    ' The closing line is the only spoken line in the block with no Delay after
                    ' it.
                    text = "** End of List **"
                    DapiSpeak(text, 5000)
                Catch ex As Exception
                    ' An exception from parsing, row lookup or speech ends the block here, and any
                    ' gathered entries not yet spoken are never announced.
                    MessageBox.Show("Error reading file." & ex.Message)
                End Try
            End If


            ' The 4-winner block, the same as the one above except that rows ranked 1 through 4
            ' are kept.
            If My.Settings.TopNumPlayers = 4 Then
                text = "The Top " & My.Settings.TopNumPlayers & " Winners are... "
                DapiSpeak(text, 5000)
                Delay(TalkDelay)

                Try
                    Dim Ranks As New ArrayList
                    Dim sortView As New ListView
                    Dim WinnerDictionary As New Dictionary(Of Integer, Integer)

                    For Each li As ListViewItem In ListView1.Items
                        Ranks.Add(CInt(li.SubItems(2).Text))
                        sortView.Items.Add(li.Clone)

                        If WinnerDictionary.ContainsKey(CInt(li.SubItems(2).Text)) Then
                            Dim winnertally As Integer = WinnerDictionary(CInt(li.SubItems(2).Text))
                            winnertally += 1
                            WinnerDictionary(CInt(li.SubItems(2).Text)) = winnertally
                        Else
                            WinnerDictionary.Add(CInt(li.SubItems(2).Text), 1)
                        End If
                    Next


                    Ranks.Sort()
                    Ranks.Reverse()

                    Dim iCount As Integer = 0
                    Dim CurrentRank As Integer = 0

                    Dim WinnersList As New List(Of String)
                    For i As Integer = 0 To Ranks.Count - 1
                        Dim lv As ListViewItem = FindScoreRow(sortView, 2, Ranks(i))
                        sortView.Items.RemoveAt(lv.Index)

                        If iCount = 0 Or Not CurrentRank = CInt(Ranks(i)) Then
                            CurrentRank = CInt(Ranks(i))
                            iCount += 1
                        End If

                        If (iCount = 1) Then
                            WinnersList.Add(lv.SubItems(0).Text & " = " & lv.SubItems(2).Text)
                        End If

                        If (iCount = 2) Then
                            WinnersList.Add(lv.SubItems(0).Text & " = " & lv.SubItems(2).Text)
                        End If

                        If (iCount = 3) Then
                            WinnersList.Add(lv.SubItems(0).Text & " = " & lv.SubItems(2).Text)
                        End If

                        ' The extra check for a fourth distinct score: with scores 10, 9, 8, 7, 6
                        ' the rows scoring 10 down to 7 are kept.
                        If (iCount = 4) Then
                            WinnersList.Add(lv.SubItems(0).Text & " = " & lv.SubItems(2).Text)
                        End If
                    Next

                    For Each wnr As String In WinnersList
                        Dim words As String() = wnr.Split(New Char() {"="c})

                        Dim tally = WinnerDictionary(CInt(words(1).Trim()))
                        If (tally > 1) Then
                            text = wnr & "  tie"
                            DapiSpeak(text, 5000)
                            Delay(TalkDelay)
                        Else
                            DapiSpeak(wnr, 5000)
                            Delay(TalkDelay)
                        End If
                    Next

                    text = "** End of List **"
                    DapiSpeak(text, 5000)
                Catch ex As Exception
                    MessageBox.Show("Error reading file." & ex.Message)
                End Try
            End If

            ' The 5-winner block keeps every row within the first five distinct scores.
            If My.Settings.TopNumPlayers = 5 Then
                text = "The Top " & My.Settings.TopNumPlayers & " Winners are... "
                DapiSpeak(text, 5000)
                Delay(TalkDelay)

                Try
                    Dim Ranks As New ArrayList
                    Dim sortView As New ListView
                    Dim WinnerDictionary As New Dictionary(Of Integer, Integer)

                    For Each li As ListViewItem In ListView1.Items
                        Ranks.Add(CInt(li.SubItems(2).Text))
                        sortView.Items.Add(li.Clone)
                        If WinnerDictionary.ContainsKey(CInt(li.SubItems(2).Text)) Then
                            Dim winnertally As Integer = WinnerDictionary(CInt(li.SubItems(2).Text))
                            winnertally += 1
                            WinnerDictionary(CInt(li.SubItems(2).Text)) = winnertally
                        Else
                            WinnerDictionary.Add(CInt(li.SubItems(2).Text), 1)
                        End If
                    Next

                    Ranks.Sort()
                    Ranks.Reverse()

                    Dim iCount As Integer = 0
                    Dim CurrentRank As Integer = 0

                    Dim WinnersList As New List(Of String)
                    For i As Integer = 0 To Ranks.Count - 1
                        Dim lv As ListViewItem = FindScoreRow(sortView, 2, Ranks(i))
                        sortView.Items.RemoveAt(lv.Index)

                        If iCount = 0 Or Not CurrentRank = CInt(Ranks(i)) Then
                            CurrentRank = CInt(Ranks(i))
                            iCount += 1
                        End If
                        If (iCount = 1) Then
                            WinnersList.Add(lv.SubItems(0).Text & " = " & lv.SubItems(2).Text)
                        End If

                        If (iCount = 2) Then
                            WinnersList.Add(lv.SubItems(0).Text & " = " & lv.SubItems(2).Text)
                        End If

                        If (iCount = 3) Then
                            WinnersList.Add(lv.SubItems(0).Text & " = " & lv.SubItems(2).Text)
                        End If

                        If (iCount = 4) Then
                            WinnersList.Add(lv.SubItems(0).Text & " = " & lv.SubItems(2).Text)
                        End If

                        ' Scores 10, 10, 9, 8, 7, 6, 5 give ranks 1, 1, 2, 3, 4, 5, 6, so six
                        ' players are announced and only the 5 is left out.
                        If (iCount = 5) Then
                            WinnersList.Add(lv.SubItems(0).Text & " = " & lv.SubItems(2).Text)
                        End If
                    Next

                    For Each wnr As String In WinnersList
                        Dim words As String() = wnr.Split(New Char() {"="c})

                        Dim tally = WinnerDictionary(CInt(words(1).Trim()))
                        If (tally > 1) Then
                            text = wnr & "  tie"
                            DapiSpeak(text, 5000)
                            Delay(TalkDelay)
                        Else
                            DapiSpeak(wnr, 5000)
                            Delay(TalkDelay)
                        End If
                    Next

                    text = "** End of List **"
                    DapiSpeak(text, 5000)
                Catch ex As Exception
                    MessageBox.Show("Error reading file." & ex.Message)
                End Try
            End If

            ' The 2-winner block comes after the 5 block, but each block tests a different value,
            ' so their order does not change which one runs.
            If My.Settings.TopNumPlayers = 2 Then
                text = "The Top " & My.Settings.TopNumPlayers & " Winners are... "
                DapiSpeak(text, 5000)
                Delay(TalkDelay)

                Try
                    Dim Ranks As New ArrayList
                    Dim sortView As New ListView
                    Dim WinnerDictionary As New Dictionary(Of Integer, Integer)

                    For Each li As ListViewItem In ListView1.Items
                        Ranks.Add(CInt(li.SubItems(2).Text))
                        sortView.Items.Add(li.Clone)

                        If WinnerDictionary.ContainsKey(CInt(li.SubItems(2).Text)) Then
                            Dim winnertally As Integer = WinnerDictionary(CInt(li.SubItems(2).Text))
                            winnertally += 1
                            WinnerDictionary(CInt(li.SubItems(2).Text)) = winnertally
                        Else
                            WinnerDictionary.Add(CInt(li.SubItems(2).Text), 1)
                        End If
                    Next

                    Ranks.Sort()
                    Ranks.Reverse()

                    Dim iCount As Integer = 0
                    Dim CurrentRank As Integer = 0

                    Dim WinnersList As New List(Of String)
                    For i As Integer = 0 To Ranks.Count - 1
                        Dim lv As ListViewItem = FindScoreRow(sortView, 2, Ranks(i))
                        sortView.Items.RemoveAt(lv.Index)

                        If iCount = 0 Or Not CurrentRank = CInt(Ranks(i)) Then
                            CurrentRank = CInt(Ranks(i))
                            iCount += 1
                        End If
                        If (iCount = 1) Then
                            WinnersList.Add(lv.SubItems(0).Text & " = " & lv.SubItems(2).Text)
                        End If

                        ' For 10, 9, 9, 8 this keeps the player on 10 and both players on 9, and
                        ' both 9s are later spoken with the tie marker.
                        If (iCount = 2) Then
                            WinnersList.Add(lv.SubItems(0).Text & " = " & lv.SubItems(2).Text)
                        End If

                    Next

                    For Each wnr As String In WinnersList
                        Dim words As String() = wnr.Split(New Char() {"="c})

                        Dim tally = WinnerDictionary(CInt(words(1).Trim()))
                        If (tally > 1) Then
                            text = wnr & "  tie"
                            DapiSpeak(text, 5000)
                            Delay(TalkDelay)
                        Else
                            DapiSpeak(wnr, 5000)
                            Delay(TalkDelay)
                        End If
                    Next

                    text = "** End of List **"
                    DapiSpeak(text, 5000)

                Catch ex As Exception
                    MessageBox.Show("Error reading file." & ex.Message)
                End Try
            End If

            ' The 1-winner block uses a singular header and keeps only the rows that share the
            ' highest score.
            If My.Settings.TopNumPlayers = 1 Then
                text = "The Top " & My.Settings.TopNumPlayers & " Winner is... "
                DapiSpeak(text, 5000)
                Delay(TalkDelay)

                Try
                    Dim Ranks As New ArrayList
                    Dim sortView As New ListView
                    Dim WinnerDictionary As New Dictionary(Of Integer, Integer)

                    For Each li As ListViewItem In ListView1.Items
                        Ranks.Add(CInt(li.SubItems(2).Text))
                        sortView.Items.Add(li.Clone)

                        If WinnerDictionary.ContainsKey(CInt(li.SubItems(2).Text)) Then
                            Dim winnertally As Integer = WinnerDictionary(CInt(li.SubItems(2).Text))
                            winnertally += 1
                            WinnerDictionary(CInt(li.SubItems(2).Text)) = winnertally
                        Else
                            WinnerDictionary.Add(CInt(li.SubItems(2).Text), 1)
                        End If
                    Next


                    Ranks.Sort()
                    Ranks.Reverse()

                    Dim iCount As Integer = 0
                    Dim CurrentRank As Integer = 0

                    Dim WinnersList As New List(Of String)
                    For i As Integer = 0 To Ranks.Count - 1
                        Dim lv As ListViewItem = FindScoreRow(sortView, 2, Ranks(i))
                        sortView.Items.RemoveAt(lv.Index)

                        If iCount = 0 Or Not CurrentRank = CInt(Ranks(i)) Then
                            CurrentRank = CInt(Ranks(i))
                            iCount += 1
                        End If
                        ' When several players share the top score each one is added, so more than
                        ' one name can follow the singular header, each marked as a tie.
                        If (iCount = 1) Then
                            WinnersList.Add(lv.SubItems(0).Text & " = " & lv.SubItems(2).Text)
                        End If
                    Next

                    For Each wnr As String In WinnersList
                        Dim words As String() = wnr.Split(New Char() {"="c})

                        Dim tally = WinnerDictionary(CInt(words(1).Trim()))
                        If (tally > 1) Then
                            text = wnr & "  tie"
                            DapiSpeak(text, 5000)
                            Delay(TalkDelay)
                        Else
                            DapiSpeak(wnr, 5000)
                            Delay(TalkDelay)
                        End If
                    Next

                    text = "** End of List **"
                    DapiSpeak(text, 5000)

                Catch ex As Exception
                    ' Every block reports errors with the same message text, so the box alone does
                    ' not show which block failed.
                    MessageBox.Show("Error reading file." & ex.Message)
                End Try
            End If

        End If
    End Sub
#End Region
End Class
