' Registers players for a Master Mind game, announces the game, and keeps a roster in ListView1
' that is mirrored to MasterMind.rbu. The start and ask handlers speak the welcome line, read the
' text back with DapiGetText into RichTextBox1, and announce the host named on it. btnGetRegisters
' scans that same text for registration requests, adds new names, and rewrites the file with each
' row passed through EncryptSpin. btnListPlayers reads the file back through DecryptSpin to speak
' the names. Each button handler reloads the talk and ESP delays from My.Settings, and the macro
' buttons speak a stored multi-line setting one line at a time.
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The spin cipher: Triple DES under a key hashed from SpinKey, written as Base64 so that a
    ''' spin, a result or a line of MasterMind.rbu stays one line with no "|".
    ''' </summary>
    Private Const SpinKey As String = "Master Mind Hoster"

    ''' <summary>
    ''' Builds a fresh provider on every call, so the encryptor and decryptor share only the key.
    ''' The key is the 16-byte MD5 digest of SpinKey's UTF-8 bytes, which Triple DES takes as a
    ''' two-part key. ECB mode uses no IV, so the same text always encrypts to the same Base64
    ''' string, and DecryptSpin can read lines written in an earlier run.
    ''' </summary>
    Private Function SpinCipher() As TripleDESCryptoServiceProvider
        SpinCipher = New TripleDESCryptoServiceProvider
        SpinCipher.Key = New MD5CryptoServiceProvider().ComputeHash(Encoding.UTF8.GetBytes(SpinKey))
        SpinCipher.Mode = CipherMode.ECB
    End Function

    ''' <summary>
    ''' Pads the UTF-8 bytes up to the 8-byte block size with the provider's default padding, so the
    ''' output grows by 1 to 8 bytes; for example, a 20-byte row becomes 24 cipher bytes and 32
    ''' Base64 characters.
    ''' </summary>
    Public Function EncryptSpin(ByVal text As String) As String
        Dim bytes As Byte() = Encoding.UTF8.GetBytes(text)
        Return Convert.ToBase64String(SpinCipher().CreateEncryptor().TransformFinalBlock(bytes, 0, bytes.Length))
    End Function

    ''' <summary>
    ''' Reverses EncryptSpin step by step. Text that isn't Base64 raises FormatException, and cipher
    ''' bytes not made under the same key normally fail the padding check with a
    ''' CryptographicException; both are left for the caller to catch.
    ''' </summary>
    Public Function DecryptSpin(ByVal text As String) As String
        Dim bytes As Byte() = Convert.FromBase64String(text)
        Return Encoding.UTF8.GetString(SpinCipher().CreateDecryptor().TransformFinalBlock(bytes, 0, bytes.Length))
    End Function

    ''' <summary>
    ''' Flips the menu check, TopMost and the stored AlwaysOnTop setting together so they stay in
    ''' step. The setting holds the strings "Yes" or "No", not a Boolean, and is saved at once so it
    ''' survives a restart.
    ''' </summary>
    Private Sub AlwaysOnTopToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlwaysOnTopToolStripMenuItem.Click
      If AlwaysOnTopToolStripMenuItem.Checked = False Then
            AlwaysOnTopToolStripMenuItem.Checked = True
            Me.TopMost = True
            My.Settings.AlwaysOnTop = "Yes"
            My.Settings.Save()
        Else
            AlwaysOnTopToolStripMenuItem.Checked = False
            Me.TopMost = False
            My.Settings.AlwaysOnTop = "No"
            My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' Opens a new game: locks out Recover and Start, and enables the registration and listing
    ''' buttons. The round-dependent buttons stay off until btnGetRegisters turns on btnNextRound,
    ''' and the saved jackpot total is reset to 0.
    ''' </summary>
    Private Sub btnStartGame_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnStartGame.MouseClick
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay

        RecoverToolStripMenuItem.Enabled = False

        btnStartGame.Enabled = False
        btnNextRound.Enabled = False
        btnAskForRegisters.Enabled = True
        btnGetRegisters.Enabled = True
        btnCheckSends.Enabled = False
        btnListLevels.Enabled = False
        btnListGoldPegs.Enabled = False
        btnDPCaller.Enabled = True
        btnDPWinners.Enabled = True
        btnListScores.Enabled = True
        btnListPlayers.Enabled = True

        ' Focus moves to btnGetRegisters, the next step after the announcements.
        btnGetRegisters.Select()

        JackpotToolStripMenuItem.Enabled = True
        ' Zeroed and saved before Form5's box is refreshed, so the box shows 0 and a restart also
        ' begins from 0.
        My.Settings.JackpotTotal = 0
        My.Settings.Save()
        Form5.TextBoxTotalJackpotAmount.Text = My.Settings.JackpotTotal

        Dim s As String = "** Master Mind Hoster v1.01 by TalleTix **"
        DapiSpeak(s, 5000)
        Delay(TalkDelay)
        s = "** Welcome to the Game of Master Mind **"
        DapiSpeak(s, 5000)
        Delay(TalkDelay)

        ' A string of 32678 NUL characters is passed as the receive buffer along with its length;
        ' whatever DapiGetText returns replaces RichTextBox1's text, which the loop below then
        ' parses.
        Dim B As Object = StrDup(32678, Chr(0))
        Me.RichTextBox1.Text = DapiGetText(B, Len(B), 5000)

        ' Scans from the last line upward so the newest welcome line wins. The part before the
        ' first ":" is taken as the host name; for example, "Host1: ** Welcome to the Game of
        ' Master Mind **" gives "Your Host is Host1". Since w is copied from sWord the comparison
        ' holds, so the loop stops after the first match; with no match, no host is announced.
        For i As Integer = RichTextBox1.Lines.Length - 1 To 0 Step -1
            Dim sl As String = RichTextBox1.Lines(i)
            Dim k As Integer = sl.IndexOf("** Welcome to the Game of Master Mind **")
            If k <> -1 Then
                Dim words() As String = sl.Split(New Char() {":"})
                Dim sWord As String = words(0)

                Dim found As Boolean = False

                Dim w As String = sWord
                s = "Your Host is " + w
                DapiSpeak(s, 5000)
                Delay(TalkDelay)

                If sWord = w Then
                    found = True
                    Exit For
                End If
            End If
        Next

        s = "** Please Register Your Master Mind Card Now **"
        DapiSpeak(s, 5000)
        ' AutoActive is compared as the string "Yes", and the countdown line is spoken only then,
        ' after a TalkDelay pause.
        If AutoActive = "Yes" Then
            Delay(TalkDelay)
            s = "* Auto Countdown is Set at " & AutoCountdown & " Seconds *"
            DapiSpeak(s, 5000)
        End If

    End Sub

    ''' <summary>
    ''' Repeats the opening announcements of btnStartGame without touching the jackpot,
    ''' RecoverToolStripMenuItem or the other buttons, so the call for registration can be repeated
    ''' without resetting game state.
    ''' </summary>
    Private Sub btnAskForRegisters_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnAskForRegisters.MouseClick
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay
        btnAskForRegisters.Enabled = True
        btnGetRegisters.Enabled = True
        btnGetRegisters.Select()

        Dim s As String = "** Welcome to the Game of Master Mind **"
        DapiSpeak(s, 5000)
        Delay(TalkDelay)

        Dim B As Object = StrDup(32678, Chr(0))
        Me.RichTextBox1.Text = DapiGetText(B, Len(B), 5000)

        btnGetRegisters.Select()

        For i As Integer = RichTextBox1.Lines.Length - 1 To 0 Step -1
            Dim sl As String = RichTextBox1.Lines(i)
            Dim k As Integer = sl.IndexOf("** Welcome to the Game of Master Mind **")
            If k <> -1 Then
                Dim words() As String = sl.Split(New Char() {":"})
                Dim sWord As String = words(0)

                Dim found As Boolean = False

                Dim w As String = sWord
                s = "Your Host is " + w
                DapiSpeak(s, 5000)
                Delay(TalkDelay)

                If sWord = w Then
                    found = True
                    Exit For
                End If
            End If
        Next

        s = "** Please Register Your Master Mind Card Now **"
        DapiSpeak(s, 5000)
        If AutoActive = "Yes" Then
            Delay(TalkDelay)
            s = "* Auto Countdown is Set at " & AutoCountdown & " Seconds *"
            DapiSpeak(s, 5000)
        End If

    End Sub

    ''' <summary>
    ''' Same steps as btnAskForRegisters_MouseClick in a plain Sub that code can call without a
    ''' click. A change to one of the three announcement blocks has to be copied to the others to
    ''' keep them alike.
    ''' </summary>
    Sub AskRegisters()
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay
        btnAskForRegisters.Enabled = True
        btnGetRegisters.Enabled = True
        btnGetRegisters.Select()

        Dim s As String = "** Welcome to the Game of Master Mind **"
        DapiSpeak(s, 5000)
        Delay(TalkDelay)

        Dim B As Object = StrDup(32678, Chr(0))
        Me.RichTextBox1.Text = DapiGetText(B, Len(B), 5000)

        btnGetRegisters.Select()

        For i As Integer = RichTextBox1.Lines.Length - 1 To 0 Step -1
            Dim sl As String = RichTextBox1.Lines(i)
            Dim k As Integer = sl.IndexOf("** Welcome to the Game of Master Mind **")
            If k <> -1 Then
                Dim words() As String = sl.Split(New Char() {":"})
                Dim sWord As String = words(0)

                Dim found As Boolean = False

                Dim w As String = sWord
                s = "Your Host is " + w
                DapiSpeak(s, 5000)
                Delay(TalkDelay)

                If sWord = w Then
                    found = True
                    Exit For
                End If
            End If
        Next

        s = "** Please Register Your Master Mind Card Now **"
        DapiSpeak(s, 5000)
        If AutoActive = "Yes" Then
            Delay(TalkDelay)
            s = "* Auto Countdown is Set at " & AutoCountdown & " Seconds *"
            DapiSpeak(s, 5000)
        End If

    End Sub

    ''' <summary>
    ''' Reads the text back, adds each new name that asked to register, then rewrites MasterMind.rbu
    ''' from the whole list. Ascending sort keeps rows ordered by name, which is also the order
    ''' written to the file and spoken by btnListPlayers.
    ''' </summary>
    Private Sub btnGetRegisters_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnGetRegisters.MouseClick
        ListView1.Sorting = SortOrder.Ascending
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay
        btnNextRound.Enabled = True
        btnNextRound.Select()

        Dim B As Object = StrDup(32678, Chr(0))
        Me.RichTextBox1.Text = DapiGetText(B, Len(B), 5000)

        ' Walks from the newest line upward and stops at the first line holding any of the four
        ' markers checked below. Only requests newer than the last deletion notice, system
        ' message, echoed request or the banner spoken by btnStartGame are processed. The markers
        ' are tested before the request match, so a marker line is never registered itself.
        For i As Integer = RichTextBox1.Lines.Length - 1 To 0 Step -1
            Dim sl As String = RichTextBox1.Lines(i)
            Dim s As Integer = sl.IndexOf("Register my mind please!")
            Dim t As Integer = sl.IndexOf("has been deleted from the game x")
            If t <> -1 Then Exit For
            Dim u As Integer = sl.IndexOf("<system>: From")
            If u <> -1 Then Exit For
            Dim v As Integer = sl.IndexOf("Message: Register my mind please!")
            If v <> -1 Then Exit For
            Dim x As Integer = sl.IndexOf("** Master Mind Hoster v1.01")
            If x <> -1 Then Exit For
            If s <> -1 Then
                ' Lines beginning "ESP to" are skipped even when they quote the request text.
                If sl.StartsWith("ESP to") = True Then
                    Continue For
                End If

                Dim words() As String = sl.Split(New Char() {":"})
                ' Keeps the text before the first ":" from index 9 onward. That part needs at
                ' least 9 characters, or Substring throws and the handler stops before the file is
                ' written.
                Dim sWord As String = words(0).Substring(9)

                Dim found As Boolean = False
                ' A linear search on the first column makes registration idempotent: a name
                ' already listed, from this scan or an earlier one, gets no second row and no
                ' second reply.
                For j As Integer = 0 To ListView1.Items.Count - 1
                    If ListView1.Items(j).Text = sWord Then
                        found = True
                        Exit For
                    End If
                Next

                If found = False Then
                    ' New row: the name plus ten subitems, with the numeric and Boolean ones
                    ' stored as their text ("0", "False"), giving the eleven columns written out
                    ' below.
                    Dim item As New ListViewItem(sWord)
                    item.SubItems.Add(0)
                    item.SubItems.Add(0)
                    item.SubItems.Add(0)
                    item.SubItems.Add("66666666666666666666666666666666")
                    item.SubItems.Add(0)
                    item.SubItems.Add(0)
                    item.SubItems.Add("0101")
                    item.SubItems.Add("N")
                    item.SubItems.Add(False)
                    item.SubItems.Add("L")

                    ListView1.Items.Add(item)
                    ' Only new names get this reply, and the ESPDelay after it spaces out
                    ' successive replies.
                    DapiESP(sWord, "Registration received! ³", 5000)
                    Delay(ESPDelay)
                End If
            End If
        Next

        ' The header carries the count, for example "Players 12".
        ListView1.Columns(0).Text = ("Players " & ListView1.Items.Count)

        Try
            ' The file is rebuilt from the full list on every call, in Application.StartupPath
            ' where btnListPlayers reads it.
            Dim sw As StreamWriter = File.CreateText(Application.StartupPath & "\MasterMind.rbu")
            Dim strRawDataLine As String = ""
            Dim strEncodedData As String = ""
            Dim i As Integer
            For i = 0 To ListView1.Items.Count - 1
                Dim lvi As ListViewItem = ListView1.Items(i)

                ' Joins all eleven columns, ending with a trailing "|"; a fresh row for Host2
                ' becomes "Host2|0|0|0|" followed by the 32 sixes and "|0|0|0101|N|False|L|". The
                ' reader splits on "|" and uses only index 0.
                strRawDataLine = lvi.SubItems(0).Text & "|" & lvi.SubItems(1).Text & "|" & lvi.SubItems(2).Text & "|" & lvi.SubItems(3).Text & "|" & lvi.SubItems(4).Text & "|" & lvi.SubItems(5).Text & "|" & lvi.SubItems(6).Text & "|" & lvi.SubItems(7).Text & "|" & lvi.SubItems(8).Text & "|" & lvi.SubItems(9).Text & "|" & lvi.SubItems(10).Text & "|"
                ' Each row is encrypted on its own, giving one Base64 line per row, so the file
                ' can be read line by line.
                strEncodedData = EncryptSpin(strRawDataLine)
                sw.WriteLine(strEncodedData)
            Next i

            sw.Close()
        Catch ex As Exception
            ' A write failure is only shown; the list in ListView1 stays as built.
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Speaks the names from MasterMind.rbu rather than from ListView1, so it reflects the last
    ''' write by btnGetRegisters; the closing count, though, comes from ListView1.
    ''' </summary>
    Private Sub btnListPlayers_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnListPlayers.MouseClick
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay
        If ListView1.Items.Count = 0 Then
            MessageBox.Show("No players in the list!", "Players not found!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim s As String = "Players on the List... "
        DapiSpeak(s, 5000)
        Delay(TalkDelay)

        Try
            Using sr As New StreamReader(Application.StartupPath & "\MasterMind.rbu")
            Dim strReadLine As String = ""
            Dim strDecryptSpin As String = ""
            ' Peek returns -1 at end of file. A line that fails to decrypt throws out of the loop,
            ' so the names after it are skipped, but the end-of-list and count lines below are
            ' still spoken.
            While sr.Peek <> -1
                strReadLine = sr.ReadLine
                strDecryptSpin = DecryptSpin(strReadLine)
                ' Only the first field, the name, is used.
                Dim words() As String = strDecryptSpin.Split(New Char() {"|"})
                Dim sWord As String = words(0)
                DapiSpeak(sWord, 5000)
                Delay(TalkDelay)
            End While
            End Using
        Catch ex As Exception
            MessageBox.Show("Error reading file." & ex.Message)
        End Try
        ' End of read in Decryption

        s = "** End of List **"
        DapiSpeak(s, 5000)
        Delay(TalkDelay)

        s = "Number of Players is " & ListView1.Items.Count
        DapiSpeak(s, 5000)
    End Sub

    ''' <summary>
    ''' Speaks each line of the MacroOne setting with a TalkDelay pause after it. An empty setting
    ''' speaks nothing, since ReadLine returns Nothing at once, while blank lines in the middle are
    ''' sent as empty strings.
    ''' </summary>
    Private Sub btnMacro1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMacro1.MouseClick
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay

        Dim strReader As New StringReader(My.Settings.MacroOne)
        While True
            Dim strLine As String = strReader.ReadLine()
            If strLine Is Nothing Then
                Exit While
            Else
                DapiSpeak(strLine, 5000)
                Delay(TalkDelay)
            End If
        End While
    End Sub

    ''' <summary>
    ''' Same loop as btnMacro1 over MacroTwo; the nine macro handlers differ only in the setting
    ''' they read, so a change to the loop must be made in each.
    ''' </summary>
    Private Sub btnMacro2_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMacro2.MouseClick
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay

        Dim strReader As New StringReader(My.Settings.MacroTwo)
        While True
            Dim strLine As String = strReader.ReadLine()
            If strLine Is Nothing Then
                Exit While
            Else
                DapiSpeak(strLine, 5000)
                Delay(TalkDelay)
            End If
        End While
    End Sub

    Private Sub btnMacro3_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMacro3.MouseClick
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay

        Dim strReader As New StringReader(My.Settings.MacroThree)
        While True
            Dim strLine As String = strReader.ReadLine()
            If strLine Is Nothing Then
                Exit While
            Else
                DapiSpeak(strLine, 5000)
                Delay(TalkDelay)
            End If
        End While
    End Sub

    Private Sub btnMacro4_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMacro4.MouseClick
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay

        Dim strReader As New StringReader(My.Settings.MacroFour)
        While True
            Dim strLine As String = strReader.ReadLine()
            If strLine Is Nothing Then
                Exit While
            Else
                DapiSpeak(strLine, 5000)
                Delay(TalkDelay)
            End If
        End While
    End Sub

    Private Sub btnMacro5_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMacro5.MouseClick
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay

        Dim strReader As New StringReader(My.Settings.MacroFive)
        While True
            Dim strLine As String = strReader.ReadLine()
            If strLine Is Nothing Then
                Exit While
            Else
                DapiSpeak(strLine, 5000)
                Delay(TalkDelay)
            End If
        End While
    End Sub

    Private Sub btnMacro6_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMacro6.MouseClick
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay

        Dim strReader As New StringReader(My.Settings.MacroSix)
        While True
            Dim strLine As String = strReader.ReadLine()
            If strLine Is Nothing Then
                Exit While
            Else
                DapiSpeak(strLine, 5000)
                Delay(TalkDelay)
            End If
        End While
    End Sub

    Private Sub btnMacro7_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMacro7.MouseClick
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay

        Dim strReader As New StringReader(My.Settings.MacroSeven)
        While True
            Dim strLine As String = strReader.ReadLine()
            If strLine Is Nothing Then
                Exit While
            Else
                DapiSpeak(strLine, 5000)
                Delay(TalkDelay)
            End If
        End While
    End Sub

    Private Sub btnMacro8_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMacro8.MouseClick
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay

        Dim strReader As New StringReader(My.Settings.MacroEight)
        While True
            Dim strLine As String = strReader.ReadLine()
            If strLine Is Nothing Then
                Exit While
            Else
                DapiSpeak(strLine, 5000)
                Delay(TalkDelay)
            End If
        End While
    End Sub

    ''' <summary>
    ''' Reads MacroNine; StringReader needs a string that isn't Nothing, so the setting must hold at
    ''' least an empty string.
    ''' </summary>
    Private Sub btnMacro9_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMacro9.MouseClick
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay

        Dim strReader As New StringReader(My.Settings.MacroNine)
        While True
            Dim strLine As String = strReader.ReadLine()
            If strLine Is Nothing Then
                Exit While
            Else
                DapiSpeak(strLine, 5000)
                Delay(TalkDelay)
            End If
        End While
    End Sub
End Class
