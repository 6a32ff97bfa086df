Imports Master_Mind_Hoster
Imports Program = Master_Mind_Hoster.My

Public Class StartTests

    <Fact>
    Public Sub StartConnectsAndLoadsTheSavedSettings()
        ' The form is not shown by Run here, so the Show call below is what triggers startup.
        Run(Sub(form)
                Settings.Rounds = 7
                Settings.AutoCountEnabled = "Yes"
                Settings.AutoCount = 30
                Settings.TimerEnabled = "Yes"
                Settings.PooferSpin = 250
                Settings.JackpotTotal = 12
                Settings.MacroOne = "Hello"
                Settings.WindowPosition = New Drawing.Point(40, 50)
                ' Save followed by Reload makes startup read the persisted values rather than ones
                ' only set in memory.
                Settings.Save()
                Settings.Reload()
                form.Show()
                ' DoEvents lets the load and show events run before the asserts check their
                ' effects.
                Application.DoEvents()
                Assert.True(form.btnStartGame.Enabled)
                Assert.False(form.btnNextRound.Enabled)
                Assert.Equal("7", form.lblRounds.Text)
                ' AlwaysOnTop is not written above, yet the menu item is checked after startup.
                Assert.True(form.AlwaysOnTopToolStripMenuItem.Checked)
                Assert.True(form.PauseAndResumeToolStripMenuItem.Enabled)
                Assert.True(form.lblTimer.Enabled)
                Assert.Equal(250, form.TimerCancelESPMail.Interval)
                Assert.Equal(New Drawing.Point(40, 50), form.Location)
                Assert.Equal("Hello", form.ToolTip1.GetToolTip(form.btnMacro1))
                ' Startup also pushes settings into the default Form3 and Form5 instances:
                ' AutoCount 30 into the countdown box and JackpotTotal 12 into the jackpot text.
                Assert.Equal(30D, Program.MyProject.Forms.Form3.NumericUpDownAutoCountdown.Value)
                Assert.Equal("Yes", Program.MyProject.Forms.Form3.ComboBoxAutoCountdown.Text)
                Assert.Equal("12", Program.MyProject.Forms.Form5.TextBoxTotalJackpotAmount.Text)
            End Sub, {"World: Welcome"}, show:=False)
    End Sub

    <Fact>
    Public Sub StartWithoutTheClientWarnsAndCloses()
        Run(Sub(form)
                ' The answer is queued before Show, so the warning raised during startup is
                ' dismissed with OK.
                Answer("OK")
                form.Show()
                Application.DoEvents()
                Assert.Equal({"World Client not found!"}, Captions)
                ' After the warning is dismissed, the form is no longer visible.
                Assert.False(form.Visible)
            End Sub, show:=False, client:=False)
    End Sub

    <Fact>
    Public Sub ExitAsksThenSavesThePositionAndCloses()
        Run(Sub(form)
                form.Location = New Drawing.Point(33, 44)
                ' Answering "No" to the exit prompt leaves the form open.
                Answer("No")
                form.ExitToolStripMenuItem.PerformClick()
                Assert.True(form.Visible)
                Answer("Yes")
                ' A second exit menu item gives the same prompt, and "Yes" disposes the form.
                form.ExitToolStripMenuItem1.PerformClick()
                Assert.Equal({"Exit Master Mind Hoster?", "Exit Master Mind Hoster?"}, Captions)
                Assert.True(form.IsDisposed)
                ' Closing stores the current Location as WindowPosition.
                Assert.Equal(New Drawing.Point(33, 44), Settings.WindowPosition)
            End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTheAboutBox()
        Run(Sub(form)
                Answer("OK")
                form.AboutMasterMindToolStripMenuItem.PerformClick()
                Assert.Equal({"About Master Mind"}, Captions)
            End Sub)
    End Sub

    <Fact>
    Public Sub AlwaysOnTopTogglesAndIsSaved()
        Run(Sub(form)
                ' TopMost starts on; each click flips it and writes "Yes" or "No" to AlwaysOnTop.
                Assert.True(form.TopMost)
                form.AlwaysOnTopToolStripMenuItem.PerformClick()
                Assert.False(form.TopMost)
                Assert.Equal("No", Settings.AlwaysOnTop)
                form.AlwaysOnTopToolStripMenuItem.PerformClick()
                Assert.True(form.AlwaysOnTopToolStripMenuItem.Checked)
                Assert.Equal("Yes", Settings.AlwaysOnTop)
            End Sub)
    End Sub

End Class
