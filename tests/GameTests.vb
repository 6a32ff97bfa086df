Imports Master_Mind_Hoster

''' <summary>
''' Each Run starts Form1 with default settings and a chat file holding the single line "World:
''' Welcome", so ChatSince(1) returns only what the program wrote.
''' </summary>
Public Class GameTests

    <Fact>
    Public Sub StartGameResetsTheJackpotNamesTheHostAndAsksForRegistrations()
        Run(Sub(form)
                ' The jackpot is set to 50 so that the later check for 0 proves Start Game clears
                ' it, rather than it simply starting at zero.
                Settings.JackpotTotal = 50
                ' With AutoActive "Yes" and AutoCountdown 45, the expected chat ends with the
                ' countdown notice quoting 45 seconds.
                form.AutoActive = "Yes"
                form.AutoCountdown = 45
                Click(form.btnStartGame)
                Assert.Equal({"Host: ** Master Mind Hoster v1.01 by TalleTix **", "Host: ** Welcome to the Game of Master Mind **",
                              "Host: Your Host is Host", "Host: ** Please Register Your Master Mind Card Now **",
                              "Host: * Auto Countdown is Set at 45 Seconds *"}, ChatSince(1))
                Assert.Equal(0, Settings.JackpotTotal)
                Assert.False(form.btnStartGame.Enabled)
                Assert.True(form.btnGetRegisters.Enabled)
                ' Recover is expected to be disabled once a game has started.
                Assert.False(form.RecoverToolStripMenuItem.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub AskForRegistersAsksAgain()
        Run(Sub(form)
                Click(form.btnStartGame)
                ' Counting the lines first lets the assertion see only the second greeting, which
                ' is expected without the version banner.
                Dim said = Chat().Length
                Click(form.btnAskForRegisters)
                Assert.Equal({"Host: ** Welcome to the Game of Master Mind **", "Host: Your Host is Host",
                              "Host: ** Please Register Your Master Mind Card Now **"}, ChatSince(said))
            End Sub)
    End Sub

    <Fact>
    Public Sub GetRegistersAddsConfirmsAndSavesThePlayers()
        Run(Sub(form)
                ' Register starts a game, posts one registration ESP per name and clicks Get
                ' Registers once.
                Register(form, "Ann", "Bob")
                Assert.Equal({"Ann", "Bob"}, form.ListView1.Items.Cast(Of ListViewItem)().Select(Function(item) item.Text))
                Assert.Equal("Players 2", form.ListView1.Columns(0).Text)
                Assert.Contains("ESP to Ann: Registration received! ³", Chat())
                Assert.Contains("ESP to Bob: Registration received! ³", Chat())
                Assert.True(form.btnNextRound.Enabled)
                ' MasterMind.rbu holds one encrypted line per player, and DecryptSpin turns each
                ' one back into a pipe-separated row.
                Dim saved = File.ReadAllLines(Path.Combine(Folder, "MasterMind.rbu")).Select(Function(line) form.DecryptSpin(line))
                ' In Row's column order, a new player has level 0, points 0, round 0, gold 0,
                ' silver 0, solution 0101, flag N, sent False and last field L.
                Assert.Equal({"Ann|0|0|0|66666666666666666666666666666666|0|0|0101|N|False|L|",
                              "Bob|0|0|0|66666666666666666666666666666666|0|0|0101|N|False|L|"}, saved)
            End Sub)
    End Sub

    ''' <summary>
    ''' Each marker sits between Old's request and the later ones. Get Registers is expected to read
    ''' no further back than the marker, so Old is never added.
    ''' </summary>
    <Theory>
    <InlineData("x Old has been deleted from the game x")>
    <InlineData("<system>: From Old")>
    <InlineData("ESP from Old: Message: Register my mind please!")>
    <InlineData("Host: ** Master Mind Hoster v1.01 by TalleTix **")>
    Public Sub GetRegistersStopsAtAMarkerAndSkipsRepeatsAndOwnESPs(marker As String)
        Run(Sub(form)
                Click(form.btnStartGame)
                Say("ESP from Old: Register my mind please!")
                Say(marker)
                Say("ESP from Ann: Register my mind please!")
                ' An outgoing "ESP to" line has the same wording as a request, but Zed is expected
                ' not to be added.
                Say("ESP to Zed: Register my mind please!")
                ' Ann's repeated request and the second click test duplicates: Ann is listed once
                ' and confirmed once.
                Say("ESP from Ann: Register my mind please!")
                Click(form.btnGetRegisters)
                Click(form.btnGetRegisters)
                Assert.Equal({"Ann"}, form.ListView1.Items.Cast(Of ListViewItem)().Select(Function(item) item.Text))
                Assert.Single(Chat().Where(Function(line) line.StartsWith("ESP to Ann")))
            End Sub)
    End Sub

    <Fact>
    Public Sub ListPlayersReadsTheSavedPlayers()
        Run(Sub(form)
                Click(form.btnStartGame)
                ' Answer is queued before the click, so the no-players box is closed by OK and its
                ' caption is recorded.
                Answer("OK")
                Click(form.btnListPlayers)
                Assert.Equal({"Players not found!"}, Captions)
                Register(form, "Ann", "Bob")
                Dim said = Chat().Length
                Click(form.btnListPlayers)
                ' The list is expected to end with a count of the players it read.
                Assert.Equal({"Host: Players on the List... ", "Host: Ann", "Host: Bob", "Host: ** End of List **",
                              "Host: Number of Players is 2"}, ChatSince(said))
            End Sub)
    End Sub

    <Fact>
    Public Sub RecoverBringsBackTheSavedPlayers()
        ' This first Run saves Ann and Bob. The second Run, with fresh:=False, deletes only the
        ' chat and keeps MasterMind.rbu for Recover to read.
        Run(Sub(form) Register(form, "Ann", "Bob"))
        Run(Sub(form)
                form.RecoverToolStripMenuItem.PerformClick()
                Assert.Equal({"Ann", "Bob"}, form.ListView1.Items.Cast(Of ListViewItem)().Select(Function(item) item.Text))
                ' SubItems(4) holds the 32-character value from the saved row.
                Assert.Equal("66666666666666666666666666666666", Player(form, "Bob").SubItems(4).Text)
                Assert.Equal("Players 2", form.ListView1.Columns(0).Text)
                Assert.True(form.btnNextRound.Enabled)
                Assert.False(form.RecoverToolStripMenuItem.Enabled)
                Assert.Equal("Host: Recovery Successful!", Chat().Last())
            End Sub, fresh:=False)
    End Sub

    <Fact>
    Public Sub RecoverReportsAShortLineAndKeepsTheRowsBeforeIt()
        Run(Sub(form)
                Answer("OK")
                ' Bob's row has only two fields instead of eleven. One box is expected, Ann is
                ' kept as the only player, and the recovery is still reported successful.
                Recover(form, Row("Ann", 2, 5, round:=3), "Bob|1|")
                Assert.Single(Captions)
                Assert.Equal("Players 1", form.ListView1.Columns(0).Text)
                ' SubItems(2) holds the points, 5 here, from Row("Ann", 2, 5).
                Assert.Equal("5", Player(form, "Ann").SubItems(2).Text)
                ' The round label takes the round of the recovered row, which is 3.
                Assert.Equal("3", form.lblRound.Text)
                Assert.Equal("Host: Recovery Successful!", Chat().Last())
            End Sub)
    End Sub

End Class
