' Gathers each player's round results from chat text, updates the player grid, saves it to disk
' and drives the host's spoken and private-message announcements. CheckSends and CheckSends2 load
' the chat text through DapiGetText into RichTextBox1 and search it for each player's "ESP from
' <name>: SpinSend|" reply. They decrypt the reply with DecryptSpin, copy its fields into that
' player's ListView1 row and set column 9 to True. They then hand off to CheckAllSent or
' CheckAllSent2, which call AddScores to encrypt every row into MasterMind.rbu beside the
' executable. btnListLevels reads that file back, so the level list reflects only what AddScores
' last wrote.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the newest reply from each player and accepts it only if the row is still unmarked,
    ''' the reply has at least 9 fields, and its round (field 2) and last character (field 8) match
    ''' the row's columns 3 and 10. Ends with the spoken roll call in CheckAllSent.
    ''' </summary>
    Public Sub CheckSends()

        ' The delay settings are reloaded on each call, so a changed setting takes effect on the
        ' next check.
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay

        ' With no rows there is nothing to match, so the method stops before fetching any chat
        ' text.
        If ListView1.Items.Count = 0 Then
            Dim message As String
            Dim title As String
            message = "No players in the list!"
            title = "Players not found!"
            MessageBox.Show(message, title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' create buffer
        Dim buffer As String = New String(vbNullChar, 32678)
        ' get text from VirtualZ

        RichTextBox1.Text = DapiGetText(buffer, Len(buffer), 5000)

        ' Each row is matched on its own, so one player's rejected reply does not affect the
        ' others.
        For x = 0 To ListView1.Items.Count - 1

            ' The prefix contains the player name from column 0, so a line only matches the player
            ' whose name follows "ESP from ".
            Dim ESPMessage As String = "ESP from " & ListView1.Items(x).SubItems(0).Text & ": SpinSend|"
            'Loop through lines in reverse until ESPMessage is found
            For i = RichTextBox1.Lines.Length - 1 To 0 Step -1

                ' The scan runs from the last line backwards, so the newest reply is found first.
                ' Every Exit For below ends the search for that player, so an older reply is never
                ' tried, even when the newest one is rejected.
                Dim line As String = RichTextBox1.Lines(i)
                'Exit For If Username Is Found Before Reaching Any Other Prompts
                If line.StartsWith(ESPMessage) Then
                    'Get ESP Message
                    Dim SpinSend As String() = line.Substring(ESPMessage.Length).Split("|")

                    ' SpinSend(0) is the encrypted payload up to the next "|" after the prefix.
                    ' ESPMessage is reused to hold the decrypted text.
                    ESPMessage = DecryptSpin(SpinSend(0))
                    ' A decrypted reply with fewer than 9 fields is rejected below. Fields 0 to 7
                    ' map to columns 1 to 8 and field 8 maps to column 10, the same layout the spin
                    ' is sent in.
                    Dim ResultsSend As String() = ESPMessage.Split("|")

                    Dim lv As ListViewItem
                    lv = ListView1.Items(x)

                    ' Convert.ToBoolean needs column 9 to read "True" or "False". A row that is
                    ' already marked keeps its values, so a later or repeated reply cannot
                    ' overwrite it.
                    If Convert.ToBoolean(lv.SubItems(9).Text) = True Then
                        Exit For
                    End If

                    ' This length check comes before any reads of ResultsSend(2) and
                    ' ResultsSend(8), so short input cannot index past the array.
                    If ResultsSend.Length < 9 Then
                        Exit For
                    End If

                    ' A reply carrying a different round than column 3 is treated as belonging to
                    ' another round and is ignored.
                    If ResultsSend(2) <> lv.SubItems(3).Text Then
                        Exit For
                    End If

                    ' Field 8 must equal column 10, which the resend handlers fill from
                    ' My.Settings.LastCharacter, so a reply built from an older spin is rejected.
                    If ResultsSend(8) <> lv.SubItems(10).Text Then
                        Exit For
                    End If

                    lv.SubItems(1).Text = ResultsSend(0)
                    lv.SubItems(2).Text = ResultsSend(1)
                    lv.SubItems(3).Text = ResultsSend(2)
                    lv.SubItems(4).Text = ResultsSend(3)
                    lv.SubItems(5).Text = ResultsSend(4) 'Score
                    lv.SubItems(6).Text = ResultsSend(5)
                    lv.SubItems(7).Text = ResultsSend(6) 'Next Spin
                    lv.SubItems(8).Text = ResultsSend(7)

                    ' A "Y" in column 8 advances the level. The text "3" += 1 becomes 4 through
                    ' late-bound arithmetic, so column 1 becomes "4", column 4 is reset to 32
                    ' sixes, and column 7 gets a new spin generated for level 4.
                    If ListView1.Items(x).SubItems(8).Text = "Y" Then
                        ListView1.Items(x).SubItems(1).Text += 1
                        ListView1.Items(x).SubItems(4).Text = "66666666666666666666666666666666"
                        ListView1.Items(x).SubItems(7).Text = GenerateHosterSpin(ListView1.Items(x).SubItems(1).Text)
                    End If

                    ' Assigning the Boolean stores the text "True". This is the form
                    ' Convert.ToBoolean reads back in the later checks.
                    lv.SubItems(9).Text = True
                    Exit For
                End If
            Next
        Next

        ' Runs once after all rows are processed, whether or not any reply was accepted.
        CheckAllSent()

    End Sub
    ''' <summary>
    ''' Applies the same matching and acceptance rules as CheckSends, but finishes through
    ''' CheckAllSent2, which does not speak a roll call of missing players.
    ''' </summary>
    Public Sub CheckSends2()

        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay

        If ListView1.Items.Count = 0 Then
            Dim message As String
            Dim title As String
            message = "No players in the list!"
            title = "Players not found!"
            MessageBox.Show(message, title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' create buffer
        Dim buffer As String = New String(vbNullChar, 32678)
        ' get text from VirtualZ

        RichTextBox1.Text = DapiGetText(buffer, Len(buffer), 5000)

        For x = 0 To ListView1.Items.Count - 1

            Dim ESPMessage As String = "ESP from " & ListView1.Items(x).SubItems(0).Text & ": SpinSend|"
            'Loop through lines in reverse until ESPMessage is found
            For i = RichTextBox1.Lines.Length - 1 To 0 Step -1

                Dim line As String = RichTextBox1.Lines(i)
                'Exit For If Username Is Found Before Reaching Any Other Prompts
                If line.StartsWith(ESPMessage) Then
                    'Get ESP Message
                    Dim SpinSend As String() = line.Substring(ESPMessage.Length).Split("|")

                    ESPMessage = DecryptSpin(SpinSend(0))
                    Dim ResultsSend As String() = ESPMessage.Split("|")

                    Dim lv As ListViewItem
                    lv = ListView1.Items(x)

                    If Convert.ToBoolean(lv.SubItems(9).Text) = True Then
                        Exit For
                    End If

                    If ResultsSend.Length < 9 Then
                        Exit For
                    End If

                    If ResultsSend(2) <> lv.SubItems(3).Text Then
                        Exit For
                    End If

                    If ResultsSend(8) <> lv.SubItems(10).Text Then
                        Exit For
                    End If

                    lv.SubItems(1).Text = ResultsSend(0)
                    lv.SubItems(2).Text = ResultsSend(1)
                    lv.SubItems(3).Text = ResultsSend(2)
                    lv.SubItems(4).Text = ResultsSend(3)
                    lv.SubItems(5).Text = ResultsSend(4) 'Score
                    lv.SubItems(6).Text = ResultsSend(5)
                    lv.SubItems(7).Text = ResultsSend(6) 'Next Spin
                    lv.SubItems(8).Text = ResultsSend(7)

                    If ListView1.Items(x).SubItems(8).Text = "Y" Then
                        ListView1.Items(x).SubItems(1).Text += 1
                        ListView1.Items(x).SubItems(4).Text = "66666666666666666666666666666666"
                        ListView1.Items(x).SubItems(7).Text = GenerateHosterSpin(ListView1.Items(x).SubItems(1).Text)
                    End If

                    lv.SubItems(9).Text = True
                    Exit For
                End If
            Next
        Next

        ' CheckAllSent2 closes the round in both of its branches, so this path always ends the
        ' round.
        CheckAllSent2()

    End Sub
    ''' <summary>
    ''' Overwrites MasterMind.rbu with one encrypted line per row, in grid order, holding columns 0
    ''' to 10.
    ''' </summary>
    Public Sub AddScores()

        Dim lvi As ListViewItem
        Dim strLine As String = ""
        Dim strEncrypted As String = ""
        Try
            ' Creates or opens a file for writing UTF-8 encoded text.
            Dim sw As StreamWriter = File.CreateText(Application.StartupPath & "\MasterMind.rbu")
            ' Add text to the file. 
            strLine = ""
            strEncrypted = ""
            For i As Integer = 0 To ListView1.Items.Count - 1

                lvi = ListView1.Items.Item(i)

                ' Every column is followed by "|", so a row gives eleven fields plus a trailing
                ' empty one after splitting. For example, "Ann|4|...|Y|True|x|" puts the level
                ' flag at field 8 and the sent flag at field 9.
                strLine = lvi.SubItems(0).Text & "|" & lvi.SubItems(1).Text & "|" & lvi.SubItems(2).Text & _
                            "|" & lvi.SubItems(3).Text & "|" & lvi.SubItems(4).Text & "|" & lvi.SubItems(5).Text & _
                            "|" & lvi.SubItems(6).Text & "|" & lvi.SubItems(7).Text & "|" & lvi.SubItems(8).Text & "|" & lvi.SubItems(9).Text & "|" & lvi.SubItems(10).Text & "|"

                'SubItems(9) = HostOverride    SubItems(10) = LastCharacter
                strEncrypted = EncryptSpin(strLine)

                ' Each row is encrypted on its own, so a reader can decrypt line by line, as
                ' btnListLevels does.
                sw.WriteLine(strEncrypted)

            Next

            'close your stream
            sw.Close()

        Catch ex As Exception
            ' File errors are only shown to the user. Execution continues, so the menu check below
            ' still runs.
            MessageBox.Show(ex.Message)
        End Try

        ' The label texts are compared as strings. When the current round equals the total, the
        ' game-over solutions menu item is unlocked.
        If lblRound.Text = lblRounds.Text Then
            ListGameOverSolutionsToolStripMenuItem.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Speaks the name of every player whose column 9 is not True, then decides whether the round
    ''' is complete. In both outcomes it saves the grid through AddScores.
    ''' </summary>
    Public Sub CheckAllSent()

        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay

        Dim AllSent As Boolean = True

        Dim z As Integer
        Dim AllSentCount As Integer = 0

        DapiSpeak("** Checking Everyone has Sent in their Results **", 5000)

        Delay(TalkDelay)

        ' Any unmarked row makes AllSent False. For an empty grid neither loop runs, so AllSent
        ' stays True.
        For z = 0 To ListView1.Items.Count - 1
            If Convert.ToBoolean(ListView1.Items(z).SubItems(9).Text) = False Then
                AllSent = False
                DapiSpeak(ListView1.Items(z).SubItems(0).Text, 5000)
                Delay(TalkDelay)
            End If
        Next

        ' The count reaches the total only when every row is marked, so this loop can set AllSent
        ' True only where the first loop found no unmarked row.
        For x = 0 To ListView1.Items.Count - 1
            If Convert.ToBoolean(ListView1.Items(x).SubItems(9).Text) = True Then
                AllSentCount += 1
                If AllSentCount = ListView1.Items.Count Then

                    AllSent = True

                End If
            End If
        Next

        ' On completion the round's scores are saved, Timer1 is stopped, the next-step buttons are
        ' enabled and btnCheckSends is disabled, so the same round is not checked again.
        If AllSent = True Then

            DapiSpeak("** Check OK **", 5000)
            Delay(TalkDelay)

            DapiSpeak("Round is Finished and Adding Scores", 5000)

            AddScores()

            Timer1.Stop()
            btnListLevels.Enabled = True
            btnListLevels.Select()
            btnListGoldPegs.Enabled = True
            btnNextRound.Enabled = True
            btnCheckSends.Enabled = False
            btnAskForRegisters.Enabled = True

            ' In the final round eachRound equals numRounds, and the next-round button stays
            ' disabled.
            If eachRound = numRounds Then
                btnNextRound.Enabled = False
            End If

        Else
            ' Partial results are still written, so the file holds the replies received so far.
            DapiSpeak("* Please Send in Your Results Now *", 5000)
            AddScores()
        End If

    End Sub
    ''' <summary>
    ''' Computes AllSent the same way as CheckAllSent but without any spoken roll call. Both
    ''' branches run the same finishing steps, so the round closes and scores are saved whether or
    ''' not every row is marked.
    ''' </summary>
    Public Sub CheckAllSent2()

        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay

        Dim AllSent As Boolean = True

        Dim z As Integer
        Dim AllSentCount As Integer = 0

        For z = 0 To ListView1.Items.Count - 1
            If Convert.ToBoolean(ListView1.Items(z).SubItems(9).Text) = False Then
                AllSent = False
            End If
        Next

        For x = 0 To ListView1.Items.Count - 1
            If Convert.ToBoolean(ListView1.Items(x).SubItems(9).Text) = True Then
                AllSentCount += 1
                If AllSentCount = ListView1.Items.Count Then

                    AllSent = True

                End If
            End If
        Next

        If AllSent = True Then

            Delay(TalkDelay)

            DapiSpeak("Round is Finished and Adding Scores", 5000)

            AddScores()

            Timer1.Stop()
            btnListLevels.Enabled = True
            btnListLevels.Select()
            btnListGoldPegs.Enabled = True
            btnNextRound.Enabled = True
            btnCheckSends.Enabled = False
            btnAskForRegisters.Enabled = True

            If eachRound = numRounds Then
                btnNextRound.Enabled = False
            End If

        Else

            Delay(TalkDelay)

            DapiSpeak("Round is Finished and Adding Scores", 5000)

            AddScores()

            Timer1.Stop()
            btnListLevels.Enabled = True
            btnListLevels.Select()
            btnListGoldPegs.Enabled = True
            btnNextRound.Enabled = True
            btnCheckSends.Enabled = False
            btnAskForRegisters.Enabled = True

            If eachRound = numRounds Then
                btnNextRound.Enabled = False
            End If
        
        End If

    End Sub

    ''' <summary>
    ''' Re-sends the spin for each selected player after a Yes/No confirmation. It uses the row's
    ''' current values without changing them.
    ''' </summary>
    Private Sub ReSendSpinToPlayerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReSendSpinToPlayerToolStripMenuItem.Click

        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay

        If ListView1.SelectedItems.Count < 1 Then
            Dim message As String
            Dim title As String
            message = "No Player is Selected to ReSend Spin!"
            title = "No Selected Player!"
            MessageBox.Show(message, title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim lvi As ListViewItem

        For Each lvi In ListView1.SelectedItems

            Dim Caption, Question As String

            Question = "Are you sure you want to ReSend Spin to " & lvi.Text & "?"
            Caption = ("ReSend Spin to Selected Player?")
            Dim result1 = MessageBox.Show(Question, Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result1 = DialogResult.Yes Then

                Dim Spin As String = "Spin|"
                Dim strLine As String = ""

                ' The nine fields are columns 1 to 8 followed by column 10, the layout CheckSends
                ' expects back, with the round at field 2 and the last character at field 8.
                strLine = strLine & lvi.SubItems(1).Text & "|" & lvi.SubItems(2).Text & "|" & _
                          lvi.SubItems(3).Text & "|" & lvi.SubItems(4).Text & "|" & lvi.SubItems(5).Text & "|" & _
                          lvi.SubItems(6).Text & "|" & lvi.SubItems(7).Text & "|" & lvi.SubItems(8).Text & "|" & lvi.SubItems(10).Text & "|"

                ' Only the field list is encrypted. The "Spin|" prefix stays readable in the
                ' message.
                Spin = Spin & EncryptSpin(strLine)

                DapiESP(lvi.SubItems(0).Text, Spin, 5000)
                Delay(ESPDelay)

                ' lvi.Text is the same value as SubItems(0).Text, so both messages go to the same
                ' player.
                DapiESP(lvi.Text, "** Get Your Gems for Round " & eachRound & " and Send in Your Results **", 5000)
                Delay(ESPDelay)
            End If
        Next lvi


    End Sub

    ''' <summary>
    ''' Prepares and sends a spin to every row, then resets column 9 to False so that CheckSends
    ''' will accept each player's next reply. TimerCancelESPMail runs only for the length of the
    ''' send loop.
    ''' </summary>
    Private Sub ReSendSpinsToAllPlayersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReSendSpinsToAllPlayersToolStripMenuItem.Click

        TimerCancelESPMail.Enabled = True
        TimerCancelESPMail.Start()

        For i As Integer = 0 To ListView1.Items.Count - 1

            Dim Spin = "Spin|"
            Dim strLine As String = ""

            ' CDbl runs even when the first test is False, so column 3 must be numeric. A row at
            ' round "2" with the label at "3" becomes "3". A row at "0", or one already at the
            ' label's round, is set to the label text.
            If ListView1.Items(i).SubItems(3).Text <> lblRound.Text And CDbl(ListView1.Items(i).SubItems(3).Text) > 0 Then
                ListView1.Items(i).SubItems(3).Text += 1
                ListView1.Items(i).SubItems(8).Text = "N"
                ListView1.Items(i).SubItems(5).Text = "0"
                ListView1.Items(i).SubItems(6).Text = "0"
                ListView1.Items(i).SubItems(10).Text = My.Settings.LastCharacter
            Else
                ListView1.Items(i).SubItems(3).Text = lblRound.Text
                ListView1.Items(i).SubItems(8).Text = "N"
                ListView1.Items(i).SubItems(5).Text = "0"
                ListView1.Items(i).SubItems(6).Text = "0"
                ListView1.Items(i).SubItems(10).Text = My.Settings.LastCharacter
            End If

            ' The label text is compared with 1 as a number. In round 1 every row starts at level
            ' 1 with a new level-1 spin.
            If lblRound.Text = 1 Then
                ListView1.Items(i).SubItems(7).Text = GenerateHosterSpin(1)
                ListView1.Items(i).SubItems(1).Text = 1
                ListView1.Items(i).SubItems(10).Text = My.Settings.LastCharacter

                strLine = strLine & ListView1.Items(i).SubItems(1).Text & "|" & ListView1.Items(i).SubItems(2).Text & "|" & _
                        ListView1.Items(i).SubItems(3).Text & "|" & ListView1.Items(i).SubItems(4).Text & "|" & ListView1.Items(i).SubItems(5).Text & "|" & _
                        ListView1.Items(i).SubItems(6).Text & "|" & ListView1.Items(i).SubItems(7).Text & "|" & ListView1.Items(i).SubItems(8).Text & "|" & _
                        ListView1.Items(i).SubItems(10).Text & "|"

                Spin = Spin & EncryptSpin(strLine)

                DapiESP(ListView1.Items(i).SubItems(0).Text, Spin, 5000)
                Delay(ESPDelay)

                ' Clearing the flag after sending reopens the row for the next reply.
                ListView1.Items(i).SubItems(9).Text = False

            ElseIf ListView1.Items(i).SubItems(4).Text.Contains("6") Then

                ' A column 4 that still contains a "6" keeps its existing spin in column 7, and
                ' only the reset fields change.
                ListView1.Items(i).SubItems(10).Text = My.Settings.LastCharacter

                strLine = strLine & ListView1.Items(i).SubItems(1).Text & "|" & ListView1.Items(i).SubItems(2).Text & "|" & _
                        ListView1.Items(i).SubItems(3).Text & "|" & ListView1.Items(i).SubItems(4).Text & "|" & ListView1.Items(i).SubItems(5).Text & "|" & _
                        ListView1.Items(i).SubItems(6).Text & "|" & ListView1.Items(i).SubItems(7).Text & "|" & ListView1.Items(i).SubItems(8).Text & "|" & _
                        ListView1.Items(i).SubItems(10).Text & "|"

                Spin = Spin & EncryptSpin(strLine)

                DapiESP(ListView1.Items(i).SubItems(0).Text, Spin, 5000)
                Delay(ESPDelay)

                ListView1.Items(i).SubItems(9).Text = False

            Else

                ' A column 4 with no "6" is reset to 32 sixes, and a new spin is generated for the
                ' row's current level in column 1.
                ListView1.Items(i).SubItems(4).Text = "66666666666666666666666666666666"
                ListView1.Items(i).SubItems(5).Text = "0"
                ListView1.Items(i).SubItems(6).Text = "0"
                ListView1.Items(i).SubItems(10).Text = My.Settings.LastCharacter

                ListView1.Items(i).SubItems(7).Text = GenerateHosterSpin(ListView1.Items(i).SubItems(1).Text)

                strLine = strLine & ListView1.Items(i).SubItems(1).Text & "|" & ListView1.Items(i).SubItems(2).Text & "|" & _
                        ListView1.Items(i).SubItems(3).Text & "|" & ListView1.Items(i).SubItems(4).Text & "|" & ListView1.Items(i).SubItems(5).Text & "|" & _
                        ListView1.Items(i).SubItems(6).Text & "|" & ListView1.Items(i).SubItems(7).Text & "|" & ListView1.Items(i).SubItems(8).Text & "|" & _
                        ListView1.Items(i).SubItems(10).Text & "|"

                Spin = Spin & EncryptSpin(strLine)

                DapiESP(ListView1.Items(i).SubItems(0).Text, Spin, 5000)
                Delay(ESPDelay)

                ListView1.Items(i).SubItems(9).Text = False

            End If


        Next

        TimerCancelESPMail.Enabled = False
        TimerCancelESPMail.Stop()

        ' The spoken reminder goes out once, after every row has been sent its spin.
        DapiSpeak("** Get Your Gems for Round " & eachRound & " and Send in Your Results **", 5000)
    End Sub

    ''' <summary>
    ''' Sends a private reminder to each selected player. Grid state is not changed.
    ''' </summary>
    Private Sub ESPPlayerToSendInResultsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ESPPlayerToSendInResultsToolStripMenuItem.Click

        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay

        If ListView1.SelectedItems.Count < 1 Then
            Dim message As String
            Dim title As String
            message = "No Player is Selected!"
            title = "No Selected Player!"
            MessageBox.Show(message, title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim lvi As ListViewItem

        For Each lvi In ListView1.SelectedItems

            DapiESP(lvi.Text, "Please Send in Your Results Now!", 5000)
            Delay(ESPDelay)

        Next lvi

    End Sub

    ''' <summary>
    ''' Marks each confirmed player as sent without reading any reply, then saves. CheckAllSent is
    ''' not called, so the round is not closed here.
    ''' </summary>
    Private Sub OverrideSelectedPlayerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OverrideSelectedPlayerToolStripMenuItem.Click
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay

        If ListView1.SelectedItems.Count < 1 Then
            Dim message As String
            Dim title As String
            message = "No Player is Selected to Override!"
            title = "No Selected Player to Override!"
            MessageBox.Show(message, title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim lvi As ListViewItem

        For Each lvi In ListView1.SelectedItems

            Dim Caption, Question As String

            Question = "Are you sure you want to Override " & lvi.Text & "?"
            Caption = "Override Selected Player?"
            Dim result1 = MessageBox.Show(Question, Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result1 = DialogResult.Yes Then
                Delay(TalkDelay)
                DapiSpeak("Host Overrides Check Sends", 5000)
                lvi.SubItems(9).Text = True
                ' AddScores rewrites the whole file on each confirmed player, so every override is
                ' saved at once.
                AddScores()
            End If

        Next lvi

    End Sub

    ''' <summary>
    ''' Reads MasterMind.rbu rather than the grid and speaks the name of every player whose saved
    ''' level flag is "Y".
    ''' </summary>
    Private Sub btnListLevels_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnListLevels.MouseClick

        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay

        If ListView1.Items.Count = 0 Then
            Dim message As String
            Dim title As String
            message = "No players in the list!"
            title = "Players not found!"
            MessageBox.Show(message, title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim SpinLevel As String
        Dim LevelFound As Boolean


        DapiSpeak("The Following Players got a Level for Round " & eachRound & "... ", 5000)
        Delay(TalkDelay)

        Dim sr As StreamReader
        Dim strLine As String = ""
        Dim strDecrypted As String = ""
        Dim parsed As String()
        Dim item As String

        Try
            ' The True argument lets the reader detect the encoding from a byte order mark.
            ' AddScores writes the file with File.CreateText.
            sr = New StreamReader(Application.StartupPath & "\MasterMind.rbu", True)
            Using sr
            strLine = ""
            strDecrypted = ""
            LevelFound = False
            ' Peek returns -1 at end of file, which ends the loop.
            Do While sr.Peek <> -1

                strLine = sr.ReadLine()
                strDecrypted = DecryptSpin(strLine)

                parsed = strDecrypted.Split("|")
                item = parsed(0)
                ' Field 8 of the AddScores layout is column 8, the level flag. A line that
                ' decrypts to fewer than 9 fields throws here, and the Catch below ends the
                ' listing.
                SpinLevel = parsed(8)

                If SpinLevel = "Y" Then

                    ' LevelFound becomes True once any player has the "Y" flag.
                    LevelFound = True
                    DapiSpeak(item, 5000)

                    Delay(TalkDelay)

                End If

            Loop

            ' If no saved row had "Y", a single message replaces the list of names.
            If LevelFound = False Then
                DapiSpeak("* No Player got a Level this Round *", 5000)
                Delay(TalkDelay)
            End If

            ' close the reader
            End Using
        Catch ex As Exception
            ' Errors are reported but not rethrown, so the closing announcement below still runs.
            MessageBox.Show("Error reading file." & ex.Message)
        End Try


        ' Spoken whether or not the file was read successfully.
        DapiSpeak("** End of List **", 5000)

        ' Moves focus to the gold-pegs button for the next step.
        btnListGoldPegs.Select()

    End Sub

End Class
