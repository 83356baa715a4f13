<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.components = New System.ComponentModel.Container
        Me.calendar = New System.Windows.Forms.MonthCalendar
        Me.startTextBox = New System.Windows.Forms.TextBox
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.deleteButton = New System.Windows.Forms.Button
        Me.commandTextbox = New System.Windows.Forms.TextBox
        Me.changeButton = New System.Windows.Forms.Button
        Me.schedLabel = New System.Windows.Forms.Label
        Me.parametersTextBox = New System.Windows.Forms.TextBox
        Me.parametersLabel = New System.Windows.Forms.Label
        Me.commandLabel = New System.Windows.Forms.Label
        Me.startRadioButton = New System.Windows.Forms.RadioButton
        Me.CreateButton = New System.Windows.Forms.Button
        Me.endTextBox = New System.Windows.Forms.TextBox
        Me.endRadioButton = New System.Windows.Forms.RadioButton
        Me.typeComboBox = New System.Windows.Forms.ComboBox
        Me.typeLabel = New System.Windows.Forms.Label
        Me.intervalComboBox = New System.Windows.Forms.ComboBox
        Me.moLabel = New System.Windows.Forms.Label
        Me.dayTextBox = New System.Windows.Forms.TextBox
        Me.dayLabel = New System.Windows.Forms.Label
        Me.monthTextBox = New System.Windows.Forms.TextBox
        Me.monthLabel = New System.Windows.Forms.Label
        Me.timeTextBox = New System.Windows.Forms.TextBox
        Me.timeLabel = New System.Windows.Forms.Label
        Me.checkButton = New System.Windows.Forms.Button
        Me.idleLabel = New System.Windows.Forms.Label
        Me.idleTextBox = New System.Windows.Forms.TextBox
        Me.logButton = New System.Windows.Forms.Button
        Me.pswdTextBox = New System.Windows.Forms.TextBox
        Me.pswdLabel = New System.Windows.Forms.Label
        Me.todayLabel = New System.Windows.Forms.Label
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.browseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.changeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.testToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.deleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.createToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.editToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.endToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.LogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.IndexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.browseButton = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'calendar
        '
        Me.calendar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.calendar.Location = New System.Drawing.Point(701, 76)
        Me.calendar.Name = "calendar"
        Me.calendar.ScrollChange = 1
        Me.calendar.ShowToday = False
        Me.calendar.TabIndex = 0
        Me.calendar.TabStop = False
        '
        'startTextBox
        '
        Me.startTextBox.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.startTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.startTextBox.ForeColor = System.Drawing.Color.Blue
        Me.startTextBox.Location = New System.Drawing.Point(88, 45)
        Me.startTextBox.Name = "startTextBox"
        Me.startTextBox.ReadOnly = True
        Me.startTextBox.Size = New System.Drawing.Size(97, 20)
        Me.startTextBox.TabIndex = 6
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader7, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader8})
        Me.ListView1.Location = New System.Drawing.Point(198, 82)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(491, 172)
        Me.ListView1.TabIndex = 5
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Task"
        Me.ColumnHeader1.Width = 67
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Type"
        Me.ColumnHeader2.Width = 70
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Month"
        Me.ColumnHeader7.Width = 68
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Days"
        Me.ColumnHeader3.Width = 75
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Start Date"
        Me.ColumnHeader4.Width = 70
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "End Date"
        Me.ColumnHeader5.Width = 70
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Time"
        '
        'deleteButton
        '
        Me.deleteButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.deleteButton.Location = New System.Drawing.Point(200, 305)
        Me.deleteButton.Name = "deleteButton"
        Me.deleteButton.Size = New System.Drawing.Size(75, 23)
        Me.deleteButton.TabIndex = 16
        Me.deleteButton.Text = "&Delete"
        Me.deleteButton.UseVisualStyleBackColor = True
        '
        'commandTextbox
        '
        Me.commandTextbox.Location = New System.Drawing.Point(320, 44)
        Me.commandTextbox.Name = "commandTextbox"
        Me.commandTextbox.Size = New System.Drawing.Size(280, 20)
        Me.commandTextbox.TabIndex = 3
        '
        'changeButton
        '
        Me.changeButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.changeButton.Location = New System.Drawing.Point(291, 305)
        Me.changeButton.Name = "changeButton"
        Me.changeButton.Size = New System.Drawing.Size(75, 23)
        Me.changeButton.TabIndex = 18
        Me.changeButton.Text = "Ch&ange"
        Me.ToolTip1.SetToolTip(Me.changeButton, "Change path or command")
        Me.changeButton.UseVisualStyleBackColor = True
        '
        'schedLabel
        '
        Me.schedLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.schedLabel.AutoSize = True
        Me.schedLabel.ForeColor = System.Drawing.Color.Blue
        Me.schedLabel.Location = New System.Drawing.Point(197, 273)
        Me.schedLabel.Name = "schedLabel"
        Me.schedLabel.Size = New System.Drawing.Size(0, 13)
        Me.schedLabel.TabIndex = 9
        '
        'parametersTextBox
        '
        Me.parametersTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.parametersTextBox.Location = New System.Drawing.Point(739, 44)
        Me.parametersTextBox.Name = "parametersTextBox"
        Me.parametersTextBox.Size = New System.Drawing.Size(189, 20)
        Me.parametersTextBox.TabIndex = 4
        '
        'parametersLabel
        '
        Me.parametersLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.parametersLabel.AutoSize = True
        Me.parametersLabel.Location = New System.Drawing.Point(673, 47)
        Me.parametersLabel.Name = "parametersLabel"
        Me.parametersLabel.Size = New System.Drawing.Size(60, 13)
        Me.parametersLabel.TabIndex = 11
        Me.parametersLabel.Text = "Parameters"
        '
        'commandLabel
        '
        Me.commandLabel.AutoSize = True
        Me.commandLabel.Location = New System.Drawing.Point(195, 47)
        Me.commandLabel.Name = "commandLabel"
        Me.commandLabel.Size = New System.Drawing.Size(119, 13)
        Me.commandLabel.TabIndex = 12
        Me.commandLabel.Text = "Full Path and Command"
        '
        'startRadioButton
        '
        Me.startRadioButton.AutoSize = True
        Me.startRadioButton.Checked = True
        Me.startRadioButton.Location = New System.Drawing.Point(13, 46)
        Me.startRadioButton.Name = "startRadioButton"
        Me.startRadioButton.Size = New System.Drawing.Size(47, 17)
        Me.startRadioButton.TabIndex = 13
        Me.startRadioButton.TabStop = True
        Me.startRadioButton.Text = "Start"
        Me.ToolTip1.SetToolTip(Me.startRadioButton, "Click to clear box")
        Me.startRadioButton.UseVisualStyleBackColor = True
        '
        'CreateButton
        '
        Me.CreateButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CreateButton.Location = New System.Drawing.Point(18, 305)
        Me.CreateButton.Name = "CreateButton"
        Me.CreateButton.Size = New System.Drawing.Size(75, 23)
        Me.CreateButton.TabIndex = 14
        Me.CreateButton.Text = "C&reate"
        Me.CreateButton.UseVisualStyleBackColor = True
        '
        'endTextBox
        '
        Me.endTextBox.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.endTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.endTextBox.ForeColor = System.Drawing.Color.Blue
        Me.endTextBox.Location = New System.Drawing.Point(88, 82)
        Me.endTextBox.Name = "endTextBox"
        Me.endTextBox.ReadOnly = True
        Me.endTextBox.Size = New System.Drawing.Size(97, 20)
        Me.endTextBox.TabIndex = 7
        '
        'endRadioButton
        '
        Me.endRadioButton.AutoSize = True
        Me.endRadioButton.Location = New System.Drawing.Point(13, 83)
        Me.endRadioButton.Name = "endRadioButton"
        Me.endRadioButton.Size = New System.Drawing.Size(44, 17)
        Me.endRadioButton.TabIndex = 16
        Me.endRadioButton.Text = "End"
        Me.ToolTip1.SetToolTip(Me.endRadioButton, "Click to clear box")
        Me.endRadioButton.UseVisualStyleBackColor = True
        '
        'typeComboBox
        '
        Me.typeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.typeComboBox.FormattingEnabled = True
        Me.typeComboBox.Items.AddRange(New Object() {"ONCE", "DAILY", "WEEKLY", "MONTHLY", "OnLogon", "OnStart", "OnIdle", "Hourly", "Minute"})
        Me.typeComboBox.Location = New System.Drawing.Point(88, 115)
        Me.typeComboBox.MaxDropDownItems = 9
        Me.typeComboBox.Name = "typeComboBox"
        Me.typeComboBox.Size = New System.Drawing.Size(97, 21)
        Me.typeComboBox.TabIndex = 8
        '
        'typeLabel
        '
        Me.typeLabel.AutoSize = True
        Me.typeLabel.Location = New System.Drawing.Point(15, 118)
        Me.typeLabel.Name = "typeLabel"
        Me.typeLabel.Size = New System.Drawing.Size(31, 13)
        Me.typeLabel.TabIndex = 18
        Me.typeLabel.Text = "Type"
        '
        'intervalComboBox
        '
        Me.intervalComboBox.FormattingEnabled = True
        Me.intervalComboBox.Location = New System.Drawing.Point(97, 155)
        Me.intervalComboBox.Name = "intervalComboBox"
        Me.intervalComboBox.Size = New System.Drawing.Size(88, 21)
        Me.intervalComboBox.TabIndex = 9
        '
        'moLabel
        '
        Me.moLabel.AutoSize = True
        Me.moLabel.Location = New System.Drawing.Point(15, 158)
        Me.moLabel.Name = "moLabel"
        Me.moLabel.Size = New System.Drawing.Size(42, 13)
        Me.moLabel.TabIndex = 20
        Me.moLabel.Text = "Interval"
        '
        'dayTextBox
        '
        Me.dayTextBox.Location = New System.Drawing.Point(97, 196)
        Me.dayTextBox.Name = "dayTextBox"
        Me.dayTextBox.Size = New System.Drawing.Size(88, 20)
        Me.dayTextBox.TabIndex = 10
        Me.dayTextBox.Tag = "Names"
        '
        'dayLabel
        '
        Me.dayLabel.AutoSize = True
        Me.dayLabel.Location = New System.Drawing.Point(15, 199)
        Me.dayLabel.Name = "dayLabel"
        Me.dayLabel.Size = New System.Drawing.Size(26, 13)
        Me.dayLabel.TabIndex = 22
        Me.dayLabel.Text = "Day"
        '
        'monthTextBox
        '
        Me.monthTextBox.Enabled = False
        Me.monthTextBox.Location = New System.Drawing.Point(88, 234)
        Me.monthTextBox.Name = "monthTextBox"
        Me.monthTextBox.Size = New System.Drawing.Size(97, 20)
        Me.monthTextBox.TabIndex = 11
        '
        'monthLabel
        '
        Me.monthLabel.AutoSize = True
        Me.monthLabel.Location = New System.Drawing.Point(15, 237)
        Me.monthLabel.Name = "monthLabel"
        Me.monthLabel.Size = New System.Drawing.Size(42, 13)
        Me.monthLabel.TabIndex = 24
        Me.monthLabel.Text = "Months"
        '
        'timeTextBox
        '
        Me.timeTextBox.Location = New System.Drawing.Point(88, 270)
        Me.timeTextBox.Name = "timeTextBox"
        Me.timeTextBox.Size = New System.Drawing.Size(37, 20)
        Me.timeTextBox.TabIndex = 12
        '
        'timeLabel
        '
        Me.timeLabel.AutoSize = True
        Me.timeLabel.Location = New System.Drawing.Point(15, 273)
        Me.timeLabel.Name = "timeLabel"
        Me.timeLabel.Size = New System.Drawing.Size(55, 13)
        Me.timeLabel.TabIndex = 26
        Me.timeLabel.Text = "Start Time"
        '
        'checkButton
        '
        Me.checkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.checkButton.Location = New System.Drawing.Point(110, 305)
        Me.checkButton.Name = "checkButton"
        Me.checkButton.Size = New System.Drawing.Size(75, 23)
        Me.checkButton.TabIndex = 15
        Me.checkButton.Text = "Test R&un"
        Me.ToolTip1.SetToolTip(Me.checkButton, "Run task now")
        Me.checkButton.UseVisualStyleBackColor = True
        '
        'idleLabel
        '
        Me.idleLabel.AutoSize = True
        Me.idleLabel.Location = New System.Drawing.Point(128, 273)
        Me.idleLabel.Name = "idleLabel"
        Me.idleLabel.Size = New System.Drawing.Size(24, 13)
        Me.idleLabel.TabIndex = 28
        Me.idleLabel.Text = "Idle"
        '
        'idleTextBox
        '
        Me.idleTextBox.Location = New System.Drawing.Point(158, 270)
        Me.idleTextBox.Name = "idleTextBox"
        Me.idleTextBox.Size = New System.Drawing.Size(27, 20)
        Me.idleTextBox.TabIndex = 13
        '
        'logButton
        '
        Me.logButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.logButton.Location = New System.Drawing.Point(383, 305)
        Me.logButton.Name = "logButton"
        Me.logButton.Size = New System.Drawing.Size(75, 23)
        Me.logButton.TabIndex = 19
        Me.logButton.Text = "&Log"
        Me.ToolTip1.SetToolTip(Me.logButton, "View log file")
        Me.logButton.UseVisualStyleBackColor = True
        '
        'pswdTextBox
        '
        Me.pswdTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pswdTextBox.Location = New System.Drawing.Point(817, 307)
        Me.pswdTextBox.Name = "pswdTextBox"
        Me.pswdTextBox.Size = New System.Drawing.Size(111, 20)
        Me.pswdTextBox.TabIndex = 1
        '
        'pswdLabel
        '
        Me.pswdLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pswdLabel.AutoSize = True
        Me.pswdLabel.Location = New System.Drawing.Point(749, 310)
        Me.pswdLabel.Name = "pswdLabel"
        Me.pswdLabel.Size = New System.Drawing.Size(53, 13)
        Me.pswdLabel.TabIndex = 33
        Me.pswdLabel.Text = "Password"
        '
        'todayLabel
        '
        Me.todayLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.todayLabel.AutoSize = True
        Me.todayLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.todayLabel.Location = New System.Drawing.Point(711, 273)
        Me.todayLabel.Name = "todayLabel"
        Me.todayLabel.Size = New System.Drawing.Size(46, 13)
        Me.todayLabel.TabIndex = 34
        Me.todayLabel.Text = "Today:"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(953, 24)
        Me.MenuStrip1.TabIndex = 35
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.browseToolStripMenuItem, Me.ToolStripSeparator3, Me.changeToolStripMenuItem, Me.testToolStripMenuItem, Me.deleteToolStripMenuItem, Me.createToolStripMenuItem, Me.ToolStripSeparator4, Me.editToolStripMenuItem, Me.endToolStripMenuItem, Me.RefreshToolStripMenuItem, Me.ToolStripSeparator1, Me.LogToolStripMenuItem, Me.ToolStripSeparator2, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.ShortcutKeyDisplayString = ""
        Me.FileToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'browseToolStripMenuItem
        '
        Me.browseToolStripMenuItem.Image = My.Resources.Resources.folder_closed
        Me.browseToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.browseToolStripMenuItem.Name = "browseToolStripMenuItem"
        Me.browseToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.browseToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.browseToolStripMenuItem.Text = "&Browse"
        Me.browseToolStripMenuItem.ToolTipText = "Browse Program Files"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(159, 6)
        '
        'changeToolStripMenuItem
        '
        Me.changeToolStripMenuItem.Image = My.Resources.Resources.convert
        Me.changeToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.changeToolStripMenuItem.Name = "changeToolStripMenuItem"
        Me.changeToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.changeToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.changeToolStripMenuItem.Text = "Ch&ange"
        '
        'testToolStripMenuItem
        '
        Me.testToolStripMenuItem.Name = "testToolStripMenuItem"
        Me.testToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.testToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.testToolStripMenuItem.Text = "Test R&un"
        '
        'deleteToolStripMenuItem
        '
        Me.deleteToolStripMenuItem.Image = My.Resources.Resources.delete
        Me.deleteToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.deleteToolStripMenuItem.Name = "deleteToolStripMenuItem"
        Me.deleteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.deleteToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.deleteToolStripMenuItem.Text = "&Delete"
        '
        'createToolStripMenuItem
        '
        Me.createToolStripMenuItem.Name = "createToolStripMenuItem"
        Me.createToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.createToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.createToolStripMenuItem.Text = "C&reate"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(159, 6)
        '
        'editToolStripMenuItem
        '
        Me.editToolStripMenuItem.Name = "editToolStripMenuItem"
        Me.editToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.editToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.editToolStripMenuItem.Text = "&Edit"
        Me.editToolStripMenuItem.ToolTipText = "Create/Edit ""Sheduler.ini"""
        '
        'endToolStripMenuItem
        '
        Me.endToolStripMenuItem.Image = My.Resources.Resources.cancel
        Me.endToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.endToolStripMenuItem.Name = "endToolStripMenuItem"
        Me.endToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.endToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.endToolStripMenuItem.Text = "E&nd"
        Me.endToolStripMenuItem.ToolTipText = "Stop active task"
        '
        'RefreshToolStripMenuItem
        '
        Me.RefreshToolStripMenuItem.Image = My.Resources.Resources.refresh
        Me.RefreshToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        Me.RefreshToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.RefreshToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.RefreshToolStripMenuItem.Text = "Re&fresh"
        Me.RefreshToolStripMenuItem.ToolTipText = "Clear Command/Parameters boxes"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(159, 6)
        '
        'LogToolStripMenuItem
        '
        Me.LogToolStripMenuItem.Name = "LogToolStripMenuItem"
        Me.LogToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.LogToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.LogToolStripMenuItem.Text = "&Log "
        Me.LogToolStripMenuItem.ToolTipText = "Check log file"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(159, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit "
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContentsToolStripMenuItem, Me.IndexToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'ContentsToolStripMenuItem
        '
        Me.ContentsToolStripMenuItem.Image = My.Resources.Resources.box_open
        Me.ContentsToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
        Me.ContentsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.ContentsToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ContentsToolStripMenuItem.Text = "&Contents"
        '
        'IndexToolStripMenuItem
        '
        Me.IndexToolStripMenuItem.Name = "IndexToolStripMenuItem"
        Me.IndexToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.IndexToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.IndexToolStripMenuItem.Text = "&Index"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.AboutToolStripMenuItem.Text = "About ..."
        '
        'browseButton
        '
        Me.browseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.browseButton.Location = New System.Drawing.Point(474, 305)
        Me.browseButton.Name = "browseButton"
        Me.browseButton.Size = New System.Drawing.Size(75, 23)
        Me.browseButton.TabIndex = 36
        Me.browseButton.Text = "&Browse"
        Me.browseButton.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.ReadOnlyChecked = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(953, 340)
        Me.Controls.Add(Me.browseButton)
        Me.Controls.Add(Me.todayLabel)
        Me.Controls.Add(Me.pswdLabel)
        Me.Controls.Add(Me.pswdTextBox)
        Me.Controls.Add(Me.logButton)
        Me.Controls.Add(Me.idleTextBox)
        Me.Controls.Add(Me.idleLabel)
        Me.Controls.Add(Me.checkButton)
        Me.Controls.Add(Me.timeLabel)
        Me.Controls.Add(Me.timeTextBox)
        Me.Controls.Add(Me.monthLabel)
        Me.Controls.Add(Me.monthTextBox)
        Me.Controls.Add(Me.dayLabel)
        Me.Controls.Add(Me.dayTextBox)
        Me.Controls.Add(Me.moLabel)
        Me.Controls.Add(Me.intervalComboBox)
        Me.Controls.Add(Me.typeLabel)
        Me.Controls.Add(Me.typeComboBox)
        Me.Controls.Add(Me.endRadioButton)
        Me.Controls.Add(Me.endTextBox)
        Me.Controls.Add(Me.CreateButton)
        Me.Controls.Add(Me.startRadioButton)
        Me.Controls.Add(Me.commandLabel)
        Me.Controls.Add(Me.parametersLabel)
        Me.Controls.Add(Me.parametersTextBox)
        Me.Controls.Add(Me.schedLabel)
        Me.Controls.Add(Me.changeButton)
        Me.Controls.Add(Me.commandTextbox)
        Me.Controls.Add(Me.deleteButton)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.startTextBox)
        Me.Controls.Add(Me.calendar)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "Automatic Task Scheduler"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents calendar As System.Windows.Forms.MonthCalendar
    Friend WithEvents startTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents deleteButton As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents commandTextbox As System.Windows.Forms.TextBox
    Friend WithEvents changeButton As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents schedLabel As System.Windows.Forms.Label
    Friend WithEvents parametersTextBox As System.Windows.Forms.TextBox
    Friend WithEvents parametersLabel As System.Windows.Forms.Label
    Friend WithEvents commandLabel As System.Windows.Forms.Label
    Friend WithEvents startRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents CreateButton As System.Windows.Forms.Button
    Friend WithEvents endTextBox As System.Windows.Forms.TextBox
    Friend WithEvents endRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents typeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents typeLabel As System.Windows.Forms.Label
    Friend WithEvents intervalComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents moLabel As System.Windows.Forms.Label
    Friend WithEvents dayTextBox As System.Windows.Forms.TextBox
    Friend WithEvents dayLabel As System.Windows.Forms.Label
    Friend WithEvents monthTextBox As System.Windows.Forms.TextBox
    Friend WithEvents monthLabel As System.Windows.Forms.Label
    Friend WithEvents timeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents timeLabel As System.Windows.Forms.Label
    Friend WithEvents checkButton As System.Windows.Forms.Button
    Friend WithEvents idleLabel As System.Windows.Forms.Label
    Friend WithEvents idleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents logButton As System.Windows.Forms.Button
    Friend WithEvents pswdTextBox As System.Windows.Forms.TextBox
    Friend WithEvents pswdLabel As System.Windows.Forms.Label
    Friend WithEvents todayLabel As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents browseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IndexToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents createToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents testToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents changeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents deleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents browseButton As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents editToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents endToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator

End Class
