Imports Master_Mind_Hoster

''' <summary>
''' Rounds run through the Host helpers: NewRound answers "Start Game?", SendResult posts a player's
''' encrypted reply, and SpinTo reads back the last spin sent.
''' </summary>
Public Class RoundTests

    <Fact>
    Public Sub RoundsSendEncryptedSpinsUpToTheLastRound()
        Run(Sub(form)
                ' With two rounds, the second spin is the last one and ends the game.
                Settings.Rounds = 2
                Register(form, "Ann", "Bob")
                NewRound(form)
                Assert.Contains("Host: ** Starting Round 1 of 2 **", Chat())
                Assert.Equal("Host: ** Get Your Gems for Round 1 and Send in Your Results **", Chat().Last())
                ' A spin's fields are level, points, round, the 32-character value, gold, silver,
                ' solution, flag and last character, with an empty field after the trailing pipe.
                ' Level and round are expected to be 1 even though registration saved them as 0.
                Dim spin = SpinTo(form, "Ann").Split("|"c)
                Assert.Equal({"1", "0", "1", "66666666666666666666666666666666", "0", "0"}, spin.Take(6))
                ' The solution sent must match the one kept in column 7 of the player's row.
                Assert.Equal(Player(form, "Ann").SubItems(7).Text, spin(6))
                Assert.Equal({"N", Settings.LastCharacter, ""}, spin.Skip(7))
                ' Sending a spin leaves the player marked as not yet sent.
                Assert.Equal("False", Player(form, "Ann").SubItems(9).Text)
                Assert.Equal("Next Round", form.btnNextRound.Text)
                Assert.False(form.btnNextRound.Enabled)
                Assert.True(form.btnCheckSends.Enabled)

                ' Override closes round 1 without any results, which lets Next Round be clicked
                ' again.
                form.OverrideCheckSendsToolStripMenuItem.PerformClick()
                Dim said = Chat().Length
                ' Between rounds, Next Round first asks for registrations and relabels itself Send
                ' Gems; the second click sends round 2.
                Click(form.btnNextRound)
                Assert.Equal("Send Gems", form.btnNextRound.Text)
                Assert.Contains("Host: ** Please Register Your Master Mind Card Now **", ChatSince(said))
                Click(form.btnNextRound)
                Assert.Equal("2", form.lblRound.Text)
                Assert.Equal("2", SpinTo(form, "Bob").Split("|"c)(2))
                ' Closing the last round is expected to leave Next Round disabled and enable the
                ' game-over solutions list.
                form.OverrideCheckSendsToolStripMenuItem.PerformClick()
                Assert.False(form.btnNextRound.Enabled)
                Assert.True(form.ListGameOverSolutionsToolStripMenuItem.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub EachLevelSpinsFourPegsOfOneMoreColourUpToSix()
        Run(Sub(form)
                ' GenerateHosterSpin is private, so it is reached by reflection. show:=False means
                ' the form is never shown.
                Dim generate = GetType(Form1).GetMethod("GenerateHosterSpin", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                For level = 1 To 6
                    ' 200 spins of 4 pegs give 800 digits, because SelectMany over a String yields
                    ' its characters.
                    Dim pegs = Enumerable.Range(0, 200).SelectMany(Function(n) CStr(generate.Invoke(form, {level}))).ToList()
                    Assert.Equal(800, pegs.Count)
                    ' The highest digit equals the level up to 5: level 3 expects digits 0 to 3,
                    ' and level 6 still tops out at 5.
                    Assert.Equal(Math.Min(level, 5), pegs.Max(Function(peg) Val(peg)))
                    Assert.Equal(0, pegs.Min(Function(peg) Val(peg)))
                Next
            End Sub, show:=False)
    End Sub

    <Fact>
    Public Sub NewRoundWithNoPlayersWarns()
        Run(Sub(form)
                Click(form.btnStartGame)
                ' Next Round asks "Start Game?" first and only then finds no players, so the
                ' answers are Yes and then OK.
                Answer("Yes", "OK")
                Click(form.btnNextRound)
                Assert.Equal({"Start Game?", "Players not found!"}, Captions)
                Assert.Equal("0", form.lblRound.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheESPMailWindowOfAnAwayPlayerIsCancelled()
        Run(Sub(form)
                Settings.ESPDelay = 0.3
                Register(form, "Ann", "Bob")
                ' With VZ_AWAY naming Bob, the ESP mail to him is expected to be cancelled and no
                ' spin to reach him. Run clears the variable at the start of each test.
                Environment.SetEnvironmentVariable("VZ_AWAY", "Bob")
                NewRound(form)
                Assert.Contains("<system>: ESP Mail to Bob was cancelled", Chat())
                Assert.DoesNotContain(Chat(), Function(line) line.StartsWith("ESP to Bob: Spin|"))
                ' The cancel timer is expected to be off again once the round is sent.
                Assert.False(form.TimerCancelESPMail.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub CheckSendsTakesResultsNamesWhoHasNotSentAndClosesTheRound()
        Run(Sub(form)
                Register(form, "Ann", "Bob")
                NewRound(form)
                ' Ann returns level 1, 3 points, round 1 with flag Y. Her row is expected to end
                ' at level 2 with 3 points, so a Y flag raises the level by one.
                SendResult(form, "Ann", 1, 3, 1, flag:="Y")
                Dim said = Chat().Length
                Click(form.btnCheckSends)
                ' Only Bob has not sent, so he alone is named before the reminder.
                Assert.Equal({"Host: ** Checking Everyone has Sent in their Results **", "Host: Bob",
                              "Host: * Please Send in Your Results Now *"}, ChatSince(said))
                Dim ann = Player(form, "Ann")
                Assert.Equal({"2", "3", "1", "66666666666666666666666666666666"}, {1, 2, 3, 4}.Select(Function(i) ann.SubItems(i).Text))
                ' Level 2 is expected to bring a new four-digit solution of digits 0 to 2,
                ' matching the range the spin test shows for level 2.
                Assert.Matches("^[0-2]{4}$", ann.SubItems(7).Text)
                Assert.Equal("True", ann.SubItems(9).Text)
                ' Check Sends stays enabled while anyone has still not sent.
                Assert.True(form.btnCheckSends.Enabled)

                SendResult(form, "Bob", 1, 1, 1)
                said = Chat().Length
                Click(form.btnCheckSends)
                Assert.Equal({"Host: ** Checking Everyone has Sent in their Results **", "Host: ** Check OK **",
                              "Host: Round is Finished and Adding Scores"}, ChatSince(said))
                Assert.True(form.btnNextRound.Enabled)
                Assert.False(form.btnCheckSends.Enabled)
                Dim saved = File.ReadAllLines("MasterMind.rbu").Select(Function(line) form.DecryptSpin(line).Split("|"c))
                ' Field 2 of each saved row is the points: 3 for Ann and 1 for Bob.
                Assert.Equal({"3", "1"}, saved.Select(Function(fields) fields(2)))
            End Sub)
    End Sub

    <Fact>
    Public Sub CheckSendsRejectsAWrongRoundAWrongLastCharacterAShortResultAndASecondResult()
        Run(Sub(form)
                Register(form, "Ann", "Bob", "Cy", "Dee")
                NewRound(form)
                ' Ann's round 2 is not the current round, Bob's last character differs from the
                ' setting and Dee's result has only three fields, so only Cy's is expected to
                ' count.
                SendResult(form, "Ann", 1, 4, 2)
                ' The value is "b" when the setting is "a" and "a" otherwise, so it always differs
                ' from the setting.
                SendResult(form, "Bob", 1, 4, 1, last:=If(Settings.LastCharacter = "a", "b", "a"))
                SendResult(form, "Cy", 1, 4, 1)
                Say("ESP from Dee: SpinSend|" & form.EncryptSpin("1|4|1|") & "|")
                Click(form.btnCheckSends)
                Assert.Equal({"False", "False", "True", "False"}, form.ListView1.Items.Cast(Of ListViewItem)().Select(Function(item) item.SubItems(9).Text))
                ' Cy's flag is N, so he is expected to keep level 1.
                Assert.Equal("1", Player(form, "Cy").SubItems(1).Text)
                ' Cy's second result with 9 points is expected to be ignored, while Ann's
                ' corrected one counts. The points end as 2, 0, 4 and 0.
                SendResult(form, "Cy", 1, 9, 1)
                SendResult(form, "Ann", 1, 2, 1)
                Click(form.btnCheckSends)
                Assert.Equal({"2", "0", "4", "0"}, form.ListView1.Items.Cast(Of ListViewItem)().Select(Function(item) item.SubItems(2).Text))
            End Sub)
    End Sub

    <Fact>
    Public Sub AutoCountdownChecksAt15AndClosesTheRoundAtTheEnd()
        Run(Sub(form)
                Settings.AutoCountEnabled = "Yes"
                Settings.AutoCount = 17
                Settings.TimerEnabled = "Yes"
                form.Show()
                Register(form, "Ann", "Bob")
                ' Timer1 is shortened to 100 ms so that the countdown from 17 finishes within the
                ' waits below.
                form.Timer1.Interval = 100
                ' Bob's line is posted before the round starts and holds only three fields, and he
                ' is still expected to be named as not sent.
                Say("ESP from Bob: SpinSend|" & form.EncryptSpin("1|6|1|") & "|")
                NewRound(form)
                ' WaitFor pumps messages so that Timer1 can tick while the test waits.
                Assert.True(WaitFor(Function() Chat().Contains("Host: * Please Send in Your Results Now *"), 3))
                Assert.Contains("Host: Bob", Chat())
                SendResult(form, "Ann", 1, 6, 1)
                Assert.True(WaitFor(Function() form.btnNextRound.Enabled, 10))
                ' Reversing, taking seven and reversing again gives the chat's tail: the count
                ' from 5 to 1, Times Up and the scoring line.
                Assert.Equal({"Host: * Auto Countdown 5... *", "Host: * 4 *", "Host: * 3 *", "Host: * 2 *", "Host: * 1 *",
                              "Host: * Times Up! *", "Host: Round is Finished and Adding Scores"}, Chat().Reverse().Take(7).Reverse())
                Assert.Equal("0", form.lblTime.Text)
                ' Ann's 6 points are expected to be scored when time runs out, even though Bob
                ' never sent a proper result.
                Assert.Equal("6", Player(form, "Ann").SubItems(2).Text)
            End Sub, show:=False)
    End Sub

    <Fact>
    Public Sub PauseAndResumeStopsAndRestartsTheCountdown()
        Run(Sub(form)
                Settings.AutoCountEnabled = "Yes"
                Settings.TimerEnabled = "Yes"
                form.Show()
                Register(form, "Ann")
                NewRound(form)
                form.PauseAndResumeToolStripMenuItem.PerformClick()
                Assert.False(form.Timer1.Enabled)
                ' The pause line is expected to quote the seconds left, as shown in lblTime.
                Assert.Equal("Host: * Auto Countdown is Paused at " & form.lblTime.Text & " Seconds *", Chat().Last())
                form.PauseAndResumeToolStripMenuItem.PerformClick()
                Assert.True(form.Timer1.Enabled)
                Assert.StartsWith("Host: * Auto Countdown is Resumed at ", Chat().Last())
                Settings.AutoCountEnabled = "No"
                Answer("OK")
                ' With the auto countdown off, pausing is expected only to raise the not-enabled
                ' box.
                form.PauseAndResumeToolStripMenuItem.PerformClick()
                Assert.Equal({"Start Game?", "Auto Countdown Not Enabled!"}, Captions)
                ' With lblTime at 5, pausing is expected to be refused by a chat line, and Timer1
                ' keeps running.
                form.lblTime.Text = "5"
                form.PauseAndResumeToolStripMenuItem.PerformClick()
                Assert.Equal("Host: * Pause Not Allowed During Last 5 Seconds *", Chat().Last())
                Assert.True(form.Timer1.Enabled)
            End Sub, show:=False)
    End Sub

    <Fact>
    Public Sub ESPToSendInResultsPagesOnlyWhoHasNotSent()
        Run(Sub(form)
                ' Bob's row is saved as sent, so only Ann is paged.
                Recover(form, Row("Ann", 1, 0), Row("Bob", 1, 0, sent:=True))
                Dim said = Chat().Length
                form.ESPToSendInResultsToolStripMenuItem.PerformClick()
                Assert.Equal({"ESP to Ann: Please Send in Your Results Now!"}, ChatSince(said))
            End Sub)
    End Sub

    <Fact>
    Public Sub OverrideCheckSendsMarksAllSentAndScoresTheRound()
        Run(Sub(form)
                ' Override marks every row as sent and closes the round as if everyone had
                ' reported.
                Recover(form, Row("Ann", 1, 2), Row("Bob", 1, 0, sent:=True))
                Dim said = Chat().Length
                form.OverrideCheckSendsToolStripMenuItem.PerformClick()
                Assert.Equal({"Host: Host Overrides Check Sends", "Host: ** Check OK **", "Host: Round is Finished and Adding Scores"}, ChatSince(said))
                ' Field 9 of each saved row is the sent flag.
                Assert.Equal({"True", "True"}, File.ReadAllLines("MasterMind.rbu").Select(Function(line) form.DecryptSpin(line).Split("|"c)(9)))
                Assert.False(form.btnCheckSends.Enabled)
                Assert.True(form.btnNextRound.Enabled)
            End Sub)
    End Sub

End Class

''' <summary>
''' The player menu items act on the row selected in ListView1.
''' </summary>
Public Class PlayerMenuTests

    <Fact>
    Public Sub PlayerMenuWorksOnTheSelectedPlayer()
        Run(Sub(form)
                Recover(form, Row("Ann", 2, 4, round:=3), Row("Bob", 1, 0, round:=3))
                Player(form, "Ann").Selected = True
                Dim said = Chat().Length
                Answer("Yes")
                ' The resent spin is expected to carry Ann's current row, including the row's own
                ' last field "x" instead of the setting.
                form.ReSendSpinToPlayerToolStripMenuItem.PerformClick()
                Assert.Equal("2|4|3|66666666666666666666666666666666|0|0|0101|N|x|", SpinTo(form, "Ann"))
                Assert.Equal("ESP to Ann: ** Get Your Gems for Round 3 and Send in Your Results **", Chat().Last())
                form.ESPPlayerToSendInResultsToolStripMenuItem.PerformClick()
                Assert.Equal("ESP to Ann: Please Send in Your Results Now!", Chat().Last())
                Answer("Yes")
                ' Overriding the selected player marks only Ann as sent.
                form.OverrideSelectedPlayerToolStripMenuItem.PerformClick()
                Assert.Equal("Host: Host Overrides Check Sends", Chat().Last())
                Assert.Equal("True", Player(form, "Ann").SubItems(9).Text)

                said = Chat().Length
                ' Resending to all is expected to send one spin per player in list order and to
                ' reset Ann's sent flag to False.
                form.ReSendSpinsToAllPlayersToolStripMenuItem.PerformClick()
                Assert.Equal({"Ann", "Bob"}, ChatSince(said).Where(Function(line) line.Contains(": Spin|")).Select(Function(line) line.Split(":"c)(0).Substring(7)))
                Assert.Equal("Host: ** Get Your Gems for Round 3 and Send in Your Results **", Chat().Last())
                Assert.Equal("False", Player(form, "Ann").SubItems(9).Text)

                Answer("Yes")
                ' Deleting is expected to remove Ann from the list, the header count and
                ' MasterMind.rbu.
                form.DeletePlayerToolStripMenuItem.PerformClick()
                Assert.Equal("Host: x Ann has been deleted from the game x", Chat().Last())
                Assert.Equal("Players 1", form.ListView1.Columns(0).Text)
                Assert.Equal({"Bob"}, File.ReadAllLines("MasterMind.rbu").Select(Function(line) form.DecryptSpin(line).Split("|"c)(0)))
            End Sub)
    End Sub

    <Fact>
    Public Sub PlayerMenuWarnsWhenNoPlayerIsSelected()
        Run(Sub(form)
                Recover(form, Row("Ann", 1, 0))
                Dim said = Chat().Length
                ' With no row selected, each of the four items raises one box, nothing is written
                ' to chat and Ann stays in the list.
                Answer("OK", "OK", "OK", "OK")
                form.DeletePlayerToolStripMenuItem.PerformClick()
                form.ReSendSpinToPlayerToolStripMenuItem.PerformClick()
                form.ESPPlayerToSendInResultsToolStripMenuItem.PerformClick()
                form.OverrideSelectedPlayerToolStripMenuItem.PerformClick()
                Assert.Equal({"No Selected Player!", "No Selected Player!", "No Selected Player!", "No Selected Player to Override!"}, Captions)
                Assert.Empty(ChatSince(said))
                Assert.Equal({"Ann"}, form.ListView1.Items.Cast(Of ListViewItem)().Select(Function(item) item.Text))
            End Sub)
    End Sub

End Class
