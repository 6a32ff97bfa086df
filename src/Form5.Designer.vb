<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form5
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
        Me.TextBoxTotalJackpotAmount = New System.Windows.Forms.TextBox()
        Me.btnJackpotOK = New System.Windows.Forms.Button()
        Me.btnJackpotCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Text = "Total Jackpot Amount"
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 13)
        Me.Label1.TabIndex = 0
        '
        'TextBoxTotalJackpotAmount
        '
        Me.TextBoxTotalJackpotAmount.Location = New System.Drawing.Point(130, 12)
        Me.TextBoxTotalJackpotAmount.Name = "TextBoxTotalJackpotAmount"
        Me.TextBoxTotalJackpotAmount.Size = New System.Drawing.Size(80, 20)
        Me.TextBoxTotalJackpotAmount.TabIndex = 1
        '
        'btnJackpotOK
        '
        Me.btnJackpotOK.Text = "OK"
        Me.btnJackpotOK.UseVisualStyleBackColor = True
        Me.btnJackpotOK.Location = New System.Drawing.Point(54, 44)
        Me.btnJackpotOK.Name = "btnJackpotOK"
        Me.btnJackpotOK.Size = New System.Drawing.Size(75, 23)
        Me.btnJackpotOK.TabIndex = 2
        '
        'btnJackpotCancel
        '
        Me.btnJackpotCancel.Text = "Cancel"
        Me.btnJackpotCancel.UseVisualStyleBackColor = True
        Me.btnJackpotCancel.Location = New System.Drawing.Point(135, 44)
        Me.btnJackpotCancel.Name = "btnJackpotCancel"
        Me.btnJackpotCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnJackpotCancel.TabIndex = 3
        '
        'Form5
        '
        Me.AcceptButton = Me.btnJackpotOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnJackpotCancel
        Me.ClientSize = New System.Drawing.Size(222, 79)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBoxTotalJackpotAmount)
        Me.Controls.Add(Me.btnJackpotOK)
        Me.Controls.Add(Me.btnJackpotCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form5"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Jackpot"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxTotalJackpotAmount As System.Windows.Forms.TextBox
    Friend WithEvents btnJackpotOK As System.Windows.Forms.Button
    Friend WithEvents btnJackpotCancel As System.Windows.Forms.Button

End Class
