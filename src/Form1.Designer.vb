Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeletePlayerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReSendSpinToPlayerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReSendSpinsToAllPlayersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ESPPlayerToSendInResultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.OverrideSelectedPlayerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecoverToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlwaysOnTopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GameSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MacroSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.JackpotToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutMasterMindToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnListLevels = New System.Windows.Forms.Button()
        Me.ContextMenuStrip5 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ListTotalLevelsAchievedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ListGameOverSolutionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.lblRounds = New System.Windows.Forms.Label()
        Me.lblRound = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTimer = New System.Windows.Forms.Label()
        Me.lblTitleRound = New System.Windows.Forms.Label()
        Me.btnListPlayers = New System.Windows.Forms.Button()
        Me.btnListScores = New System.Windows.Forms.Button()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ListTopWinnersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListTopAndDPWinnersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddMonthlyScoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListMonthlyScoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteMonthlyScoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnDPWinners = New System.Windows.Forms.Button()
        Me.btnListGoldPegs = New System.Windows.Forms.Button()
        Me.ContextMenuStrip4 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ListSilverPegsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCheckSends = New System.Windows.Forms.Button()
        Me.ContextMenuStrip6 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ESPToSendInResultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OverrideCheckSendsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.PauseAndResumeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnNextRound = New System.Windows.Forms.Button()
        Me.btnGetRegisters = New System.Windows.Forms.Button()
        Me.btnAskForRegisters = New System.Windows.Forms.Button()
        Me.btnDPCaller = New System.Windows.Forms.Button()
        Me.btnStartGame = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AboutMasterMindToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TimerCancelESPMail = New System.Windows.Forms.Timer(Me.components)
        Me.btnMacro8 = New System.Windows.Forms.Button()
        Me.btnMacro9 = New System.Windows.Forms.Button()
        Me.btnMacro7 = New System.Windows.Forms.Button()
        Me.btnMacro5 = New System.Windows.Forms.Button()
        Me.btnMacro6 = New System.Windows.Forms.Button()
        Me.btnMacro4 = New System.Windows.Forms.Button()
        Me.btnMacro2 = New System.Windows.Forms.Button()
        Me.btnMacro3 = New System.Windows.Forms.Button()
        Me.btnMacro1 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip3.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ContextMenuStrip5.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.ContextMenuStrip4.SuspendLayout()
        Me.ContextMenuStrip6.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11})
        Me.ListView1.ContextMenuStrip = Me.ContextMenuStrip3
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.Location = New System.Drawing.Point(0, 24)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(249, 146)
        Me.ListView1.TabIndex = 0
        Me.ListView1.TabStop = False
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Players"
        Me.ColumnHeader1.Width = 121
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Level"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader2.Width = 55
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Points"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader3.Width = 55
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Round"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader4.Width = 0
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Board Grid"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader5.Width = 0
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Gold"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader6.Width = 0
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Silver"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader7.Width = 0
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Solution"
        Me.ColumnHeader8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader8.Width = 0
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Flag"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader9.Width = 0
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "TF"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader10.Width = 0
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "LC"
        Me.ColumnHeader11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader11.Width = 0
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeletePlayerToolStripMenuItem, Me.ToolStripSeparator2, Me.ReSendSpinToPlayerToolStripMenuItem, Me.ReSendSpinsToAllPlayersToolStripMenuItem, Me.ToolStripSeparator6, Me.ESPPlayerToSendInResultsToolStripMenuItem, Me.ToolStripSeparator7, Me.OverrideSelectedPlayerToolStripMenuItem})
        Me.ContextMenuStrip3.Name = "ContextMenuStrip3"
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(225, 132)
        '
        'DeletePlayerToolStripMenuItem
        '
        Me.DeletePlayerToolStripMenuItem.Name = "DeletePlayerToolStripMenuItem"
        Me.DeletePlayerToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.DeletePlayerToolStripMenuItem.Text = "Delete Player"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(221, 6)
        '
        'ReSendSpinToPlayerToolStripMenuItem
        '
        Me.ReSendSpinToPlayerToolStripMenuItem.Name = "ReSendSpinToPlayerToolStripMenuItem"
        Me.ReSendSpinToPlayerToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.ReSendSpinToPlayerToolStripMenuItem.Text = "ReSend Spin to Player"
        '
        'ReSendSpinsToAllPlayersToolStripMenuItem
        '
        Me.ReSendSpinsToAllPlayersToolStripMenuItem.Name = "ReSendSpinsToAllPlayersToolStripMenuItem"
        Me.ReSendSpinsToAllPlayersToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.ReSendSpinsToAllPlayersToolStripMenuItem.Text = "ReSend Spins to All Players"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(221, 6)
        '
        'ESPPlayerToSendInResultsToolStripMenuItem
        '
        Me.ESPPlayerToSendInResultsToolStripMenuItem.Name = "ESPPlayerToSendInResultsToolStripMenuItem"
        Me.ESPPlayerToSendInResultsToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.ESPPlayerToSendInResultsToolStripMenuItem.Text = "ESP Player to Send in Results"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(221, 6)
        '
        'OverrideSelectedPlayerToolStripMenuItem
        '
        Me.OverrideSelectedPlayerToolStripMenuItem.Name = "OverrideSelectedPlayerToolStripMenuItem"
        Me.OverrideSelectedPlayerToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.OverrideSelectedPlayerToolStripMenuItem.Text = "Override Selected Player"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ViewToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(249, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RecoverToolStripMenuItem, Me.ToolStripSeparator1, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'RecoverToolStripMenuItem
        '
        Me.RecoverToolStripMenuItem.Name = "RecoverToolStripMenuItem"
        Me.RecoverToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.RecoverToolStripMenuItem.Text = "Recover"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(113, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlwaysOnTopToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ViewToolStripMenuItem.Text = "View"
        '
        'AlwaysOnTopToolStripMenuItem
        '
        Me.AlwaysOnTopToolStripMenuItem.Name = "AlwaysOnTopToolStripMenuItem"
        Me.AlwaysOnTopToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AlwaysOnTopToolStripMenuItem.Text = "Always on Top"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GameSettingsToolStripMenuItem, Me.MacroSettingsToolStripMenuItem, Me.ToolStripSeparator5, Me.JackpotToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.ToolsToolStripMenuItem.Text = "Tools"
        '
        'GameSettingsToolStripMenuItem
        '
        Me.GameSettingsToolStripMenuItem.Name = "GameSettingsToolStripMenuItem"
        Me.GameSettingsToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.GameSettingsToolStripMenuItem.Text = "Game Settings..."
        '
        'MacroSettingsToolStripMenuItem
        '
        Me.MacroSettingsToolStripMenuItem.Name = "MacroSettingsToolStripMenuItem"
        Me.MacroSettingsToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.MacroSettingsToolStripMenuItem.Text = "Macro Settings..."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(159, 6)
        '
        'JackpotToolStripMenuItem
        '
        Me.JackpotToolStripMenuItem.Name = "JackpotToolStripMenuItem"
        Me.JackpotToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.JackpotToolStripMenuItem.Text = "Jackpot..."
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutMasterMindToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutMasterMindToolStripMenuItem
        '
        Me.AboutMasterMindToolStripMenuItem.Name = "AboutMasterMindToolStripMenuItem"
        Me.AboutMasterMindToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.AboutMasterMindToolStripMenuItem.Text = "About Master Mind..."
        '
        'btnListLevels
        '
        Me.btnListLevels.ContextMenuStrip = Me.ContextMenuStrip5
        Me.btnListLevels.Location = New System.Drawing.Point(20, 324)
        Me.btnListLevels.Name = "btnListLevels"
        Me.btnListLevels.Size = New System.Drawing.Size(95, 23)
        Me.btnListLevels.TabIndex = 105
        Me.btnListLevels.Text = "List Levels"
        Me.btnListLevels.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip5
        '
        Me.ContextMenuStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ListTotalLevelsAchievedToolStripMenuItem, Me.ToolStripSeparator9, Me.ListGameOverSolutionsToolStripMenuItem})
        Me.ContextMenuStrip5.Name = "ContextMenuStrip5"
        Me.ContextMenuStrip5.Size = New System.Drawing.Size(210, 54)
        '
        'ListTotalLevelsAchievedToolStripMenuItem
        '
        Me.ListTotalLevelsAchievedToolStripMenuItem.Name = "ListTotalLevelsAchievedToolStripMenuItem"
        Me.ListTotalLevelsAchievedToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.ListTotalLevelsAchievedToolStripMenuItem.Text = "List Total Levels Achieved"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(206, 6)
        '
        'ListGameOverSolutionsToolStripMenuItem
        '
        Me.ListGameOverSolutionsToolStripMenuItem.Name = "ListGameOverSolutionsToolStripMenuItem"
        Me.ListGameOverSolutionsToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.ListGameOverSolutionsToolStripMenuItem.Text = "List Game Over Solutions"
        '
        'lblTime
        '
        Me.lblTime.BackColor = System.Drawing.SystemColors.Window
        Me.lblTime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblTime.Location = New System.Drawing.Point(206, 391)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(21, 15)
        Me.lblTime.TabIndex = 130
        Me.lblTime.Text = "0"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRounds
        '
        Me.lblRounds.BackColor = System.Drawing.SystemColors.Window
        Me.lblRounds.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRounds.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblRounds.Location = New System.Drawing.Point(93, 391)
        Me.lblRounds.Name = "lblRounds"
        Me.lblRounds.Size = New System.Drawing.Size(21, 15)
        Me.lblRounds.TabIndex = 132
        Me.lblRounds.Text = "25"
        Me.lblRounds.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRound
        '
        Me.lblRound.BackColor = System.Drawing.SystemColors.Window
        Me.lblRound.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRound.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblRound.Location = New System.Drawing.Point(56, 391)
        Me.lblRound.Name = "lblRound"
        Me.lblRound.Size = New System.Drawing.Size(21, 15)
        Me.lblRound.TabIndex = 133
        Me.lblRound.Text = "0"
        Me.lblRound.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(78, 391)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 13)
        Me.Label4.TabIndex = 131
        Me.Label4.Text = "of"
        '
        'lblTimer
        '
        Me.lblTimer.AutoSize = True
        Me.lblTimer.Location = New System.Drawing.Point(174, 391)
        Me.lblTimer.Name = "lblTimer"
        Me.lblTimer.Size = New System.Drawing.Size(33, 13)
        Me.lblTimer.TabIndex = 128
        Me.lblTimer.Text = "Timer"
        '
        'lblTitleRound
        '
        Me.lblTitleRound.AutoSize = True
        Me.lblTitleRound.Location = New System.Drawing.Point(18, 391)
        Me.lblTitleRound.Name = "lblTitleRound"
        Me.lblTitleRound.Size = New System.Drawing.Size(39, 13)
        Me.lblTitleRound.TabIndex = 126
        Me.lblTitleRound.Text = "Round"
        '
        'btnListPlayers
        '
        Me.btnListPlayers.Enabled = False
        Me.btnListPlayers.Location = New System.Drawing.Point(133, 266)
        Me.btnListPlayers.Name = "btnListPlayers"
        Me.btnListPlayers.Size = New System.Drawing.Size(95, 23)
        Me.btnListPlayers.TabIndex = 110
        Me.btnListPlayers.Text = "List Players"
        Me.btnListPlayers.UseVisualStyleBackColor = True
        '
        'btnListScores
        '
        Me.btnListScores.ContextMenuStrip = Me.ContextMenuStrip2
        Me.btnListScores.Enabled = False
        Me.btnListScores.Location = New System.Drawing.Point(133, 237)
        Me.btnListScores.Name = "btnListScores"
        Me.btnListScores.Size = New System.Drawing.Size(95, 23)
        Me.btnListScores.TabIndex = 109
        Me.btnListScores.Text = "List Scores"
        Me.btnListScores.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ListTopWinnersToolStripMenuItem, Me.ListTopAndDPWinnersToolStripMenuItem, Me.ToolStripSeparator8, Me.AddMonthlyScoresToolStripMenuItem, Me.ListMonthlyScoresToolStripMenuItem, Me.DeleteMonthlyScoresToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(204, 120)
        '
        'ListTopWinnersToolStripMenuItem
        '
        Me.ListTopWinnersToolStripMenuItem.Name = "ListTopWinnersToolStripMenuItem"
        Me.ListTopWinnersToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.ListTopWinnersToolStripMenuItem.Text = "List Top Winners"
        '
        'ListTopAndDPWinnersToolStripMenuItem
        '
        Me.ListTopAndDPWinnersToolStripMenuItem.Name = "ListTopAndDPWinnersToolStripMenuItem"
        Me.ListTopAndDPWinnersToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.ListTopAndDPWinnersToolStripMenuItem.Text = "List Top and DP Winners"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(200, 6)
        '
        'AddMonthlyScoresToolStripMenuItem
        '
        Me.AddMonthlyScoresToolStripMenuItem.Name = "AddMonthlyScoresToolStripMenuItem"
        Me.AddMonthlyScoresToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.AddMonthlyScoresToolStripMenuItem.Text = "Add Monthly Scores"
        '
        'ListMonthlyScoresToolStripMenuItem
        '
        Me.ListMonthlyScoresToolStripMenuItem.Name = "ListMonthlyScoresToolStripMenuItem"
        Me.ListMonthlyScoresToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.ListMonthlyScoresToolStripMenuItem.Text = "List Monthly Scores"
        '
        'DeleteMonthlyScoresToolStripMenuItem
        '
        Me.DeleteMonthlyScoresToolStripMenuItem.Name = "DeleteMonthlyScoresToolStripMenuItem"
        Me.DeleteMonthlyScoresToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.DeleteMonthlyScoresToolStripMenuItem.Text = "Delete Monthly Scores"
        '
        'btnDPWinners
        '
        Me.btnDPWinners.Enabled = False
        Me.btnDPWinners.Location = New System.Drawing.Point(133, 208)
        Me.btnDPWinners.Name = "btnDPWinners"
        Me.btnDPWinners.Size = New System.Drawing.Size(95, 23)
        Me.btnDPWinners.TabIndex = 108
        Me.btnDPWinners.Text = "DP Winners"
        Me.btnDPWinners.UseVisualStyleBackColor = True
        '
        'btnListGoldPegs
        '
        Me.btnListGoldPegs.ContextMenuStrip = Me.ContextMenuStrip4
        Me.btnListGoldPegs.Location = New System.Drawing.Point(20, 353)
        Me.btnListGoldPegs.Name = "btnListGoldPegs"
        Me.btnListGoldPegs.Size = New System.Drawing.Size(95, 23)
        Me.btnListGoldPegs.TabIndex = 106
        Me.btnListGoldPegs.Text = "List Gold Pegs"
        Me.btnListGoldPegs.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip4
        '
        Me.ContextMenuStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ListSilverPegsToolStripMenuItem})
        Me.ContextMenuStrip4.Name = "ContextMenuStrip4"
        Me.ContextMenuStrip4.Size = New System.Drawing.Size(152, 26)
        '
        'ListSilverPegsToolStripMenuItem
        '
        Me.ListSilverPegsToolStripMenuItem.Name = "ListSilverPegsToolStripMenuItem"
        Me.ListSilverPegsToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.ListSilverPegsToolStripMenuItem.Text = "List Silver Pegs"
        '
        'btnCheckSends
        '
        Me.btnCheckSends.ContextMenuStrip = Me.ContextMenuStrip6
        Me.btnCheckSends.Location = New System.Drawing.Point(20, 295)
        Me.btnCheckSends.Name = "btnCheckSends"
        Me.btnCheckSends.Size = New System.Drawing.Size(95, 23)
        Me.btnCheckSends.TabIndex = 104
        Me.btnCheckSends.Text = "Check Sends"
        Me.btnCheckSends.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip6
        '
        Me.ContextMenuStrip6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ESPToSendInResultsToolStripMenuItem, Me.OverrideCheckSendsToolStripMenuItem, Me.ToolStripSeparator4, Me.PauseAndResumeToolStripMenuItem})
        Me.ContextMenuStrip6.Name = "ContextMenuStrip6"
        Me.ContextMenuStrip6.Size = New System.Drawing.Size(190, 76)
        '
        'ESPToSendInResultsToolStripMenuItem
        '
        Me.ESPToSendInResultsToolStripMenuItem.Name = "ESPToSendInResultsToolStripMenuItem"
        Me.ESPToSendInResultsToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.ESPToSendInResultsToolStripMenuItem.Text = "ESP to Send in Results"
        '
        'OverrideCheckSendsToolStripMenuItem
        '
        Me.OverrideCheckSendsToolStripMenuItem.Name = "OverrideCheckSendsToolStripMenuItem"
        Me.OverrideCheckSendsToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.OverrideCheckSendsToolStripMenuItem.Text = "Override Check Sends"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(186, 6)
        '
        'PauseAndResumeToolStripMenuItem
        '
        Me.PauseAndResumeToolStripMenuItem.Name = "PauseAndResumeToolStripMenuItem"
        Me.PauseAndResumeToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.PauseAndResumeToolStripMenuItem.Text = "Pause and Resume"
        '
        'btnNextRound
        '
        Me.btnNextRound.Location = New System.Drawing.Point(20, 266)
        Me.btnNextRound.Name = "btnNextRound"
        Me.btnNextRound.Size = New System.Drawing.Size(95, 23)
        Me.btnNextRound.TabIndex = 103
        Me.btnNextRound.Text = "New Round"
        Me.btnNextRound.UseVisualStyleBackColor = True
        '
        'btnGetRegisters
        '
        Me.btnGetRegisters.Enabled = False
        Me.btnGetRegisters.Location = New System.Drawing.Point(20, 237)
        Me.btnGetRegisters.Name = "btnGetRegisters"
        Me.btnGetRegisters.Size = New System.Drawing.Size(95, 23)
        Me.btnGetRegisters.TabIndex = 102
        Me.btnGetRegisters.Text = "Get Registers"
        Me.btnGetRegisters.UseVisualStyleBackColor = True
        '
        'btnAskForRegisters
        '
        Me.btnAskForRegisters.Enabled = False
        Me.btnAskForRegisters.Location = New System.Drawing.Point(20, 208)
        Me.btnAskForRegisters.Name = "btnAskForRegisters"
        Me.btnAskForRegisters.Size = New System.Drawing.Size(95, 23)
        Me.btnAskForRegisters.TabIndex = 101
        Me.btnAskForRegisters.Text = "Ask for Registers"
        Me.btnAskForRegisters.UseVisualStyleBackColor = True
        '
        'btnDPCaller
        '
        Me.btnDPCaller.Enabled = False
        Me.btnDPCaller.Location = New System.Drawing.Point(133, 179)
        Me.btnDPCaller.Name = "btnDPCaller"
        Me.btnDPCaller.Size = New System.Drawing.Size(95, 23)
        Me.btnDPCaller.TabIndex = 107
        Me.btnDPCaller.Text = "DP Caller"
        Me.btnDPCaller.UseVisualStyleBackColor = True
        '
        'btnStartGame
        '
        Me.btnStartGame.Enabled = False
        Me.btnStartGame.Location = New System.Drawing.Point(20, 179)
        Me.btnStartGame.Name = "btnStartGame"
        Me.btnStartGame.Size = New System.Drawing.Size(95, 23)
        Me.btnStartGame.TabIndex = 100
        Me.btnStartGame.Text = "Start Game"
        Me.btnStartGame.UseVisualStyleBackColor = True
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(278, 295)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(113, 81)
        Me.RichTextBox1.TabIndex = 148
        Me.RichTextBox1.Text = ""
        Me.RichTextBox1.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutMasterMindToolStripMenuItem1, Me.ToolStripSeparator3, Me.ExitToolStripMenuItem1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(178, 54)
        '
        'AboutMasterMindToolStripMenuItem1
        '
        Me.AboutMasterMindToolStripMenuItem1.Name = "AboutMasterMindToolStripMenuItem1"
        Me.AboutMasterMindToolStripMenuItem1.Size = New System.Drawing.Size(177, 22)
        Me.AboutMasterMindToolStripMenuItem1.Text = "About Master Mind"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(174, 6)
        '
        'ExitToolStripMenuItem1
        '
        Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
        Me.ExitToolStripMenuItem1.Size = New System.Drawing.Size(177, 22)
        Me.ExitToolStripMenuItem1.Text = "Exit"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "Master Mind Hoster"
        Me.NotifyIcon1.Visible = True
        '
        'ListView2
        '
        Me.ListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader16, Me.ColumnHeader18})
        Me.ListView2.ContextMenuStrip = Me.ContextMenuStrip2
        Me.ListView2.FullRowSelect = True
        Me.ListView2.GridLines = True
        Me.ListView2.Location = New System.Drawing.Point(278, 179)
        Me.ListView2.MultiSelect = False
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(196, 110)
        Me.ListView2.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListView2.TabIndex = 205
        Me.ListView2.TabStop = False
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        Me.ListView2.Visible = False
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Players"
        Me.ColumnHeader16.Width = 120
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Points"
        Me.ColumnHeader18.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader18.Width = 55
        '
        'btnMacro8
        '
        Me.btnMacro8.Location = New System.Drawing.Point(166, 353)
        Me.btnMacro8.Name = "btnMacro8"
        Me.btnMacro8.Size = New System.Drawing.Size(29, 23)
        Me.btnMacro8.TabIndex = 118
        Me.btnMacro8.Text = "8"
        Me.btnMacro8.UseVisualStyleBackColor = True
        '
        'btnMacro9
        '
        Me.btnMacro9.Location = New System.Drawing.Point(200, 353)
        Me.btnMacro9.Name = "btnMacro9"
        Me.btnMacro9.Size = New System.Drawing.Size(28, 23)
        Me.btnMacro9.TabIndex = 119
        Me.btnMacro9.Text = "9"
        Me.btnMacro9.UseVisualStyleBackColor = True
        '
        'btnMacro7
        '
        Me.btnMacro7.Location = New System.Drawing.Point(133, 353)
        Me.btnMacro7.Name = "btnMacro7"
        Me.btnMacro7.Size = New System.Drawing.Size(28, 23)
        Me.btnMacro7.TabIndex = 117
        Me.btnMacro7.Text = "7"
        Me.btnMacro7.UseVisualStyleBackColor = True
        '
        'btnMacro5
        '
        Me.btnMacro5.Location = New System.Drawing.Point(166, 324)
        Me.btnMacro5.Name = "btnMacro5"
        Me.btnMacro5.Size = New System.Drawing.Size(29, 23)
        Me.btnMacro5.TabIndex = 115
        Me.btnMacro5.Text = "5"
        Me.btnMacro5.UseVisualStyleBackColor = True
        '
        'btnMacro6
        '
        Me.btnMacro6.Location = New System.Drawing.Point(200, 324)
        Me.btnMacro6.Name = "btnMacro6"
        Me.btnMacro6.Size = New System.Drawing.Size(28, 23)
        Me.btnMacro6.TabIndex = 116
        Me.btnMacro6.Text = "6"
        Me.btnMacro6.UseVisualStyleBackColor = True
        '
        'btnMacro4
        '
        Me.btnMacro4.Location = New System.Drawing.Point(133, 324)
        Me.btnMacro4.Name = "btnMacro4"
        Me.btnMacro4.Size = New System.Drawing.Size(28, 23)
        Me.btnMacro4.TabIndex = 114
        Me.btnMacro4.Text = "4"
        Me.btnMacro4.UseVisualStyleBackColor = True
        '
        'btnMacro2
        '
        Me.btnMacro2.Location = New System.Drawing.Point(166, 295)
        Me.btnMacro2.Name = "btnMacro2"
        Me.btnMacro2.Size = New System.Drawing.Size(29, 23)
        Me.btnMacro2.TabIndex = 112
        Me.btnMacro2.Text = "2"
        Me.btnMacro2.UseVisualStyleBackColor = True
        '
        'btnMacro3
        '
        Me.btnMacro3.Location = New System.Drawing.Point(200, 295)
        Me.btnMacro3.Name = "btnMacro3"
        Me.btnMacro3.Size = New System.Drawing.Size(28, 23)
        Me.btnMacro3.TabIndex = 113
        Me.btnMacro3.Text = "3"
        Me.btnMacro3.UseVisualStyleBackColor = True
        '
        'btnMacro1
        '
        Me.btnMacro1.Location = New System.Drawing.Point(133, 295)
        Me.btnMacro1.Name = "btnMacro1"
        Me.btnMacro1.Size = New System.Drawing.Size(28, 23)
        Me.btnMacro1.TabIndex = 111
        Me.btnMacro1.Text = "1"
        Me.btnMacro1.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(249, 418)
        Me.Controls.Add(Me.btnMacro8)
        Me.Controls.Add(Me.btnMacro9)
        Me.Controls.Add(Me.btnMacro7)
        Me.Controls.Add(Me.btnMacro5)
        Me.Controls.Add(Me.btnMacro6)
        Me.Controls.Add(Me.btnMacro4)
        Me.Controls.Add(Me.btnMacro2)
        Me.Controls.Add(Me.btnMacro3)
        Me.Controls.Add(Me.btnMacro1)
        Me.Controls.Add(Me.ListView2)
        Me.Controls.Add(Me.btnListLevels)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.lblRounds)
        Me.Controls.Add(Me.lblRound)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTimer)
        Me.Controls.Add(Me.lblTitleRound)
        Me.Controls.Add(Me.btnListPlayers)
        Me.Controls.Add(Me.btnListScores)
        Me.Controls.Add(Me.btnDPWinners)
        Me.Controls.Add(Me.btnListGoldPegs)
        Me.Controls.Add(Me.btnCheckSends)
        Me.Controls.Add(Me.btnNextRound)
        Me.Controls.Add(Me.btnGetRegisters)
        Me.Controls.Add(Me.btnAskForRegisters)
        Me.Controls.Add(Me.btnDPCaller)
        Me.Controls.Add(Me.btnStartGame)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.RichTextBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "Master Mind v1.01"
        Me.TopMost = True
        Me.ContextMenuStrip3.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ContextMenuStrip5.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ContextMenuStrip4.ResumeLayout(False)
        Me.ContextMenuStrip6.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
