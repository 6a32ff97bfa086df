Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles a button whose caption drives a three-step cycle. "Send Gems" and "New Round" both
    ''' start the next round: they raise the round, reset each player's columns and privately send
    ''' every player an encrypted spin. "New Round" first asks for confirmation and checks the list.
    ''' The last block turns an enabled "Next Round" into "Send Gems" and asks for registers. The
    ''' first two blocks set the caption to "Next Round" but also disable the button, so the last
    ''' block cannot fire in the same click.
    ''' </summary>
    Private Sub btnNextRound_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnNextRound.MouseClick
        If btnNextRound.Text = "Send Gems" Then
            Dim i As Integer
            Dim mySpin As String
            Dim Spin As String
            ' Runs before the player loop, which copies My.Settings.LastCharacter into column 10
            ' for every player; CheckSends later rejects any reply whose field 8 differs from that
            ' column.
            RandomLastCharacter()
            TalkDelay = My.Settings.TalkDelay
            ESPDelay = My.Settings.ESPDelay
            ' Loose typing turns the label text into a number, so a label of "2" gives round 3,
            ' and the label is then rewritten with it.
            eachRound = lblRound.Text + 1
            lblRound.Text = eachRound
            ' The round count is reread from settings at each round, so a changed setting shows in
            ' the next "Starting Round x of y" announcement.
            numRounds = My.Settings.Rounds
            lblRounds.Text = numRounds
            btnStartGame.Enabled = False
            btnNextRound.Enabled = False
            btnNextRound.Text = "Next Round"
            btnAskForRegisters.Enabled = False
            btnGetRegisters.Enabled = False
            btnCheckSends.Enabled = False
            btnListLevels.Enabled = False
            btnListGoldPegs.Enabled = False
            btnDPCaller.Enabled = True
            btnDPWinners.Enabled = True
            btnListScores.Enabled = True
            btnListPlayers.Enabled = True
            DapiSpeak("** Starting Round " & eachRound & " of " & numRounds & " **", 5000)
            Delay(TalkDelay)
            DapiSpeak("** Sending Gems in... **", 5000)
            Delay(1)
            DapiSpeak("** 3 **", 5000)
            Delay(1)
            DapiSpeak("** 2 **", 5000)
            Delay(1)
            DapiSpeak("** 1 **", 5000)
            Delay(1)
            DapiSpeak("** Sending Gems - Please Wait... **", 5000)
            Delay(1)
            ' While spins go out, this timer clicks Cancel on any "ESP Mail" window that appears;
            ' it is stopped again after the loop.
            TimerCancelESPMail.Enabled = True
            TimerCancelESPMail.Start()
            intRound = intRound + 1
            For i = 0 To ListView1.Items.Count - 1
                mySpin = "Spin|"
                Spin = ""
                ' And does not short-circuit, so the numeric "> 0" conversion of column 3 always
                ' runs, and non-numeric text there throws. The first test compares text. Example
                ' with label "3": column "2" takes the first branch and becomes 3; column "3" or
                ' "0" takes the second branch and is set to "3".
                If ListView1.Items(i).SubItems(3).Text <> lblRound.Text And ListView1.Items(i).SubItems(3).Text > 0 Then
                    ' Adds one to the player's own round, so a player who lags behind is moved
                    ' forward by a single round.
                    ListView1.Items(i).SubItems(3).Text = ListView1.Items(i).SubItems(3).Text + 1
                    ListView1.Items(i).SubItems(8).Text = "N"
                    ListView1.Items(i).SubItems(5).Text = "0"
                    ListView1.Items(i).SubItems(6).Text = "0"
                    ListView1.Items(i).SubItems(10).Text = My.Settings.LastCharacter
                Else
                    ' A round of "0" marks a player who has not played a round yet, so their level
                    ' starts at 1.
                    If ListView1.Items(i).SubItems(3).Text = "0" Then
                        ListView1.Items(i).SubItems(1).Text = "1"
                    End If
                    ListView1.Items(i).SubItems(3).Text = lblRound.Text
                    ListView1.Items(i).SubItems(8).Text = "N"
                    ListView1.Items(i).SubItems(5).Text = "0"
                    ListView1.Items(i).SubItems(6).Text = "0"
                    ListView1.Items(i).SubItems(10).Text = My.Settings.LastCharacter
                End If
                ' Compares the label with 1 numerically. In round 1 every player is put on level 1
                ' with a fresh spin, whatever the pegs column holds.
                If lblRound.Text = 1 Then
                    ListView1.Items(i).SubItems(7).Text = GenerateHosterSpin(1)
                    ListView1.Items(i).SubItems(1).Text = 1
                    ListView1.Items(i).SubItems(10).Text = My.Settings.LastCharacter
                    ' The payload holds columns 1 to 8, then column 10, each followed by a pipe;
                    ' the name and the sent flag are left out. CheckSends expects a reply in this
                    ' same field order, with field 2 the round and field 8 the LastCharacter.
                    Spin = Spin & ListView1.Items(i).SubItems(1).Text & "|" & ListView1.Items(i).SubItems(2).Text & "|" & _
                        ListView1.Items(i).SubItems(3).Text & "|" & ListView1.Items(i).SubItems(4).Text & "|" & _
                        ListView1.Items(i).SubItems(5).Text & "|" & ListView1.Items(i).SubItems(6).Text & "|" & ListView1.Items(i).SubItems(7).Text & "|" & _
                        ListView1.Items(i).SubItems(8).Text & "|" & ListView1.Items(i).SubItems(10).Text & "|"
                    ' The plain "Spin|" prefix stays readable and only the fields after it are
                    ' encrypted. The message goes privately to the name in column 0.
                    mySpin = mySpin & EncryptSpin(Spin)
                    DapiESP(ListView1.Items(i).SubItems(0).Text, mySpin, 5000)
                    Delay(ESPDelay)
                    ' Clearing the sent flag lets CheckSends accept one new result from this
                    ' player; storing False writes the text "False".
                    ListView1.Items(i).SubItems(9).Text = False
                ElseIf ListView1.Items(i).SubItems(4).Text.Contains("6") Then
                    ListView1.Items(i).SubItems(10).Text = My.Settings.LastCharacter
                    Spin = Spin & ListView1.Items(i).SubItems(1).Text & "|" & ListView1.Items(i).SubItems(2).Text & "|" & _
                        ListView1.Items(i).SubItems(3).Text & "|" & ListView1.Items(i).SubItems(4).Text & "|" & _
                        ListView1.Items(i).SubItems(5).Text & "|" & ListView1.Items(i).SubItems(6).Text & "|" & ListView1.Items(i).SubItems(7).Text & "|" & _
                        ListView1.Items(i).SubItems(8).Text & "|" & ListView1.Items(i).SubItems(10).Text & "|"
                    mySpin = mySpin & EncryptSpin(Spin)
                    DapiESP(ListView1.Items(i).SubItems(0).Text, mySpin, 5000)
                    Delay(ESPDelay)
                    ListView1.Items(i).SubItems(9).Text = False
                Else
                    ' No 6 left: the pegs reset to 32 sixes, columns 5 and 6 clear, and a new spin
                    ' is made for the player's level in column 1.
                    ListView1.Items(i).SubItems(4).Text = "66666666666666666666666666666666"
                    ListView1.Items(i).SubItems(5).Text = "0"
                    ListView1.Items(i).SubItems(6).Text = "0"
                    ListView1.Items(i).SubItems(10).Text = My.Settings.LastCharacter
                    ' Column 1 is converted to Integer for the call, so it must hold a number.
                    ListView1.Items(i).SubItems(7).Text = GenerateHosterSpin(ListView1.Items(i).SubItems(1).Text)
                    Spin = Spin & ListView1.Items(i).SubItems(1).Text & "|" & ListView1.Items(i).SubItems(2).Text & "|" & _
                        ListView1.Items(i).SubItems(3).Text & "|" & ListView1.Items(i).SubItems(4).Text & "|" & _
                        ListView1.Items(i).SubItems(5).Text & "|" & ListView1.Items(i).SubItems(6).Text & "|" & ListView1.Items(i).SubItems(7).Text & "|" & _
                        ListView1.Items(i).SubItems(8).Text & "|" & ListView1.Items(i).SubItems(10).Text & "|"
                    mySpin = mySpin & EncryptSpin(Spin)
                    DapiESP(ListView1.Items(i).SubItems(0).Text, mySpin, 5000)
                    Delay(ESPDelay)
                    ListView1.Items(i).SubItems(9).Text = False
                End If
            Next
            ' Check Sends becomes usable only after every spin has gone out.
            btnCheckSends.Enabled = True
            btnCheckSends.Select()
            DapiSpeak("** Get Your Gems for Round " & eachRound & " and Send in Your Results **", 5000)
            Delay(TalkDelay)
            ' AutoActive is compared as the text "Yes"; any other value skips the spoken
            ' countdown.
            If AutoActive = "Yes" Then
                DapiSpeak("* Auto Countdown is " & AutoCountdown & " Seconds *", 5000)
            End If
            TimerCancelESPMail.Enabled = False
            TimerCancelESPMail.Stop()
            ' The countdown label starts at AutoCountdown. When lblTimer is enabled, Timer1 starts
            ' and the label drops by one at once, for example "30" becomes 29.
            lblTime.Text = AutoCountdown
            Delay(0.75)
            If lblTimer.Enabled = True Then
                Timer1.Start()
                lblTime.Text = lblTime.Text - 1
            Else
                Timer1.Stop()
            End If
        End If
        ' Same round start as the "Send Gems" path, behind a Yes/No prompt and an empty-list
        ' check. Its reset branches leave columns 5 and 6 unchanged and do not set level 1 for a
        ' round of "0"; only its last spin branch clears the scores.
        If btnNextRound.Text = "New Round" Then
            Dim message, caption As String
            message = "Are you sure you want to start?"
            caption = "Start Game?"
            Dim result As DialogResult
            ' Displays the MessageBox.
            result = MessageBox.Show(message, caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' Gets the result of the MessageBox display.
            If result = DialogResult.No Then
            Else
                ' Delays are read only after the user confirms, so a cancelled start changes
                ' nothing.
                TalkDelay = My.Settings.TalkDelay
                ESPDelay = My.Settings.ESPDelay
                If ListView1.Items.Count = 0 Then
                    Dim message5, caption5 As String
                    message5 = "No players in the list!"
                    caption5 = "Players not found!"
                    MessageBox.Show(message5, caption5, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    Dim i As Integer
                    Dim mySpin As String
                    Dim Spin As String
                    RandomLastCharacter()
                    ' Label "0" before the first game gives round 1, which the loop below treats
                    ' as a fresh start for everyone.
                    eachRound = lblRound.Text + 1
                    lblRound.Text = eachRound
                    numRounds = My.Settings.Rounds
                    lblRounds.Text = numRounds
                    btnStartGame.Enabled = False
                    btnNextRound.Enabled = False
                    btnNextRound.Text = "Next Round"
                    btnAskForRegisters.Enabled = False
                    btnGetRegisters.Enabled = False
                    btnCheckSends.Enabled = False
                    btnListLevels.Enabled = False
                    btnListGoldPegs.Enabled = False
                    btnDPCaller.Enabled = True
                    btnDPWinners.Enabled = True
                    btnListScores.Enabled = True
                    btnListPlayers.Enabled = True
                    DapiSpeak("** Starting Round " & eachRound & " of " & numRounds & " **", 5000)
                    Delay(TalkDelay)
                    DapiSpeak("** Sending Gems in... **", 5000)
                    Delay(1)
                    DapiSpeak("** 3 **", 5000)
                    Delay(1)
                    DapiSpeak("** 2 **", 5000)
                    Delay(1)
                    DapiSpeak("** 1 **", 5000)
                    Delay(1)
                    DapiSpeak("** Sending Gems - Please Wait... **", 5000)
                    Delay(1)
                    TimerCancelESPMail.Enabled = True
                    TimerCancelESPMail.Start()
                    intRound = intRound + 1
                    For i = 0 To ListView1.Items.Count - 1
                        mySpin = "Spin|"
                        Spin = ""
                        ' The same round alignment as the "Send Gems" path: a player behind the
                        ' label moves up by one, and any other player takes the label's round.
                        If ListView1.Items(i).SubItems(3).Text <> lblRound.Text And ListView1.Items(i).SubItems(3).Text > 0 Then
                            ListView1.Items(i).SubItems(3).Text = ListView1.Items(i).SubItems(3).Text + 1
                            ListView1.Items(i).SubItems(8).Text = "N"
                            ListView1.Items(i).SubItems(10).Text = My.Settings.LastCharacter
                        Else
                            ListView1.Items(i).SubItems(3).Text = lblRound.Text
                            ListView1.Items(i).SubItems(8).Text = "N"
                            ListView1.Items(i).SubItems(10).Text = My.Settings.LastCharacter
                        End If
                        ' In round 1 every player starts at level 1 with a new spin for that
                        ' level.
                        If lblRound.Text = 1 Then
                            ListView1.Items(i).SubItems(7).Text = GenerateHosterSpin(1)
                            ListView1.Items(i).SubItems(1).Text = 1
                            ListView1.Items(i).SubItems(10).Text = My.Settings.LastCharacter
                            Spin = Spin & ListView1.Items(i).SubItems(1).Text & "|" & ListView1.Items(i).SubItems(2).Text & "|" & _
                                ListView1.Items(i).SubItems(3).Text & "|" & ListView1.Items(i).SubItems(4).Text & "|" & _
                                ListView1.Items(i).SubItems(5).Text & "|" & ListView1.Items(i).SubItems(6).Text & "|" & ListView1.Items(i).SubItems(7).Text & "|" & _
                                ListView1.Items(i).SubItems(8).Text & "|" & ListView1.Items(i).SubItems(10).Text & "|"
                            mySpin = mySpin & EncryptSpin(Spin)
                            DapiESP(ListView1.Items(i).SubItems(0).Text, mySpin, 5000)
                            Delay(ESPDelay)
                            ' The sent flag is cleared in every branch so the coming round accepts
                            ' each player's reply.
                            ListView1.Items(i).SubItems(9).Text = False
                        ElseIf ListView1.Items(i).SubItems(4).Text.Contains("6") Then
                            ListView1.Items(i).SubItems(10).Text = My.Settings.LastCharacter
                            Spin = Spin & ListView1.Items(i).SubItems(1).Text & "|" & ListView1.Items(i).SubItems(2).Text & "|" & _
                                ListView1.Items(i).SubItems(3).Text & "|" & ListView1.Items(i).SubItems(4).Text & "|" & _
                                ListView1.Items(i).SubItems(5).Text & "|" & ListView1.Items(i).SubItems(6).Text & "|" & ListView1.Items(i).SubItems(7).Text & "|" & _
                                ListView1.Items(i).SubItems(8).Text & "|" & ListView1.Items(i).SubItems(10).Text & "|"
                            mySpin = mySpin & EncryptSpin(Spin)
                            DapiESP(ListView1.Items(i).SubItems(0).Text, mySpin, 5000)
                            Delay(ESPDelay)
                            ListView1.Items(i).SubItems(9).Text = False
                        Else
                            ListView1.Items(i).SubItems(4).Text = "66666666666666666666666666666666"
                            ListView1.Items(i).SubItems(5).Text = "0"
                            ListView1.Items(i).SubItems(6).Text = "0"
                            ListView1.Items(i).SubItems(7).Text = GenerateHosterSpin(ListView1.Items(i).SubItems(1).Text)
                            ListView1.Items(i).SubItems(10).Text = My.Settings.LastCharacter
                            Spin = Spin & ListView1.Items(i).SubItems(1).Text & "|" & ListView1.Items(i).SubItems(2).Text & "|" & _
                            ListView1.Items(i).SubItems(3).Text & "|" & ListView1.Items(i).SubItems(4).Text & "|" & _
                            ListView1.Items(i).SubItems(5).Text & "|" & ListView1.Items(i).SubItems(6).Text & "|" & ListView1.Items(i).SubItems(7).Text & "|" & _
                            ListView1.Items(i).SubItems(8).Text & "|" & ListView1.Items(i).SubItems(10).Text & "|"
                            mySpin = mySpin & EncryptSpin(Spin)
                            DapiESP(ListView1.Items(i).SubItems(0).Text, mySpin, 5000)
                            Delay(ESPDelay)
                            ListView1.Items(i).SubItems(9).Text = False
                        End If
                    Next
                    ' Check Sends is enabled here just as in the "Send Gems" path.
                    btnCheckSends.Enabled = True
                    btnCheckSends.Select()
                    DapiSpeak("** Get Your Gems for Round " & eachRound & " and Send in Your Results **", 5000)
                    Delay(TalkDelay)
                    If AutoActive = "Yes" Then
                        DapiSpeak("* Auto Countdown is " & AutoCountdown & " Seconds *", 5000)
                    End If
                    TimerCancelESPMail.Enabled = False
                    TimerCancelESPMail.Stop()
                    lblTime.Text = AutoCountdown
                    Delay(1)
                    If lblTimer.Enabled = True Then
                        Timer1.Start()
                        lblTime.Text = lblTime.Text - 1
                    Else
                        Timer1.Stop()
                    End If
                End If
            End If
        End If
        ' Reached only when the click began on an enabled "Next Round". The caption changes first,
        ' so the next click runs the "Send Gems" block above.
        If btnNextRound.Text = "Next Round" And btnNextRound.Enabled Then
            btnNextRound.Text = "Send Gems"
            AskRegisters()
        End If
    End Sub

    ''' <summary>
    ''' Looks for a top-level window titled "ESP Mail" and clicks its first direct child whose text
    ''' is exactly "Cancel". The click is sent two ways: synchronous down and up messages plus a
    ''' pressed button state, then posted down and up messages. The posted lParam (1 &lt;&lt; 16) +
    ''' 1 is 65537, which puts x = 1 in the low word and y = 1 in the high word, a point inside the
    ''' button. The timer then stops, so each start gives at most one click.
    ''' </summary>
    Private Sub TimerCancelESPMail_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerCancelESPMail.Tick
        Dim ESPMailWindow As IntPtr = FindWindow(Nothing, "ESP Mail")
        ' FindWindow returns a zero handle when no window matches, and comparing with Nothing
        ' tests for that zero.
        If Not ESPMailWindow = Nothing Then
            For Each WinHandle In GetWindows(ESPMailWindow)
                Dim Title As String = GetWindowText(WinHandle)
                If Title = "Cancel" Then
                    SendMessage(WinHandle, WM_LBUTTONDOWN, IntPtr.Zero, Nothing)
                    SendMessage(WinHandle, WM_LBUTTONUP, IntPtr.Zero, Nothing)
                    SendMessage(WinHandle, BM_SETSTATE, 1, 0)
                    PostMessage(WinHandle, WM_LBUTTONDOWN, 0, (1 << 16) + 1)
                    PostMessage(WinHandle, WM_LBUTTONUP, 0, (1 << 16) + 1)
                    TimerCancelESPMail.Enabled = False
                    TimerCancelESPMail.Stop()
                    Exit For
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Walks the sibling chain from the first child, so it returns only direct children and not
    ''' their descendants. The array grows by one per handle with ReDim Preserve, and a window with
    ''' no children gives an empty array.
    ''' </summary>
    Public Function GetWindows(ByVal ParentWindowHandle As IntPtr) As IntPtr()
        Dim ChildHandles As IntPtr() = {}
        Dim Count As Integer = 0
        Dim childHandle As IntPtr = GetWindow(ParentWindowHandle, GetWindowType.GW_CHILD)
        While Not childHandle.Equals(IntPtr.Zero)
            ReDim Preserve ChildHandles(Count)
            ChildHandles(Count) = childHandle
            childHandle = GetWindow(childHandle, GW_HWNDNEXT)
            Count += 1
        End While
        Return ChildHandles
    End Function
    Public Function GetWindowText(ByVal WindowHandle As IntPtr) As String
        ' WM_GETTEXTLENGTH returns the length without the terminating null, so the buffer takes
        ' one more character; for "Cancel" that is 6 plus 1, or 7.
        Dim Length As Integer = SendMessage(WindowHandle, WM_GETTEXTLENGTH, IntPtr.Zero, Nothing)
        Dim Text As New System.Text.StringBuilder(Length + 1)
        SendMessage(WindowHandle, WM_GETTEXT, Length + 1, Text)
        Return Text.ToString()
    End Function
    Private Sub GameSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GameSettingsToolStripMenuItem.Click
        Form3.ShowDialog()
    End Sub


    Private Sub MacroSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MacroSettingsToolStripMenuItem.Click
        Form4.ShowDialog()
    End Sub

    ''' <summary>
    ''' Builds a four-digit spin whose digit range widens with the level. rand.Next excludes its
    ''' upper bound, so level 1 gives digits 0 to 1, level 2 gives 0 to 2, up to level 4 with 0 to
    ''' 4. Level 5 and above give 0 to 5, for example "5203". A level below 1 matches no branch and
    ''' returns an empty string.
    ''' </summary>
    Private Function GenerateHosterSpin(ByVal level As Integer) As String
        ' generate compiled hoster spin
        Dim i As Integer
        GenerateHosterSpin = ""
        If level = 1 Then
            For i = 0 To 3
                GenerateHosterSpin = GenerateHosterSpin & rand.Next(0, 2).ToString
            Next
        ElseIf level = 2 Then
            For i = 0 To 3
                GenerateHosterSpin = GenerateHosterSpin & rand.Next(0, 3).ToString
            Next
        ElseIf level = 3 Then
            For i = 0 To 3
                GenerateHosterSpin = GenerateHosterSpin & rand.Next(0, 4).ToString
            Next
        ElseIf level = 4 Then
            For i = 0 To 3
                GenerateHosterSpin = GenerateHosterSpin & rand.Next(0, 5).ToString
            Next
        ElseIf level >= 5 Then
            For i = 0 To 3
                GenerateHosterSpin = GenerateHosterSpin & rand.Next(0, 6).ToString
            Next
        End If
    End Function

    ''' <summary>
    ''' Reads the chat text and matches each player's newest reply exactly as CheckSends does. It
    ''' then calls CheckAllSent, which names the players still missing and closes the round only
    ''' when everyone has sent.
    ''' </summary>
    Private Sub btnCheckSends_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCheckSends.MouseClick
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay
        If ListView1.Items.Count = 0 Then
            Dim message5, caption5 As String
            message5 = "No players in the list!"
            caption5 = "Players not found!"
            MessageBox.Show(message5, caption5, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Dim i, j As Integer
            ' The buffer of 32678 null characters is passed with its length. The text that
            ' DapiGetText returns replaces the RichTextBox contents, so its Lines can be scanned.
            Dim RBuf As String = New String(vbNullChar, 32678)
            RichTextBox1.Text = DapiGetText(RBuf, Len(RBuf), 5000)
            Dim CurrentName As String
            Dim aSpin As String
            Dim AllLine As String
            Dim SpinString As String
            Dim Items() As String
            Dim Spin() As String
            Dim Item1 As ListViewItem
            For i = 0 To ListView1.Items.Count - 1
                CurrentName = "ESP from " & ListView1.Items(i).SubItems(0).Text & ": SpinSend|"
                ' The scan runs from the last line back, and every check below leaves the loop. So
                ' only the newest line with this player's prefix is ever judged, and an older
                ' valid reply behind it is ignored.
                For j = RichTextBox1.Lines.Length - 1 To 0 Step -1
                    aSpin = RichTextBox1.Lines(j)
                    If aSpin.StartsWith(CurrentName) Then
                        SpinString = aSpin.Substring(CurrentName.Length)
                        ' The part after the prefix is split on pipes, and only its first piece,
                        ' the encrypted payload, is decrypted.
                        Items = SpinString.Split(New Char() {"|"c})
                        AllLine = DecryptSpin(Items(0))
                        Spin = AllLine.Split(New Char() {"|"c})
                        Item1 = ListView1.Items(i)
                        ' Column 9 must hold "True" or "False"; Convert.ToBoolean throws on any
                        ' other text. A player already marked sent keeps their values.
                        If Convert.ToBoolean(Item1.SubItems(9).Text) = True Then
                            Exit For
                        End If
                        If Spin.Length < 9 Then
                            Exit For
                        End If
                        ' The reply's round in field 2 must equal column 3, and field 8 must equal
                        ' the LastCharacter in column 10. This rejects replies to an earlier spin.
                        If Spin(2) <> Item1.SubItems(3).Text Then
                            Exit For
                        End If
                        If Spin(8) <> Item1.SubItems(10).Text Then
                            Exit For
                        End If
                        ' Fields 0 to 7 go back into columns 1 to 8, the same layout the spin was
                        ' sent in.
                        Item1.SubItems(1).Text = Spin(0)
                        Item1.SubItems(2).Text = Spin(1)
                        Item1.SubItems(3).Text = Spin(2)
                        Item1.SubItems(4).Text = Spin(3)
                        Item1.SubItems(5).Text = Spin(4)
                        Item1.SubItems(6).Text = Spin(5)
                        Item1.SubItems(7).Text = Spin(6)
                        Item1.SubItems(8).Text = Spin(7)
                        ' A "Y" level flag raises the level by loose typing, so "3" + 1 gives 4.
                        ' The pegs reset to 32 sixes and a spin is made for the new level.
                        If ListView1.Items(i).SubItems(8).Text = "Y" Then
                            ListView1.Items(i).SubItems(1).Text = ListView1.Items(i).SubItems(1).Text + 1
                            ListView1.Items(i).SubItems(4).Text = "66666666666666666666666666666666"
                            ListView1.Items(i).SubItems(7).Text = GenerateHosterSpin(ListView1.Items(i).SubItems(1).Text)
                        End If
                        ' Assigning True writes the text "True", which Convert.ToBoolean reads
                        ' back on later checks.
                        Item1.SubItems(9).Text = True
                        Exit For
                    End If
                Next
            Next
            CheckAllSent()
        End If
    End Sub

End Class
