<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form4
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxMacro1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxMacro2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxMacro3 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxMacro4 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxMacro5 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxMacro6 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBoxMacro7 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBoxMacro8 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBoxMacro9 = New System.Windows.Forms.TextBox()
        Me.btnMacrosOK = New System.Windows.Forms.Button()
        Me.btnMacrosCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Text = "Macro 1"
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 0
        '
        'TextBoxMacro1
        '
        Me.TextBoxMacro1.AcceptsReturn = True
        Me.TextBoxMacro1.Multiline = True
        Me.TextBoxMacro1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxMacro1.Location = New System.Drawing.Point(12, 28)
        Me.TextBoxMacro1.Name = "TextBoxMacro1"
        Me.TextBoxMacro1.Size = New System.Drawing.Size(160, 70)
        Me.TextBoxMacro1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Text = "Macro 2"
        Me.Label2.Location = New System.Drawing.Point(178, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 2
        '
        'TextBoxMacro2
        '
        Me.TextBoxMacro2.AcceptsReturn = True
        Me.TextBoxMacro2.Multiline = True
        Me.TextBoxMacro2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxMacro2.Location = New System.Drawing.Point(178, 28)
        Me.TextBoxMacro2.Name = "TextBoxMacro2"
        Me.TextBoxMacro2.Size = New System.Drawing.Size(160, 70)
        Me.TextBoxMacro2.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Text = "Macro 3"
        Me.Label3.Location = New System.Drawing.Point(344, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 4
        '
        'TextBoxMacro3
        '
        Me.TextBoxMacro3.AcceptsReturn = True
        Me.TextBoxMacro3.Multiline = True
        Me.TextBoxMacro3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxMacro3.Location = New System.Drawing.Point(344, 28)
        Me.TextBoxMacro3.Name = "TextBoxMacro3"
        Me.TextBoxMacro3.Size = New System.Drawing.Size(160, 70)
        Me.TextBoxMacro3.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Text = "Macro 4"
        Me.Label4.Location = New System.Drawing.Point(12, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 13)
        Me.Label4.TabIndex = 6
        '
        'TextBoxMacro4
        '
        Me.TextBoxMacro4.AcceptsReturn = True
        Me.TextBoxMacro4.Multiline = True
        Me.TextBoxMacro4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxMacro4.Location = New System.Drawing.Point(12, 124)
        Me.TextBoxMacro4.Name = "TextBoxMacro4"
        Me.TextBoxMacro4.Size = New System.Drawing.Size(160, 70)
        Me.TextBoxMacro4.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Text = "Macro 5"
        Me.Label5.Location = New System.Drawing.Point(178, 108)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 13)
        Me.Label5.TabIndex = 8
        '
        'TextBoxMacro5
        '
        Me.TextBoxMacro5.AcceptsReturn = True
        Me.TextBoxMacro5.Multiline = True
        Me.TextBoxMacro5.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxMacro5.Location = New System.Drawing.Point(178, 124)
        Me.TextBoxMacro5.Name = "TextBoxMacro5"
        Me.TextBoxMacro5.Size = New System.Drawing.Size(160, 70)
        Me.TextBoxMacro5.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Text = "Macro 6"
        Me.Label6.Location = New System.Drawing.Point(344, 108)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(46, 13)
        Me.Label6.TabIndex = 10
        '
        'TextBoxMacro6
        '
        Me.TextBoxMacro6.AcceptsReturn = True
        Me.TextBoxMacro6.Multiline = True
        Me.TextBoxMacro6.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxMacro6.Location = New System.Drawing.Point(344, 124)
        Me.TextBoxMacro6.Name = "TextBoxMacro6"
        Me.TextBoxMacro6.Size = New System.Drawing.Size(160, 70)
        Me.TextBoxMacro6.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Text = "Macro 7"
        Me.Label7.Location = New System.Drawing.Point(12, 204)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(46, 13)
        Me.Label7.TabIndex = 12
        '
        'TextBoxMacro7
        '
        Me.TextBoxMacro7.AcceptsReturn = True
        Me.TextBoxMacro7.Multiline = True
        Me.TextBoxMacro7.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxMacro7.Location = New System.Drawing.Point(12, 220)
        Me.TextBoxMacro7.Name = "TextBoxMacro7"
        Me.TextBoxMacro7.Size = New System.Drawing.Size(160, 70)
        Me.TextBoxMacro7.TabIndex = 13
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Text = "Macro 8"
        Me.Label8.Location = New System.Drawing.Point(178, 204)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(46, 13)
        Me.Label8.TabIndex = 14
        '
        'TextBoxMacro8
        '
        Me.TextBoxMacro8.AcceptsReturn = True
        Me.TextBoxMacro8.Multiline = True
        Me.TextBoxMacro8.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxMacro8.Location = New System.Drawing.Point(178, 220)
        Me.TextBoxMacro8.Name = "TextBoxMacro8"
        Me.TextBoxMacro8.Size = New System.Drawing.Size(160, 70)
        Me.TextBoxMacro8.TabIndex = 15
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Text = "Macro 9"
        Me.Label9.Location = New System.Drawing.Point(344, 204)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(46, 13)
        Me.Label9.TabIndex = 16
        '
        'TextBoxMacro9
        '
        Me.TextBoxMacro9.AcceptsReturn = True
        Me.TextBoxMacro9.Multiline = True
        Me.TextBoxMacro9.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxMacro9.Location = New System.Drawing.Point(344, 220)
        Me.TextBoxMacro9.Name = "TextBoxMacro9"
        Me.TextBoxMacro9.Size = New System.Drawing.Size(160, 70)
        Me.TextBoxMacro9.TabIndex = 17
        '
        'btnMacrosOK
        '
        Me.btnMacrosOK.Text = "OK"
        Me.btnMacrosOK.UseVisualStyleBackColor = True
        Me.btnMacrosOK.Location = New System.Drawing.Point(346, 302)
        Me.btnMacrosOK.Name = "btnMacrosOK"
        Me.btnMacrosOK.Size = New System.Drawing.Size(75, 23)
        Me.btnMacrosOK.TabIndex = 18
        '
        'btnMacrosCancel
        '
        Me.btnMacrosCancel.Text = "Cancel"
        Me.btnMacrosCancel.UseVisualStyleBackColor = True
        Me.btnMacrosCancel.Location = New System.Drawing.Point(427, 302)
        Me.btnMacrosCancel.Name = "btnMacrosCancel"
        Me.btnMacrosCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnMacrosCancel.TabIndex = 19
        '
        'Form4
        '
        Me.AcceptButton = Me.btnMacrosOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnMacrosCancel
        Me.ClientSize = New System.Drawing.Size(514, 337)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBoxMacro1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBoxMacro2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBoxMacro3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBoxMacro4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBoxMacro5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBoxMacro6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBoxMacro7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TextBoxMacro8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TextBoxMacro9)
        Me.Controls.Add(Me.btnMacrosOK)
        Me.Controls.Add(Me.btnMacrosCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form4"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Macro Settings"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMacro1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMacro2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMacro3 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMacro4 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMacro5 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMacro6 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMacro7 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMacro8 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMacro9 As System.Windows.Forms.TextBox
    Friend WithEvents btnMacrosOK As System.Windows.Forms.Button
    Friend WithEvents btnMacrosCancel As System.Windows.Forms.Button

End Class
