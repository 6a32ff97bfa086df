Imports System.Reflection
Imports Master_Mind_Hoster

''' <summary>
''' Every test recovers hand-built rows through Recover and compares the chat lines each list
''' writes.
''' </summary>
Public Class ListTests

    ''' <summary>What the host says when the list's button or menu item is clicked.</summary>
    Private Shared Function Lines(list As ComponentModel.Component) As String()
        ' Chat is counted before the click, so only the list's own lines are returned. Buttons go
        ' through Click because their handlers wait for MouseClick; menu items use PerformClick.
        Dim said = Chat().Length
        If TypeOf list Is Button Then Click(DirectCast(list, Button)) Else DirectCast(list, ToolStripMenuItem).PerformClick()
        Return ChatSince(said)
    End Function

    <Fact>
    Public Sub ListLevelsNamesWhoGotALevel()
        Run(Sub(form)
                ' Both players are at round 1, but only Ann has flag Y, and only Ann is expected
                ' in the list: the flag decides, not the level.
                Recover(form, Row("Ann", 2, 1, flag:="Y"), Row("Bob", 1, 1))
                Assert.Equal({"Host: The Following Players got a Level for Round 1... ", "Host: Ann", "Host: ** End of List **"},
                             Lines(form.btnListLevels))
            End Sub)
    End Sub

    <Fact>
    Public Sub ListTotalLevelsGroupsPlayersByLevel()
        Run(Sub(form)
                ' Levels 2, 3 and 2 are expected to be grouped highest first, with the names in
                ' each group joined by ", " in recovery order.
                Recover(form, Row("Ann", 2, 1), Row("Bob", 3, 1), Row("Cy", 2, 0))
                Assert.Equal({"Host: Total Levels Achieved... ", "Host: 3 - Bob", "Host: 2 - Ann, Cy", "Host: ** End of List **"},
                             Lines(form.ListTotalLevelsAchievedToolStripMenuItem))
            End Sub)
    End Sub

    <Fact>
    Public Sub ListGameOverSolutionsNamesTheColours()
        Run(Sub(form)
                ' The expected lines pair 0123 with Green, Yellow, Orange, Blue and 4521 with
                ' Purple, Red, Orange, Yellow, so each digit names the colour in its position.
                Recover(form, Row("Ann", 5, 1, round:=25, solution:="0123"), Row("Bob", 5, 1, round:=25, solution:="4521"))
                Assert.Equal({"Host: Game Over Solutions are... ", "Host: Ann - Green, Yellow, Orange, Blue",
                              "Host: Bob - Purple, Red, Orange, Yellow", "Host: ** End of List **"},
                             Lines(form.ListGameOverSolutionsToolStripMenuItem))
            End Sub)
    End Sub

    <Fact>
    Public Sub ListGoldAndSilverPegsGroupPlayersByPegs()
        Run(Sub(form)
                ' Gold values 2, 2 and 3 are expected to be grouped highest first. For silver only
                ' Ann's 1 appears, so players with zero are left out.
                Recover(form, Row("Ann", 1, 1, gold:=2, silver:=1), Row("Bob", 1, 1, gold:=2), Row("Cy", 1, 1, gold:=3))
                Assert.Equal({"Host: Gold Pegs for Round 1... ", "Host: 3 - Cy", "Host: 2 - Ann, Bob", "Host: ** End of List **"},
                             Lines(form.btnListGoldPegs))
                Assert.Equal({"Host: Silver Pegs for Round 1... ", "Host: 1 - Ann", "Host: ** End of List **"},
                             Lines(form.ListSilverPegsToolStripMenuItem))
            End Sub)
    End Sub

    ''' <summary>Alice's level and Cy's round begin with Bob's points: each list must go by the points.</summary>
    Private Shared ReadOnly Scores As String() = {Row("Alice", 1, 0), Row("Bob", 1, 1, round:=10), Row("Cy", 2, 10), Row("Dee", 3, 1, round:=10)}

    ''' <summary>The players of Scores as the lists read them, highest first, in dense places 1, 2, 2, 3.</summary>
    Private Shared ReadOnly Ranking As String() = {"Host: Cy = 10", "Host: Bob = 1  tie", "Host: Dee = 1  tie", "Host: Alice = 0"}

    ''' <summary>Top Players 1 to 5, the heading and how many players the top places hold.</summary>
    Public Shared ReadOnly Property Tops As Object()() = {
        New Object() {1, "Winner is", 1}, New Object() {2, "Winners are", 3}, New Object() {3, "Winners are", 4},
        New Object() {4, "Winners are", 4}, New Object() {5, "Winners are", 4}}

    ''' <summary>
    ''' The expected lines are the heading, then the first count lines of Ranking, then the end
    ''' marker. For top 2 that gives Cy, Bob and Dee, since Bob and Dee tie for place 2.
    ''' </summary>
    Private Shared Function TopPlaces(top As Integer, heading As String, count As Integer) As IEnumerable(Of String)
        Return {"Host: The Top " & top & " " & heading & "... "}.Concat(Ranking.Take(count)).Concat({"Host: ** End of List **"})
    End Function

    <Fact>
    Public Sub ListScoresReadsThePointsHighestFirstWithTies()
        Run(Sub(form)
                Recover(form, Scores)
                ' The whole Ranking is expected between the heading and an end line that reads End
                ' of Points here.
                Assert.Equal({"Host: Total Points... "}.Concat(Ranking).Concat({"Host: ** End of Points **"}), Lines(form.btnListScores))
            End Sub)
    End Sub

    <Theory>
    <MemberData(NameOf(Tops))>
    Public Sub ListTopWinnersReadsTheTopPlaces(top As Integer, heading As String, count As Integer)
        Run(Sub(form)
                ' Run resets the settings, so the TopNumPlayers value set here applies to this
                ' case only.
                Settings.TopNumPlayers = top
                Recover(form, Scores)
                ' Ranking has only three places, so tops 3 to 5 all expect the four players.
                Assert.Equal(TopPlaces(top, heading, count), Lines(form.ListTopWinnersToolStripMenuItem))
            End Sub)
    End Sub

    <Theory>
    <MemberData(NameOf(Tops))>
    Public Sub ListTopAndDPWinnersReadsTheTopPlacesThenTheDPWinners(top As Integer, heading As String, count As Integer)
        Run(Sub(form)
                Settings.TopNumPlayers = top
                ' DPWinners entries end in "|", and the list is expected to name Alice without it.
                Settings.DPWinners = New ArrayList From {"Alice|"}
                Recover(form, Scores)
                Assert.Equal(TopPlaces(top, heading, count).Concat({"Host: The DP Winners are... ", "Host: Alice", "Host: ** End of List **"}),
                             Lines(form.ListTopAndDPWinnersToolStripMenuItem))
            End Sub)
    End Sub

    <Fact>
    Public Sub MonthlyScoresAddToTheFileListAndDelete()
        Run(Sub(form)
                ' Monthly.txt lines take the form name|score|. Cy's 7 is expected to become 17
                ' once his current 10 points are added.
                File.WriteAllText("Monthly.txt", "1Fan|0|" & vbLf & "Cy|7|" & vbLf)
                Recover(form, Scores)
                ' The answer must be queued before the click, because the confirmation box blocks
                ' inside the click and only the Answer timer can close it.
                Answer("Yes")
                form.AddMonthlyScoresToolStripMenuItem.PerformClick()
                Assert.Equal("Host: Current scores have been added to the Monthly scores.", Chat().Last())
                Assert.Contains("Cy|17|", File.ReadAllLines("Monthly.txt"))
                ' Five monthly players are expected: 1Fan, Cy counted once with his summed score,
                ' and the three other current players.
                Assert.Equal({"Host: Monthly scores are... ", "Host: Cy = 17", "Host: Bob = 1  tie", "Host: Dee = 1  tie", "Host: 1Fan = 0  tie",
                              "Host: Alice = 0  tie", "Host: ** End of List **", "Host: Number of Monthly Players is 5"},
                             Lines(form.ListMonthlyScoresToolStripMenuItem))
                ' Delete raises two boxes in turn, answered Yes then OK.
                Answer("Yes", "OK")
                form.DeleteMonthlyScoresToolStripMenuItem.PerformClick()
                Assert.False(File.Exists("Monthly.txt"))
                Assert.Equal("Host: Monthly scores have been deleted.", Chat().Last())
                ' Once the file is gone, listing is expected to show the not-found box, which
                ' becomes the third caption.
                form.ListMonthlyScoresToolStripMenuItem.PerformClick()
                Assert.Equal({"Add to Monthly Scores?", "Delete Monthly Scores?", "Monthly Scores not found!"}, Captions)
            End Sub)
    End Sub

    <Fact>
    Public Sub DPCallerDrawsEachPlayerOnceUntilReset()
        Run(Sub(form)
                Recover(form, Row("Ann", 1, 0), Row("Bob", 1, 0))
                Click(form.btnDPCaller)
                Click(form.btnDPCaller)
                ' Substring(7) removes the 7 characters of "ESP to " and leaves the winner's name.
                Dim winners = Chat().Where(Function(line) line.EndsWith(": You have won a prize! ³")).Select(Function(line) line.Substring(7).Split(":"c)(0))
                Assert.Equal({"Ann", "Bob"}, winners.OrderBy(Function(name) name))
                ' DPWinners is expected to hold each drawn name with a trailing "|", in draw
                ' order.
                Assert.Equal(winners.Select(Function(name) name & "|"), Settings.DPWinners.Cast(Of String)())
                ' With every player drawn, a third click is expected to ask about a reset. Yes
                ' empties the list without drawing anyone.
                Answer("Yes")
                Click(form.btnDPCaller)
                Assert.Equal({"Reset DP Caller?"}, Captions)
                Assert.Empty(Settings.DPWinners)
                Click(form.btnDPCaller)
                ' After the reset, drawing starts again from one winner.
                Assert.Equal(1, Settings.DPWinners.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub DPWinnersReadsTheDrawnPlayers()
        Run(Sub(form)
                Recover(form, Row("Ann", 1, 0))
                ' Before any draw, DP Winners is expected to warn instead of listing.
                Answer("OK")
                Click(form.btnDPWinners)
                Assert.Equal({"Players not found!"}, Captions)
                Click(form.btnDPCaller)
                Assert.Equal({"Host: The DP Winners are... ", "Host: Ann", "Host: ** End of List **"}, Lines(form.btnDPWinners))
            End Sub)
    End Sub

    <Fact>
    Public Sub ListsWarnWhenThereAreNoPlayers()
        Run(Sub(form)
                Click(form.btnStartGame)
                Dim said = Chat().Length
                ' Nine OKs are queued, one for each of the nine lists clicked below.
                Answer("OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK")
                For Each list In {form.btnListLevels, form.btnListGoldPegs, form.btnListScores, form.btnCheckSends, form.btnDPCaller}
                    Click(list)
                Next
                For Each list In {form.ListTotalLevelsAchievedToolStripMenuItem, form.ListSilverPegsToolStripMenuItem,
                                  form.ListTopWinnersToolStripMenuItem, form.ListTopAndDPWinnersToolStripMenuItem}
                    list.PerformClick()
                Next
                Assert.Equal(Enumerable.Repeat("Players not found!", 9), Captions)
                ' No list is expected to write to chat when there are no players.
                Assert.Empty(ChatSince(said))
            End Sub)
    End Sub

    <Fact>
    Public Sub ClickingAColumnSortsAndSavesThePlayersAndHiddenColumnsStayHidden()
        Run(Sub(form)
                ' Points of 2, 10 and 9 separate number order from text order: descending as
                ' numbers gives Bob, Cy, Ann, but as text it would give Cy, Ann, Bob.
                Recover(form, Row("Ann", 1, 2), Row("Bob", 1, 10), Row("Cy", 1, 9))
                Dim columnClick = GetType(ListView).GetMethod("OnColumnClick", BindingFlags.Instance Or BindingFlags.NonPublic)
                ' OnColumnClick is protected, so reflection raises ColumnClick as a click on the
                ' Points header would.
                columnClick.Invoke(form.ListView1, {New ColumnClickEventArgs(2)})
                Assert.Equal({"Bob", "Cy", "Ann"}, form.ListView1.Items.Cast(Of ListViewItem)().Select(Function(item) item.Text))
                Assert.Equal("< Points", form.ListView1.Columns(2).Text)
                ' Sorting is also expected to rewrite MasterMind.rbu in the new order.
                Assert.Equal({"Bob", "Cy", "Ann"}, File.ReadAllLines("MasterMind.rbu").Select(Function(line) form.DecryptSpin(line).Split("|"c)(0)))
                ' A second click on the same column reverses the order to ascending.
                columnClick.Invoke(form.ListView1, {New ColumnClickEventArgs(2)})
                Assert.Equal({"Ann", "Cy", "Bob"}, form.ListView1.Items.Cast(Of ListViewItem)().Select(Function(item) item.Text))
                ' Column 3 is expected to stay hidden: the resize is cancelled and the new width
                ' is forced to 0.
                Dim resize As New ColumnWidthChangingEventArgs(3, 50)
                GetType(ListView).GetMethod("OnColumnWidthChanging", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form.ListView1, {resize})
                Assert.True(resize.Cancel)
                Assert.Equal(0, resize.NewWidth)
            End Sub)
    End Sub

End Class
