' Announces player scores and runs a random DP draw from the Home Players tab, and stores a random
' character in settings. Every announcement goes through DapiSpeak or DapiESP, with Delay pauses
' timed by TalkDelay. The DP caller and the winners list share two collections. names holds the
' players still eligible, each stored as the name followed by a pipe. list holds those already
' drawn and is saved to settings after each draw.
Imports System.Text

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Home Players Tab
    Private Sub btnListScores_MouseClick(sender As Object, e As MouseEventArgs) Handles btnListScores.MouseClick
        ' Reloaded on every click so that changed settings apply to the next announcement.
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay

        If ListView1.Items.Count = 0 Then
            Dim MbText As String = "No players in the list!"
            Dim MbTitle As String = "Players not found!"
            MessageBox.Show(MbText, MbTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            DapiSpeak("Total Points... ", 5000)
            Delay(TalkDelay)


            Try

                ' Three views of the players are built: the scores alone for sorting, a throwaway
                ' copy of the rows for matching scores back to names, and a count of players per
                ' score for tie detection.
                Dim arrCopy As ArrayList = New ArrayList
                Dim lvCopy As ListView = New ListView
                Dim tieIndicator As Dictionary(Of Integer, Integer) = New Dictionary(Of Integer, Integer)
                For Each itm As ListViewItem In ListView1.Items
                    arrCopy.Add(CInt(itm.SubItems(2).Text))
                    lvCopy.Items.Add(itm.Clone())
                    If tieIndicator.ContainsKey(CInt(itm.SubItems(2).Text)) Then
                        Dim val As Integer = tieIndicator(CInt(itm.SubItems(2).Text))
                        val += 1
                        tieIndicator(CInt(itm.SubItems(2).Text)) = val
                    Else
                        tieIndicator.Add(CInt(itm.SubItems(2).Text), 1)
                    End If
                Next

                ' Sort then Reverse puts the highest score first, so scores 10, 7, 10 become 10,
                ' 10, 7.
                arrCopy.Sort()
                arrCopy.Reverse()
                Dim oldValue As Integer = 0
                Dim ties As Integer = 0
                Dim lstScores As List(Of String) = New List(Of String)
                For val As Integer = 0 To arrCopy.Count - 1
                    Dim itm As ListViewItem = FindScoreRow(lvCopy, 2, arrCopy(val))
                    ' Removing each matched row from the copy stops a repeated score from
                    ' resolving to a row that was already announced.
                    lvCopy.Items.RemoveAt(itm.Index)
                    If oldValue <> CInt(arrCopy(val)) Then
                        oldValue = CInt(arrCopy(val))
                        ties += 1
                    End If
                    lstScores.Add(itm.SubItems(0).Text + " = " + itm.SubItems(2).Text)
                Next

                ' The score is taken back from the text after the equals sign. In the 10, 10, 7
                ' example, tieIndicator holds 10 → 2 and 7 → 1, so both 10 lines get "tie" and the
                ' 7 line is spoken plainly.
                For Each strval As String In lstScores
                    Dim temp() As String = strval.Split("=")
                    Dim holder As Integer = tieIndicator(CInt(temp(1).Trim()))
                    If holder > 1 Then
                        DapiSpeak((strval + "  tie"), 5000)
                        Delay(TalkDelay)
                    Else
                        DapiSpeak(strval, 5000)
                        Delay(TalkDelay)
                    End If
                Next

                DapiSpeak("** End of Points **", 5000)

            Catch ex As Exception
                MessageBox.Show("Error reading file." + ex.Message)
            End Try
        End If
    End Sub

    Private Sub btnDPCaller_MouseClick(sender As Object, e As MouseEventArgs) Handles btnDPCaller.MouseClick
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay
        'DP Tab
        If ListView1.Items.Count = 0 Then
            Dim MbText As String = "No players in the list to call!"
            Dim MbTitle As String = "Players not found!"
            MessageBox.Show(MbText, MbTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Dim val As Integer
            Dim item As ListViewItem
            Dim data() As String
            Dim x As Integer
            Dim str
            Dim dpwin As String
            ' The eligible pool is filled from ListView1 only when no winners are recorded, which
            ' is on first use or after a reset.
            If list.Count = 0 Then

                For val = 0 To ListView1.Items.Count - 1
                    item = ListView1.Items.Item(val)
                    names.Add(item.SubItems(0).Text & "|")
                Next

            End If
            If names.count > 0 Then

                ' The upper bound of Next is exclusive, so x is always a valid index into names.
                x = rnd.Next(0, names.Count)
                str = names(x)
                data = str.Split("|")
                dpwin = data(0)

                ' The winner is recorded and saved to settings before anything is spoken.
                list.Add(str)
                My.Settings.DPWinners = list
                My.Settings.Save()

                DapiSpeak("Drawing a Player at Random... ", 5000)
                Delay(1)
                DapiSpeak("The DP Winner is... ", 5000)
                Delay(TalkDelay)
                DapiESP(dpwin, "You have won a prize! ³", 5000)
                Delay(TalkDelay)
                DapiSpeak(dpwin, 5000)

                ' Removing the pick keeps that player from being drawn again until list is
                ' cleared.
                names.RemoveAt(x)
            Else
                Dim res As DialogResult = MessageBox.Show("All current players have been called. " _
                & vbLf & "Do you want to reset the DP Caller?", "Reset DP Caller?", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                ' Clearing list makes the next click rebuild names from the players currently
                ' shown.
                If res = Windows.Forms.DialogResult.Yes Then
                    list.clear()
                End If
            End If
        End If
    End Sub

    Private Sub btnDPWinners_MouseClick(sender As Object, e As MouseEventArgs) Handles btnDPWinners.MouseClick
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay
        'DP Winners List
        If list.count = 0 Then
            Dim MbText As String = "No players have been called!"
            Dim MbTitle As String = "Players not found!"
            MessageBox.Show(MbText, MbTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            DapiSpeak("The DP Winners are... ", 5000)
            Delay(TalkDelay)
            Dim str As String
            Dim data() As String
            ' Winners are spoken in the order they were drawn, using the text before the pipe as
            ' the name.
            For Each str In list
                data = str.Split("|")
                DapiSpeak(data(0), 5000)
                Delay(TalkDelay)
            Next
            DapiSpeak("** End of List **", 5000)
        End If
    End Sub

    ''' <summary>
    ''' Picks one random printable ASCII character and saves it as LastCharacter.
    ''' </summary>
    Private Sub RandomLastCharacter()
        Dim lstNumbers As List(Of Integer) = New List(Of Integer)()
        ' The six ranges cover digits, lowercase letters, uppercase letters and punctuation.
        ' Together they hold 90 codes, every character from 33 to 122.
        For n As Integer = 48 To 57
            lstNumbers.Add(n)
        Next

        For lowerA As Integer = 97 To 122
            lstNumbers.Add(lowerA)
        Next

        For capitalA As Integer = 65 To 90
            lstNumbers.Add(capitalA)
        Next

        For exclam As Integer = 33 To 47
            lstNumbers.Add(exclam)
        Next

        For symbol As Integer = 58 To 64
            lstNumbers.Add(symbol)
        Next

        For symbol2 As Integer = 91 To 96
            lstNumbers.Add(symbol2)
        Next

        Dim ind As Integer
        Dim sb As StringBuilder = New StringBuilder()
        ' The loop runs once, so exactly one character is appended.
        For z As Integer = 1 To 1
            ind = rnd.Next(0, lstNumbers.Count)
            sb.Append(Chr(lstNumbers(ind)))
        Next

        My.Settings.LastCharacter = sb.ToString()
        My.Settings.Save()

    End Sub

End Class
