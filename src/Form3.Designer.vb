<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form3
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
        Me.NumericUpDownRounds = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NumericUpDownTalkDelay = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NumericUpDownESPDelay = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NumericUpDownPooferSpin = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBoxTimerEnabled = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBoxAlwaysOnTop = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ComboBoxAutoCountdown = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.NumericUpDownAutoCountdown = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.NumericUpDownTopPlayers = New System.Windows.Forms.NumericUpDown()
        Me.btnSettingsOK = New System.Windows.Forms.Button()
        Me.btnSettingsCancel = New System.Windows.Forms.Button()
        CType(Me.NumericUpDownRounds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownTalkDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownESPDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownPooferSpin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownAutoCountdown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownTopPlayers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Text = "Rounds"
        Me.Label1.Location = New System.Drawing.Point(12, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(130, 13)
        Me.Label1.TabIndex = 0
        '
        'NumericUpDownRounds
        '
        Me.NumericUpDownRounds.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NumericUpDownRounds.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownRounds.Location = New System.Drawing.Point(150, 12)
        Me.NumericUpDownRounds.Name = "NumericUpDownRounds"
        Me.NumericUpDownRounds.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDownRounds.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Text = "Talk Delay (seconds)"
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 13)
        Me.Label2.TabIndex = 2
        '
        'NumericUpDownTalkDelay
        '
        Me.NumericUpDownTalkDelay.DecimalPlaces = 2
        Me.NumericUpDownTalkDelay.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.NumericUpDownTalkDelay.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.NumericUpDownTalkDelay.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.NumericUpDownTalkDelay.Location = New System.Drawing.Point(150, 39)
        Me.NumericUpDownTalkDelay.Name = "NumericUpDownTalkDelay"
        Me.NumericUpDownTalkDelay.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDownTalkDelay.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Text = "ESP Delay (seconds)"
        Me.Label3.Location = New System.Drawing.Point(12, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(130, 13)
        Me.Label3.TabIndex = 4
        '
        'NumericUpDownESPDelay
        '
        Me.NumericUpDownESPDelay.DecimalPlaces = 2
        Me.NumericUpDownESPDelay.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.NumericUpDownESPDelay.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.NumericUpDownESPDelay.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.NumericUpDownESPDelay.Location = New System.Drawing.Point(150, 66)
        Me.NumericUpDownESPDelay.Name = "NumericUpDownESPDelay"
        Me.NumericUpDownESPDelay.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDownESPDelay.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Text = "Poofer Spin (milliseconds)"
        Me.Label4.Location = New System.Drawing.Point(12, 95)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(130, 13)
        Me.Label4.TabIndex = 6
        '
        'NumericUpDownPooferSpin
        '
        Me.NumericUpDownPooferSpin.Maximum = New Decimal(New Integer() {60000, 0, 0, 0})
        Me.NumericUpDownPooferSpin.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownPooferSpin.Location = New System.Drawing.Point(150, 93)
        Me.NumericUpDownPooferSpin.Name = "NumericUpDownPooferSpin"
        Me.NumericUpDownPooferSpin.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDownPooferSpin.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Text = "Timer"
        Me.Label5.Location = New System.Drawing.Point(12, 122)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(130, 13)
        Me.Label5.TabIndex = 8
        '
        'ComboBoxTimerEnabled
        '
        Me.ComboBoxTimerEnabled.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTimerEnabled.FormattingEnabled = True
        Me.ComboBoxTimerEnabled.Items.AddRange(New Object() {"Yes", "No"})
        Me.ComboBoxTimerEnabled.Location = New System.Drawing.Point(150, 120)
        Me.ComboBoxTimerEnabled.Name = "ComboBoxTimerEnabled"
        Me.ComboBoxTimerEnabled.Size = New System.Drawing.Size(70, 21)
        Me.ComboBoxTimerEnabled.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Text = "Always on Top"
        Me.Label6.Location = New System.Drawing.Point(12, 149)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(130, 13)
        Me.Label6.TabIndex = 10
        '
        'ComboBoxAlwaysOnTop
        '
        Me.ComboBoxAlwaysOnTop.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxAlwaysOnTop.FormattingEnabled = True
        Me.ComboBoxAlwaysOnTop.Items.AddRange(New Object() {"Yes", "No"})
        Me.ComboBoxAlwaysOnTop.Location = New System.Drawing.Point(150, 147)
        Me.ComboBoxAlwaysOnTop.Name = "ComboBoxAlwaysOnTop"
        Me.ComboBoxAlwaysOnTop.Size = New System.Drawing.Size(70, 21)
        Me.ComboBoxAlwaysOnTop.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Text = "Auto Countdown"
        Me.Label7.Location = New System.Drawing.Point(12, 176)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(130, 13)
        Me.Label7.TabIndex = 12
        '
        'ComboBoxAutoCountdown
        '
        Me.ComboBoxAutoCountdown.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxAutoCountdown.FormattingEnabled = True
        Me.ComboBoxAutoCountdown.Items.AddRange(New Object() {"Yes", "No"})
        Me.ComboBoxAutoCountdown.Location = New System.Drawing.Point(150, 174)
        Me.ComboBoxAutoCountdown.Name = "ComboBoxAutoCountdown"
        Me.ComboBoxAutoCountdown.Size = New System.Drawing.Size(70, 21)
        Me.ComboBoxAutoCountdown.TabIndex = 13
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Text = "Auto Countdown (seconds)"
        Me.Label8.Location = New System.Drawing.Point(12, 203)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(130, 13)
        Me.Label8.TabIndex = 14
        '
        'NumericUpDownAutoCountdown
        '
        Me.NumericUpDownAutoCountdown.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.NumericUpDownAutoCountdown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownAutoCountdown.Location = New System.Drawing.Point(150, 201)
        Me.NumericUpDownAutoCountdown.Name = "NumericUpDownAutoCountdown"
        Me.NumericUpDownAutoCountdown.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDownAutoCountdown.TabIndex = 15
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Text = "Top Players"
        Me.Label9.Location = New System.Drawing.Point(12, 230)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(130, 13)
        Me.Label9.TabIndex = 16
        '
        'NumericUpDownTopPlayers
        '
        Me.NumericUpDownTopPlayers.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumericUpDownTopPlayers.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownTopPlayers.Location = New System.Drawing.Point(150, 228)
        Me.NumericUpDownTopPlayers.Name = "NumericUpDownTopPlayers"
        Me.NumericUpDownTopPlayers.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDownTopPlayers.TabIndex = 17
        '
        'btnSettingsOK
        '
        Me.btnSettingsOK.Text = "OK"
        Me.btnSettingsOK.UseVisualStyleBackColor = True
        Me.btnSettingsOK.Location = New System.Drawing.Point(64, 261)
        Me.btnSettingsOK.Name = "btnSettingsOK"
        Me.btnSettingsOK.Size = New System.Drawing.Size(75, 23)
        Me.btnSettingsOK.TabIndex = 18
        '
        'btnSettingsCancel
        '
        Me.btnSettingsCancel.Text = "Cancel"
        Me.btnSettingsCancel.UseVisualStyleBackColor = True
        Me.btnSettingsCancel.Location = New System.Drawing.Point(145, 261)
        Me.btnSettingsCancel.Name = "btnSettingsCancel"
        Me.btnSettingsCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnSettingsCancel.TabIndex = 19
        '
        'Form3
        '
        Me.AcceptButton = Me.btnSettingsOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnSettingsCancel
        Me.ClientSize = New System.Drawing.Size(232, 296)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NumericUpDownRounds)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.NumericUpDownTalkDelay)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.NumericUpDownESPDelay)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.NumericUpDownPooferSpin)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ComboBoxTimerEnabled)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ComboBoxAlwaysOnTop)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ComboBoxAutoCountdown)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.NumericUpDownAutoCountdown)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.NumericUpDownTopPlayers)
        Me.Controls.Add(Me.btnSettingsOK)
        Me.Controls.Add(Me.btnSettingsCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form3"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Game Settings"
        Me.TopMost = True
        CType(Me.NumericUpDownRounds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownTalkDelay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownESPDelay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownPooferSpin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownAutoCountdown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownTopPlayers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownRounds As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownTalkDelay As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownESPDelay As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownPooferSpin As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxTimerEnabled As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxAlwaysOnTop As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxAutoCountdown As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownAutoCountdown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownTopPlayers As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnSettingsOK As System.Windows.Forms.Button
    Friend WithEvents btnSettingsCancel As System.Windows.Forms.Button

End Class
