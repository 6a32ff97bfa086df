Imports System.Reflection
Imports System.Threading
Imports Master_Mind_Hoster
Imports Program = Master_Mind_Hoster.My

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each job as a host would: the program's own Form1 from My.Forms on a thread of its own,
''' the world client's stand-in found beside the program, and the chat file as the only window on
''' the world. Message boxes are answered by clicking their buttons.
''' </summary>
Public Module Host

    Public ReadOnly Folder As String = Application.StartupPath
    Public ReadOnly ChatFile As String = Path.Combine(Folder, "chat.txt")
    Public Captions As New List(Of String)

    Friend Function Settings() As Program.MySettings
        Return Program.MySettings.Default
    End Function

    ''' <summary>
    ''' Starts Form1 with short delays and a chat holding the given lines (no chat file without the
    ''' client), runs the job and closes the form without the exit prompt.
    ''' </summary>
    Public Sub Run(job As Action(Of Form1), Optional chat As String() = Nothing, Optional show As Boolean = True, Optional fresh As Boolean = True,
                   Optional client As Boolean = True)
        Dim failure As Exception = Nothing
        Dim worker As New Thread(
            Sub()
                Dim form As Form1 = Nothing
                AddHandler Application.ThreadException, Sub(sender, e) failure = e.Exception
                ' A box that no test answers is closed after a while, and fails the test.
                Dim opened As New Dictionary(Of Form, Date)
                Dim guard As New System.Windows.Forms.Timer With {.Interval = 500}
                AddHandler guard.Tick,
                    Sub()
                        For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso Not f.InvokeRequired).ToList()
                            If Not opened.ContainsKey(box) Then opened(box) = Now
                            If Now > opened(box).AddSeconds(5) Then
                                failure = New Exception("Unanswered: " & box.Text)
                                box.Close()
                            End If
                        Next
                    End Sub
                guard.Start()
                Try
                    Environment.CurrentDirectory = Folder
                    Environment.SetEnvironmentVariable("VZ_AWAY", Nothing)
                    For Each name In If(fresh, {"chat.txt", "MasterMind.rbu", "Monthly.txt"}, {"chat.txt"})
                        File.Delete(Path.Combine(Folder, name))
                    Next
                    If client Then File.WriteAllLines(ChatFile, If(chat, {"World: Welcome"}))
                    Captions.Clear()
                    For Each setting As Configuration.SettingsProperty In Settings.Properties
                        Settings(setting.Name) = New Configuration.SettingsPropertyValue(setting) With {.SerializedValue = setting.DefaultValue}.PropertyValue
                    Next
                    Settings.TalkDelay = 0
                    Settings.ESPDelay = 0
                    Settings.PooferSpin = 10
                    Settings.TimerEnabled = "No"
                    Settings.Save()
                    form = Program.MyProject.Forms.Form1
                    If show Then form.Show() : Application.DoEvents()
                    job(form)
                Catch ex As Exception
                    failure = If(failure, If(TypeOf ex Is TargetInvocationException, ex.InnerException, ex))
                Finally
                    If form IsNot Nothing AndAlso Not form.IsDisposed Then form.Dispose()
                End Try
            End Sub)
        worker.SetApartmentState(ApartmentState.STA)
        worker.Start()
        worker.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>Clicks a button whose handler waits for MouseClick.</summary>
    Public Sub Click(button As Control)
        GetType(Control).GetMethod("OnMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).
            Invoke(button, {New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)})
    End Sub

    ''' <summary>
    ''' Answers the next message boxes or dialogs in turn by clicking the buttons named, keeping
    ''' each box's caption in Captions.
    ''' </summary>
    Public Sub Answer(ParamArray buttons As String())
        Dim waiting As New Queue(Of String)(buttons)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 20}
        AddHandler timer.Tick,
            Sub()
                For Each box As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If TypeOf box Is Form1 OrElse box.InvokeRequired OrElse Not box.Visible Then Continue For
                    Dim target = box.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = waiting.Peek())
                    If target IsNot Nothing Then
                        Captions.Add(box.Text)
                        waiting.Dequeue()
                        If waiting.Count = 0 Then timer.Stop()
                        target.PerformClick()
                        Exit For
                    End If
                Next
            End Sub
        timer.Start()
    End Sub

    ''' <summary>Works in the next dialog that opens, as the host would.</summary>
    Public Sub InDialog(work As Action(Of Form))
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 20}
        AddHandler timer.Tick,
            Sub()
                Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) Not TypeOf f Is Form1 AndAlso Not f.InvokeRequired AndAlso f.Visible)
                If dialog IsNot Nothing Then
                    timer.Stop()
                    work(dialog)
                End If
            End Sub
        timer.Start()
    End Sub

    Public Function Chat() As String()
        Return File.ReadAllLines(ChatFile)
    End Function

    ''' <summary>The chat lines written since the given count of lines.</summary>
    Public Function ChatSince(count As Integer) As String()
        Return Chat().Skip(count).ToArray()
    End Function

    Public Sub Say(line As String)
        File.AppendAllText(ChatFile, line & vbLf)
    End Sub

    ''' <summary>Starts a game and registers the players named, through Get Registers.</summary>
    Public Sub Register(form As Form1, ParamArray names As String())
        Click(form.btnStartGame)
        For Each name In names
            Say("ESP from " & name & ": Register my mind please!")
        Next
        Click(form.btnGetRegisters)
    End Sub

    ''' <summary>Answers Yes to "Start Game?" and sends the first round's spins.</summary>
    Public Sub NewRound(form As Form1)
        Answer("Yes")
        Click(form.btnNextRound)
    End Sub

    ''' <summary>A line of MasterMind.rbu before it is encrypted: the eleven columns of a player.</summary>
    Public Function Row(name As String, level As Integer, points As Integer, Optional round As Integer = 1,
                        Optional gold As Integer = 0, Optional silver As Integer = 0, Optional solution As String = "0101",
                        Optional flag As String = "N", Optional sent As Boolean = False) As String
        Return String.Join("|", {name, level, points, round, "66666666666666666666666666666666", gold, silver, solution, flag, sent, "x"}) & "|"
    End Function

    ''' <summary>Saves the rows as MasterMind.rbu and recovers them through File > Recover.</summary>
    Public Sub Recover(form As Form1, ParamArray rows As String())
        File.WriteAllLines(Path.Combine(Folder, "MasterMind.rbu"), rows.Select(Function(r) form.EncryptSpin(r)))
        form.RecoverToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>A player ESPs the encrypted results of a round back to the host.</summary>
    Public Sub SendResult(form As Form1, name As String, level As Integer, points As Integer, round As Integer,
                          Optional flag As String = "N", Optional last As String = Nothing)
        Dim results = String.Join("|", {level, points, round, "66666666666666666666666666661100", 2, 1, "0101", flag,
                                        If(last, Settings.LastCharacter)}) & "|"
        Say("ESP from " & name & ": SpinSend|" & form.EncryptSpin(results) & "|")
    End Sub

    ''' <summary>The last spin ESPed to the player, decrypted.</summary>
    Public Function SpinTo(form As Form1, name As String) As String
        Dim prefix = "ESP to " & name & ": Spin|"
        Return form.DecryptSpin(Chat().Last(Function(line) line.StartsWith(prefix)).Substring(prefix.Length))
    End Function

    ''' <summary>Lets the program run, its timers included, until the condition holds or the time is up.</summary>
    Public Function WaitFor(condition As Func(Of Boolean), seconds As Double) As Boolean
        Dim stopAt = Now.AddSeconds(seconds)
        While Not condition() AndAlso Now < stopAt
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return condition()
    End Function

    Public Function Player(form As Form1, name As String) As ListViewItem
        Return form.ListView1.Items.Cast(Of ListViewItem)().Single(Function(item) item.Text = name)
    End Function

End Module
