Partial Class NormeBexHome
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NormeBexHome))
        Me.tp_WallPaper.Location = New System.Drawing.Point(4, 22)
        Me.tp_WallPaper.Name = "tp_WallPaper"
        Me.tp_WallPaper.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_WallPaper.Size = New System.Drawing.Size(867, 480)
        Me.tp_WallPaper.TabIndex = 0
        Me.tp_WallPaper.Text = "Wallpaper"
        Me.tp_WallPaper.UseVisualStyleBackColor = True
        '
        'picb_wallpaper_position
        '
        Me.picb_wallpaper_position.Image = My.Resources.Resources.Fill
        Me.picb_wallpaper_position.Location = New System.Drawing.Point(651, 384)
        Me.picb_wallpaper_position.Name = "picb_wallpaper_position"
        Me.picb_wallpaper_position.Size = New System.Drawing.Size(102, 90)
        Me.picb_wallpaper_position.TabIndex = 9
        Me.picb_wallpaper_position.TabStop = False
        '
        'cbo_Wallpaper_position
        '
        Me.cbo_Wallpaper_position.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Wallpaper_position.FormattingEnabled = True
        Me.cbo_Wallpaper_position.Items.AddRange(New Object() {"Center", "Fill", "Fit", "Stretch", "Tile"})
        Me.cbo_Wallpaper_position.Location = New System.Drawing.Point(496, 403)
        Me.cbo_Wallpaper_position.Name = "cbo_Wallpaper_position"
        Me.cbo_Wallpaper_position.Size = New System.Drawing.Size(136, 21)
        Me.cbo_Wallpaper_position.Sorted = True
        Me.cbo_Wallpaper_position.TabIndex = 5
        '
        'lbl_wallpaper_position
        '
        Me.lbl_wallpaper_position.BackColor = System.Drawing.SystemColors.Window
        Me.lbl_wallpaper_position.Location = New System.Drawing.Point(328, 403)
        Me.lbl_wallpaper_position.Name = "lbl_wallpaper_position"
        Me.lbl_wallpaper_position.Size = New System.Drawing.Size(162, 37)
        Me.lbl_wallpaper_position.TabIndex = 7
        Me.lbl_wallpaper_position.Text = "Desktop Wallpaper position"
        '
        'btn_WallPaper_sd
        '
        Me.btn_WallPaper_sd.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btn_WallPaper_sd.Location = New System.Drawing.Point(32, 400)
        Me.btn_WallPaper_sd.Name = "btn_WallPaper_sd"
        Me.btn_WallPaper_sd.Size = New System.Drawing.Size(228, 24)
        Me.btn_WallPaper_sd.TabIndex = 4
        Me.btn_WallPaper_sd.Text = "Set as default desktop background"
        Me.btn_WallPaper_sd.UseVisualStyleBackColor = True
        '
        'btn_WallPaper_SelectFolder
        '
        Me.btn_WallPaper_SelectFolder.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btn_WallPaper_SelectFolder.Location = New System.Drawing.Point(496, 355)
        Me.btn_WallPaper_SelectFolder.Name = "btn_WallPaper_SelectFolder"
        Me.btn_WallPaper_SelectFolder.Size = New System.Drawing.Size(136, 24)
        Me.btn_WallPaper_SelectFolder.TabIndex = 3
        Me.btn_WallPaper_SelectFolder.Text = "Select image folder"
        Me.btn_WallPaper_SelectFolder.UseVisualStyleBackColor = True
        '
        'btn_WallPaper_remove
        '
        Me.btn_WallPaper_remove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btn_WallPaper_remove.Location = New System.Drawing.Point(264, 355)
        Me.btn_WallPaper_remove.Name = "btn_WallPaper_remove"
        Me.btn_WallPaper_remove.Size = New System.Drawing.Size(136, 24)
        Me.btn_WallPaper_remove.TabIndex = 2
        Me.btn_WallPaper_remove.Text = "Remove"
        Me.btn_WallPaper_remove.UseVisualStyleBackColor = True
        '
        'btn_WallPaper_Add
        '
        Me.btn_WallPaper_Add.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btn_WallPaper_Add.Location = New System.Drawing.Point(32, 355)
        Me.btn_WallPaper_Add.Name = "btn_WallPaper_Add"
        Me.btn_WallPaper_Add.Size = New System.Drawing.Size(136, 24)
        Me.btn_WallPaper_Add.TabIndex = 1
        Me.btn_WallPaper_Add.Text = "Add"
        Me.btn_WallPaper_Add.UseVisualStyleBackColor = True
        '
        'lbl_wallpaper
        '
        Me.lbl_wallpaper.AutoSize = True
        Me.lbl_wallpaper.BackColor = System.Drawing.SystemColors.Window
        Me.lbl_wallpaper.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_wallpaper.Location = New System.Drawing.Point(6, 3)
        Me.lbl_wallpaper.Name = "lbl_wallpaper"
        Me.lbl_wallpaper.Size = New System.Drawing.Size(58, 13)
        Me.lbl_wallpaper.TabIndex = 10
        Me.lbl_wallpaper.Text = "Wallpaper:"
        '
        'picb_WallPaper
        '
        Me.picb_WallPaper.BackColor = System.Drawing.SystemColors.Window
        Me.picb_WallPaper.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picb_WallPaper.Location = New System.Drawing.Point(759, 21)
        Me.picb_WallPaper.Name = "picb_WallPaper"
        Me.picb_WallPaper.Size = New System.Drawing.Size(102, 90)
        Me.picb_WallPaper.TabIndex = 1
        Me.picb_WallPaper.TabStop = False
        Me.picb_WallPaper.WaitOnLoad = True
        '
        'lv_WallPaper
        '
        Me.lv_WallPaper.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lv_WallPaper.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader34, Me.ColumnHeader35})
        Me.lv_WallPaper.FullRowSelect = True
        Me.lv_WallPaper.GridLines = True
        Me.lv_WallPaper.HotTracking = True
        Me.lv_WallPaper.HoverSelection = True
        Me.lv_WallPaper.Location = New System.Drawing.Point(0, 21)
        Me.lv_WallPaper.Name = "lv_WallPaper"
        Me.lv_WallPaper.Size = New System.Drawing.Size(753, 328)
        Me.lv_WallPaper.TabIndex = 0
        Me.lv_WallPaper.UseCompatibleStateImageBehavior = False
        Me.lv_WallPaper.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader34
        '
        Me.ColumnHeader34.Text = "Image path"
        Me.ColumnHeader34.Width = 577
        '
        'ColumnHeader35
        '
        Me.ColumnHeader35.Text = "Image size(MB)"
        Me.ColumnHeader35.Width = 172
        '
        'tp_LogonScreen
        '
        Me.tp_LogonScreen.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.tp_LogonScreen.Controls.Add(Me.gb_logonscreen_icon)
        Me.tp_LogonScreen.Controls.Add(Me.gb_LogonScreen)
        Me.tp_LogonScreen.Controls.Add(Me.lbl_LogonScreen_Note)
        Me.tp_LogonScreen.Controls.Add(Me.picb_LogonScreen)
        Me.tp_LogonScreen.Location = New System.Drawing.Point(4, 22)
        Me.tp_LogonScreen.Name = "tp_LogonScreen"
        Me.tp_LogonScreen.Size = New System.Drawing.Size(867, 480)
        Me.tp_LogonScreen.TabIndex = 4
        Me.tp_LogonScreen.Text = "Logon screen"
        Me.tp_LogonScreen.UseVisualStyleBackColor = True
        '
        'gb_logonscreen_icon
        '
        Me.gb_logonscreen_icon.BackColor = System.Drawing.SystemColors.Window
        Me.gb_logonscreen_icon.Controls.Add(Me.txt_customization_logonscreen)
        Me.gb_logonscreen_icon.Controls.Add(Me.btn_LogonScreen)
        Me.gb_logonscreen_icon.Controls.Add(Me.btn_Customicon)
        Me.gb_logonscreen_icon.Controls.Add(Me.lbl_screensaver_note2)
        Me.gb_logonscreen_icon.Controls.Add(Me.txt_CustomIcon)
        Me.gb_logonscreen_icon.Location = New System.Drawing.Point(95, 363)
        Me.gb_logonscreen_icon.Name = "gb_logonscreen_icon"
        Me.gb_logonscreen_icon.Size = New System.Drawing.Size(593, 113)
        Me.gb_logonscreen_icon.TabIndex = 12
        Me.gb_logonscreen_icon.TabStop = False
        Me.gb_logonscreen_icon.Text = "Change Logon screen and icon"
        '
        'txt_customization_logonscreen
        '
        Me.txt_customization_logonscreen.Location = New System.Drawing.Point(206, 28)
        Me.txt_customization_logonscreen.Name = "txt_customization_logonscreen"
        Me.txt_customization_logonscreen.ReadOnly = True
        Me.txt_customization_logonscreen.Size = New System.Drawing.Size(358, 20)
        Me.txt_customization_logonscreen.TabIndex = 12
        '
        'btn_LogonScreen
        '
        Me.btn_LogonScreen.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btn_LogonScreen.Location = New System.Drawing.Point(15, 26)
        Me.btn_LogonScreen.Name = "btn_LogonScreen"
        Me.btn_LogonScreen.Size = New System.Drawing.Size(177, 23)
        Me.btn_LogonScreen.TabIndex = 0
        Me.btn_LogonScreen.Text = "Change logon screen only"
        Me.btn_LogonScreen.UseVisualStyleBackColor = True
        '
        'btn_Customicon
        '
        Me.btn_Customicon.Location = New System.Drawing.Point(15, 61)
        Me.btn_Customicon.Name = "btn_Customicon"
        Me.btn_Customicon.Size = New System.Drawing.Size(177, 23)
        Me.btn_Customicon.TabIndex = 1
        Me.btn_Customicon.Text = "Change logon screen and icon"
        Me.btn_Customicon.UseVisualStyleBackColor = True
        '
        'lbl_screensaver_note2
        '
        Me.lbl_screensaver_note2.AutoSize = True
        Me.lbl_screensaver_note2.BackColor = System.Drawing.SystemColors.Window
        Me.lbl_screensaver_note2.Location = New System.Drawing.Point(15, 92)
        Me.lbl_screensaver_note2.Name = "lbl_screensaver_note2"
        Me.lbl_screensaver_note2.Size = New System.Drawing.Size(397, 13)
        Me.lbl_screensaver_note2.TabIndex = 10
        Me.lbl_screensaver_note2.Text = "Recommended: Choose modified 32-bit imageres.dll file for logon screen and icons." & _
            ""
        '
        'txt_CustomIcon
        '
        Me.txt_CustomIcon.BackColor = System.Drawing.SystemColors.Control
        Me.txt_CustomIcon.Location = New System.Drawing.Point(207, 63)
        Me.txt_CustomIcon.Name = "txt_CustomIcon"
        Me.txt_CustomIcon.ReadOnly = True
        Me.txt_CustomIcon.Size = New System.Drawing.Size(357, 20)
        Me.txt_CustomIcon.TabIndex = 9
        '
        'gb_LogonScreen
        '
        Me.gb_LogonScreen.BackColor = System.Drawing.SystemColors.Window
        Me.gb_LogonScreen.Controls.Add(Me.lbl_Logonscreen_info)
        Me.gb_LogonScreen.Controls.Add(Me.lbl_Logon_WH)
        Me.gb_LogonScreen.Location = New System.Drawing.Point(537, 12)
        Me.gb_LogonScreen.Name = "gb_LogonScreen"
        Me.gb_LogonScreen.Size = New System.Drawing.Size(151, 352)
        Me.gb_LogonScreen.TabIndex = 7
        Me.gb_LogonScreen.TabStop = False
        Me.gb_LogonScreen.Text = "Recommended resolutions"
        '
        'lbl_Logonscreen_info
        '
        Me.lbl_Logonscreen_info.AutoSize = True
        Me.lbl_Logonscreen_info.BackColor = System.Drawing.SystemColors.Window
        Me.lbl_Logonscreen_info.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Logonscreen_info.ForeColor = System.Drawing.Color.DarkRed
        Me.lbl_Logonscreen_info.Location = New System.Drawing.Point(42, 48)
        Me.lbl_Logonscreen_info.Name = "lbl_Logonscreen_info"
        Me.lbl_Logonscreen_info.Size = New System.Drawing.Size(69, 299)
        Me.lbl_Logonscreen_info.TabIndex = 5
        Me.lbl_Logonscreen_info.Text = "* 768X1280" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "* 900X1440" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "* 960X1280" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "* 1024X1280" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "* 1280X1024" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "* 1204X768" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "* 1280X960" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "* 1600X1200" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "* 1440X900" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "* 1920X1200" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "* 1280X768" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "* 1360X768" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'lbl_Logon_WH
        '
        Me.lbl_Logon_WH.AutoSize = True
        Me.lbl_Logon_WH.Location = New System.Drawing.Point(31, 23)
        Me.lbl_Logon_WH.Name = "lbl_Logon_WH"
        Me.lbl_Logon_WH.Size = New System.Drawing.Size(91, 13)
        Me.lbl_Logon_WH.TabIndex = 6
        Me.lbl_Logon_WH.Text = "Width   X   Height"
        '
        'lbl_LogonScreen_Note
        '
        Me.lbl_LogonScreen_Note.BackColor = System.Drawing.SystemColors.Window
        Me.lbl_LogonScreen_Note.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_LogonScreen_Note.Location = New System.Drawing.Point(96, 325)
        Me.lbl_LogonScreen_Note.Name = "lbl_LogonScreen_Note"
        Me.lbl_LogonScreen_Note.Size = New System.Drawing.Size(399, 34)
        Me.lbl_LogonScreen_Note.TabIndex = 3
        Me.lbl_LogonScreen_Note.Text = "Note: Logon screen size must be less than 250 kb (Kilobytes)"
        '
        'picb_LogonScreen
        '
        Me.picb_LogonScreen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picb_LogonScreen.Image = My.Resources.Resources._5031
        Me.picb_LogonScreen.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picb_LogonScreen.Location = New System.Drawing.Point(95, 24)
        Me.picb_LogonScreen.Name = "picb_LogonScreen"
        Me.picb_LogonScreen.Size = New System.Drawing.Size(400, 300)
        Me.picb_LogonScreen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picb_LogonScreen.TabIndex = 0
        Me.picb_LogonScreen.TabStop = False
        '
        'tp_Gadgets
        '
        Me.tp_Gadgets.BackColor = System.Drawing.SystemColors.Window
        Me.tp_Gadgets.Controls.Add(Me.pic_Gadgets_refresh)
        Me.tp_Gadgets.Controls.Add(Me.llbl_gadgets_here)
        Me.tp_Gadgets.Controls.Add(Me.lbl_gadgets_note)
        Me.tp_Gadgets.Controls.Add(Me.chk_Gadgets_ASWS)
        Me.tp_Gadgets.Controls.Add(Me.lbl_Gadgets_Preview)
        Me.tp_Gadgets.Controls.Add(Me.btn_Gadgets_Remove)
        Me.tp_Gadgets.Controls.Add(Me.btn_Gadgets_Add)
        Me.tp_Gadgets.Controls.Add(Me.picb_Gadgets_Preview)
        Me.tp_Gadgets.Controls.Add(Me.lv_Gadgets)
        Me.tp_Gadgets.Location = New System.Drawing.Point(4, 22)
        Me.tp_Gadgets.Name = "tp_Gadgets"
        Me.tp_Gadgets.Size = New System.Drawing.Size(867, 480)
        Me.tp_Gadgets.TabIndex = 5
        Me.tp_Gadgets.Text = "Gadgets"
        Me.tp_Gadgets.UseVisualStyleBackColor = True
        '
        'pic_Gadgets_refresh
        '
        Me.pic_Gadgets_refresh.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pic_Gadgets_refresh.Image = CType(resources.GetObject("pic_Gadgets_refresh.Image"), System.Drawing.Image)
        Me.pic_Gadgets_refresh.Location = New System.Drawing.Point(615, 359)
        Me.pic_Gadgets_refresh.Name = "pic_Gadgets_refresh"
        Me.pic_Gadgets_refresh.Size = New System.Drawing.Size(34, 34)
        Me.pic_Gadgets_refresh.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_Gadgets_refresh.TabIndex = 8
        Me.pic_Gadgets_refresh.TabStop = False
        '
        'llbl_gadgets_here
        '
        Me.llbl_gadgets_here.AutoSize = True
        Me.llbl_gadgets_here.Location = New System.Drawing.Point(376, 444)
        Me.llbl_gadgets_here.Name = "llbl_gadgets_here"
        Me.llbl_gadgets_here.Size = New System.Drawing.Size(30, 13)
        Me.llbl_gadgets_here.TabIndex = 7
        Me.llbl_gadgets_here.TabStop = True
        Me.llbl_gadgets_here.Text = "Here"
        '
        'lbl_gadgets_note
        '
        Me.lbl_gadgets_note.AutoSize = True
        Me.lbl_gadgets_note.Location = New System.Drawing.Point(36, 418)
        Me.lbl_gadgets_note.Name = "lbl_gadgets_note"
        Me.lbl_gadgets_note.Size = New System.Drawing.Size(348, 39)
        Me.lbl_gadgets_note.TabIndex = 6
        Me.lbl_gadgets_note.Text = resources.GetString("lbl_gadgets_note.Text")
        '
        'chk_Gadgets_ASWS
        '
        Me.chk_Gadgets_ASWS.AutoSize = True
        Me.chk_Gadgets_ASWS.BackColor = System.Drawing.SystemColors.Window
        Me.chk_Gadgets_ASWS.Location = New System.Drawing.Point(39, 369)
        Me.chk_Gadgets_ASWS.Name = "chk_Gadgets_ASWS"
        Me.chk_Gadgets_ASWS.Size = New System.Drawing.Size(192, 17)
        Me.chk_Gadgets_ASWS.TabIndex = 5
        Me.chk_Gadgets_ASWS.Text = "Automatically start windows sidebar"
        Me.chk_Gadgets_ASWS.UseVisualStyleBackColor = False
        '
        'lbl_Gadgets_Preview
        '
        Me.lbl_Gadgets_Preview.BackColor = System.Drawing.SystemColors.Window
        Me.lbl_Gadgets_Preview.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_Gadgets_Preview.Location = New System.Drawing.Point(728, 435)
        Me.lbl_Gadgets_Preview.Name = "lbl_Gadgets_Preview"
        Me.lbl_Gadgets_Preview.Size = New System.Drawing.Size(105, 28)
        Me.lbl_Gadgets_Preview.TabIndex = 4
        Me.lbl_Gadgets_Preview.Text = "Preview"
        Me.lbl_Gadgets_Preview.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btn_Gadgets_Remove
        '
        Me.btn_Gadgets_Remove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btn_Gadgets_Remove.Location = New System.Drawing.Point(463, 365)
        Me.btn_Gadgets_Remove.Name = "btn_Gadgets_Remove"
        Me.btn_Gadgets_Remove.Size = New System.Drawing.Size(92, 23)
        Me.btn_Gadgets_Remove.TabIndex = 2
        Me.btn_Gadgets_Remove.Text = "Remove"
        Me.btn_Gadgets_Remove.UseVisualStyleBackColor = True
        '
        'btn_Gadgets_Add
        '
        Me.btn_Gadgets_Add.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btn_Gadgets_Add.Location = New System.Drawing.Point(289, 365)
        Me.btn_Gadgets_Add.Name = "btn_Gadgets_Add"
        Me.btn_Gadgets_Add.Size = New System.Drawing.Size(92, 23)
        Me.btn_Gadgets_Add.TabIndex = 1
        Me.btn_Gadgets_Add.Text = "Add"
        Me.btn_Gadgets_Add.UseVisualStyleBackColor = True
        '
        'picb_Gadgets_Preview
        '
        Me.picb_Gadgets_Preview.BackColor = System.Drawing.SystemColors.Window
        Me.picb_Gadgets_Preview.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picb_Gadgets_Preview.Location = New System.Drawing.Point(731, 341)
        Me.picb_Gadgets_Preview.Name = "picb_Gadgets_Preview"
        Me.picb_Gadgets_Preview.Size = New System.Drawing.Size(102, 90)
        Me.picb_Gadgets_Preview.TabIndex = 3
        Me.picb_Gadgets_Preview.TabStop = False
        '
        'lv_Gadgets
        '
        Me.lv_Gadgets.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lv_Gadgets.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader49, Me.ColumnHeader54})
        Me.lv_Gadgets.FullRowSelect = True
        Me.lv_Gadgets.GridLines = True
        Me.lv_Gadgets.HotTracking = True
        Me.lv_Gadgets.HoverSelection = True
        Me.lv_Gadgets.Location = New System.Drawing.Point(4, 3)
        Me.lv_Gadgets.Name = "lv_Gadgets"
        Me.lv_Gadgets.Size = New System.Drawing.Size(863, 332)
        Me.lv_Gadgets.TabIndex = 0
        Me.lv_Gadgets.UseCompatibleStateImageBehavior = False
        Me.lv_Gadgets.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader49
        '
        Me.ColumnHeader49.Text = "File path"
        Me.ColumnHeader49.Width = 650
        '
        'ColumnHeader54
        '
        Me.ColumnHeader54.Text = "Default position"
        Me.ColumnHeader54.Width = 208
        '
        'tp_Documents
        '
        Me.tp_Documents.Controls.Add(Me.lbl_Documents_Note)
        Me.tp_Documents.Controls.Add(Me.lbl_Document)
        Me.tp_Documents.Controls.Add(Me.btn_Documents_Remove)
        Me.tp_Documents.Controls.Add(Me.btn_Documents_Add)
        Me.tp_Documents.Controls.Add(Me.lv_Customization_Documents)
        Me.tp_Documents.Location = New System.Drawing.Point(4, 22)
        Me.tp_Documents.Name = "tp_Documents"
        Me.tp_Documents.Size = New System.Drawing.Size(867, 480)
        Me.tp_Documents.TabIndex = 6
        Me.tp_Documents.Text = "Documents"
        Me.tp_Documents.UseVisualStyleBackColor = True
        '
        'lbl_Documents_Note
        '
        Me.lbl_Documents_Note.AutoSize = True
        Me.lbl_Documents_Note.Location = New System.Drawing.Point(24, 456)
        Me.lbl_Documents_Note.Name = "lbl_Documents_Note"
        Me.lbl_Documents_Note.Size = New System.Drawing.Size(339, 13)
        Me.lbl_Documents_Note.TabIndex = 4
        Me.lbl_Documents_Note.Text = "Note: You can add your text documents and other valid document files"
        '
        'lbl_Document
        '
        Me.lbl_Document.AutoSize = True
        Me.lbl_Document.BackColor = System.Drawing.SystemColors.Window
        Me.lbl_Document.Location = New System.Drawing.Point(6, 6)
        Me.lbl_Document.Name = "lbl_Document"
        Me.lbl_Document.Size = New System.Drawing.Size(56, 13)
        Me.lbl_Document.TabIndex = 3
        Me.lbl_Document.Text = "Document"
        '
        'btn_Documents_Remove
        '
        Me.btn_Documents_Remove.Location = New System.Drawing.Point(286, 416)
        Me.btn_Documents_Remove.Name = "btn_Documents_Remove"
        Me.btn_Documents_Remove.Size = New System.Drawing.Size(100, 23)
        Me.btn_Documents_Remove.TabIndex = 2
        Me.btn_Documents_Remove.Text = "Remove"
        Me.btn_Documents_Remove.UseVisualStyleBackColor = True
        '
        'btn_Documents_Add
        '
        Me.btn_Documents_Add.Location = New System.Drawing.Point(27, 416)
        Me.btn_Documents_Add.Name = "btn_Documents_Add"
        Me.btn_Documents_Add.Size = New System.Drawing.Size(99, 23)
        Me.btn_Documents_Add.TabIndex = 1
        Me.btn_Documents_Add.Text = "Add"
        Me.btn_Documents_Add.UseVisualStyleBackColor = True
        '
        'lv_Customization_Documents
        '
        Me.lv_Customization_Documents.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lv_Customization_Documents.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader59, Me.ColumnHeader60})
        Me.lv_Customization_Documents.FullRowSelect = True
        Me.lv_Customization_Documents.GridLines = True
        Me.lv_Customization_Documents.HotTracking = True
        Me.lv_Customization_Documents.HoverSelection = True
        Me.lv_Customization_Documents.Location = New System.Drawing.Point(3, 22)
        Me.lv_Customization_Documents.Name = "lv_Customization_Documents"
        Me.lv_Customization_Documents.Size = New System.Drawing.Size(863, 378)
        Me.lv_Customization_Documents.TabIndex = 0
        Me.lv_Customization_Documents.UseCompatibleStateImageBehavior = False
        Me.lv_Customization_Documents.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader59
        '
        Me.ColumnHeader59.Text = "Document path"
        Me.ColumnHeader59.Width = 608
        '
        'ColumnHeader60
        '
        Me.ColumnHeader60.Text = "Document size"
        Me.ColumnHeader60.Width = 251
        '
        'tp_SampleMusics
        '
        Me.tp_SampleMusics.Controls.Add(Me.lbl_SampleMusics_Note)
        Me.tp_SampleMusics.Controls.Add(Me.btn_Music_Remove)
        Me.tp_SampleMusics.Controls.Add(Me.btn_Music_Add)
        Me.tp_SampleMusics.Controls.Add(Me.lv_Customization_SampleMus)
        Me.tp_SampleMusics.Location = New System.Drawing.Point(4, 22)
        Me.tp_SampleMusics.Name = "tp_SampleMusics"
        Me.tp_SampleMusics.Size = New System.Drawing.Size(867, 480)
        Me.tp_SampleMusics.TabIndex = 7
        Me.tp_SampleMusics.Text = "Sample musics"
        Me.tp_SampleMusics.UseVisualStyleBackColor = True
        '
        'lbl_SampleMusics_Note
        '
        Me.lbl_SampleMusics_Note.AutoSize = True
        Me.lbl_SampleMusics_Note.Location = New System.Drawing.Point(21, 456)
        Me.lbl_SampleMusics_Note.Name = "lbl_SampleMusics_Note"
        Me.lbl_SampleMusics_Note.Size = New System.Drawing.Size(329, 13)
        Me.lbl_SampleMusics_Note.TabIndex = 3
        Me.lbl_SampleMusics_Note.Text = "Note: You can add music files with file extensions of .wma and .mp3."
        '
        'btn_Music_Remove
        '
        Me.btn_Music_Remove.Location = New System.Drawing.Point(315, 411)
        Me.btn_Music_Remove.Name = "btn_Music_Remove"
        Me.btn_Music_Remove.Size = New System.Drawing.Size(85, 23)
        Me.btn_Music_Remove.TabIndex = 2
        Me.btn_Music_Remove.Text = "Remove"
        Me.btn_Music_Remove.UseVisualStyleBackColor = True
        '
        'btn_Music_Add
        '
        Me.btn_Music_Add.Location = New System.Drawing.Point(24, 411)
        Me.btn_Music_Add.Name = "btn_Music_Add"
        Me.btn_Music_Add.Size = New System.Drawing.Size(85, 23)
        Me.btn_Music_Add.TabIndex = 1
        Me.btn_Music_Add.Text = "Add"
        Me.btn_Music_Add.UseVisualStyleBackColor = True
        '
        'lv_Customization_SampleMus
        '
        Me.lv_Customization_SampleMus.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lv_Customization_SampleMus.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader61, Me.ColumnHeader62})
        Me.lv_Customization_SampleMus.FullRowSelect = True
        Me.lv_Customization_SampleMus.GridLines = True
        Me.lv_Customization_SampleMus.HotTracking = True
        Me.lv_Customization_SampleMus.HoverSelection = True
        Me.lv_Customization_SampleMus.Location = New System.Drawing.Point(5, 7)
        Me.lv_Customization_SampleMus.Name = "lv_Customization_SampleMus"
        Me.lv_Customization_SampleMus.Size = New System.Drawing.Size(863, 387)
        Me.lv_Customization_SampleMus.TabIndex = 0
        Me.lv_Customization_SampleMus.UseCompatibleStateImageBehavior = False
        Me.lv_Customization_SampleMus.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader61
        '
        Me.ColumnHeader61.Text = "File path"
        Me.ColumnHeader61.Width = 665
        '
        'ColumnHeader62
        '
        Me.ColumnHeader62.Text = "Media size"
        Me.ColumnHeader62.Width = 194
        '
        'tb_Mediasounds
        '
        Me.tb_Mediasounds.Controls.Add(Me.cbo_Mediasounds)
        Me.tb_Mediasounds.Controls.Add(Me.lv_mediasounds)
        Me.tb_Mediasounds.Location = New System.Drawing.Point(4, 22)
        Me.tb_Mediasounds.Name = "tb_Mediasounds"
        Me.tb_Mediasounds.Size = New System.Drawing.Size(867, 480)
        Me.tb_Mediasounds.TabIndex = 8
        Me.tb_Mediasounds.Text = "Media sounds"
        Me.tb_Mediasounds.UseVisualStyleBackColor = True
        '
        'cbo_Mediasounds
        '
        Me.cbo_Mediasounds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Mediasounds.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbo_Mediasounds.FormattingEnabled = True
        Me.cbo_Mediasounds.Location = New System.Drawing.Point(141, 3)
        Me.cbo_Mediasounds.Name = "cbo_Mediasounds"
        Me.cbo_Mediasounds.Size = New System.Drawing.Size(121, 21)
        Me.cbo_Mediasounds.TabIndex = 3
        Me.cbo_Mediasounds.Visible = False
        '
        'lv_mediasounds
        '
        Me.lv_mediasounds.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lv_mediasounds.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader63, Me.ColumnHeader64, Me.ColumnHeader65, Me.ColumnHeader66})
        Me.lv_mediasounds.FullRowSelect = True
        Me.lv_mediasounds.GridLines = True
        Me.lv_mediasounds.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lv_mediasounds.HotTracking = True
        Me.lv_mediasounds.HoverSelection = True
        Me.lv_mediasounds.Location = New System.Drawing.Point(2, 3)
        Me.lv_mediasounds.MultiSelect = False
        Me.lv_mediasounds.Name = "lv_mediasounds"
        Me.lv_mediasounds.OwnerDraw = True
        Me.lv_mediasounds.Size = New System.Drawing.Size(866, 391)
        Me.lv_mediasounds.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lv_mediasounds.TabIndex = 0
        Me.lv_mediasounds.UseCompatibleStateImageBehavior = False
        Me.lv_mediasounds.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader63
        '
        Me.ColumnHeader63.Text = "Media sounds type"
        Me.ColumnHeader63.Width = 250
        '
        'ColumnHeader64
        '
        Me.ColumnHeader64.Text = "Maximum duration(sec)"
        Me.ColumnHeader64.Width = 160
        '
        'ColumnHeader65
        '
        Me.ColumnHeader65.Text = "File path"
        Me.ColumnHeader65.Width = 320
        '
        'ColumnHeader66
        '
        Me.ColumnHeader66.Text = "Durations(sec)"
        Me.ColumnHeader66.Width = 115
        '
        'tp_MoreOptions
        '
        Me.tp_MoreOptions.Controls.Add(Me.gb_More_startmenuORB)
        Me.tp_MoreOptions.Controls.Add(Me.gpb_Icon)
        Me.tp_MoreOptions.Controls.Add(Me.gb_more_mediacenter)
        Me.tp_MoreOptions.Controls.Add(Me.gb_more_explorer)
        Me.tp_MoreOptions.Controls.Add(Me.gb_more_mediaplayer)
        Me.tp_MoreOptions.Controls.Add(Me.gb_more_setup)
        Me.tp_MoreOptions.Controls.Add(Me.gb_more_temp)
        Me.tp_MoreOptions.Location = New System.Drawing.Point(4, 22)
        Me.tp_MoreOptions.Name = "tp_MoreOptions"
        Me.tp_MoreOptions.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_MoreOptions.Size = New System.Drawing.Size(867, 480)
        Me.tp_MoreOptions.TabIndex = 9
        Me.tp_MoreOptions.Text = "More options"
        Me.tp_MoreOptions.UseVisualStyleBackColor = True
        '
        'gb_More_startmenuORB
        '
        Me.gb_More_startmenuORB.BackColor = System.Drawing.SystemColors.Window
        Me.gb_More_startmenuORB.Controls.Add(Me.lbl_startmenuorb_note)
        Me.gb_More_startmenuORB.Controls.Add(Me.txt_Screensaver_smORB)
        Me.gb_More_startmenuORB.Controls.Add(Me.btn_screensaver_smORB)
        Me.gb_More_startmenuORB.Location = New System.Drawing.Point(28, 376)
        Me.gb_More_startmenuORB.Name = "gb_More_startmenuORB"
        Me.gb_More_startmenuORB.Size = New System.Drawing.Size(413, 99)
        Me.gb_More_startmenuORB.TabIndex = 3
        Me.gb_More_startmenuORB.TabStop = False
        Me.gb_More_startmenuORB.Text = "Start menu ORB"
        '
        'lbl_startmenuorb_note
        '
        Me.lbl_startmenuorb_note.Location = New System.Drawing.Point(12, 68)
        Me.lbl_startmenuorb_note.Name = "lbl_startmenuorb_note"
        Me.lbl_startmenuorb_note.Size = New System.Drawing.Size(388, 25)
        Me.lbl_startmenuorb_note.TabIndex = 2
        Me.lbl_startmenuorb_note.Text = "Note: Choose correct architecture explorer.exe file"
        '
        'txt_Screensaver_smORB
        '
        Me.txt_Screensaver_smORB.Location = New System.Drawing.Point(134, 31)
        Me.txt_Screensaver_smORB.Name = "txt_Screensaver_smORB"
        Me.txt_Screensaver_smORB.ReadOnly = True
        Me.txt_Screensaver_smORB.Size = New System.Drawing.Size(271, 20)
        Me.txt_Screensaver_smORB.TabIndex = 1
        '
        'btn_screensaver_smORB
        '
        Me.btn_screensaver_smORB.Location = New System.Drawing.Point(21, 29)
        Me.btn_screensaver_smORB.Name = "btn_screensaver_smORB"
        Me.btn_screensaver_smORB.Size = New System.Drawing.Size(84, 23)
        Me.btn_screensaver_smORB.TabIndex = 0
        Me.btn_screensaver_smORB.Text = "Browse"
        Me.btn_screensaver_smORB.UseVisualStyleBackColor = True
        '
        'gpb_Icon
        '
        Me.gpb_Icon.BackColor = System.Drawing.SystemColors.Window
        Me.gpb_Icon.Controls.Add(Me.lbl_screensaver_note1)
        Me.gpb_Icon.Controls.Add(Me.txt_screensaver_sidepane)
        Me.gpb_Icon.Controls.Add(Me.btn_screensaver_sidepane)
        Me.gpb_Icon.Location = New System.Drawing.Point(451, 376)
        Me.gpb_Icon.Name = "gpb_Icon"
        Me.gpb_Icon.Size = New System.Drawing.Size(413, 99)
        Me.gpb_Icon.TabIndex = 6
        Me.gpb_Icon.TabStop = False
        Me.gpb_Icon.Text = "Custom Sidepane image"
        '
        'lbl_screensaver_note1
        '
        Me.lbl_screensaver_note1.Location = New System.Drawing.Point(17, 67)
        Me.lbl_screensaver_note1.Name = "lbl_screensaver_note1"
        Me.lbl_screensaver_note1.Size = New System.Drawing.Size(391, 26)
        Me.lbl_screensaver_note1.TabIndex = 7
        Me.lbl_screensaver_note1.Text = "Note: Choose modified 32-bit shell32.dll for explorer sidepane image"
        '
        'txt_screensaver_sidepane
        '
        Me.txt_screensaver_sidepane.Location = New System.Drawing.Point(125, 30)
        Me.txt_screensaver_sidepane.Name = "txt_screensaver_sidepane"
        Me.txt_screensaver_sidepane.ReadOnly = True
        Me.txt_screensaver_sidepane.Size = New System.Drawing.Size(282, 20)
        Me.txt_screensaver_sidepane.TabIndex = 6
        '
        'btn_screensaver_sidepane
        '
        Me.btn_screensaver_sidepane.Location = New System.Drawing.Point(17, 28)
        Me.btn_screensaver_sidepane.Name = "btn_screensaver_sidepane"
        Me.btn_screensaver_sidepane.Size = New System.Drawing.Size(82, 23)
        Me.btn_screensaver_sidepane.TabIndex = 0
        Me.btn_screensaver_sidepane.Text = "Sidepane"
        Me.btn_screensaver_sidepane.UseVisualStyleBackColor = True
        '
        'gb_more_mediacenter
        '
        Me.gb_more_mediacenter.Controls.Add(Me.txt_more_mediacenter)
        Me.gb_more_mediacenter.Controls.Add(Me.btn_more_mediacenter)
        Me.gb_more_mediacenter.Controls.Add(Me.lbl_more_mediacenter)
        Me.gb_more_mediacenter.Location = New System.Drawing.Point(451, 263)
        Me.gb_more_mediacenter.Name = "gb_more_mediacenter"
        Me.gb_more_mediacenter.Size = New System.Drawing.Size(413, 100)
        Me.gb_more_mediacenter.TabIndex = 5
        Me.gb_more_mediacenter.TabStop = False
        Me.gb_more_mediacenter.Text = "Change windows media center background"
        '
        'txt_more_mediacenter
        '
        Me.txt_more_mediacenter.Location = New System.Drawing.Point(125, 44)
        Me.txt_more_mediacenter.Name = "txt_more_mediacenter"
        Me.txt_more_mediacenter.ReadOnly = True
        Me.txt_more_mediacenter.Size = New System.Drawing.Size(283, 20)
        Me.txt_more_mediacenter.TabIndex = 2
        '
        'btn_more_mediacenter
        '
        Me.btn_more_mediacenter.Location = New System.Drawing.Point(17, 44)
        Me.btn_more_mediacenter.Name = "btn_more_mediacenter"
        Me.btn_more_mediacenter.Size = New System.Drawing.Size(82, 23)
        Me.btn_more_mediacenter.TabIndex = 0
        Me.btn_more_mediacenter.Text = "Browse"
        Me.btn_more_mediacenter.UseVisualStyleBackColor = True
        '
        'lbl_more_mediacenter
        '
        Me.lbl_more_mediacenter.AutoSize = True
        Me.lbl_more_mediacenter.Location = New System.Drawing.Point(15, 81)
        Me.lbl_more_mediacenter.Name = "lbl_more_mediacenter"
        Me.lbl_more_mediacenter.Size = New System.Drawing.Size(150, 13)
        Me.lbl_more_mediacenter.TabIndex = 0
        Me.lbl_more_mediacenter.Text = "Choose your modified ehres.dll"
        '
        'gb_more_explorer
        '
        Me.gb_more_explorer.Controls.Add(Me.txt_more_explorer)
        Me.gb_more_explorer.Controls.Add(Me.btn_more_explorer)
        Me.gb_more_explorer.Controls.Add(Me.lbl_more_explorer)
        Me.gb_more_explorer.Location = New System.Drawing.Point(28, 263)
        Me.gb_more_explorer.Name = "gb_more_explorer"
        Me.gb_more_explorer.Size = New System.Drawing.Size(413, 100)
        Me.gb_more_explorer.TabIndex = 2
        Me.gb_more_explorer.TabStop = False
        Me.gb_more_explorer.Text = "Change explorer back and front buttons"
        '
        'txt_more_explorer
        '
        Me.txt_more_explorer.Location = New System.Drawing.Point(134, 44)
        Me.txt_more_explorer.Name = "txt_more_explorer"
        Me.txt_more_explorer.ReadOnly = True
        Me.txt_more_explorer.Size = New System.Drawing.Size(271, 20)
        Me.txt_more_explorer.TabIndex = 2
        '
        'btn_more_explorer
        '
        Me.btn_more_explorer.Location = New System.Drawing.Point(21, 44)
        Me.btn_more_explorer.Name = "btn_more_explorer"
        Me.btn_more_explorer.Size = New System.Drawing.Size(84, 23)
        Me.btn_more_explorer.TabIndex = 0
        Me.btn_more_explorer.Text = "Browse"
        Me.btn_more_explorer.UseVisualStyleBackColor = True
        '
        'lbl_more_explorer
        '
        Me.lbl_more_explorer.AutoSize = True
        Me.lbl_more_explorer.Location = New System.Drawing.Point(18, 75)
        Me.lbl_more_explorer.Name = "lbl_more_explorer"
        Me.lbl_more_explorer.Size = New System.Drawing.Size(187, 13)
        Me.lbl_more_explorer.TabIndex = 0
        Me.lbl_more_explorer.Text = "Choose your modified explorerframe.dll"
        '
        'gb_more_mediaplayer
        '
        Me.gb_more_mediaplayer.Controls.Add(Me.txt_more_mediaplayer)
        Me.gb_more_mediaplayer.Controls.Add(Me.btn_more_mediaplayer)
        Me.gb_more_mediaplayer.Controls.Add(Me.lbl_more_mediaplayer)
        Me.gb_more_mediaplayer.Location = New System.Drawing.Point(28, 21)
        Me.gb_more_mediaplayer.Name = "gb_more_mediaplayer"
        Me.gb_more_mediaplayer.Size = New System.Drawing.Size(413, 100)
        Me.gb_more_mediaplayer.TabIndex = 0
        Me.gb_more_mediaplayer.TabStop = False
        Me.gb_more_mediaplayer.Text = "Change windows media player background"
        '
        'txt_more_mediaplayer
        '
        Me.txt_more_mediaplayer.Location = New System.Drawing.Point(134, 38)
        Me.txt_more_mediaplayer.Name = "txt_more_mediaplayer"
        Me.txt_more_mediaplayer.ReadOnly = True
        Me.txt_more_mediaplayer.Size = New System.Drawing.Size(271, 20)
        Me.txt_more_mediaplayer.TabIndex = 3
        '
        'btn_more_mediaplayer
        '
        Me.btn_more_mediaplayer.Location = New System.Drawing.Point(21, 35)
        Me.btn_more_mediaplayer.Name = "btn_more_mediaplayer"
        Me.btn_more_mediaplayer.Size = New System.Drawing.Size(84, 23)
        Me.btn_more_mediaplayer.TabIndex = 0
        Me.btn_more_mediaplayer.Text = "Browse"
        Me.btn_more_mediaplayer.UseVisualStyleBackColor = True
        '
        'lbl_more_mediaplayer
        '
        Me.lbl_more_mediaplayer.AutoSize = True
        Me.lbl_more_mediaplayer.Location = New System.Drawing.Point(18, 69)
        Me.lbl_more_mediaplayer.Name = "lbl_more_mediaplayer"
        Me.lbl_more_mediaplayer.Size = New System.Drawing.Size(160, 13)
        Me.lbl_more_mediaplayer.TabIndex = 1
        Me.lbl_more_mediaplayer.Text = "Choose your modified wmploc.dll"
        '
        'gb_more_setup
        '
        Me.gb_more_setup.Controls.Add(Me.pic_more_bmp)
        Me.gb_more_setup.Controls.Add(Me.txt_more_bmp)
        Me.gb_more_setup.Controls.Add(Me.btn_more_bmp)
        Me.gb_more_setup.Controls.Add(Me.txt_more_setup)
        Me.gb_more_setup.Controls.Add(Me.btn_more_setup)
        Me.gb_more_setup.Controls.Add(Me.lbl_more_setup)
        Me.gb_more_setup.Location = New System.Drawing.Point(451, 21)
        Me.gb_more_setup.Name = "gb_more_setup"
        Me.gb_more_setup.Size = New System.Drawing.Size(413, 219)
        Me.gb_more_setup.TabIndex = 4
        Me.gb_more_setup.TabStop = False
        Me.gb_more_setup.Text = "Change windows setup background"
        '
        'pic_more_bmp
        '
        Me.pic_more_bmp.Location = New System.Drawing.Point(304, 123)
        Me.pic_more_bmp.Name = "pic_more_bmp"
        Me.pic_more_bmp.Size = New System.Drawing.Size(104, 90)
        Me.pic_more_bmp.TabIndex = 6
        Me.pic_more_bmp.TabStop = False
        '
        'txt_more_bmp
        '
        Me.txt_more_bmp.Location = New System.Drawing.Point(125, 79)
        Me.txt_more_bmp.Name = "txt_more_bmp"
        Me.txt_more_bmp.ReadOnly = True
        Me.txt_more_bmp.Size = New System.Drawing.Size(283, 20)
        Me.txt_more_bmp.TabIndex = 5
        '
        'btn_more_bmp
        '
        Me.btn_more_bmp.Location = New System.Drawing.Point(17, 75)
        Me.btn_more_bmp.Name = "btn_more_bmp"
        Me.btn_more_bmp.Size = New System.Drawing.Size(82, 23)
        Me.btn_more_bmp.TabIndex = 1
        Me.btn_more_bmp.Text = "Browse"
        Me.btn_more_bmp.UseVisualStyleBackColor = True
        '
        'txt_more_setup
        '
        Me.txt_more_setup.Location = New System.Drawing.Point(125, 38)
        Me.txt_more_setup.Name = "txt_more_setup"
        Me.txt_more_setup.ReadOnly = True
        Me.txt_more_setup.Size = New System.Drawing.Size(283, 20)
        Me.txt_more_setup.TabIndex = 3
        '
        'btn_more_setup
        '
        Me.btn_more_setup.Location = New System.Drawing.Point(17, 35)
        Me.btn_more_setup.Name = "btn_more_setup"
        Me.btn_more_setup.Size = New System.Drawing.Size(82, 23)
        Me.btn_more_setup.TabIndex = 0
        Me.btn_more_setup.Text = "Browse"
        Me.btn_more_setup.UseVisualStyleBackColor = True
        '
        'lbl_more_setup
        '
        Me.lbl_more_setup.Location = New System.Drawing.Point(14, 116)
        Me.lbl_more_setup.Name = "lbl_more_setup"
        Me.lbl_more_setup.Size = New System.Drawing.Size(267, 36)
        Me.lbl_more_setup.TabIndex = 1
        Me.lbl_more_setup.Text = "Choose both spwizimg.dll any bitmap image files"
        '
        'gb_more_temp
        '
        Me.gb_more_temp.Controls.Add(Me.txt_more_temp)
        Me.gb_more_temp.Controls.Add(Me.lbl_more_temp)
        Me.gb_more_temp.Location = New System.Drawing.Point(28, 140)
        Me.gb_more_temp.Name = "gb_more_temp"
        Me.gb_more_temp.Size = New System.Drawing.Size(413, 100)
        Me.gb_more_temp.TabIndex = 1
        Me.gb_more_temp.TabStop = False
        Me.gb_more_temp.Text = "Change temp directory location"
        '
        'txt_more_temp
        '
        Me.txt_more_temp.Location = New System.Drawing.Point(17, 47)
        Me.txt_more_temp.Name = "txt_more_temp"
        Me.txt_more_temp.Size = New System.Drawing.Size(391, 20)
        Me.txt_more_temp.TabIndex = 0
        '
        'lbl_more_temp
        '
        Me.lbl_more_temp.AutoSize = True
        Me.lbl_more_temp.Location = New System.Drawing.Point(14, 75)
        Me.lbl_more_temp.Name = "lbl_more_temp"
        Me.lbl_more_temp.Size = New System.Drawing.Size(181, 13)
        Me.lbl_more_temp.TabIndex = 0
        Me.lbl_more_temp.Text = "Enter the path for temporary directory"
        '
        'tbp_Log
        '
        Me.tbp_Log.BackColor = System.Drawing.SystemColors.Window
        Me.tbp_Log.Controls.Add(Me.gb_log_RTdes)
        Me.tbp_Log.Controls.Add(Me.gb_log_OSdes)
        Me.tbp_Log.Controls.Add(Me.lbl_Log_note)
        Me.tbp_Log.Controls.Add(Me.rb_log_Optimize)
        Me.tbp_Log.Controls.Add(Me.cbo_Log_setPriority)
        Me.tbp_Log.Controls.Add(Me.lbl_log_info)
        Me.tbp_Log.Controls.Add(Me.rb_log_rebuild)
        Me.tbp_Log.Controls.Add(Me.rb_log_currentimage)
        Me.tbp_Log.Controls.Add(Me.lbl_Log_note1)
        Me.tbp_Log.Controls.Add(Me.lbl_log_processName)
        Me.tbp_Log.Controls.Add(Me.gb_log_imageupdating)
        Me.tbp_Log.Controls.Add(Me.pb_log_Commit)
        Me.tbp_Log.Controls.Add(Me.lbl_log_timing)
        Me.tbp_Log.Controls.Add(Me.lbl_Log_Percent)
        Me.tbp_Log.Controls.Add(Me.btn_log_Commit)
        Me.tbp_Log.Location = New System.Drawing.Point(104, 4)
        Me.tbp_Log.Name = "tbp_Log"
        Me.tbp_Log.Size = New System.Drawing.Size(868, 544)
        Me.tbp_Log.TabIndex = 7
        Me.tbp_Log.Text = "Log"
        '
        'gb_log_RTdes
        '
        Me.gb_log_RTdes.Controls.Add(Me.lbl_NORMEBEX_Details)
        Me.gb_log_RTdes.Location = New System.Drawing.Point(527, 212)
        Me.gb_log_RTdes.Name = "gb_log_RTdes"
        Me.gb_log_RTdes.Size = New System.Drawing.Size(335, 87)
        Me.gb_log_RTdes.TabIndex = 44
        Me.gb_log_RTdes.TabStop = False
        Me.gb_log_RTdes.Text = "RT Seven Lite Details"
        '
        'lbl_NORMEBEX_Details
        '
        Me.lbl_NORMEBEX_Details.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_NORMEBEX_Details.Location = New System.Drawing.Point(13, 19)
        Me.lbl_NORMEBEX_Details.Name = "lbl_NORMEBEX_Details"
        Me.lbl_NORMEBEX_Details.Size = New System.Drawing.Size(316, 59)
        Me.lbl_NORMEBEX_Details.TabIndex = 0
        '
        'gb_log_OSdes
        '
        Me.gb_log_OSdes.Controls.Add(Me.lbl_OS_Descriptions)
        Me.gb_log_OSdes.Location = New System.Drawing.Point(527, 23)
        Me.gb_log_OSdes.Name = "gb_log_OSdes"
        Me.gb_log_OSdes.Size = New System.Drawing.Size(335, 186)
        Me.gb_log_OSdes.TabIndex = 43
        Me.gb_log_OSdes.TabStop = False
        Me.gb_log_OSdes.Text = "Current OS Descriptions"
        '
        'lbl_OS_Descriptions
        '
        Me.lbl_OS_Descriptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_OS_Descriptions.Location = New System.Drawing.Point(13, 24)
        Me.lbl_OS_Descriptions.Name = "lbl_OS_Descriptions"
        Me.lbl_OS_Descriptions.Size = New System.Drawing.Size(315, 152)
        Me.lbl_OS_Descriptions.TabIndex = 0
        '
        'lbl_Log_note
        '
        Me.lbl_Log_note.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Log_note.Location = New System.Drawing.Point(540, 304)
        Me.lbl_Log_note.Name = "lbl_Log_note"
        Me.lbl_Log_note.Size = New System.Drawing.Size(322, 129)
        Me.lbl_Log_note.TabIndex = 42
        Me.lbl_Log_note.Text = "Warning : Do not close the program while saving image in progress  " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Note: RT Seven Lite may not respond or freeze for some time during saving image in" & _
            " progress"
        '
        'rb_log_Optimize
        '
        Me.rb_log_Optimize.AutoSize = True
        Me.rb_log_Optimize.Enabled = False
        Me.rb_log_Optimize.Location = New System.Drawing.Point(443, 487)
        Me.rb_log_Optimize.Name = "rb_log_Optimize"
        Me.rb_log_Optimize.Size = New System.Drawing.Size(181, 17)
        Me.rb_log_Optimize.TabIndex = 40
        Me.rb_log_Optimize.TabStop = True
        Me.rb_log_Optimize.Text = "Optimize boot.wim and install.wim"
        Me.rb_log_Optimize.UseVisualStyleBackColor = True
        '
        'cbo_Log_setPriority
        '
        Me.cbo_Log_setPriority.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Log_setPriority.FormattingEnabled = True
        Me.cbo_Log_setPriority.Items.AddRange(New Object() {"Set priority (Default)", "High", "AboveNormal", "Normal", "BelowNormal"})
        Me.cbo_Log_setPriority.Location = New System.Drawing.Point(651, 487)
        Me.cbo_Log_setPriority.Name = "cbo_Log_setPriority"
        Me.cbo_Log_setPriority.Size = New System.Drawing.Size(185, 21)
        Me.cbo_Log_setPriority.TabIndex = 39
        '
        'lbl_log_info
        '
        Me.lbl_log_info.AutoSize = True
        Me.lbl_log_info.Location = New System.Drawing.Point(52, 466)
        Me.lbl_log_info.Name = "lbl_log_info"
        Me.lbl_log_info.Size = New System.Drawing.Size(0, 13)
        Me.lbl_log_info.TabIndex = 37
        Me.lbl_log_info.Visible = False
        '
        'rb_log_rebuild
        '
        Me.rb_log_rebuild.AutoSize = True
        Me.rb_log_rebuild.Checked = True
        Me.rb_log_rebuild.Location = New System.Drawing.Point(259, 487)
        Me.rb_log_rebuild.Name = "rb_log_rebuild"
        Me.rb_log_rebuild.Size = New System.Drawing.Size(114, 17)
        Me.rb_log_rebuild.TabIndex = 35
        Me.rb_log_rebuild.TabStop = True
        Me.rb_log_rebuild.Text = "Re-Build all images"
        Me.rb_log_rebuild.UseVisualStyleBackColor = True
        '
        'rb_log_currentimage
        '
        Me.rb_log_currentimage.AutoSize = True
        Me.rb_log_currentimage.Location = New System.Drawing.Point(52, 487)
        Me.rb_log_currentimage.Name = "rb_log_currentimage"
        Me.rb_log_currentimage.Size = New System.Drawing.Size(137, 17)
        Me.rb_log_currentimage.TabIndex = 34
        Me.rb_log_currentimage.Text = "Build current image only"
        Me.rb_log_currentimage.UseVisualStyleBackColor = True
        '
        'lbl_Log_note1
        '
        Me.lbl_Log_note1.AutoSize = True
        Me.lbl_Log_note1.Location = New System.Drawing.Point(52, 517)
        Me.lbl_Log_note1.Name = "lbl_Log_note1"
        Me.lbl_Log_note1.Size = New System.Drawing.Size(293, 13)
        Me.lbl_Log_note1.TabIndex = 31
        Me.lbl_Log_note1.Text = "Note: This operation will take nearly 60 - 90 mins to complete"
        '
        'lbl_log_processName
        '
        Me.lbl_log_processName.AutoSize = True
        Me.lbl_log_processName.Location = New System.Drawing.Point(52, 424)
        Me.lbl_log_processName.Name = "lbl_log_processName"
        Me.lbl_log_processName.Size = New System.Drawing.Size(0, 13)
        Me.lbl_log_processName.TabIndex = 29
        '
        'gb_log_imageupdating
        '
        Me.gb_log_imageupdating.BackColor = System.Drawing.SystemColors.Window
        Me.gb_log_imageupdating.Controls.Add(Me.picb_log_processingimage)
        Me.gb_log_imageupdating.Controls.Add(Me.picb_Log_Finished)
        Me.gb_log_imageupdating.Controls.Add(Me.lbl_log_Finished)
        Me.gb_log_imageupdating.Controls.Add(Me.picb_Log_Customization)
        Me.gb_log_imageupdating.Controls.Add(Me.picb_Log_UnAttented)
        Me.gb_log_imageupdating.Controls.Add(Me.picb_Log_Tweaks)
        Me.gb_log_imageupdating.Controls.Add(Me.picb_Log_Components)
        Me.gb_log_imageupdating.Controls.Add(Me.picb_Log_Integration)
        Me.gb_log_imageupdating.Controls.Add(Me.lbl_log_Customization)
        Me.gb_log_imageupdating.Controls.Add(Me.lbl_log_UnAttented)
        Me.gb_log_imageupdating.Controls.Add(Me.lbl_log_Tweaks)
        Me.gb_log_imageupdating.Controls.Add(Me.lbl_log_Components)
        Me.gb_log_imageupdating.Controls.Add(Me.lbl_log_Integration)
        Me.gb_log_imageupdating.Location = New System.Drawing.Point(52, 23)
        Me.gb_log_imageupdating.Name = "gb_log_imageupdating"
        Me.gb_log_imageupdating.Size = New System.Drawing.Size(466, 389)
        Me.gb_log_imageupdating.TabIndex = 16
        Me.gb_log_imageupdating.TabStop = False
        Me.gb_log_imageupdating.Text = "Progress"
        '
        'picb_log_processingimage
        '
        Me.picb_log_processingimage.Image = My.Resources.Resources._936
        Me.picb_log_processingimage.Location = New System.Drawing.Point(8, 313)
        Me.picb_log_processingimage.Name = "picb_log_processingimage"
        Me.picb_log_processingimage.Size = New System.Drawing.Size(36, 41)
        Me.picb_log_processingimage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picb_log_processingimage.TabIndex = 30
        Me.picb_log_processingimage.TabStop = False
        '
        'picb_Log_Finished
        '
        Me.picb_Log_Finished.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picb_Log_Finished.ImeMode = System.Windows.Forms.ImeMode.NoControl
    End Sub

End Class
