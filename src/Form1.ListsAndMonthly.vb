Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub btnListGoldPegs_MouseClick(sender As Object, e As MouseEventArgs) Handles btnListGoldPegs.MouseClick
        ' Get what the user currently has inputted in the "Talk Delay" from the Settings file
        TalkDelay = My.Settings.TalkDelay
        ' Get what the user currently has inputted in the "ESP Delay" from the Settings file
        ESPDelay = My.Settings.ESPDelay
        ' Set once any group with a nonzero count has been spoken.
        Dim hasScores As Boolean = False

        If ListView1.Items.Count = 0 Then      'Checks to see if there are any players on the list
            Dim DialogMessage1 As String = "No players in the list!"
            Dim DialogTitle1 As String = "Players not found!"
            MessageBox.Show(DialogMessage1, DialogTitle1, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Dim spoken1 As String

            'let the HOST now what GOLD PEGS are in the game for this round
            spoken1 = "Gold Pegs for Round " & eachRound & "... "
            ' Speak the text
            DapiSpeak(spoken1, 5000)
            Delay(TalkDelay)

            Try
                Dim i As Integer
                Dim intNumber As Integer
                Dim strName As String
                Dim hash As Dictionary(Of Integer, String)

                ' Create a new Dictionary to store the gold pegs and score
                hash = New Dictionary(Of Integer, String)

                ' Add names and gold pegs to the dictionary
                For i = 0 To ListView1.Items.Count - 1
                    ' Check if "gold pegs" exists in the dictionary. If it doesn't, add it
                    If Not hash.ContainsKey(Convert.ToInt32(ListView1.Items(i).SubItems(5).Text)) Then
                        hash.Add(Convert.ToInt32(ListView1.Items(i).SubItems(5).Text), ListView1.Items(i).SubItems(0).Text)
                        ' If player's score already exists in the dictionary, append the new player name
                    Else
                        intNumber = Convert.ToInt32(ListView1.Items(i).SubItems(5).Text)

                        strName = hash(intNumber)
                        strName = strName & ", " & ListView1.Items(i).SubItems(0).Text
                        hash(intNumber) = strName
                    End If
                Next

                'Sort the Hash, based on Score, highest to lowest
                hash = (From entry In hash Order By entry.Key Descending).ToDictionary(Function(pair) pair.Key, Function(pair) pair.Value)

                'Read Hash from the highest score to the lowest, speak the string
                For Each pair As KeyValuePair(Of Integer, String) In hash
                    ' Skip to next iteration if score is 0
                    If pair.Key = 0 Then Continue For

                    ' Set the flag to True if there are any scores
                    hasScores = True

                    'let the HOST now what GOLD PEGS are in the game for this round
                    spoken1 = pair.Key & " - " & pair.Value
                    ' Speak the text
                    DapiSpeak(spoken1, 5000)
                    Delay(TalkDelay)

                Next

                ' If no scores were found
                If Not hasScores Then
                    spoken1 = "* No Gold Pegs this Round *"
                    DapiSpeak(spoken1, 5000)
                    Delay(TalkDelay)
                End If

            Catch ex As Exception
                MessageBox.Show("Error reading file." & ex.Message)
            End Try

            ' All done!
            spoken1 = "** End of List **"
            DapiSpeak(spoken1, 5000)
        End If


    End Sub

    Private Sub ListSilverPegsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListSilverPegsToolStripMenuItem.Click
        ' Get what the user currently has inputted in the "Talk Delay" from the Settings file
        TalkDelay = My.Settings.TalkDelay
        ' Get what the user currently has inputted in the "ESP Delay" from the Settings file
        ESPDelay = My.Settings.ESPDelay
        ' Set once any group with a nonzero silver count has been spoken.
        Dim hasScores As Boolean = False

        If ListView1.Items.Count = 0 Then      'Checks to see if there are any players on the list
            Dim DialogMessage1 As String = "No players in the list!"
            Dim DialogTitle1 As String = "Players not found!"
            MessageBox.Show(DialogMessage1, DialogTitle1, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Dim spoken1 As String

            'let the HOST now what SILVER PEGS are in the game for this round
            spoken1 = "Silver Pegs for Round " & eachRound & "... "
            ' Speak the text
            DapiSpeak(spoken1, 5000)
            Delay(TalkDelay)

            Try
                Dim i As Integer
                Dim intNumber As Integer
                Dim strName As String
                Dim hash As Dictionary(Of Integer, String)

                ' Create a new Dictionary to store the silver pegs and score
                hash = New Dictionary(Of Integer, String)

                ' Add names and silver pegs to the dictionary
                For i = 0 To ListView1.Items.Count - 1
                    ' Check if "silver pegs" exists in the dictionary. If it doesn't, add it
                    If Not hash.ContainsKey(Convert.ToInt32(ListView1.Items(i).SubItems(6).Text)) Then
                        hash.Add(Convert.ToInt32(ListView1.Items(i).SubItems(6).Text), ListView1.Items(i).SubItems(0).Text)
                        ' If player's score already exists in the dictionary, append the new player name
                    Else
                        intNumber = Convert.ToInt32(ListView1.Items(i).SubItems(6).Text)

                        strName = hash(intNumber)
                        strName = strName & ", " & ListView1.Items(i).SubItems(0).Text
                        hash(intNumber) = strName
                    End If
                Next

                'Sort the Hash, based on silver pegs, highest to lowest
                hash = (From entry In hash Order By entry.Key Descending).ToDictionary(Function(pair) pair.Key, Function(pair) pair.Value)

                'Read Hash from the highest score to the lowest, speak the string
                For Each pair As KeyValuePair(Of Integer, String) In hash
                    ' Skip to next iteration if score is 0
                    If pair.Key = 0 Then Continue For

                    ' Set the flag to True if there are any scores
                    hasScores = True

                    'let the HOST now what SILVER PEGS are in the game for this round
                    spoken1 = pair.Key & " - " & pair.Value
                    ' Speak the text
                    DapiSpeak(spoken1, 5000)
                    Delay(TalkDelay)

                Next

                ' If no scores were found
                If Not hasScores Then
                    spoken1 = "* No Silver Pegs this Round *"
                    DapiSpeak(spoken1, 5000)
                    Delay(TalkDelay)
                End If

            Catch ex As Exception
                MessageBox.Show("Error reading file." & ex.Message)
            End Try

            ' All done!
            spoken1 = "** End of List **"
            DapiSpeak(spoken1, 5000)
        End If

    End Sub

    Private Sub ListTotalLevelsAchievedToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListTotalLevelsAchievedToolStripMenuItem.Click
        Dim spoken1 As String

        ' Get what the user currently has inputted in the "Talk Delay" from the Settings file
        TalkDelay = My.Settings.TalkDelay
        ' Get what the user currently has inputted in the "ESP Delay" from the Settings file
        ESPDelay = My.Settings.ESPDelay

        If ListView1.Items.Count = 0 Then      'Checks to see if there are any players on the list
            Dim DialogMessage1 As String = "No players in the list!"
            Dim DialogTitle1 As String = "Players not found!"
            MessageBox.Show(DialogMessage1, DialogTitle1, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else

            'let the HOST now what LEVELS have been won
            spoken1 = "Total Levels Achieved... "
            ' Speak the text
            DapiSpeak(spoken1, 5000)
            Delay(TalkDelay)

            Try
                Dim i As Integer
                Dim intNumber As Integer
                Dim strName As String
                Dim hash As Dictionary(Of Integer, String)

                ' Create a new Dictionary to store the Levels
                hash = New Dictionary(Of Integer, String)

                ' Add names and Levels to the dictionary
                For i = 0 To ListView1.Items.Count - 1

                    ' Check if "Levels" exists in the dictionary. If it doesn't, add it
                    If Not hash.ContainsKey(Convert.ToInt32(ListView1.Items(i).SubItems(1).Text)) Then
                        hash.Add(Convert.ToInt32(ListView1.Items(i).SubItems(1).Text), ListView1.Items(i).SubItems(0).Text)
                        ' If player's score already exists in the dictionary, append the new player name
                    Else
                        intNumber = Convert.ToInt32(ListView1.Items(i).SubItems(1).Text)

                        strName = hash(intNumber)
                        strName = strName & ", " & ListView1.Items(i).SubItems(0).Text
                        hash(intNumber) = strName
                    End If
                Next

                'Sort the Hash, based on Levels, highest to lowest
                hash = (From entry In hash Order By entry.Key Descending).ToDictionary(Function(pair) pair.Key, Function(pair) pair.Value)

                'Read Hash from the highest level to the lowest, speak the string
                For Each pair As KeyValuePair(Of Integer, String) In hash
                    'let the HOST now what LEVELS have been won
                    spoken1 = pair.Key & " - " & pair.Value
                    ' Speak the text
                    DapiSpeak(spoken1, 5000)
                    Delay(TalkDelay)

                Next

            Catch ex As Exception
                MessageBox.Show("Error reading file." & ex.Message)
            End Try

            ' All done!
            spoken1 = "** End of List **"
            DapiSpeak(spoken1, 5000)
        End If
    End Sub


    Private Sub ESPToSendInResultsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ESPToSendInResultsToolStripMenuItem.Click
        ' Get what the user currently has inputted in the "Talk Delay" from the Settings file
        TalkDelay = My.Settings.TalkDelay
        ' Get what the user currently has inputted in the "ESP Delay" from the Settings file
        ESPDelay = My.Settings.ESPDelay

        ' Only players whose flag is False are paged, one at a time, waiting ESPDelay between
        ' pages.
        For i = 0 To ListView1.Items.Count - 1
            ' Column 9 holds the check-send flag as text. CBool must accept it ("True" or
            ' "False"), otherwise this handler throws with no Catch.
            If Not CBool(ListView1.Items.Item(i).SubItems(9).Text) Then
                'HOST makes the ESP announcement to each player who has not sent in results
                DapiESP(ListView1.Items(i).SubItems(0).Text, "Please Send in Your Results Now!", 5000)
                Delay(ESPDelay)
            End If
        Next
    End Sub

    Private Sub OverrideCheckSendsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OverrideCheckSendsToolStripMenuItem.Click
        ' Get what the user currently has inputted in the "Talk Delay" from the Settings file
        TalkDelay = My.Settings.TalkDelay
        ' Get what the user currently has inputted in the "ESP Delay" from the Settings file
        ESPDelay = My.Settings.ESPDelay

        'set any missing "checked"s (checksends) in listview 
        For i = 0 To ListView1.Items.Count - 1
            ' Marks every player as having sent results so the round can be scored.
            If Not CBool(ListView1.Items.Item(i).SubItems(9).Text) Then
                ListView1.Items.Item(i).SubItems(9).Text = "True"
            End If
        Next

        Dim spoken1 As String
        spoken1 = "Host Overrides Check Sends"
        ' Speak the text
        DapiSpeak(spoken1, 5000)
        Delay(TalkDelay)

        'round checks OK
        spoken1 = "** Check OK **"
        ' Speak the text
        DapiSpeak(spoken1, 5000)
        Delay(TalkDelay)

        spoken1 = "Round is Finished and Adding Scores"
        ' Speak the text
        DapiSpeak(spoken1, 5000)

        'add scores
        AddScores()

        'Round is finished and will now countdown again
        'timer1.start will start the countdown again
        Timer1.Stop()

        ' After scoring, the host can list results, start the next round or reopen registration,
        ' but cannot run Check Sends again for this round.
        btnListLevels.Enabled = True
        btnListLevels.Select()
        btnListGoldPegs.Enabled = True
        btnNextRound.Enabled = True
        btnCheckSends.Enabled = False
        btnAskForRegisters.Enabled = True


        'If the maximum number of rounds has been reached then do not allow the host to
        'by pass "Game Over"
        If eachRound = numRounds Then
            ' On the last round Next Round stays disabled, so the game can only move on to the
            ' solutions list.
            btnNextRound.Enabled = False
            'Since this is the last scoring round, then make menu "ListGameOverSolutionsToolStripMenuItem" able to be used.
            ListGameOverSolutionsToolStripMenuItem.Enabled = True
        End If


    End Sub

    Private Sub PauseAndResumeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PauseAndResumeToolStripMenuItem.Click
        Dim timeFt As String

        ' The label text is converted to a number for this comparison, so it must hold only
        ' digits. At 5 seconds or fewer the timer state is left unchanged.
        If lblTime.Text > 5 Then 'makes sure there are more than 5 seconds on the counter, i.e. the last few seconds cannot be manipulated
            'make sure AutoCounter is enabled in Settings
            If My.Settings.AutoCountEnabled = "Yes" Then
                If Timer1.Enabled Then
                    Timer1.Stop()
                    timeFt = "* Auto Countdown is Paused at " & lblTime.Text & " Seconds *"
                    ' Speak the text
                    DapiSpeak(timeFt, 5000)
                Else
                    Timer1.Start()
                    timeFt = "* Auto Countdown is Resumed at " & lblTime.Text & " Seconds *"
                    ' Speak the text
                    DapiSpeak(timeFt, 5000)
                End If
            Else
                Dim DialogMessage1 As String = "Auto Countdown must be enabled to pause and resume!"
                Dim DialogTitle1 As String = "Auto Countdown Not Enabled!"
                MessageBox.Show(DialogMessage1, DialogTitle1, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Else
            timeFt = "* Pause Not Allowed During Last 5 Seconds *"
            ' Speak the text
            DapiSpeak(timeFt, 5000)
        End If
    End Sub

    Private Sub ListView1_ColumnWidthChanging(sender As Object, e As ColumnWidthChangingEventArgs) Handles ListView1.ColumnWidthChanging
        ' A zero-width column stays hidden: resizing it is cancelled and its width is kept at 0.
        If ListView1.Columns(e.ColumnIndex).Width = 0 Then
            e.Cancel = True
            e.NewWidth = ListView1.Columns(e.ColumnIndex).Width
        End If
    End Sub

    Private Sub ListView1_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Sorting reorders ListView1 rows, so it is refused while registration is running.
        If Not btnAskForRegisters.Enabled Then  'can't sort during an active registration process!
            Return
        End If
        ListView1.Sorting = SortOrder.None

        ' Get the new sorting column.
        Dim new_sorting_column As ColumnHeader =
            ListView1.Columns(e.Column)

        ' Figure out the new sorting order.
        Dim sort_order As System.Windows.Forms.SortOrder
        ' The first click on any column sorts descending. Clicking the marked column again flips
        ' the order, and moving to another column sorts ascending.
        If m_SortingColumn Is Nothing Then
            ' New column. Sort descending.
            sort_order = SortOrder.Descending
        Else
            ' See if this is the same column.
            If new_sorting_column.Equals(m_SortingColumn) Then
                ' Same column. Switch the sort order.
                If m_SortingColumn.Text.StartsWith("> ") Then
                    sort_order = SortOrder.Descending
                Else
                    sort_order = SortOrder.Ascending
                End If
            Else
                ' New column. Sort ascending.
                sort_order = SortOrder.Ascending
            End If

            ' Remove the old sort indicator.
            m_SortingColumn.Text =
                m_SortingColumn.Text.Substring(2)
        End If

        ' Display the new sort order.
        m_SortingColumn = new_sorting_column
        If sort_order = SortOrder.Ascending Then
            m_SortingColumn.Text = "> " & m_SortingColumn.Text
        Else
            m_SortingColumn.Text = "< " & m_SortingColumn.Text
        End If

        ' Create a comparer.
        ListView1.ListViewItemSorter =
            New clsListviewSorter(e.Column, sort_order)

        ' Sort.
        ListView1.Sort()
        ' Totals are recalculated after every sort.
        AddScores() 'force count when column clicked

    End Sub

    Private Sub JackpotToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JackpotToolStripMenuItem.Click
        ' Shows Form5's default instance and fills it with the stored jackpot total.
        Form5.Show()
        Form5.TextBoxTotalJackpotAmount.Text = My.Settings.JackpotTotal

    End Sub

    Private Sub ListGameOverSolutionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListGameOverSolutionsToolStripMenuItem.Click

        ' Get what the user currently has inputted in the "Talk Delay" from the Settings file
        TalkDelay = My.Settings.TalkDelay
        ' Get what the user currently has inputted in the "ESP Delay" from the Settings file
        ESPDelay = My.Settings.ESPDelay

        Dim spoken1 As String
        spoken1 = "Game Over Solutions are... "
        DapiSpeak(spoken1, 5000)
        Delay(TalkDelay)

        Dim strSolution As String
        For Each lvItem As ListViewItem In ListView1.Items
            strSolution = ""
            ' Column 7 holds the player's solution as a string of colour digits.
            strSolution = strSolution & lvItem.SubItems(0).Text & " - " & GetSolution(lvItem.SubItems(7).Text)
            DapiSpeak(strSolution, 5000)
            Delay(TalkDelay)
        Next

        spoken1 = "** End of List **"
        DapiSpeak(spoken1, 5000)
    End Sub

    Private Function GetSolution(ByVal sol As String) As String
        Dim strT As String = ""
        ' Digits 0 to 5 name the six peg colours, and any other character is skipped. Example:
        ' "031" gives "Green, Blue, Yellow".
        For i = 0 To sol.Length - 1
            If sol(i) = "0" Then
                strT = strT & "Green, "
            ElseIf sol(i) = "1" Then
                strT = strT & "Yellow, "
            ElseIf sol(i) = "2" Then
                strT = strT & "Orange, "
            ElseIf sol(i) = "3" Then
                strT = strT & "Blue, "
            ElseIf sol(i) = "4" Then
                strT = strT & "Purple, "
            ElseIf sol(i) = "5" Then
                strT = strT & "Red, "
            End If
        Next
        ' Trim drops the trailing space and TrimEnd the last comma of "Green, Blue, Yellow, ". An
        ' empty code gives "".
        strT = strT.Trim().TrimEnd(","c)
        Return strT
    End Function

    Private Sub LoadData()
        dicPlayer.Clear()

        ' The relative path resolves against the current working directory. With no file, the
        ' dictionary stays empty.
        If File.Exists("Monthly.txt") Then
            Dim sr As StreamReader
            sr = New StreamReader("Monthly.txt")
            Dim line As String = ""

            line = sr.ReadLine

            ' VB treats Nothing and an empty String as equal here, so reading stops at the first
            ' blank line as well as at end of file, and lines after a blank line are not loaded.
            Do Until line = Nothing

                If Not line = "" Then
                    Dim words As String() = line.Split("|"c)
                    ' Each line is "name|points|". words(1) must parse as an integer, and each
                    ' name may appear only once because Add throws on a repeated key.
                    dicPlayer.Add(words(0), CInt(words(1)))
                End If
                line = sr.ReadLine
            Loop

            sr.Close()
        End If
    End Sub

    Private Sub AddMonthlyScoresToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles AddMonthlyScoresToolStripMenuItem.Click
        Try
            Dim DialogMessage1 As String = "Are you sure you want to Add to Monthly Scores?"
            Dim DialogTitle1 As String = "Add to Monthly Scores?"
            Dim Dialogbox1 As DialogResult
            Dialogbox1 = MessageBox.Show(DialogMessage1, DialogTitle1, MessageBoxButtons.YesNo,
                                         MessageBoxIcon.Question)

            If Dialogbox1 = Windows.Forms.DialogResult.Yes Then
                Dim currentPoints As Integer
                Dim name As String

                ' The file is reloaded first so totals are added to what is on disk, not to an
                ' earlier read.
                LoadData()

                ' Points come from column 2. Names are matched exactly, case included, so a
                ' different spelling starts a new monthly entry. Example: the file has Ann 10 and
                ' this game gives Ann 4, so Ann 14 is saved.
                For Each lvItem As ListViewItem In ListView1.Items
                    ' Get player name
                    name = lvItem.Text
                    ' Get points from the current scores
                    currentPoints = CInt(lvItem.SubItems(2).Text)
                    ' Check if Monthly name already exists
                    If dicPlayer.ContainsKey(name) Then
                        ' Add new points to existing points
                        Dim newPoints As Integer
                        newPoints = dicPlayer.Item(name)

                        newPoints = newPoints + currentPoints

                        dicPlayer.Item(name) = newPoints
                    Else
                        ' Add new name along with points to Monthly dictionary array
                        dicPlayer.Add(name, currentPoints)
                    End If
                Next
                ' Write the Monthly dictionary array to the Monthly.txt file on disk
                WritePlayerData()
                ' TalkDelay here is whatever the last action loaded; it is not reread before this
                ' pause.
                Delay(TalkDelay)
                DapiSpeak("Current scores have been added to the Monthly scores.", 5000)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub WritePlayerData()
        Dim sw As StreamWriter
        ' StreamWriter with a path overwrites the whole file with the merged totals. The trailing
        ' "|" keeps the points in the second field when the line is split.
        sw = New StreamWriter("Monthly.txt")

        For Each pair As KeyValuePair(Of String, Integer) In dicPlayer
            sw.WriteLine(pair.Key & "|" & pair.Value & "|")
        Next
        sw.Close()

    End Sub

    Private Sub DeleteMonthlyScoresToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles DeleteMonthlyScoresToolStripMenuItem.Click
        Dim DialogMessage1 As String = "Are you sure you want to delete the Monthly Scores?"
        Dim DialogTitle1 As String = "Delete Monthly Scores?"
        Dim Dialogbox1 As DialogResult
        Dialogbox1 = MessageBox.Show(DialogMessage1, DialogTitle1, MessageBoxButtons.YesNo,
                                     MessageBoxIcon.Question)

        If Dialogbox1 = Windows.Forms.DialogResult.Yes Then
            Try
                ListView2.Items.Clear()
                ' Removes both the on-screen list and the file, so the next Add starts totals from
                ' zero.
                File.Delete("Monthly.txt")
                Delay(TalkDelay)
                DapiSpeak("Monthly scores have been deleted.", 5000)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    Private Sub ListMonthlyScoresToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles ListMonthlyScoresToolStripMenuItem.Click
        If File.Exists("Monthly.txt") Then
            Try
                ListView2.Items.Clear()

                Dim sr As StreamReader
                sr = New StreamReader("Monthly.txt")         ' Put monthly scores file into listview2
                ' Each line must contain a "|" so that words(1) exists. Otherwise the Catch
                ' reports it and later lines are not read.
                While sr.Peek <> -1
                    Dim lvItems As New ListViewItem
                    Dim words As String() = sr.ReadLine.Split("|"c)
                    lvItems.Text = words(0).ToString
                    ListView2.Items.Add(lvItems)
                    lvItems.SubItems.Add(words(1).ToString)
                End While

                sr.Close()
            Catch ex As Exception
                MessageBox.Show("Error reading file." & ex.Message)
            End Try

            ' Get what the user currently has inputted in the "Talk Delay" from the Settings file
            TalkDelay = My.Settings.TalkDelay
            ' Get what the user currently has inputted in the "ESP Delay" from the Settings file
            ESPDelay = My.Settings.ESPDelay
            ' Get what the user currently has inputted in the "Top Players" from the Settings file
            TopNumPlayers = My.Settings.TopNumPlayers

            If ListView2.Items.Count = 0 Then      'Checks to see if there are any players on the monthly list
                Dim DialogMessage1 As String = "No scores have been added to Monthly!"
                Dim DialogTitle1 As String = "No scores found!"
                MessageBox.Show(DialogMessage1, DialogTitle1, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                ' TopNumPlayers only gates the announcement: at zero or below, nothing is spoken.
                If My.Settings.TopNumPlayers > 0 Then
                    Dim strDialog As String = "Monthly scores are... "
                    DapiSpeak(strDialog, 5000)
                    Delay(TalkDelay)

                    Dim NumPlayers As Integer

                    Try
                        Dim arr As New ArrayList
                        Dim lv As New ListView
                        ' dict counts how many players share each score, and is used below to mark
                        ' ties.
                        Dim dict As New Dictionary(Of Integer, Integer)
                        For Each lvItem As ListViewItem In ListView2.Items
                            arr.Add(CInt(lvItem.SubItems(1).Text))
                            lv.Items.Add(lvItem.Clone)
                            If dict.ContainsKey(CInt(lvItem.SubItems(1).Text)) Then
                                Dim i As Integer = dict(CInt(lvItem.SubItems(1).Text))
                                i += 1
                                dict(CInt(lvItem.SubItems(1).Text)) = i
                            Else
                                dict.Add(CInt(lvItem.SubItems(1).Text), 1)
                            End If
                        Next
                        ' Scores are sorted descending, and each score is then matched back to a
                        ' row in the copy lv whose points column holds it.
                        arr.Sort()
                        arr.Reverse()
                        Dim Results As New List(Of String)
                        For i = 0 To arr.Count - 1
                            Dim item As ListViewItem = FindScoreRow(lv, 1, arr(i))
                            ' The matched row is removed so players with the same score are each
                            ' spoken once, rather than the first one repeatedly.
                            lv.Items.RemoveAt(item.Index)
                            ' Every entry is kept, an all-zero list included.
                            Results.Add(item.SubItems(0).Text & " = " & item.SubItems(1).Text)
                        Next
                        For Each r As String In Results
                            ' The text after "=" is the score that keys dict.
                            Dim st() As String = r.Split(CChar("="))
                            Dim tie As Integer = dict(CInt(st(1).Trim))
                            ' Example: Ann 12, Bob 12, Cy 7 speaks "Ann = 12  tie", "Bob = 12
                            ' tie", "Cy = 7".
                            If tie > 1 Then
                                strDialog = r & "  tie"
                                DapiSpeak(strDialog, 5000)
                                Delay(TalkDelay)
                            Else
                                DapiSpeak(r, 5000)
                                Delay(TalkDelay)
                            End If
                        Next
                        strDialog = "** End of List **"
                        DapiSpeak(strDialog, 5000)
                        Delay(TalkDelay)
                        ' Counts every line read from the file.
                        NumPlayers = arr.Count
                        strDialog = "Number of Monthly Players is " & NumPlayers
                        DapiSpeak(strDialog, 5000)
                    Catch ex As Exception
                        MessageBox.Show("Error reading file." & ex.Message)
                    End Try
                End If
            End If
        Else
            Dim DialogMessage1 As String = "Monthly file does not exist or scores have been deleted."
            Dim DialogTitle1 As String = "Monthly Scores not found!"
            MessageBox.Show(DialogMessage1, DialogTitle1, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

End Class
