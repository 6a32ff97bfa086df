Public Class Form3

    ''' <summary>
    ''' Each time the dialog opens, its boxes show the settings in force, so a Cancel leaves nothing behind.
    ''' </summary>
    Private Sub Form3_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        NumericUpDownRounds.Value = My.Settings.Rounds
        NumericUpDownTalkDelay.Value = My.Settings.TalkDelay
        NumericUpDownESPDelay.Value = My.Settings.ESPDelay
        NumericUpDownPooferSpin.Value = My.Settings.PooferSpin
        ComboBoxTimerEnabled.Text = My.Settings.TimerEnabled
        ComboBoxAlwaysOnTop.Text = My.Settings.AlwaysOnTop
        ComboBoxAutoCountdown.Text = My.Settings.AutoCountEnabled
        NumericUpDownAutoCountdown.Value = My.Settings.AutoCount
        NumericUpDownTopPlayers.Value = My.Settings.TopNumPlayers
        ' Under Mono an up-down box that has read a typed value ignores the next text change, so
        ' the host's next typed value would be lost. Two texts that are not numbers use that change
        ' up, and each box goes back to showing its value.
        For Each box As NumericUpDown In {NumericUpDownRounds, NumericUpDownTalkDelay, NumericUpDownESPDelay, NumericUpDownPooferSpin, NumericUpDownAutoCountdown, NumericUpDownTopPlayers}
            box.Text = ""
            box.Text = "-"
        Next
    End Sub

    ''' <summary>
    ''' OK saves every setting and applies it where Form1 keeps it, as Form1_Load does.
    ''' </summary>
    Private Sub btnSettingsOK_Click(sender As System.Object, e As System.EventArgs) Handles btnSettingsOK.Click
        My.Settings.Rounds = NumericUpDownRounds.Value
        My.Settings.TalkDelay = NumericUpDownTalkDelay.Value
        My.Settings.ESPDelay = NumericUpDownESPDelay.Value
        My.Settings.PooferSpin = NumericUpDownPooferSpin.Value
        My.Settings.TimerEnabled = ComboBoxTimerEnabled.Text
        My.Settings.AlwaysOnTop = ComboBoxAlwaysOnTop.Text
        My.Settings.AutoCountEnabled = ComboBoxAutoCountdown.Text
        My.Settings.AutoCount = NumericUpDownAutoCountdown.Value
        My.Settings.TopNumPlayers = NumericUpDownTopPlayers.Value
        My.Settings.Save()

        Form1.numRounds = My.Settings.Rounds
        Form1.lblRounds.Text = Form1.numRounds
        Form1.TimerCancelESPMail.Interval = My.Settings.PooferSpin
        Form1.lblTimer.Enabled = (My.Settings.TimerEnabled = "Yes")
        Form1.TopMost = (My.Settings.AlwaysOnTop = "Yes")
        Form1.AlwaysOnTopToolStripMenuItem.Checked = Form1.TopMost
        Form1.AutoActive = My.Settings.AutoCountEnabled
        Form1.AutoCountdown = My.Settings.AutoCount
        Form1.PauseAndResumeToolStripMenuItem.Enabled = (Form1.AutoActive = "Yes")
        Me.Close()
    End Sub

    Private Sub btnSettingsCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnSettingsCancel.Click
        Me.Close()
    End Sub

End Class
