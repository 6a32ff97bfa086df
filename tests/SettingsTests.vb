Imports Master_Mind_Hoster
Imports Program = Master_Mind_Hoster.My

Public Class SettingsTests

    <Fact>
    Public Sub EachMacroSpeaksItsLines()
        Run(Sub(form)
                ' Each index maps to a setting key, so n = 3 writes "MacroThree" as "Macro 3", a
                ' CRLF, then "ends 3".
                Dim names = {"One", "Two", "Three", "Four", "Five", "Six", "Seven", "Eight", "Nine"}
                For n = 1 To 9
                    ' The CRLF inside each macro is why the assertion below expects two separate
                    ' "Host:" chat lines for one click.
                    Settings("Macro" & names(n - 1)) = "Macro " & n & vbCrLf & "ends " & n
                Next
                Dim buttons = {form.btnMacro1, form.btnMacro2, form.btnMacro3, form.btnMacro4, form.btnMacro5, form.btnMacro6,
                               form.btnMacro7, form.btnMacro8, form.btnMacro9}
                For n = 1 To 9
                    ' The chat length is recorded before each click so that ChatSince compares
                    ' only the lines this button produced, not the ones from earlier buttons.
                    Dim said = Chat().Length
                    Click(buttons(n - 1))
                    Assert.Equal({"Host: Macro " & n, "Host: ends " & n}, ChatSince(said))
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub MacroSettingsSavesAMacroAndItsTooltip()
        Run(Sub(form)
                ' The dialog action is set up before the menu click that opens the dialog; the
                ' edits and the OK click happen inside that callback.
                InDialog(Sub(dialog)
                             Dim macros = DirectCast(dialog, Form4)
                             macros.TextBoxMacro3.Text = "Good luck!"
                             macros.btnMacrosOK.PerformClick()
                         End Sub)
                form.MacroSettingsToolStripMenuItem.PerformClick()
                ' Saving copies TextBoxMacro3 into MacroThree and also refreshes the tooltip on
                ' btnMacro3, so the new text is visible on hover before the button is ever used.
                Assert.Equal("Good luck!", Settings.MacroThree)
                Assert.Equal("Good luck!", form.ToolTip1.GetToolTip(form.btnMacro3))
                Click(form.btnMacro3)
                Assert.Equal("Host: Good luck!", Chat().Last())
            End Sub)
    End Sub

    <Fact>
    Public Sub GameSettingsSavesAndAppliesTheSettingsAndCancelKeepsThem()
        Run(Sub(form)
                InDialog(Sub(dialog)
                             Dim game = DirectCast(dialog, Form3)
                             ' Rounds is set through Text rather than Value, yet the saved setting
                             ' still comes out as 5.
                             game.NumericUpDownRounds.Text = "5"
                             game.NumericUpDownTalkDelay.Value = 0.25D
                             game.NumericUpDownPooferSpin.Value = 77
                             game.ComboBoxTimerEnabled.Text = "Yes"
                             game.ComboBoxAlwaysOnTop.Text = "No"
                             game.ComboBoxAutoCountdown.Text = "Yes"
                             game.NumericUpDownAutoCountdown.Value = 20
                             game.NumericUpDownTopPlayers.Value = 1
                             game.btnSettingsOK.PerformClick()
                         End Sub)
                form.GameSettingsToolStripMenuItem.PerformClick()
                ' The literals infer to a Double array, so the integer settings are compared as
                ' doubles next to TalkDelay's 0.25.
                Assert.Equal({5, 0.25, 77, 20, 1}, {Settings.Rounds, Settings.TalkDelay, Settings.PooferSpin, Settings.AutoCount, Settings.TopNumPlayers})
                Assert.Equal({"Yes", "No", "Yes"}, {Settings.TimerEnabled, Settings.AlwaysOnTop, Settings.AutoCountEnabled})
                Assert.Equal("5", form.lblRounds.Text)
                ' PooferSpin becomes the timer interval unchanged, so 77 gives a 77 ms tick.
                Assert.Equal(77, form.TimerCancelESPMail.Interval)
                ' TimerEnabled "Yes" enables lblTimer and, per the next asserts, the pause menu
                ' item; AlwaysOnTop "No" clears TopMost.
                Assert.True(form.lblTimer.Enabled)
                Assert.False(form.TopMost)
                Assert.True(form.PauseAndResumeToolStripMenuItem.Enabled)
                Click(form.btnStartGame)
                ' Starting a game announces the auto countdown, using the 20 seconds saved in the
                ' dialog.
                Assert.Equal("Host: * Auto Countdown is Set at 20 Seconds *", Chat().Last())

                ' The cancel path: edits to 9 rounds and timer "No" must leave both the setting
                ' and lblRounds at 5.
                InDialog(Sub(dialog)
                             DirectCast(dialog, Form3).NumericUpDownRounds.Text = "9"
                             DirectCast(dialog, Form3).ComboBoxTimerEnabled.Text = "No"
                             DirectCast(dialog, Form3).btnSettingsCancel.PerformClick()
                         End Sub)
                form.GameSettingsToolStripMenuItem.PerformClick()
                Assert.Equal(5, Settings.Rounds)
                Assert.Equal("5", form.lblRounds.Text)
                ' The dialog's values are captured inside the callback to prove that reopening
                ' shows the saved 5 and "Yes", not the cancelled 9 and "No".
                Dim shown As String() = Nothing
                InDialog(Sub(dialog)
                             Dim game = DirectCast(dialog, Form3)
                             shown = {game.NumericUpDownRounds.Text, game.ComboBoxTimerEnabled.Text}
                             game.NumericUpDownRounds.Text = "6"
                             game.btnSettingsOK.PerformClick()
                         End Sub)
                form.GameSettingsToolStripMenuItem.PerformClick()
                Assert.Equal({"5", "Yes"}, shown)
                ' Saving with only the rounds changed keeps TimerEnabled at its earlier "Yes".
                Assert.Equal({"6", "Yes"}, {form.lblRounds.Text, Settings.TimerEnabled})
            End Sub)
    End Sub

    <Fact>
    Public Sub JackpotShowsAndKeepsTheTotal()
        Run(Sub(form)
                Settings.JackpotTotal = 40
                Recover(form, Row("Ann", 1, 0))
                form.JackpotToolStripMenuItem.PerformClick()
                ' The menu click returns with Form5 still visible, so the test reads the default
                ' instance directly instead of using InDialog.
                Dim jackpot = Program.MyProject.Forms.Form5
                Assert.True(jackpot.Visible)
                Assert.Equal("40", jackpot.TextBoxTotalJackpotAmount.Text)
                jackpot.TextBoxTotalJackpotAmount.Text = "250"
                jackpot.btnJackpotOK.PerformClick()
                ' OK turns the text "250" into the numeric JackpotTotal.
                Assert.Equal(250, Settings.JackpotTotal)
                form.JackpotToolStripMenuItem.PerformClick()
                ' Reopening fills the box from the saved total again, not from a value the form
                ' kept.
                Assert.Equal("250", Program.MyProject.Forms.Form5.TextBoxTotalJackpotAmount.Text)
            End Sub)
    End Sub

End Class
