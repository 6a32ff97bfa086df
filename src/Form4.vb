''' <summary>
''' Edits the nine macros kept in My.Settings. Load copies MacroOne through MacroNine into
''' TextBoxMacro1 through TextBoxMacro9, and OK writes the boxes back in the same pairing. OK then
''' saves, puts each saved macro on the tooltip of the matching Form1 macro button and closes.
''' Cancel closes without writing anything, so the saved macros and the tooltips stay as they were.
''' </summary>
Public Class Form4

    Private Sub Form4_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        TextBoxMacro1.Text = My.Settings.MacroOne
        TextBoxMacro2.Text = My.Settings.MacroTwo
        TextBoxMacro3.Text = My.Settings.MacroThree
        TextBoxMacro4.Text = My.Settings.MacroFour
        TextBoxMacro5.Text = My.Settings.MacroFive
        TextBoxMacro6.Text = My.Settings.MacroSix
        TextBoxMacro7.Text = My.Settings.MacroSeven
        TextBoxMacro8.Text = My.Settings.MacroEight
        TextBoxMacro9.Text = My.Settings.MacroNine
    End Sub

    ''' <summary>
    ''' OK saves the nine macros and shows each on its button's tooltip, as Form1_Load does.
    ''' </summary>
    Private Sub btnMacrosOK_Click(sender As System.Object, e As System.EventArgs) Handles btnMacrosOK.Click
        My.Settings.MacroOne = TextBoxMacro1.Text
        My.Settings.MacroTwo = TextBoxMacro2.Text
        My.Settings.MacroThree = TextBoxMacro3.Text
        My.Settings.MacroFour = TextBoxMacro4.Text
        My.Settings.MacroFive = TextBoxMacro5.Text
        My.Settings.MacroSix = TextBoxMacro6.Text
        My.Settings.MacroSeven = TextBoxMacro7.Text
        My.Settings.MacroEight = TextBoxMacro8.Text
        My.Settings.MacroNine = TextBoxMacro9.Text
        ' Save writes every setting, not only the macros. It also raises SettingsSaving, whose
        ' handler in MySettings sets each value again before it is written.
        My.Settings.Save()

        ' The tooltips are read back from My.Settings after Save. Form1 here is the default
        ' instance that My.Forms holds, so this is the same window the host is using.
        Form1.ToolTip1.SetToolTip(Form1.btnMacro1, My.Settings.MacroOne)
        Form1.ToolTip1.SetToolTip(Form1.btnMacro2, My.Settings.MacroTwo)
        Form1.ToolTip1.SetToolTip(Form1.btnMacro3, My.Settings.MacroThree)
        Form1.ToolTip1.SetToolTip(Form1.btnMacro4, My.Settings.MacroFour)
        Form1.ToolTip1.SetToolTip(Form1.btnMacro5, My.Settings.MacroFive)
        Form1.ToolTip1.SetToolTip(Form1.btnMacro6, My.Settings.MacroSix)
        Form1.ToolTip1.SetToolTip(Form1.btnMacro7, My.Settings.MacroSeven)
        Form1.ToolTip1.SetToolTip(Form1.btnMacro8, My.Settings.MacroEight)
        Form1.ToolTip1.SetToolTip(Form1.btnMacro9, My.Settings.MacroNine)
        Me.Close()
    End Sub

    Private Sub btnMacrosCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnMacrosCancel.Click
        Me.Close()
    End Sub

End Class
