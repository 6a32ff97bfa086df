Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Load, Close Form1 "


    ''' <summary>
    ''' All setup runs only when DapiIsVZThere returns True. The Else branch closes the form before
    ''' any setting is read, so FormClosing tells the two cases apart through WorldNotFound.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DapiStart("ProgramName")
        If DapiIsVZThere() = True Then
            ToolTip1.SetToolTip(btnMacro1, My.Settings.MacroOne)
            ToolTip1.SetToolTip(btnMacro2, My.Settings.MacroTwo)
            ToolTip1.SetToolTip(btnMacro3, My.Settings.MacroThree)
            ToolTip1.SetToolTip(btnMacro4, My.Settings.MacroFour)
            ToolTip1.SetToolTip(btnMacro5, My.Settings.MacroFive)
            ToolTip1.SetToolTip(btnMacro6, My.Settings.MacroSix)
            ToolTip1.SetToolTip(btnMacro7, My.Settings.MacroSeven)
            ToolTip1.SetToolTip(btnMacro8, My.Settings.MacroEight)
            ToolTip1.SetToolTip(btnMacro9, My.Settings.MacroNine)

            ' Each numeric setting is written twice: into the Form3 NumericUpDown used for editing
            ' and into the field the game code reads. A value outside a NumericUpDown's Minimum to
            ' Maximum range makes the Value assignment throw.
            Form3.NumericUpDownRounds.Value = My.Settings.Rounds
            numRounds = My.Settings.Rounds
            lblRounds.Text = numRounds
            Form3.NumericUpDownTalkDelay.Value = My.Settings.TalkDelay
            TalkDelay = My.Settings.TalkDelay
            Form3.NumericUpDownESPDelay.Value = My.Settings.ESPDelay
            ESPDelay = My.Settings.ESPDelay
            Form3.NumericUpDownPooferSpin.Value = My.Settings.PooferSpin
            PooferSpin = My.Settings.PooferSpin
            ' Timer.Interval must be above zero, so PooferSpin has to be positive here; Recover
            ' applies the same setting again.
            TimerCancelESPMail.Interval = PooferSpin
            lblTimer.Enabled = (My.Settings.TimerEnabled = "Yes")
            Form3.ComboBoxTimerEnabled.Text = My.Settings.TimerEnabled
            Form3.ComboBoxAlwaysOnTop.Text = My.Settings.AlwaysOnTop
            Form3.ComboBoxAutoCountdown.Text = My.Settings.AutoCountEnabled
            Form3.NumericUpDownAutoCountdown.Value = My.Settings.AutoCount

            Form5.TextBoxTotalJackpotAmount.Text = My.Settings.JackpotTotal
            JackpotToolStripMenuItem.Enabled = False
            ListGameOverSolutionsToolStripMenuItem.Enabled = False
            AutoCountdown = My.Settings.AutoCount
            AutoActive = My.Settings.AutoCountEnabled
            ' Only the exact texts "Yes" or "No" change the menu item; any other text leaves it in
            ' its designer state.
            If AutoActive = "Yes" Then
                PauseAndResumeToolStripMenuItem.Enabled = True
            End If
            If AutoActive = "No" Then
                PauseAndResumeToolStripMenuItem.Enabled = False
            End If

            ' Restores the position FormClosing stores whenever the exit prompt is reached.
            Me.Location = My.Settings.WindowPosition
            If My.Settings.AlwaysOnTop = "Yes" Then
                TopMost = True
                AlwaysOnTopToolStripMenuItem.Checked = True
            ElseIf My.Settings.AlwaysOnTop = "No" Then
                TopMost = False
                AlwaysOnTopToolStripMenuItem.Checked = False
            End If

            ' Before a game only Start and Recover are usable; Recover enables the rest.
            btnStartGame.Enabled = True
            btnStartGame.Select()
            btnNextRound.Enabled = False
            btnAskForRegisters.Enabled = False
            btnGetRegisters.Enabled = False
            btnCheckSends.Enabled = False
            btnListLevels.Enabled = False
            btnListGoldPegs.Enabled = False
            btnDPCaller.Enabled = False
            btnDPWinners.Enabled = False
            btnListScores.Enabled = False
            btnListPlayers.Enabled = False
            RecoverToolStripMenuItem.Enabled = True
            ListView1.Columns(0).Text = "Players " & ListView1.Items.Count

        Else
            Dim Message = "World Client is not running!"
            Dim Caption = "World Client not found!"
            Dim buttons = MessageBoxButtons.OK
            MessageBox.Show(Message, Caption, buttons, MessageBoxIcon.Warning)

            ' WorldNotFound makes FormClosing skip saving and the exit prompt for this close.
            WorldNotFound = True
            Me.Close()
        End If
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If WorldNotFound = True Then
        Else
            ' The position is saved before the question, so it is kept even when the user answers
            ' No and the form stays open.
            My.Settings.WindowPosition = Location
            My.Settings.Save()
            Dim Message = "Are you sure you want to exit Master Mind Hoster?"
            Dim Caption = "Exit Master Mind Hoster?"
            Dim buttons = MessageBoxButtons.YesNo
            Dim result As DialogResult
            result = MessageBox.Show(Message, Caption, buttons, MessageBoxIcon.Question)
            If result = Windows.Forms.DialogResult.No Then
                ' Cancelling leaves DapiStop uncalled, so the form carries on as before.
                e.Cancel = True
            Else

                DapiStop()

                ' Hiding the tray icon before disposing it removes it from the notification area
                ' at once rather than leaving a stale icon.
                NotifyIcon1.Visible = False
                NotifyIcon1.Dispose()

                Me.Dispose()
            End If
        End If

    End Sub

#End Region

#Region " Form1 Menu Items - Recover Game / Show Forms "


    Private Sub AboutMasterMindToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutMasterMindToolStripMenuItem.Click
        Form2.ShowDialog()
    End Sub
    Private Sub AboutMasterMindToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutMasterMindToolStripMenuItem1.Click
        Form2.ShowDialog()
    End Sub
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub
    Private Sub ExitToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem1.Click
        Me.Close()
    End Sub

    Private Sub RecoverToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecoverToolStripMenuItem.Click
        DapiSpeak("** Master Mind Hoster v1.01 by TalleTix **", 5000)
        Delay(TalkDelay)
        DapiSpeak("Recovering the Game of Master Mind... ", 5000)
        Delay(2)

        ' The list is cleared first, so recovery replaces any current players instead of adding to
        ' them.
        ListView1.Items.Clear()
        Try
            Using readMM As New StreamReader(Application.StartupPath & "\MasterMind.rbu")
            Dim line As String = ""
            Dim dline As String = ""

            ' Each line of the file becomes one row; Peek returns -1 at end of file.
            While readMM.Peek <> -1
                line = readMM.ReadLine
                dline = DecryptSpin(line)

                Dim row As New ListViewItem
                ' A decoded line needs at least 11 pipe-separated fields: field 0 is the row text
                ' and fields 1 to 10 are the sub-items, so "a|b|c|4|..." gives round "4". Fewer
                ' fields throw IndexOutOfRangeException, which the Catch reports while earlier
                ' rows stay in the list.
                Dim spin As String() = dline.Split("|"c)
                row.Text = spin(0)
                row.SubItems.Add(spin(1))
                row.SubItems.Add(spin(2))
                row.SubItems.Add(spin(3))
                ' This is overwritten for each line, so after the loop lblRound holds field 3 of
                ' the last line read.
                lblRound.Text = spin(3)
                row.SubItems.Add(spin(4))
                row.SubItems.Add(spin(5))
                row.SubItems.Add(spin(6))
                row.SubItems.Add(spin(7))
                row.SubItems.Add(spin(8))
                row.SubItems.Add(spin(9))
                row.SubItems.Add(spin(10))
                ListView1.Items.Add(row)

            End While

            End Using
        Catch ex As Exception
            ' Errors are only shown; the code below still runs and switches the buttons to the
            ' in-game state.
            MessageBox.Show("Error reading file." & ex.Message)
        End Try

        btnStartGame.Enabled = False
        RecoverToolStripMenuItem.Enabled = False
        btnNextRound.Enabled = True
        btnNextRound.Select()
        btnAskForRegisters.Enabled = True
        btnGetRegisters.Enabled = True
        btnCheckSends.Enabled = True
        btnListLevels.Enabled = True
        btnListGoldPegs.Enabled = True
        btnDPCaller.Enabled = True
        btnDPWinners.Enabled = True
        btnListScores.Enabled = True
        btnListPlayers.Enabled = True
        ' lblRound.Text must be an integer string here; with a missing or empty file it still
        ' holds whatever it showed before.
        intRound = Convert.ToInt32(lblRound.Text)
        eachRound = Convert.ToInt32(lblRound.Text)
        JackpotToolStripMenuItem.Enabled = True
        Form5.TextBoxTotalJackpotAmount.Text = My.Settings.JackpotTotal
        list = My.Settings.DPWinners
        ' Ascending sorting orders the rows by their item text, which is field 0.
        ListView1.Sorting = Windows.Forms.SortOrder.Ascending
        ListView1.Columns(0).Text = "Players " & ListView1.Items.Count
        If AutoActive = "Yes" Then
            PauseAndResumeToolStripMenuItem.Enabled = True
        End If
        If AutoActive = "No" Then
            PauseAndResumeToolStripMenuItem.Enabled = False
        End If
        ' This is a text comparison, so the game-over list opens only when both labels read the
        ' same, e.g. "10" and "10".
        If lblRound.Text = lblRounds.Text Then
            ListGameOverSolutionsToolStripMenuItem.Enabled = True
        End If

        masterMindLastCharacter = My.Settings.LastCharacter
        ' Both timers are stopped so recovery does not resume a countdown mid-way; the cancel
        ' timer's interval is reloaded from PooferSpin.
        Timer1.Enabled = False
        TimerCancelESPMail.Enabled = False
        TimerCancelESPMail.Interval = My.Settings.PooferSpin

        DapiSpeak("Recovery Successful!", 5000)
    End Sub

#End Region

#Region " Auto Countdown Timer "

    ''' <summary>
    ''' lblTime.Text is used as a number through implicit string conversion: each tick subtracts 1
    ''' and writes the result back as text.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        If AutoActive = "Yes" Then
            lblTime.Text = lblTime.Text - 1
            ' In auto mode CheckSends runs when 15 is reached. At 5 the rest of the count is
            ' spoken with Delay(1) steps inside this tick; then Timer1 stops, lblTime shows 0 and
            ' CheckSends2 runs.
            If lblTime.Text = 15 Then
                CheckSends()
            End If
            If lblTime.Text = 5 Then
                DapiSpeak("* Auto Countdown 5... *", 5000)
                Delay(1)
                DapiSpeak("* 4 *", 5000)
                Delay(1)
                DapiSpeak("* 3 *", 5000)
                Delay(1)
                DapiSpeak("* 2 *", 5000)
                Delay(1)
                DapiSpeak("* 1 *", 5000)
                Delay(1)
                Timer1.Stop()
                lblTime.Text = 0
                DapiSpeak("* Times Up! *", 5000)
                Delay(0.5)
                CheckSends2()
            End If
        Else
            ' Without auto mode the count never stops: with AutoCountdown 60 the label goes 1, 0,
            ' then -1, which is reset to 60 on that same tick.
            lblTime.Text = lblTime.Text - 1
            If lblTime.Text = -1 Then
                lblTime.Text = AutoCountdown
            End If
        End If

    End Sub

#End Region

End Class
