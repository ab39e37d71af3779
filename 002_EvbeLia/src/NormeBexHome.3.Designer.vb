Partial Class NormeBexHome
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()

        Me.tp_Desktop.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_Desktop.Size = New System.Drawing.Size(856, 467)
        Me.tp_Desktop.TabIndex = 1
        Me.tp_Desktop.Text = "Desktop"
        Me.tp_Desktop.UseVisualStyleBackColor = True
        '
        'lv_Desktop_Taskbar
        '
        Me.lv_Desktop_Taskbar.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lv_Desktop_Taskbar.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader52, Me.ColumnHeader53})
        Me.lv_Desktop_Taskbar.FullRowSelect = True
        Me.lv_Desktop_Taskbar.GridLines = True
        Me.lv_Desktop_Taskbar.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lv_Desktop_Taskbar.HotTracking = True
        Me.lv_Desktop_Taskbar.HoverSelection = True
        Me.lv_Desktop_Taskbar.Location = New System.Drawing.Point(0, 261)
        Me.lv_Desktop_Taskbar.Name = "lv_Desktop_Taskbar"
        Me.lv_Desktop_Taskbar.OwnerDraw = True
        Me.lv_Desktop_Taskbar.Size = New System.Drawing.Size(854, 204)
        Me.lv_Desktop_Taskbar.TabIndex = 1
        Me.lv_Desktop_Taskbar.UseCompatibleStateImageBehavior = False
        Me.lv_Desktop_Taskbar.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader52
        '
        Me.ColumnHeader52.Text = "Task bar"
        Me.ColumnHeader52.Width = 650
        '
        'ColumnHeader53
        '
        Me.ColumnHeader53.Text = "Status"
        Me.ColumnHeader53.Width = 200
        '
        'cbo_Desktop
        '
        Me.cbo_Desktop.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Desktop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbo_Desktop.FormattingEnabled = True
        Me.cbo_Desktop.Items.AddRange(New Object() {"Default", "Enable"})
        Me.cbo_Desktop.Location = New System.Drawing.Point(57, 3)
        Me.cbo_Desktop.Name = "cbo_Desktop"
        Me.cbo_Desktop.Size = New System.Drawing.Size(121, 21)
        Me.cbo_Desktop.TabIndex = 1
        Me.cbo_Desktop.Visible = False
        '
        'lv_Desktop
        '
        Me.lv_Desktop.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lv_Desktop.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader47, Me.ColumnHeader48})
        Me.lv_Desktop.FullRowSelect = True
        Me.lv_Desktop.GridLines = True
        Me.lv_Desktop.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lv_Desktop.HotTracking = True
        Me.lv_Desktop.HoverSelection = True
        Me.lv_Desktop.Location = New System.Drawing.Point(0, 0)
        Me.lv_Desktop.Name = "lv_Desktop"
        Me.lv_Desktop.OwnerDraw = True
        Me.lv_Desktop.Size = New System.Drawing.Size(854, 260)
        Me.lv_Desktop.TabIndex = 0
        Me.lv_Desktop.UseCompatibleStateImageBehavior = False
        Me.lv_Desktop.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader47
        '
        Me.ColumnHeader47.Text = "Desktop"
        Me.ColumnHeader47.Width = 650
        '
        'ColumnHeader48
        '
        Me.ColumnHeader48.Text = "Status"
        Me.ColumnHeader48.Width = 200
        '
        'tp_Explorer
        '
        Me.tp_Explorer.BackColor = System.Drawing.SystemColors.Window
        Me.tp_Explorer.Controls.Add(Me.lv_Explorer_Shortcuts)
        Me.tp_Explorer.Controls.Add(Me.lv_Explorer_Context)
        Me.tp_Explorer.Controls.Add(Me.cbo_Explorer_View)
        Me.tp_Explorer.Controls.Add(Me.lv_Explorer_Views)
        Me.tp_Explorer.Location = New System.Drawing.Point(4, 22)
        Me.tp_Explorer.Name = "tp_Explorer"
        Me.tp_Explorer.Size = New System.Drawing.Size(856, 467)
        Me.tp_Explorer.TabIndex = 2
        Me.tp_Explorer.Text = "Explorer"
        Me.tp_Explorer.UseVisualStyleBackColor = True
        '
        'lv_Explorer_Shortcuts
        '
        Me.lv_Explorer_Shortcuts.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lv_Explorer_Shortcuts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader30, Me.ColumnHeader31})
        Me.lv_Explorer_Shortcuts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lv_Explorer_Shortcuts.FullRowSelect = True
        Me.lv_Explorer_Shortcuts.GridLines = True
        Me.lv_Explorer_Shortcuts.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lv_Explorer_Shortcuts.HotTracking = True
        Me.lv_Explorer_Shortcuts.HoverSelection = True
        Me.lv_Explorer_Shortcuts.Location = New System.Drawing.Point(3, 0)
        Me.lv_Explorer_Shortcuts.Name = "lv_Explorer_Shortcuts"
        Me.lv_Explorer_Shortcuts.OwnerDraw = True
        Me.lv_Explorer_Shortcuts.Size = New System.Drawing.Size(421, 456)
        Me.lv_Explorer_Shortcuts.TabIndex = 0
        Me.lv_Explorer_Shortcuts.UseCompatibleStateImageBehavior = False
        Me.lv_Explorer_Shortcuts.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader30
        '
        Me.ColumnHeader30.Text = "Add shortcuts on my computer"
        Me.ColumnHeader30.Width = 340
        '
        'ColumnHeader31
        '
        Me.ColumnHeader31.Text = "Status"
        '
        'lv_Explorer_Context
        '
        Me.lv_Explorer_Context.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lv_Explorer_Context.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader28, Me.ColumnHeader29})
        Me.lv_Explorer_Context.FullRowSelect = True
        Me.lv_Explorer_Context.GridLines = True
        Me.lv_Explorer_Context.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lv_Explorer_Context.HotTracking = True
        Me.lv_Explorer_Context.HoverSelection = True
        Me.lv_Explorer_Context.Location = New System.Drawing.Point(431, 0)
        Me.lv_Explorer_Context.Name = "lv_Explorer_Context"
        Me.lv_Explorer_Context.OwnerDraw = True
        Me.lv_Explorer_Context.Size = New System.Drawing.Size(421, 314)
        Me.lv_Explorer_Context.TabIndex = 1
        Me.lv_Explorer_Context.UseCompatibleStateImageBehavior = False
        Me.lv_Explorer_Context.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "Context menu"
        Me.ColumnHeader28.Width = 340
        '
        'ColumnHeader29
        '
        Me.ColumnHeader29.Text = "Status"
        '
        'cbo_Explorer_View
        '
        Me.cbo_Explorer_View.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Explorer_View.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbo_Explorer_View.FormattingEnabled = True
        Me.cbo_Explorer_View.Items.AddRange(New Object() {"Default", "Enable"})
        Me.cbo_Explorer_View.Location = New System.Drawing.Point(717, 332)
        Me.cbo_Explorer_View.Name = "cbo_Explorer_View"
        Me.cbo_Explorer_View.Size = New System.Drawing.Size(126, 21)
        Me.cbo_Explorer_View.TabIndex = 1
        Me.cbo_Explorer_View.Visible = False
        '
        'lv_Explorer_Views
        '
        Me.lv_Explorer_Views.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lv_Explorer_Views.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader26, Me.ColumnHeader27})
        Me.lv_Explorer_Views.FullRowSelect = True
        Me.lv_Explorer_Views.GridLines = True
        Me.lv_Explorer_Views.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lv_Explorer_Views.HotTracking = True
        Me.lv_Explorer_Views.HoverSelection = True
        Me.lv_Explorer_Views.Location = New System.Drawing.Point(431, 315)
        Me.lv_Explorer_Views.Name = "lv_Explorer_Views"
        Me.lv_Explorer_Views.OwnerDraw = True
        Me.lv_Explorer_Views.Size = New System.Drawing.Size(421, 141)
        Me.lv_Explorer_Views.TabIndex = 2
        Me.lv_Explorer_Views.UseCompatibleStateImageBehavior = False
        Me.lv_Explorer_Views.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader26
        '
        Me.ColumnHeader26.Text = "Explorer display view"
        Me.ColumnHeader26.Width = 340
        '
        'ColumnHeader27
        '
        Me.ColumnHeader27.Text = "Status"
        '
        'tp_Security
        '
        Me.tp_Security.BackColor = System.Drawing.SystemColors.Window
        Me.tp_Security.Controls.Add(Me.cbo_Security_WindowsFirewall)
        Me.tp_Security.Controls.Add(Me.lbl_Security_WindowsFireWall)
        Me.tp_Security.Controls.Add(Me.cbo_Security_UAC)
        Me.tp_Security.Controls.Add(Me.lbl_Security_UAC)
        Me.tp_Security.Controls.Add(Me.lbl_Security_AntiSpyware)
        Me.tp_Security.Controls.Add(Me.cbo_Security_AntiSpyware)
        Me.tp_Security.Location = New System.Drawing.Point(4, 22)
        Me.tp_Security.Name = "tp_Security"
        Me.tp_Security.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_Security.Size = New System.Drawing.Size(856, 467)
        Me.tp_Security.TabIndex = 0
        Me.tp_Security.Text = "Security"
        Me.tp_Security.UseVisualStyleBackColor = True
        '
        'cbo_Security_WindowsFirewall
        '
        Me.cbo_Security_WindowsFirewall.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Security_WindowsFirewall.FormattingEnabled = True
        Me.cbo_Security_WindowsFirewall.Items.AddRange(New Object() {"Default", "Enable", "Disable"})
        Me.cbo_Security_WindowsFirewall.Location = New System.Drawing.Point(297, 144)
        Me.cbo_Security_WindowsFirewall.Name = "cbo_Security_WindowsFirewall"
        Me.cbo_Security_WindowsFirewall.Size = New System.Drawing.Size(121, 21)
        Me.cbo_Security_WindowsFirewall.TabIndex = 2
        '
        'lbl_Security_WindowsFireWall
        '
        Me.lbl_Security_WindowsFireWall.AutoSize = True
        Me.lbl_Security_WindowsFireWall.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_Security_WindowsFireWall.Location = New System.Drawing.Point(31, 144)
        Me.lbl_Security_WindowsFireWall.Name = "lbl_Security_WindowsFireWall"
        Me.lbl_Security_WindowsFireWall.Size = New System.Drawing.Size(86, 13)
        Me.lbl_Security_WindowsFireWall.TabIndex = 5
        Me.lbl_Security_WindowsFireWall.Text = "Windows firewall"
        '
        'cbo_Security_UAC
        '
        Me.cbo_Security_UAC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Security_UAC.FormattingEnabled = True
        Me.cbo_Security_UAC.Items.AddRange(New Object() {"Default", "Enable", "Disable"})
        Me.cbo_Security_UAC.Location = New System.Drawing.Point(297, 89)
        Me.cbo_Security_UAC.Name = "cbo_Security_UAC"
        Me.cbo_Security_UAC.Size = New System.Drawing.Size(121, 21)
        Me.cbo_Security_UAC.TabIndex = 1
        '
        'lbl_Security_UAC
        '
        Me.lbl_Security_UAC.AutoSize = True
        Me.lbl_Security_UAC.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_Security_UAC.Location = New System.Drawing.Point(31, 92)
        Me.lbl_Security_UAC.Name = "lbl_Security_UAC"
        Me.lbl_Security_UAC.Size = New System.Drawing.Size(109, 13)
        Me.lbl_Security_UAC.TabIndex = 3
        Me.lbl_Security_UAC.Text = "User account control:"
        '
        'lbl_Security_AntiSpyware
        '
        Me.lbl_Security_AntiSpyware.AutoSize = True
        Me.lbl_Security_AntiSpyware.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_Security_AntiSpyware.Location = New System.Drawing.Point(31, 42)
        Me.lbl_Security_AntiSpyware.Name = "lbl_Security_AntiSpyware"
        Me.lbl_Security_AntiSpyware.Size = New System.Drawing.Size(159, 13)
        Me.lbl_Security_AntiSpyware.TabIndex = 2
        Me.lbl_Security_AntiSpyware.Text = "Anti spyware realtime protection:"
        '
        'cbo_Security_AntiSpyware
        '
        Me.cbo_Security_AntiSpyware.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Security_AntiSpyware.FormattingEnabled = True
        Me.cbo_Security_AntiSpyware.Items.AddRange(New Object() {"Default", "Enable", "Disable"})
        Me.cbo_Security_AntiSpyware.Location = New System.Drawing.Point(297, 39)
        Me.cbo_Security_AntiSpyware.Name = "cbo_Security_AntiSpyware"
        Me.cbo_Security_AntiSpyware.Size = New System.Drawing.Size(121, 21)
        Me.cbo_Security_AntiSpyware.TabIndex = 0
        '
        'tp_Services
        '
        Me.tp_Services.BackColor = System.Drawing.SystemColors.Window
        Me.tp_Services.Controls.Add(Me.cbo_services_preset)
        Me.tp_Services.Controls.Add(Me.lbl_services_preset)
        Me.tp_Services.Controls.Add(Me.cbo_Service)
        Me.tp_Services.Controls.Add(Me.rtxt_Services)
        Me.tp_Services.Controls.Add(Me.lv_Services)
        Me.tp_Services.Location = New System.Drawing.Point(4, 22)
        Me.tp_Services.Name = "tp_Services"
        Me.tp_Services.Size = New System.Drawing.Size(856, 467)
        Me.tp_Services.TabIndex = 3
        Me.tp_Services.Text = "Services"
        Me.tp_Services.UseVisualStyleBackColor = True
        '
        'cbo_services_preset
        '
        Me.cbo_services_preset.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_services_preset.FormattingEnabled = True
        Me.cbo_services_preset.Items.AddRange(New Object() {"Default", "Safe", "Tweaked", "Bare-bones"})
        Me.cbo_services_preset.Location = New System.Drawing.Point(697, 332)
        Me.cbo_services_preset.Name = "cbo_services_preset"
        Me.cbo_services_preset.Size = New System.Drawing.Size(121, 21)
        Me.cbo_services_preset.TabIndex = 1
        '
        'lbl_services_preset
        '
        Me.lbl_services_preset.AutoSize = True
        Me.lbl_services_preset.Location = New System.Drawing.Point(569, 335)
        Me.lbl_services_preset.Name = "lbl_services_preset"
        Me.lbl_services_preset.Size = New System.Drawing.Size(89, 13)
        Me.lbl_services_preset.TabIndex = 3
        Me.lbl_services_preset.Text = "Blackviper preset"
        '
        'cbo_Service
        '
        Me.cbo_Service.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_Service.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Service.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cbo_Service.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbo_Service.FormattingEnabled = True
        Me.cbo_Service.Items.AddRange(New Object() {"Automatic(Delayed Start)", "Automatic", "Manual", "Disable"})
        Me.cbo_Service.Location = New System.Drawing.Point(293, 3)
        Me.cbo_Service.Name = "cbo_Service"
        Me.cbo_Service.Size = New System.Drawing.Size(121, 21)
        Me.cbo_Service.TabIndex = 2
        Me.cbo_Service.Visible = False
        '
        'rtxt_Services
        '
        Me.rtxt_Services.BackColor = System.Drawing.SystemColors.Window
        Me.rtxt_Services.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtxt_Services.Location = New System.Drawing.Point(37, 368)
        Me.rtxt_Services.Name = "rtxt_Services"
        Me.rtxt_Services.ReadOnly = True
        Me.rtxt_Services.Size = New System.Drawing.Size(771, 87)
        Me.rtxt_Services.TabIndex = 1
        Me.rtxt_Services.Text = ""
        '
        'lv_Services
        '
        Me.lv_Services.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lv_Services.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader24, Me.ColumnHeader25})
        Me.lv_Services.FullRowSelect = True
        Me.lv_Services.GridLines = True
        Me.lv_Services.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lv_Services.HotTracking = True
        Me.lv_Services.HoverSelection = True
        Me.lv_Services.Location = New System.Drawing.Point(0, 0)
        Me.lv_Services.Name = "lv_Services"
        Me.lv_Services.OwnerDraw = True
        Me.lv_Services.Size = New System.Drawing.Size(854, 326)
        Me.lv_Services.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lv_Services.TabIndex = 0
        Me.lv_Services.UseCompatibleStateImageBehavior = False
        Me.lv_Services.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "Services name"
        Me.ColumnHeader24.Width = 650
        '
        'ColumnHeader25
        '
        Me.ColumnHeader25.Text = "Services status"
        Me.ColumnHeader25.Width = 200
        '
        'tp_System
        '
        Me.tp_System.BackColor = System.Drawing.SystemColors.Window
        Me.tp_System.Controls.Add(Me.cbo_System)
        Me.tp_System.Controls.Add(Me.lv_System)
        Me.tp_System.Location = New System.Drawing.Point(4, 22)
        Me.tp_System.Name = "tp_System"
        Me.tp_System.Size = New System.Drawing.Size(856, 467)
        Me.tp_System.TabIndex = 5
        Me.tp_System.Text = "System"
        Me.tp_System.UseVisualStyleBackColor = True
        '
        'cbo_System
        '
        Me.cbo_System.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_System.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbo_System.FormattingEnabled = True
        Me.cbo_System.Items.AddRange(New Object() {"Default", "Enable"})
        Me.cbo_System.Location = New System.Drawing.Point(50, 3)
        Me.cbo_System.Name = "cbo_System"
        Me.cbo_System.Size = New System.Drawing.Size(121, 21)
        Me.cbo_System.TabIndex = 1
        Me.cbo_System.Visible = False
        '
        'lv_System
        '
        Me.lv_System.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lv_System.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader45, Me.ColumnHeader46})
        Me.lv_System.FullRowSelect = True
        Me.lv_System.GridLines = True
        Me.lv_System.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lv_System.HotTracking = True
        Me.lv_System.HoverSelection = True
        Me.lv_System.Location = New System.Drawing.Point(1, 0)
        Me.lv_System.Name = "lv_System"
        Me.lv_System.OwnerDraw = True
        Me.lv_System.Size = New System.Drawing.Size(854, 330)
        Me.lv_System.TabIndex = 0
        Me.lv_System.UseCompatibleStateImageBehavior = False
        Me.lv_System.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader45
        '
        Me.ColumnHeader45.Text = "System"
        Me.ColumnHeader45.Width = 650
        '
        'ColumnHeader46
        '
        Me.ColumnHeader46.Text = "Status"
        Me.ColumnHeader46.Width = 200
        '
        'tp_VisualEffects
        '
        Me.tp_VisualEffects.BackColor = System.Drawing.SystemColors.Window
        Me.tp_VisualEffects.Controls.Add(Me.cbo_VisualEffects)
        Me.tp_VisualEffects.Controls.Add(Me.lv_VisualEffects)
        Me.tp_VisualEffects.Location = New System.Drawing.Point(4, 22)
        Me.tp_VisualEffects.Name = "tp_VisualEffects"
        Me.tp_VisualEffects.Size = New System.Drawing.Size(856, 467)
        Me.tp_VisualEffects.TabIndex = 6
        Me.tp_VisualEffects.Text = "Visual effects"
        Me.tp_VisualEffects.UseVisualStyleBackColor = True
        '
        'cbo_VisualEffects
        '
        Me.cbo_VisualEffects.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_VisualEffects.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbo_VisualEffects.FormattingEnabled = True
        Me.cbo_VisualEffects.Items.AddRange(New Object() {"Default", "Enable", "Disable"})
        Me.cbo_VisualEffects.Location = New System.Drawing.Point(68, 4)
        Me.cbo_VisualEffects.Name = "cbo_VisualEffects"
        Me.cbo_VisualEffects.Size = New System.Drawing.Size(121, 21)
        Me.cbo_VisualEffects.TabIndex = 1
        Me.cbo_VisualEffects.Visible = False
        '
        'lv_VisualEffects
        '
        Me.lv_VisualEffects.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lv_VisualEffects.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader32, Me.ColumnHeader33})
        Me.lv_VisualEffects.FullRowSelect = True
        Me.lv_VisualEffects.GridLines = True
        Me.lv_VisualEffects.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lv_VisualEffects.HotTracking = True
        Me.lv_VisualEffects.HoverSelection = True
        Me.lv_VisualEffects.Location = New System.Drawing.Point(1, 0)
        Me.lv_VisualEffects.Name = "lv_VisualEffects"
        Me.lv_VisualEffects.OwnerDraw = True
        Me.lv_VisualEffects.Size = New System.Drawing.Size(854, 245)
        Me.lv_VisualEffects.TabIndex = 0
        Me.lv_VisualEffects.UseCompatibleStateImageBehavior = False
        Me.lv_VisualEffects.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader32
        '
        Me.ColumnHeader32.Text = "Visual Effects"
        Me.ColumnHeader32.Width = 650
        '
        'ColumnHeader33
        '
        Me.ColumnHeader33.Text = "Status"
        Me.ColumnHeader33.Width = 200
        '
        'tp_InternetExplorer
        '
        Me.tp_InternetExplorer.BackColor = System.Drawing.SystemColors.Window
        Me.tp_InternetExplorer.Controls.Add(Me.cbo_InternetExplorer)
        Me.tp_InternetExplorer.Controls.Add(Me.lv_InternetExplorer)
        Me.tp_InternetExplorer.Location = New System.Drawing.Point(4, 22)
        Me.tp_InternetExplorer.Name = "tp_InternetExplorer"
        Me.tp_InternetExplorer.Size = New System.Drawing.Size(856, 467)
        Me.tp_InternetExplorer.TabIndex = 7
        Me.tp_InternetExplorer.Text = "Internet explorer"
        Me.tp_InternetExplorer.UseVisualStyleBackColor = True
        '
        'cbo_InternetExplorer
        '
        Me.cbo_InternetExplorer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_InternetExplorer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbo_InternetExplorer.FormattingEnabled = True
        Me.cbo_InternetExplorer.Items.AddRange(New Object() {"Default", "Enable", "Disable"})
        Me.cbo_InternetExplorer.Location = New System.Drawing.Point(94, 3)
        Me.cbo_InternetExplorer.Name = "cbo_InternetExplorer"
        Me.cbo_InternetExplorer.Size = New System.Drawing.Size(121, 21)
        Me.cbo_InternetExplorer.TabIndex = 2
        Me.cbo_InternetExplorer.Visible = False
        '
        'lv_InternetExplorer
        '
        Me.lv_InternetExplorer.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lv_InternetExplorer.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader41, Me.ColumnHeader42})
        Me.lv_InternetExplorer.FullRowSelect = True
        Me.lv_InternetExplorer.GridLines = True
        Me.lv_InternetExplorer.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lv_InternetExplorer.HotTracking = True
        Me.lv_InternetExplorer.HoverSelection = True
        Me.lv_InternetExplorer.Location = New System.Drawing.Point(1, 0)
        Me.lv_InternetExplorer.Name = "lv_InternetExplorer"
        Me.lv_InternetExplorer.OwnerDraw = True
        Me.lv_InternetExplorer.Size = New System.Drawing.Size(854, 467)
        Me.lv_InternetExplorer.TabIndex = 0
        Me.lv_InternetExplorer.UseCompatibleStateImageBehavior = False
        Me.lv_InternetExplorer.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader41
        '
        Me.ColumnHeader41.Text = "Internet Explorer"
        Me.ColumnHeader41.Width = 650
        '
        'ColumnHeader42
        '
        Me.ColumnHeader42.Text = "Status"
        Me.ColumnHeader42.Width = 200
        '
        'tp_MediaCenter
        '
        Me.tp_MediaCenter.BackColor = System.Drawing.SystemColors.Window
        Me.tp_MediaCenter.Controls.Add(Me.cbo_MediaCenter)
        Me.tp_MediaCenter.Controls.Add(Me.lv_MediaCenter)
        Me.tp_MediaCenter.Location = New System.Drawing.Point(4, 22)
        Me.tp_MediaCenter.Name = "tp_MediaCenter"
        Me.tp_MediaCenter.Size = New System.Drawing.Size(856, 467)
        Me.tp_MediaCenter.TabIndex = 8
        Me.tp_MediaCenter.Text = "Media center"
        Me.tp_MediaCenter.UseVisualStyleBackColor = True
        '
        'cbo_MediaCenter
        '
        Me.cbo_MediaCenter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_MediaCenter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbo_MediaCenter.FormattingEnabled = True
        Me.cbo_MediaCenter.Items.AddRange(New Object() {"Default", "Enable", "Disable"})
        Me.cbo_MediaCenter.Location = New System.Drawing.Point(77, 3)
        Me.cbo_MediaCenter.Name = "cbo_MediaCenter"
        Me.cbo_MediaCenter.Size = New System.Drawing.Size(121, 21)
        Me.cbo_MediaCenter.TabIndex = 1
        Me.cbo_MediaCenter.Visible = False
        '
        'lv_MediaCenter
        '
        Me.lv_MediaCenter.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lv_MediaCenter.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader50, Me.ColumnHeader51})
        Me.lv_MediaCenter.FullRowSelect = True
        Me.lv_MediaCenter.GridLines = True
        Me.lv_MediaCenter.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lv_MediaCenter.HotTracking = True
        Me.lv_MediaCenter.HoverSelection = True
        Me.lv_MediaCenter.Location = New System.Drawing.Point(1, 0)
        Me.lv_MediaCenter.Name = "lv_MediaCenter"
        Me.lv_MediaCenter.OwnerDraw = True
        Me.lv_MediaCenter.Size = New System.Drawing.Size(854, 321)
        Me.lv_MediaCenter.TabIndex = 0
        Me.lv_MediaCenter.UseCompatibleStateImageBehavior = False
        Me.lv_MediaCenter.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader50
        '
        Me.ColumnHeader50.Text = "Media Center"
        Me.ColumnHeader50.Width = 750
        '
        'ColumnHeader51
        '
        Me.ColumnHeader51.Text = "Status"
        Me.ColumnHeader51.Width = 100
        '
        'tp_CustomReg
        '
        Me.tp_CustomReg.Controls.Add(Me.txt_customreg_browse)
        Me.tp_CustomReg.Controls.Add(Me.btn_customreg_clear)
        Me.tp_CustomReg.Controls.Add(Me.btn_customreg_browse)
        Me.tp_CustomReg.Controls.Add(Me.btn_customreg_Edit)
        Me.tp_CustomReg.Controls.Add(Me.btn_Customreg_save)
        Me.tp_CustomReg.Controls.Add(Me.rtxt_Customreg)
        Me.tp_CustomReg.Location = New System.Drawing.Point(4, 22)
        Me.tp_CustomReg.Name = "tp_CustomReg"
        Me.tp_CustomReg.Size = New System.Drawing.Size(856, 467)
        Me.tp_CustomReg.TabIndex = 9
        Me.tp_CustomReg.Text = "Custom registry"
        Me.tp_CustomReg.UseVisualStyleBackColor = True
        '
        'txt_customreg_browse
        '
        Me.txt_customreg_browse.Location = New System.Drawing.Point(105, 10)
        Me.txt_customreg_browse.Name = "txt_customreg_browse"
        Me.txt_customreg_browse.ReadOnly = True
        Me.txt_customreg_browse.Size = New System.Drawing.Size(657, 20)
        Me.txt_customreg_browse.TabIndex = 5
        '
        'btn_customreg_clear
        '
        Me.btn_customreg_clear.Enabled = False
        Me.btn_customreg_clear.Location = New System.Drawing.Point(768, 7)
        Me.btn_customreg_clear.Name = "btn_customreg_clear"
        Me.btn_customreg_clear.Size = New System.Drawing.Size(75, 23)
        Me.btn_customreg_clear.TabIndex = 4
        Me.btn_customreg_clear.Text = "Clear"
        Me.btn_customreg_clear.UseVisualStyleBackColor = True
        '
        'btn_customreg_browse
        '
        Me.btn_customreg_browse.Location = New System.Drawing.Point(3, 7)
        Me.btn_customreg_browse.Name = "btn_customreg_browse"
        Me.btn_customreg_browse.Size = New System.Drawing.Size(96, 23)
        Me.btn_customreg_browse.TabIndex = 0
        Me.btn_customreg_browse.Text = "Browse"
        Me.btn_customreg_browse.UseVisualStyleBackColor = True
        '
        'btn_customreg_Edit
        '
        Me.btn_customreg_Edit.Enabled = False
        Me.btn_customreg_Edit.Location = New System.Drawing.Point(667, 438)
        Me.btn_customreg_Edit.Name = "btn_customreg_Edit"
        Me.btn_customreg_Edit.Size = New System.Drawing.Size(75, 23)
        Me.btn_customreg_Edit.TabIndex = 1
        Me.btn_customreg_Edit.Text = "Edit"
        Me.btn_customreg_Edit.UseVisualStyleBackColor = True
        '
        'btn_Customreg_save
        '
        Me.btn_Customreg_save.Enabled = False
        Me.btn_Customreg_save.Location = New System.Drawing.Point(768, 438)
        Me.btn_Customreg_save.Name = "btn_Customreg_save"
        Me.btn_Customreg_save.Size = New System.Drawing.Size(75, 23)
        Me.btn_Customreg_save.TabIndex = 3
        Me.btn_Customreg_save.Text = "Save"
        Me.btn_Customreg_save.UseVisualStyleBackColor = True
        '
        'rtxt_Customreg
        '
        Me.rtxt_Customreg.BackColor = System.Drawing.SystemColors.Control
        Me.rtxt_Customreg.Location = New System.Drawing.Point(3, 31)
        Me.rtxt_Customreg.Name = "rtxt_Customreg"
        Me.rtxt_Customreg.ReadOnly = True
        Me.rtxt_Customreg.Size = New System.Drawing.Size(847, 399)
        Me.rtxt_Customreg.TabIndex = 2
        Me.rtxt_Customreg.Text = ""
        '
        'tbp_Unattended
        '
        Me.tbp_Unattended.Controls.Add(Me.btn_export)
        Me.tbp_Unattended.Controls.Add(Me.btn_unattended_apply)
        Me.tbp_Unattended.Controls.Add(Me.tbc_UnAttended)
        Me.tbp_Unattended.Location = New System.Drawing.Point(104, 4)
        Me.tbp_Unattended.Name = "tbp_Unattended"
        Me.tbp_Unattended.Size = New System.Drawing.Size(868, 544)
        Me.tbp_Unattended.TabIndex = 5
        Me.tbp_Unattended.Text = "Un-Attended"
        Me.tbp_Unattended.UseVisualStyleBackColor = True
        '
        'btn_export
        '
        Me.btn_export.Location = New System.Drawing.Point(784, 509)
        Me.btn_export.Name = "btn_export"
        Me.btn_export.Size = New System.Drawing.Size(75, 23)
        Me.btn_export.TabIndex = 2
        Me.btn_export.Text = "Export"
        Me.btn_export.UseVisualStyleBackColor = True
        Me.btn_export.Visible = False
        '
        'btn_unattended_apply
        '
        Me.btn_unattended_apply.Location = New System.Drawing.Point(784, 509)
        Me.btn_unattended_apply.Name = "btn_unattended_apply"
        Me.btn_unattended_apply.Size = New System.Drawing.Size(75, 23)
        Me.btn_unattended_apply.TabIndex = 1
        Me.btn_unattended_apply.Text = "Apply"
        Me.btn_unattended_apply.UseVisualStyleBackColor = True
        '
        'tbc_UnAttended
        '
        Me.tbc_UnAttended.Controls.Add(Me.tp_General)
        Me.tbc_UnAttended.Controls.Add(Me.tp_OOBE)
        Me.tbc_UnAttended.Controls.Add(Me.tp_Region)
        Me.tbc_UnAttended.Controls.Add(Me.tb_Custombat)
        Me.tbc_UnAttended.Controls.Add(Me.tp_HDD_config)
        Me.tbc_UnAttended.Location = New System.Drawing.Point(0, -3)
        Me.tbc_UnAttended.Name = "tbc_UnAttended"
        Me.tbc_UnAttended.SelectedIndex = 0
        Me.tbc_UnAttended.Size = New System.Drawing.Size(872, 500)
        Me.tbc_UnAttended.TabIndex = 0
        '
        'tp_General
        '
        Me.tp_General.BackColor = System.Drawing.SystemColors.Window
        Me.tp_General.Controls.Add(Me.gb_general_AutoLogon)
        Me.tp_General.Controls.Add(Me.gb_General_ComputerName)
        Me.tp_General.Controls.Add(Me.gb_General_Display)
        Me.tp_General.Controls.Add(Me.gb_General_OEMInformation)
        Me.tp_General.Controls.Add(Me.gb_General_UserData)
        Me.tp_General.Location = New System.Drawing.Point(4, 22)
        Me.tp_General.Name = "tp_General"
        Me.tp_General.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_General.Size = New System.Drawing.Size(864, 474)
        Me.tp_General.TabIndex = 0
        Me.tp_General.Text = "General"
        Me.tp_General.UseVisualStyleBackColor = True
        '
        'gb_general_AutoLogon
        '
        Me.gb_general_AutoLogon.Controls.Add(Me.btn_general_adduser)
        Me.gb_general_AutoLogon.Controls.Add(Me.nd_General_logonCount)
        Me.gb_general_AutoLogon.Controls.Add(Me.chk_General_Mask)
        Me.gb_general_AutoLogon.Controls.Add(Me.lbl_General_LogonCount)
        Me.gb_general_AutoLogon.Controls.Add(Me.txt_general_Administrator_P)
        Me.gb_general_AutoLogon.Controls.Add(Me.lbl_general_Administrator_p)
        Me.gb_general_AutoLogon.Controls.Add(Me.chk_General_Skipusercreation)
        Me.gb_general_AutoLogon.Location = New System.Drawing.Point(23, 356)
        Me.gb_general_AutoLogon.Name = "gb_general_AutoLogon"
        Me.gb_general_AutoLogon.Size = New System.Drawing.Size(414, 118)
        Me.gb_general_AutoLogon.TabIndex = 13
        Me.gb_general_AutoLogon.TabStop = False
        Me.gb_general_AutoLogon.Text = "Auto logon"
        '
        'btn_general_adduser
        '
        Me.btn_general_adduser.Location = New System.Drawing.Point(271, 89)
        Me.btn_general_adduser.Name = "btn_general_adduser"
        Me.btn_general_adduser.Size = New System.Drawing.Size(109, 23)
        Me.btn_general_adduser.TabIndex = 18
        Me.btn_general_adduser.Text = "Add more users"
        Me.btn_general_adduser.UseVisualStyleBackColor = True
        '
        'nd_General_logonCount
        '
        Me.nd_General_logonCount.Enabled = False
        Me.nd_General_logonCount.Location = New System.Drawing.Point(150, 90)
        Me.nd_General_logonCount.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nd_General_logonCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nd_General_logonCount.Name = "nd_General_logonCount"
        Me.nd_General_logonCount.Size = New System.Drawing.Size(74, 20)
        Me.nd_General_logonCount.TabIndex = 17
        Me.nd_General_logonCount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chk_General_Mask
        '
        Me.chk_General_Mask.AutoSize = True
        Me.chk_General_Mask.Enabled = False
        Me.chk_General_Mask.Location = New System.Drawing.Point(149, 65)
        Me.chk_General_Mask.Name = "chk_General_Mask"
        Me.chk_General_Mask.Size = New System.Drawing.Size(175, 17)
        Me.chk_General_Mask.TabIndex = 16
        Me.chk_General_Mask.Text = "Unmask administrator password"
        Me.chk_General_Mask.UseVisualStyleBackColor = True
        '
        'lbl_General_LogonCount
        '
        Me.lbl_General_LogonCount.AutoSize = True
        Me.lbl_General_LogonCount.Enabled = False
        Me.lbl_General_LogonCount.Location = New System.Drawing.Point(6, 94)
        Me.lbl_General_LogonCount.Name = "lbl_General_LogonCount"
        Me.lbl_General_LogonCount.Size = New System.Drawing.Size(70, 13)
        Me.lbl_General_LogonCount.TabIndex = 3
        Me.lbl_General_LogonCount.Text = "Logon count:"
        '
        'txt_general_Administrator_P
        '
        Me.txt_general_Administrator_P.Enabled = False
        Me.txt_general_Administrator_P.Location = New System.Drawing.Point(148, 39)
        Me.txt_general_Administrator_P.Name = "txt_general_Administrator_P"
        Me.txt_general_Administrator_P.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_general_Administrator_P.Size = New System.Drawing.Size(233, 20)
        Me.txt_general_Administrator_P.TabIndex = 15
        '
        'lbl_general_Administrator_p
        '
        Me.lbl_general_Administrator_p.AutoSize = True
        Me.lbl_general_Administrator_p.Enabled = False
        Me.lbl_general_Administrator_p.Location = New System.Drawing.Point(7, 42)
        Me.lbl_general_Administrator_p.Name = "lbl_general_Administrator_p"
        Me.lbl_general_Administrator_p.Size = New System.Drawing.Size(118, 13)
        Me.lbl_general_Administrator_p.TabIndex = 1
        Me.lbl_general_Administrator_p.Text = "Administrator password:"
        '
        'chk_General_Skipusercreation
        '
        Me.chk_General_Skipusercreation.AutoSize = True
        Me.chk_General_Skipusercreation.Location = New System.Drawing.Point(10, 19)
        Me.chk_General_Skipusercreation.Name = "chk_General_Skipusercreation"
        Me.chk_General_Skipusercreation.Size = New System.Drawing.Size(111, 17)
        Me.chk_General_Skipusercreation.TabIndex = 14
        Me.chk_General_Skipusercreation.Text = "Skip user creation"
        Me.chk_General_Skipusercreation.UseVisualStyleBackColor = True
        '
        'gb_General_ComputerName
        '
        Me.gb_General_ComputerName.BackColor = System.Drawing.SystemColors.Window
        Me.gb_General_ComputerName.Controls.Add(Me.txt_General_ComputerName)
        Me.gb_General_ComputerName.Controls.Add(Me.lbl_General_FullName)
        Me.gb_General_ComputerName.Controls.Add(Me.lbl_General_ComputerName)
        Me.gb_General_ComputerName.Controls.Add(Me.txt_General_OrganizationName)
        Me.gb_General_ComputerName.Controls.Add(Me.lbl_General_OrganizationName)
        Me.gb_General_ComputerName.Controls.Add(Me.txt_General_FullName)
        Me.gb_General_ComputerName.Location = New System.Drawing.Point(23, 227)
        Me.gb_General_ComputerName.Name = "gb_General_ComputerName"
        Me.gb_General_ComputerName.Size = New System.Drawing.Size(414, 130)
        Me.gb_General_ComputerName.TabIndex = 11
        Me.gb_General_ComputerName.TabStop = False
        Me.gb_General_ComputerName.Text = "Computer name,domain and workgroup settings"
        '
        'txt_General_ComputerName
        '
        Me.txt_General_ComputerName.Location = New System.Drawing.Point(148, 64)
        Me.txt_General_ComputerName.Name = "txt_General_ComputerName"
        Me.txt_General_ComputerName.Size = New System.Drawing.Size(232, 20)
        Me.txt_General_ComputerName.TabIndex = 12
        '
        'lbl_General_FullName
        '
        Me.lbl_General_FullName.AutoSize = True
        Me.lbl_General_FullName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_General_FullName.Location = New System.Drawing.Point(12, 30)
        Me.lbl_General_FullName.Name = "lbl_General_FullName"
        Me.lbl_General_FullName.Size = New System.Drawing.Size(55, 13)
        Me.lbl_General_FullName.TabIndex = 5
        Me.lbl_General_FullName.Text = "Full name:"
        '
        'lbl_General_ComputerName
        '
        Me.lbl_General_ComputerName.AutoSize = True
        Me.lbl_General_ComputerName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_General_ComputerName.Location = New System.Drawing.Point(12, 67)
        Me.lbl_General_ComputerName.Name = "lbl_General_ComputerName"
        Me.lbl_General_ComputerName.Size = New System.Drawing.Size(84, 13)
        Me.lbl_General_ComputerName.TabIndex = 6
        Me.lbl_General_ComputerName.Text = "Computer name:"
        '
        'txt_General_OrganizationName
        '
        Me.txt_General_OrganizationName.Location = New System.Drawing.Point(148, 100)
        Me.txt_General_OrganizationName.Name = "txt_General_OrganizationName"
        Me.txt_General_OrganizationName.Size = New System.Drawing.Size(232, 20)
        Me.txt_General_OrganizationName.TabIndex = 13
        '
        'lbl_General_OrganizationName
        '
        Me.lbl_General_OrganizationName.AutoSize = True
        Me.lbl_General_OrganizationName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_General_OrganizationName.Location = New System.Drawing.Point(12, 103)
        Me.lbl_General_OrganizationName.Name = "lbl_General_OrganizationName"
        Me.lbl_General_OrganizationName.Size = New System.Drawing.Size(98, 13)
        Me.lbl_General_OrganizationName.TabIndex = 7
        Me.lbl_General_OrganizationName.Text = "Organization name:"
        '
        'txt_General_FullName
        '
        Me.txt_General_FullName.Location = New System.Drawing.Point(148, 27)
        Me.txt_General_FullName.Name = "txt_General_FullName"
        Me.txt_General_FullName.Size = New System.Drawing.Size(232, 20)
        Me.txt_General_FullName.TabIndex = 11
        '
        'gb_General_Display
        '
        Me.gb_General_Display.BackColor = System.Drawing.SystemColors.Window
        Me.gb_General_Display.Controls.Add(Me.lbl_General_Bit)
        Me.gb_General_Display.Controls.Add(Me.lbl_General_Hz)
        Me.gb_General_Display.Controls.Add(Me.lbl_General_X)
        Me.gb_General_Display.Controls.Add(Me.txt_General_RefreshRate)
        Me.gb_General_Display.Controls.Add(Me.txt_General_VerticalResolution)
        Me.gb_General_Display.Controls.Add(Me.txt_General_HorizaontalResolution)
        Me.gb_General_Display.Controls.Add(Me.txt_General_ColorDepth)
        Me.gb_General_Display.Controls.Add(Me.lbl_General_RefreshRate)
        Me.gb_General_Display.Controls.Add(Me.lbl_General_VerticalResolution)
        Me.gb_General_Display.Controls.Add(Me.lbl_General_HorizontalResolution)
        Me.gb_General_Display.Controls.Add(Me.lbl_General_ColorDepth)
        Me.gb_General_Display.Location = New System.Drawing.Point(449, 276)
        Me.gb_General_Display.Name = "gb_General_Display"
        Me.gb_General_Display.Size = New System.Drawing.Size(402, 196)
        Me.gb_General_Display.TabIndex = 12
        Me.gb_General_Display.TabStop = False
        Me.gb_General_Display.Text = "Display"
        '
        'lbl_General_Bit
        '
        Me.lbl_General_Bit.AutoSize = True
        Me.lbl_General_Bit.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_General_Bit.Location = New System.Drawing.Point(174, 40)
        Me.lbl_General_Bit.Name = "lbl_General_Bit"
        Me.lbl_General_Bit.Size = New System.Drawing.Size(19, 13)
        Me.lbl_General_Bit.TabIndex = 10
        Me.lbl_General_Bit.Text = "Bit"
        '
        'lbl_General_Hz
        '
        Me.lbl_General_Hz.AutoSize = True
        Me.lbl_General_Hz.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_General_Hz.Location = New System.Drawing.Point(172, 90)
        Me.lbl_General_Hz.Name = "lbl_General_Hz"
        Me.lbl_General_Hz.Size = New System.Drawing.Size(20, 13)
        Me.lbl_General_Hz.TabIndex = 9
        Me.lbl_General_Hz.Text = "Hz"
        '
        'lbl_General_X
        '
        Me.lbl_General_X.AutoSize = True
        Me.lbl_General_X.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_General_X.Location = New System.Drawing.Point(129, 163)
        Me.lbl_General_X.Name = "lbl_General_X"
        Me.lbl_General_X.Size = New System.Drawing.Size(14, 13)
        Me.lbl_General_X.TabIndex = 8
        Me.lbl_General_X.Text = "X"
        '
        'txt_General_RefreshRate
        '
        Me.txt_General_RefreshRate.Location = New System.Drawing.Point(104, 82)
        Me.txt_General_RefreshRate.MaxLength = 3
        Me.txt_General_RefreshRate.Name = "txt_General_RefreshRate"
        Me.txt_General_RefreshRate.Size = New System.Drawing.Size(67, 20)
        Me.txt_General_RefreshRate.TabIndex = 26
        '
        'txt_General_VerticalResolution
        '
        Me.txt_General_VerticalResolution.Location = New System.Drawing.Point(144, 160)
        Me.txt_General_VerticalResolution.MaxLength = 4
        Me.txt_General_VerticalResolution.Name = "txt_General_VerticalResolution"
        Me.txt_General_VerticalResolution.Size = New System.Drawing.Size(63, 20)
        Me.txt_General_VerticalResolution.TabIndex = 28
        '
        'txt_General_HorizaontalResolution
        '
        Me.txt_General_HorizaontalResolution.Location = New System.Drawing.Point(64, 160)
        Me.txt_General_HorizaontalResolution.MaxLength = 4
        Me.txt_General_HorizaontalResolution.Name = "txt_General_HorizaontalResolution"
        Me.txt_General_HorizaontalResolution.Size = New System.Drawing.Size(63, 20)
        Me.txt_General_HorizaontalResolution.TabIndex = 27
        '
        'txt_General_ColorDepth
        '
        Me.txt_General_ColorDepth.Location = New System.Drawing.Point(104, 33)
        Me.txt_General_ColorDepth.MaxLength = 2
        Me.txt_General_ColorDepth.Name = "txt_General_ColorDepth"
        Me.txt_General_ColorDepth.Size = New System.Drawing.Size(67, 20)
        Me.txt_General_ColorDepth.TabIndex = 25
        '
        'lbl_General_RefreshRate
        '
        Me.lbl_General_RefreshRate.AutoSize = True
        Me.lbl_General_RefreshRate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_General_RefreshRate.Location = New System.Drawing.Point(20, 82)
        Me.lbl_General_RefreshRate.Name = "lbl_General_RefreshRate"
        Me.lbl_General_RefreshRate.Size = New System.Drawing.Size(65, 13)
        Me.lbl_General_RefreshRate.TabIndex = 3
        Me.lbl_General_RefreshRate.Text = "Refresh rate"
        '
        'lbl_General_VerticalResolution
        '
        Me.lbl_General_VerticalResolution.AutoSize = True
        Me.lbl_General_VerticalResolution.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_General_VerticalResolution.Location = New System.Drawing.Point(141, 130)
        Me.lbl_General_VerticalResolution.Name = "lbl_General_VerticalResolution"
        Me.lbl_General_VerticalResolution.Size = New System.Drawing.Size(90, 13)
        Me.lbl_General_VerticalResolution.TabIndex = 2
        Me.lbl_General_VerticalResolution.Text = "Vertical resolution"
        '
        'lbl_General_HorizontalResolution
        '
        Me.lbl_General_HorizontalResolution.AutoSize = True
        Me.lbl_General_HorizontalResolution.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_General_HorizontalResolution.Location = New System.Drawing.Point(20, 130)
        Me.lbl_General_HorizontalResolution.Name = "lbl_General_HorizontalResolution"
        Me.lbl_General_HorizontalResolution.Size = New System.Drawing.Size(102, 13)
        Me.lbl_General_HorizontalResolution.TabIndex = 1
        Me.lbl_General_HorizontalResolution.Text = "Horizontal resolution"
        '
        'lbl_General_ColorDepth
        '
        Me.lbl_General_ColorDepth.AutoSize = True
        Me.lbl_General_ColorDepth.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_General_ColorDepth.Location = New System.Drawing.Point(20, 33)
        Me.lbl_General_ColorDepth.Name = "lbl_General_ColorDepth"
        Me.lbl_General_ColorDepth.Size = New System.Drawing.Size(61, 13)
        Me.lbl_General_ColorDepth.TabIndex = 0
        Me.lbl_General_ColorDepth.Text = "Color depth"
        '
        'gb_General_OEMInformation
        '
        Me.gb_General_OEMInformation.BackColor = System.Drawing.SystemColors.Window
        Me.gb_General_OEMInformation.Controls.Add(Me.btn_General_Browse)
        Me.gb_General_OEMInformation.Controls.Add(Me.pic_general_Logo)
        Me.gb_General_OEMInformation.Controls.Add(Me.lbl_General_Logo)
        Me.gb_General_OEMInformation.Controls.Add(Me.txt_General_Model)
        Me.gb_General_OEMInformation.Controls.Add(Me.txt_General_SupportURL)
        Me.gb_General_OEMInformation.Controls.Add(Me.txt_General_SupportsPhone)
        Me.gb_General_OEMInformation.Controls.Add(Me.txt_General_SupportsHour)
        Me.gb_General_OEMInformation.Controls.Add(Me.txt_General_Manufacturer)
        Me.gb_General_OEMInformation.Controls.Add(Me.lbl_General_Model)
        Me.gb_General_OEMInformation.Controls.Add(Me.lbl_General_SupportURL)
        Me.gb_General_OEMInformation.Controls.Add(Me.lbl_General_SupportsPhone)
        Me.gb_General_OEMInformation.Controls.Add(Me.lbl_General_SupportsHour)
        Me.gb_General_OEMInformation.Controls.Add(Me.lbl_General_Manufacturer)
        Me.gb_General_OEMInformation.Location = New System.Drawing.Point(449, 1)
        Me.gb_General_OEMInformation.Name = "gb_General_OEMInformation"
        Me.gb_General_OEMInformation.Size = New System.Drawing.Size(402, 275)
        Me.gb_General_OEMInformation.TabIndex = 11
        Me.gb_General_OEMInformation.TabStop = False
        Me.gb_General_OEMInformation.Text = "OEM information"
        '
        'btn_General_Browse
        '
        Me.btn_General_Browse.Location = New System.Drawing.Point(147, 192)
        Me.btn_General_Browse.Name = "btn_General_Browse"
        Me.btn_General_Browse.Size = New System.Drawing.Size(74, 22)
        Me.btn_General_Browse.TabIndex = 24
        Me.btn_General_Browse.Text = "Browse"
        Me.btn_General_Browse.UseVisualStyleBackColor = True
        '
        'pic_general_Logo
        '
        Me.pic_general_Logo.Location = New System.Drawing.Point(255, 180)
        Me.pic_general_Logo.Name = "pic_general_Logo"
        Me.pic_general_Logo.Size = New System.Drawing.Size(102, 90)
        Me.pic_general_Logo.TabIndex = 12
        Me.pic_general_Logo.TabStop = False
        '
        'lbl_General_Logo
        '
        Me.lbl_General_Logo.AutoSize = True
        Me.lbl_General_Logo.Location = New System.Drawing.Point(24, 193)
        Me.lbl_General_Logo.Name = "lbl_General_Logo"
        Me.lbl_General_Logo.Size = New System.Drawing.Size(31, 13)
        Me.lbl_General_Logo.TabIndex = 10
        Me.lbl_General_Logo.Text = "Logo"
        '
        'txt_General_Model
        '
        Me.txt_General_Model.Location = New System.Drawing.Point(147, 144)
        Me.txt_General_Model.Name = "txt_General_Model"
        Me.txt_General_Model.Size = New System.Drawing.Size(232, 20)
        Me.txt_General_Model.TabIndex = 23
        '
        'txt_General_SupportURL
        '
        Me.txt_General_SupportURL.Location = New System.Drawing.Point(147, 112)
        Me.txt_General_SupportURL.Name = "txt_General_SupportURL"
        Me.txt_General_SupportURL.Size = New System.Drawing.Size(232, 20)
        Me.txt_General_SupportURL.TabIndex = 22
        '
        'txt_General_SupportsPhone
        '
        Me.txt_General_SupportsPhone.Location = New System.Drawing.Point(147, 81)
        Me.txt_General_SupportsPhone.Name = "txt_General_SupportsPhone"
        Me.txt_General_SupportsPhone.Size = New System.Drawing.Size(232, 20)
        Me.txt_General_SupportsPhone.TabIndex = 21
        '
        'txt_General_SupportsHour
        '
        Me.txt_General_SupportsHour.Location = New System.Drawing.Point(147, 50)
        Me.txt_General_SupportsHour.Name = "txt_General_SupportsHour"
        Me.txt_General_SupportsHour.Size = New System.Drawing.Size(232, 20)
        Me.txt_General_SupportsHour.TabIndex = 20
        '
        'txt_General_Manufacturer
        '
        Me.txt_General_Manufacturer.Location = New System.Drawing.Point(147, 21)
        Me.txt_General_Manufacturer.Name = "txt_General_Manufacturer"
        Me.txt_General_Manufacturer.Size = New System.Drawing.Size(232, 20)
        Me.txt_General_Manufacturer.TabIndex = 19
        '
        'lbl_General_Model
        '
        Me.lbl_General_Model.AutoSize = True
        Me.lbl_General_Model.ImeMode = System.Windows.Forms.ImeMode.NoControl
    End Sub


End Class
