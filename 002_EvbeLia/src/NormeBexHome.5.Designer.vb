Partial Class NormeBexHome
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NormeBexHome))
        '
        'picb_Log_Finished
        '
        Me.picb_Log_Finished.Location = New System.Drawing.Point(298, 305)
        Me.picb_Log_Finished.Name = "picb_Log_Finished"
        Me.picb_Log_Finished.Size = New System.Drawing.Size(69, 48)
        Me.picb_Log_Finished.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picb_Log_Finished.TabIndex = 27
        Me.picb_Log_Finished.TabStop = False
        '
        'lbl_log_Finished
        '
        Me.lbl_log_Finished.AutoSize = True
        Me.lbl_log_Finished.BackColor = System.Drawing.Color.Transparent
        Me.lbl_log_Finished.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.lbl_log_Finished.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_log_Finished.Location = New System.Drawing.Point(50, 323)
        Me.lbl_log_Finished.Name = "lbl_log_Finished"
        Me.lbl_log_Finished.Size = New System.Drawing.Size(94, 25)
        Me.lbl_log_Finished.TabIndex = 26
        Me.lbl_log_Finished.Text = "Finished"
        '
        'picb_Log_Customization
        '
        Me.picb_Log_Customization.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picb_Log_Customization.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picb_Log_Customization.Location = New System.Drawing.Point(298, 248)
        Me.picb_Log_Customization.Name = "picb_Log_Customization"
        Me.picb_Log_Customization.Size = New System.Drawing.Size(69, 48)
        Me.picb_Log_Customization.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picb_Log_Customization.TabIndex = 25
        Me.picb_Log_Customization.TabStop = False
        '
        'picb_Log_UnAttented
        '
        Me.picb_Log_UnAttented.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picb_Log_UnAttented.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picb_Log_UnAttented.Location = New System.Drawing.Point(298, 191)
        Me.picb_Log_UnAttented.Name = "picb_Log_UnAttented"
        Me.picb_Log_UnAttented.Size = New System.Drawing.Size(69, 48)
        Me.picb_Log_UnAttented.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picb_Log_UnAttented.TabIndex = 24
        Me.picb_Log_UnAttented.TabStop = False
        '
        'picb_Log_Tweaks
        '
        Me.picb_Log_Tweaks.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picb_Log_Tweaks.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picb_Log_Tweaks.Location = New System.Drawing.Point(298, 135)
        Me.picb_Log_Tweaks.Name = "picb_Log_Tweaks"
        Me.picb_Log_Tweaks.Size = New System.Drawing.Size(69, 48)
        Me.picb_Log_Tweaks.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picb_Log_Tweaks.TabIndex = 23
        Me.picb_Log_Tweaks.TabStop = False
        '
        'picb_Log_Components
        '
        Me.picb_Log_Components.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picb_Log_Components.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picb_Log_Components.Location = New System.Drawing.Point(298, 81)
        Me.picb_Log_Components.Name = "picb_Log_Components"
        Me.picb_Log_Components.Size = New System.Drawing.Size(69, 48)
        Me.picb_Log_Components.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picb_Log_Components.TabIndex = 22
        Me.picb_Log_Components.TabStop = False
        '
        'picb_Log_Integration
        '
        Me.picb_Log_Integration.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picb_Log_Integration.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picb_Log_Integration.Location = New System.Drawing.Point(298, 22)
        Me.picb_Log_Integration.Name = "picb_Log_Integration"
        Me.picb_Log_Integration.Size = New System.Drawing.Size(69, 53)
        Me.picb_Log_Integration.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picb_Log_Integration.TabIndex = 21
        Me.picb_Log_Integration.TabStop = False
        '
        'lbl_log_Customization
        '
        Me.lbl_log_Customization.AutoSize = True
        Me.lbl_log_Customization.BackColor = System.Drawing.Color.Transparent
        Me.lbl_log_Customization.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.lbl_log_Customization.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_log_Customization.Location = New System.Drawing.Point(50, 264)
        Me.lbl_log_Customization.Name = "lbl_log_Customization"
        Me.lbl_log_Customization.Size = New System.Drawing.Size(148, 25)
        Me.lbl_log_Customization.TabIndex = 20
        Me.lbl_log_Customization.Text = "Customization"
        '
        'lbl_log_UnAttented
        '
        Me.lbl_log_UnAttented.AutoSize = True
        Me.lbl_log_UnAttented.BackColor = System.Drawing.Color.Transparent
        Me.lbl_log_UnAttented.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.lbl_log_UnAttented.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_log_UnAttented.Location = New System.Drawing.Point(50, 210)
        Me.lbl_log_UnAttented.Name = "lbl_log_UnAttented"
        Me.lbl_log_UnAttented.Size = New System.Drawing.Size(132, 25)
        Me.lbl_log_UnAttented.TabIndex = 19
        Me.lbl_log_UnAttented.Text = "Un-Attended"
        '
        'lbl_log_Tweaks
        '
        Me.lbl_log_Tweaks.AutoSize = True
        Me.lbl_log_Tweaks.BackColor = System.Drawing.Color.Transparent
        Me.lbl_log_Tweaks.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.lbl_log_Tweaks.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_log_Tweaks.Location = New System.Drawing.Point(50, 157)
        Me.lbl_log_Tweaks.Name = "lbl_log_Tweaks"
        Me.lbl_log_Tweaks.Size = New System.Drawing.Size(86, 25)
        Me.lbl_log_Tweaks.TabIndex = 18
        Me.lbl_log_Tweaks.Text = "Tweaks"
        '
        'lbl_log_Components
        '
        Me.lbl_log_Components.AutoSize = True
        Me.lbl_log_Components.BackColor = System.Drawing.Color.Transparent
        Me.lbl_log_Components.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.lbl_log_Components.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_log_Components.Location = New System.Drawing.Point(50, 95)
        Me.lbl_log_Components.Name = "lbl_log_Components"
        Me.lbl_log_Components.Size = New System.Drawing.Size(133, 25)
        Me.lbl_log_Components.TabIndex = 17
        Me.lbl_log_Components.Text = "Components"
        '
        'lbl_log_Integration
        '
        Me.lbl_log_Integration.AutoSize = True
        Me.lbl_log_Integration.BackColor = System.Drawing.Color.Transparent
        Me.lbl_log_Integration.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.lbl_log_Integration.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_log_Integration.Location = New System.Drawing.Point(50, 33)
        Me.lbl_log_Integration.Name = "lbl_log_Integration"
        Me.lbl_log_Integration.Size = New System.Drawing.Size(113, 25)
        Me.lbl_log_Integration.TabIndex = 16
        Me.lbl_log_Integration.Text = "Integration"
        '
        'pb_log_Commit
        '
        Me.pb_log_Commit.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pb_log_Commit.Location = New System.Drawing.Point(52, 440)
        Me.pb_log_Commit.Name = "pb_log_Commit"
        Me.pb_log_Commit.Size = New System.Drawing.Size(466, 23)
        Me.pb_log_Commit.Step = 1
        Me.pb_log_Commit.TabIndex = 28
        '
        'lbl_log_timing
        '
        Me.lbl_log_timing.AutoSize = True
        Me.lbl_log_timing.Location = New System.Drawing.Point(182, 466)
        Me.lbl_log_timing.Name = "lbl_log_timing"
        Me.lbl_log_timing.Size = New System.Drawing.Size(0, 13)
        Me.lbl_log_timing.TabIndex = 15
        '
        'lbl_Log_Percent
        '
        Me.lbl_Log_Percent.AutoSize = True
        Me.lbl_Log_Percent.Location = New System.Drawing.Point(524, 446)
        Me.lbl_Log_Percent.Name = "lbl_Log_Percent"
        Me.lbl_Log_Percent.Size = New System.Drawing.Size(0, 13)
        Me.lbl_Log_Percent.TabIndex = 14
        '
        'btn_log_Commit
        '
        Me.btn_log_Commit.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btn_log_Commit.Location = New System.Drawing.Point(443, 507)
        Me.btn_log_Commit.Name = "btn_log_Commit"
        Me.btn_log_Commit.Size = New System.Drawing.Size(75, 23)
        Me.btn_log_Commit.TabIndex = 0
        Me.btn_log_Commit.Text = "Commit"
        Me.btn_log_Commit.UseVisualStyleBackColor = True
        '
        'tbp_ISOBootable
        '
        Me.tbp_ISOBootable.BackColor = System.Drawing.SystemColors.Window
        Me.tbp_ISOBootable.Controls.Add(Me.btn_iso_finish)
        Me.tbp_ISOBootable.Controls.Add(Me.gb_ISO_USB)
        Me.tbp_ISOBootable.Controls.Add(Me.gb_ISO_split)
        Me.tbp_ISOBootable.Controls.Add(Me.lbl_ISO_des)
        Me.tbp_ISOBootable.Controls.Add(Me.lbl_ISO_Timing)
        Me.tbp_ISOBootable.Controls.Add(Me.gb_ISO_CreateImage)
        Me.tbp_ISOBootable.Controls.Add(Me.pb_iso_burn)
        Me.tbp_ISOBootable.Controls.Add(Me.lbl_ISO_Percentage)
        Me.tbp_ISOBootable.Controls.Add(Me.btn_iso_Option)
        Me.tbp_ISOBootable.Location = New System.Drawing.Point(104, 4)
        Me.tbp_ISOBootable.Name = "tbp_ISOBootable"
        Me.tbp_ISOBootable.Size = New System.Drawing.Size(868, 544)
        Me.tbp_ISOBootable.TabIndex = 8
        Me.tbp_ISOBootable.Text = "ISO-Bootable"
        '
        'btn_iso_finish
        '
        Me.btn_iso_finish.Location = New System.Drawing.Point(780, 510)
        Me.btn_iso_finish.Name = "btn_iso_finish"
        Me.btn_iso_finish.Size = New System.Drawing.Size(75, 23)
        Me.btn_iso_finish.TabIndex = 10
        Me.btn_iso_finish.Text = "Finish"
        Me.btn_iso_finish.UseVisualStyleBackColor = True
        '
        'gb_ISO_USB
        '
        Me.gb_ISO_USB.Controls.Add(Me.lbl_usb_note)
        Me.gb_ISO_USB.Controls.Add(Me.lbl_ISO_USBDevice)
        Me.gb_ISO_USB.Controls.Add(Me.cbo_ISO_USB)
        Me.gb_ISO_USB.Location = New System.Drawing.Point(360, 245)
        Me.gb_ISO_USB.Name = "gb_ISO_USB"
        Me.gb_ISO_USB.Size = New System.Drawing.Size(502, 179)
        Me.gb_ISO_USB.TabIndex = 9
        Me.gb_ISO_USB.TabStop = False
        Me.gb_ISO_USB.Text = "USB bootable"
        '
        'lbl_usb_note
        '
        Me.lbl_usb_note.Location = New System.Drawing.Point(13, 103)
        Me.lbl_usb_note.Name = "lbl_usb_note"
        Me.lbl_usb_note.Size = New System.Drawing.Size(483, 67)
        Me.lbl_usb_note.TabIndex = 2
        Me.lbl_usb_note.Text = "Note:  Your USB drive will be formatted automatically and file system will be cha" & _
            "nged to NTFS."
        '
        'lbl_ISO_USBDevice
        '
        Me.lbl_ISO_USBDevice.AutoSize = True
        Me.lbl_ISO_USBDevice.Location = New System.Drawing.Point(17, 29)
        Me.lbl_ISO_USBDevice.Name = "lbl_ISO_USBDevice"
        Me.lbl_ISO_USBDevice.Size = New System.Drawing.Size(41, 13)
        Me.lbl_ISO_USBDevice.TabIndex = 1
        Me.lbl_ISO_USBDevice.Text = "Device"
        '
        'cbo_ISO_USB
        '
        Me.cbo_ISO_USB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_ISO_USB.Enabled = False
        Me.cbo_ISO_USB.FormattingEnabled = True
        Me.cbo_ISO_USB.Items.AddRange(New Object() {"----select a device----"})
        Me.cbo_ISO_USB.Location = New System.Drawing.Point(16, 54)
        Me.cbo_ISO_USB.Name = "cbo_ISO_USB"
        Me.cbo_ISO_USB.Size = New System.Drawing.Size(315, 21)
        Me.cbo_ISO_USB.TabIndex = 0
        '
        'gb_ISO_split
        '
        Me.gb_ISO_split.Controls.Add(Me.lbl_split_note)
        Me.gb_ISO_split.Controls.Add(Me.chk_ISO_Split)
        Me.gb_ISO_split.Controls.Add(Me.lbl_ISO_MB)
        Me.gb_ISO_split.Controls.Add(Me.NumericUpDown1)
        Me.gb_ISO_split.Controls.Add(Me.lbl_ISO_Size)
        Me.gb_ISO_split.Location = New System.Drawing.Point(10, 244)
        Me.gb_ISO_split.Name = "gb_ISO_split"
        Me.gb_ISO_split.Size = New System.Drawing.Size(331, 180)
        Me.gb_ISO_split.TabIndex = 8
        Me.gb_ISO_split.TabStop = False
        Me.gb_ISO_split.Text = "Split"
        '
        'lbl_split_note
        '
        Me.lbl_split_note.Location = New System.Drawing.Point(12, 133)
        Me.lbl_split_note.Name = "lbl_split_note"
        Me.lbl_split_note.Size = New System.Drawing.Size(313, 39)
        Me.lbl_split_note.TabIndex = 4
        Me.lbl_split_note.Text = "Note: Split the image on more parts if operating system" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " size cannot fit on a si" & _
            "ngle media"
        '
        'chk_ISO_Split
        '
        Me.chk_ISO_Split.AutoSize = True
        Me.chk_ISO_Split.Location = New System.Drawing.Point(15, 46)
        Me.chk_ISO_Split.Name = "chk_ISO_Split"
        Me.chk_ISO_Split.Size = New System.Drawing.Size(77, 17)
        Me.chk_ISO_Split.TabIndex = 3
        Me.chk_ISO_Split.Text = "Split image"
        Me.chk_ISO_Split.UseVisualStyleBackColor = True
        '
        'lbl_ISO_MB
        '
        Me.lbl_ISO_MB.AutoSize = True
        Me.lbl_ISO_MB.Location = New System.Drawing.Point(276, 108)
        Me.lbl_ISO_MB.Name = "lbl_ISO_MB"
        Me.lbl_ISO_MB.Size = New System.Drawing.Size(23, 13)
        Me.lbl_ISO_MB.TabIndex = 2
        Me.lbl_ISO_MB.Text = "MB"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Enabled = False
        Me.NumericUpDown1.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDown1.Location = New System.Drawing.Point(150, 104)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(120, 20)
        Me.NumericUpDown1.TabIndex = 1
        Me.NumericUpDown1.Value = New Decimal(New Integer() {500, 0, 0, 0})
        '
        'lbl_ISO_Size
        '
        Me.lbl_ISO_Size.AutoSize = True
        Me.lbl_ISO_Size.Location = New System.Drawing.Point(12, 104)
        Me.lbl_ISO_Size.Name = "lbl_ISO_Size"
        Me.lbl_ISO_Size.Size = New System.Drawing.Size(79, 13)
        Me.lbl_ISO_Size.TabIndex = 0
        Me.lbl_ISO_Size.Text = "Split image size"
        '
        'lbl_ISO_des
        '
        Me.lbl_ISO_des.AutoSize = True
        Me.lbl_ISO_des.Location = New System.Drawing.Point(11, 450)
        Me.lbl_ISO_des.Name = "lbl_ISO_des"
        Me.lbl_ISO_des.Size = New System.Drawing.Size(0, 13)
        Me.lbl_ISO_des.TabIndex = 7
        Me.lbl_ISO_des.Visible = False
        '
        'lbl_ISO_Timing
        '
        Me.lbl_ISO_Timing.AutoSize = True
        Me.lbl_ISO_Timing.Location = New System.Drawing.Point(355, 497)
        Me.lbl_ISO_Timing.Name = "lbl_ISO_Timing"
        Me.lbl_ISO_Timing.Size = New System.Drawing.Size(0, 13)
        Me.lbl_ISO_Timing.TabIndex = 5
        Me.lbl_ISO_Timing.Visible = False
        '
        'gb_ISO_CreateImage
        '
        Me.gb_ISO_CreateImage.Controls.Add(Me.lbl_ISO_image)
        Me.gb_ISO_CreateImage.Controls.Add(Me.btn_ISO_Select_Image)
        Me.gb_ISO_CreateImage.Controls.Add(Me.chk_ISO_oc)
        Me.gb_ISO_CreateImage.Controls.Add(Me.chk_ISO_Eject)
        Me.gb_ISO_CreateImage.Controls.Add(Me.chk_ISO_Quick)
        Me.gb_ISO_CreateImage.Controls.Add(Me.txt_ISO_Media)
        Me.gb_ISO_CreateImage.Controls.Add(Me.cbo_ISO_Speed)
        Me.gb_ISO_CreateImage.Controls.Add(Me.lbl_ISO_Media)
        Me.gb_ISO_CreateImage.Controls.Add(Me.lbl_ISO_Burnspeed)
        Me.gb_ISO_CreateImage.Controls.Add(Me.lbl_ISO_CDDevice)
        Me.gb_ISO_CreateImage.Controls.Add(Me.cbo_ISO_Device)
        Me.gb_ISO_CreateImage.Controls.Add(Me.txt_iso_VolumeName)
        Me.gb_ISO_CreateImage.Controls.Add(Me.lbl_iso_VolumeName)
        Me.gb_ISO_CreateImage.Controls.Add(Me.lbl_iso_Mode)
        Me.gb_ISO_CreateImage.Controls.Add(Me.cbo_iso_Browse)
        Me.gb_ISO_CreateImage.Location = New System.Drawing.Point(3, 2)
        Me.gb_ISO_CreateImage.Name = "gb_ISO_CreateImage"
        Me.gb_ISO_CreateImage.Size = New System.Drawing.Size(859, 220)
        Me.gb_ISO_CreateImage.TabIndex = 3
        Me.gb_ISO_CreateImage.TabStop = False
        Me.gb_ISO_CreateImage.Text = "Create image"
        '
        'lbl_ISO_image
        '
        Me.lbl_ISO_image.AutoSize = True
        Me.lbl_ISO_image.Enabled = False
        Me.lbl_ISO_image.Location = New System.Drawing.Point(169, 90)
        Me.lbl_ISO_image.Name = "lbl_ISO_image"
        Me.lbl_ISO_image.Size = New System.Drawing.Size(56, 13)
        Me.lbl_ISO_image.TabIndex = 18
        Me.lbl_ISO_image.Text = "Image: {0}"
        '
        'btn_ISO_Select_Image
        '
        Me.btn_ISO_Select_Image.Enabled = False
        Me.btn_ISO_Select_Image.Location = New System.Drawing.Point(22, 85)
        Me.btn_ISO_Select_Image.Name = "btn_ISO_Select_Image"
        Me.btn_ISO_Select_Image.Size = New System.Drawing.Size(92, 23)
        Me.btn_ISO_Select_Image.TabIndex = 17
        Me.btn_ISO_Select_Image.Text = "Select image.."
        Me.btn_ISO_Select_Image.UseVisualStyleBackColor = True
        '
        'chk_ISO_oc
        '
        Me.chk_ISO_oc.Appearance = System.Windows.Forms.Appearance.Button
        Me.chk_ISO_oc.AutoSize = True
        Me.chk_ISO_oc.Location = New System.Drawing.Point(693, 12)
        Me.chk_ISO_oc.Name = "chk_ISO_oc"
        Me.chk_ISO_oc.Size = New System.Drawing.Size(117, 23)
        Me.chk_ISO_oc.TabIndex = 16
        Me.chk_ISO_oc.Text = "Close CD/DVD Drive"
        Me.chk_ISO_oc.UseVisualStyleBackColor = True
        '
        'chk_ISO_Eject
        '
        Me.chk_ISO_Eject.AutoSize = True
        Me.chk_ISO_Eject.Enabled = False
        Me.chk_ISO_Eject.Location = New System.Drawing.Point(172, 122)
        Me.chk_ISO_Eject.Name = "chk_ISO_Eject"
        Me.chk_ISO_Eject.Size = New System.Drawing.Size(98, 17)
        Me.chk_ISO_Eject.TabIndex = 15
        Me.chk_ISO_Eject.Text = "Eject after burn"
        Me.chk_ISO_Eject.UseVisualStyleBackColor = True
        '
        'chk_ISO_Quick
        '
        Me.chk_ISO_Quick.AutoSize = True
        Me.chk_ISO_Quick.Enabled = False
        Me.chk_ISO_Quick.Location = New System.Drawing.Point(22, 122)
        Me.chk_ISO_Quick.Name = "chk_ISO_Quick"
        Me.chk_ISO_Quick.Size = New System.Drawing.Size(83, 17)
        Me.chk_ISO_Quick.TabIndex = 14
        Me.chk_ISO_Quick.Text = "Quick erase"
        Me.chk_ISO_Quick.UseVisualStyleBackColor = True
        '
        'txt_ISO_Media
        '
        Me.txt_ISO_Media.Location = New System.Drawing.Point(487, 181)
        Me.txt_ISO_Media.Name = "txt_ISO_Media"
        Me.txt_ISO_Media.ReadOnly = True
        Me.txt_ISO_Media.Size = New System.Drawing.Size(332, 20)
        Me.txt_ISO_Media.TabIndex = 13
        '
        'cbo_ISO_Speed
        '
        Me.cbo_ISO_Speed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_ISO_Speed.Enabled = False
        Me.cbo_ISO_Speed.FormattingEnabled = True
        Me.cbo_ISO_Speed.Location = New System.Drawing.Point(356, 178)
        Me.cbo_ISO_Speed.Name = "cbo_ISO_Speed"
        Me.cbo_ISO_Speed.Size = New System.Drawing.Size(91, 21)
        Me.cbo_ISO_Speed.TabIndex = 12
        '
        'lbl_ISO_Media
        '
        Me.lbl_ISO_Media.AutoSize = True
        Me.lbl_ISO_Media.Location = New System.Drawing.Point(482, 151)
        Me.lbl_ISO_Media.Name = "lbl_ISO_Media"
        Me.lbl_ISO_Media.Size = New System.Drawing.Size(36, 13)
        Me.lbl_ISO_Media.TabIndex = 11
        Me.lbl_ISO_Media.Text = "Media"
        '
        'lbl_ISO_Burnspeed
        '
        Me.lbl_ISO_Burnspeed.AutoSize = True
        Me.lbl_ISO_Burnspeed.Location = New System.Drawing.Point(354, 151)
        Me.lbl_ISO_Burnspeed.Name = "lbl_ISO_Burnspeed"
        Me.lbl_ISO_Burnspeed.Size = New System.Drawing.Size(61, 13)
        Me.lbl_ISO_Burnspeed.TabIndex = 10
        Me.lbl_ISO_Burnspeed.Text = "Burn speed"
        '
        'lbl_ISO_CDDevice
        '
        Me.lbl_ISO_CDDevice.AutoSize = True
        Me.lbl_ISO_CDDevice.Location = New System.Drawing.Point(353, 22)
        Me.lbl_ISO_CDDevice.Name = "lbl_ISO_CDDevice"
        Me.lbl_ISO_CDDevice.Size = New System.Drawing.Size(41, 13)
        Me.lbl_ISO_CDDevice.TabIndex = 9
        Me.lbl_ISO_CDDevice.Text = "Device"
        '
        'cbo_ISO_Device
        '
        Me.cbo_ISO_Device.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_ISO_Device.Enabled = False
        Me.cbo_ISO_Device.FormattingEnabled = True
        Me.cbo_ISO_Device.Location = New System.Drawing.Point(356, 48)
        Me.cbo_ISO_Device.Name = "cbo_ISO_Device"
        Me.cbo_ISO_Device.Size = New System.Drawing.Size(463, 21)
        Me.cbo_ISO_Device.TabIndex = 8
        '
        'txt_iso_VolumeName
        '
        Me.txt_iso_VolumeName.Enabled = False
        Me.txt_iso_VolumeName.Location = New System.Drawing.Point(22, 179)
        Me.txt_iso_VolumeName.Name = "txt_iso_VolumeName"
        Me.txt_iso_VolumeName.Size = New System.Drawing.Size(190, 20)
        Me.txt_iso_VolumeName.TabIndex = 7
        Me.txt_iso_VolumeName.Text = "Windows7"
        '
        'lbl_iso_VolumeName
        '
        Me.lbl_iso_VolumeName.AutoSize = True
        Me.lbl_iso_VolumeName.Location = New System.Drawing.Point(19, 151)
        Me.lbl_iso_VolumeName.Name = "lbl_iso_VolumeName"
        Me.lbl_iso_VolumeName.Size = New System.Drawing.Size(71, 13)
        Me.lbl_iso_VolumeName.TabIndex = 6
        Me.lbl_iso_VolumeName.Text = "Volume name"
        '
        'lbl_iso_Mode
        '
        Me.lbl_iso_Mode.AutoSize = True
        Me.lbl_iso_Mode.Location = New System.Drawing.Point(19, 22)
        Me.lbl_iso_Mode.Name = "lbl_iso_Mode"
        Me.lbl_iso_Mode.Size = New System.Drawing.Size(34, 13)
        Me.lbl_iso_Mode.TabIndex = 5
        Me.lbl_iso_Mode.Text = "Mode"
        '
        'cbo_iso_Browse
        '
        Me.cbo_iso_Browse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_iso_Browse.FormattingEnabled = True
        Me.cbo_iso_Browse.Items.AddRange(New Object() {"----Select a mode----", "Direct Burn", "Create Image", "Burn Image", "Erase RW", "USB Bootable"})
        Me.cbo_iso_Browse.Location = New System.Drawing.Point(22, 48)
        Me.cbo_iso_Browse.Name = "cbo_iso_Browse"
        Me.cbo_iso_Browse.Size = New System.Drawing.Size(190, 21)
        Me.cbo_iso_Browse.TabIndex = 4
        '
        'pb_iso_burn
        '
        Me.pb_iso_burn.Location = New System.Drawing.Point(10, 467)
        Me.pb_iso_burn.Name = "pb_iso_burn"
        Me.pb_iso_burn.Size = New System.Drawing.Size(727, 23)
        Me.pb_iso_burn.Step = 1
        Me.pb_iso_burn.TabIndex = 4
        '
        'lbl_ISO_Percentage
        '
        Me.lbl_ISO_Percentage.AutoSize = True
        Me.lbl_ISO_Percentage.Location = New System.Drawing.Point(743, 471)
        Me.lbl_ISO_Percentage.Name = "lbl_ISO_Percentage"
        Me.lbl_ISO_Percentage.Size = New System.Drawing.Size(0, 13)
        Me.lbl_ISO_Percentage.TabIndex = 6
        Me.lbl_ISO_Percentage.Visible = False
        '
        'btn_iso_Option
        '
        Me.btn_iso_Option.Enabled = False
        Me.btn_iso_Option.Location = New System.Drawing.Point(780, 466)
        Me.btn_iso_Option.Name = "btn_iso_Option"
        Me.btn_iso_Option.Size = New System.Drawing.Size(75, 23)
        Me.btn_iso_Option.TabIndex = 0
        Me.btn_iso_Option.Text = "Make ISO"
        Me.btn_iso_Option.UseVisualStyleBackColor = True
        '
        'TbP_About
        '
        Me.TbP_About.BackColor = System.Drawing.SystemColors.Window
        Me.TbP_About.Controls.Add(Me.rtxt_about_details)
        Me.TbP_About.Controls.Add(Me.btn_about_help)
        Me.TbP_About.Controls.Add(Me.btn_about_contactus)
        Me.TbP_About.Location = New System.Drawing.Point(4, 24)
        Me.TbP_About.Name = "TbP_About"
        Me.TbP_About.Size = New System.Drawing.Size(972, 543)
        Me.TbP_About.TabIndex = 2
        Me.TbP_About.Text = "About"
        Me.TbP_About.UseVisualStyleBackColor = True
        '
        'rtxt_about_details
        '
        Me.rtxt_about_details.Location = New System.Drawing.Point(132, 23)
        Me.rtxt_about_details.Name = "rtxt_about_details"
        Me.rtxt_about_details.Size = New System.Drawing.Size(827, 494)
        Me.rtxt_about_details.TabIndex = 2
        Me.rtxt_about_details.Text = ""
        '
        'btn_about_help
        '
        Me.btn_about_help.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_about_help.Location = New System.Drawing.Point(15, 210)
        Me.btn_about_help.Name = "btn_about_help"
        Me.btn_about_help.Size = New System.Drawing.Size(100, 90)
        Me.btn_about_help.TabIndex = 1
        Me.btn_about_help.Text = "Help"
        Me.btn_about_help.UseVisualStyleBackColor = True
        '
        'btn_about_contactus
        '
        Me.btn_about_contactus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_about_contactus.Location = New System.Drawing.Point(15, 23)
        Me.btn_about_contactus.Name = "btn_about_contactus"
        Me.btn_about_contactus.Size = New System.Drawing.Size(100, 90)
        Me.btn_about_contactus.TabIndex = 0
        Me.btn_about_contactus.Text = "Contact us"
        Me.btn_about_contactus.UseVisualStyleBackColor = True
        '
        'cms_Gadgets
        '
        Me.cms_Gadgets.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmi_Default_1, Me.tsmi_Default_2, Me.tsmi_Default_3, Me.tsmi_Default_4, Me.tsmi_Default_5})
        Me.cms_Gadgets.Name = "ContextMenuStrip1"
        Me.cms_Gadgets.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.cms_Gadgets.ShowCheckMargin = True
        Me.cms_Gadgets.ShowImageMargin = False
        Me.cms_Gadgets.Size = New System.Drawing.Size(157, 114)
        '
        'tsmi_Default_1
        '
        Me.tsmi_Default_1.Name = "tsmi_Default_1"
        Me.tsmi_Default_1.Size = New System.Drawing.Size(156, 22)
        Me.tsmi_Default_1.Text = "Set As Default 1"
        '
        'tsmi_Default_2
        '
        Me.tsmi_Default_2.Name = "tsmi_Default_2"
        Me.tsmi_Default_2.Size = New System.Drawing.Size(156, 22)
        Me.tsmi_Default_2.Text = "Set As Default 2"
        '
        'tsmi_Default_3
        '
        Me.tsmi_Default_3.Name = "tsmi_Default_3"
        Me.tsmi_Default_3.Size = New System.Drawing.Size(156, 22)
        Me.tsmi_Default_3.Text = "Set As Default 3"
        '
        'tsmi_Default_4
        '
        Me.tsmi_Default_4.Name = "tsmi_Default_4"
        Me.tsmi_Default_4.Size = New System.Drawing.Size(156, 22)
        Me.tsmi_Default_4.Text = "Set As Default 4"
        '
        'tsmi_Default_5
        '
        Me.tsmi_Default_5.Name = "tsmi_Default_5"
        Me.tsmi_Default_5.Size = New System.Drawing.Size(156, 22)
        Me.tsmi_Default_5.Text = "Set As Default 5"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'bgw_Imapi_Write
        '
        Me.bgw_Imapi_Write.WorkerReportsProgress = True
        Me.bgw_Imapi_Write.WorkerSupportsCancellation = True
        '
        'bgw_Imapi2_Erase
        '
        Me.bgw_Imapi2_Erase.WorkerReportsProgress = True
        Me.bgw_Imapi2_Erase.WorkerSupportsCancellation = True
        '
        'bgw_Mount
        '
        Me.bgw_Mount.WorkerReportsProgress = True
        '
        'bgw_OptimizeBoot
        '
        Me.bgw_OptimizeBoot.WorkerReportsProgress = True
        '
        'bgw_Deletion
        '
        Me.bgw_Deletion.WorkerReportsProgress = True
        '
        'cms_Driver
        '
        Me.cms_Driver.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BootImageToolStripMenuItem, Me.InstallImageToolStripMenuItem, Me.ClearToolStripMenuItem})
        Me.cms_Driver.Name = "cms_Driver"
        Me.cms_Driver.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.cms_Driver.ShowCheckMargin = True
        Me.cms_Driver.ShowImageMargin = False
        Me.cms_Driver.Size = New System.Drawing.Size(142, 70)
        '
        'BootImageToolStripMenuItem
        '
        Me.BootImageToolStripMenuItem.Name = "BootImageToolStripMenuItem"
        Me.BootImageToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.BootImageToolStripMenuItem.Text = "Boot Image"
        '
        'InstallImageToolStripMenuItem
        '
        Me.InstallImageToolStripMenuItem.Name = "InstallImageToolStripMenuItem"
        Me.InstallImageToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.InstallImageToolStripMenuItem.Text = "Install image"
        '
        'ClearToolStripMenuItem
        '
        Me.ClearToolStripMenuItem.Name = "ClearToolStripMenuItem"
        Me.ClearToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.ClearToolStripMenuItem.Text = "Clear"
        '
        'NormeBexHome
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(975, 565)
        Me.Controls.Add(Me.tbc_Main)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "NormeBexHome"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "RT Seven Lite"
        Me.tbc_Main.ResumeLayout(False)
        Me.TbP_RTSevenLite.ResumeLayout(False)
        Me.tbc_NormeBex.ResumeLayout(False)
        Me.tbp_Home.ResumeLayout(False)
        Me.tbp_Home.PerformLayout()
        Me.gb_Home_session.ResumeLayout(False)
        Me.gb_Home_session.PerformLayout()
        CType(Me.pic_home, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_home_settings.ResumeLayout(False)
        Me.gb_home_settings.PerformLayout()
        Me.tbp_Task.ResumeLayout(False)
        CType(Me.pic_task, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grb_Select.ResumeLayout(False)
        Me.grb_Select.PerformLayout()
        CType(Me.pic_task_refresh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbp_Integration.ResumeLayout(False)
        Me.tbc_Integration.ResumeLayout(False)
        Me.tbp_Update.ResumeLayout(False)
        Me.grb_NewUpdate.ResumeLayout(False)
        Me.tbp_Driver.ResumeLayout(False)
        Me.grb_NewDriverUpdate.ResumeLayout(False)
        Me.grb_NewDriverUpdate.PerformLayout()
        Me.tbp_Language.ResumeLayout(False)
        Me.grb_Language.ResumeLayout(False)
        Me.grb_Language.PerformLayout()
        Me.tbp_Application.ResumeLayout(False)
        Me.tbp_Application.PerformLayout()
        Me.gb_Application_installationMode.ResumeLayout(False)
        Me.gb_Application_installationMode.PerformLayout()
        CType(Me.pic_App_inst, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbp_FeaturesRemoval.ResumeLayout(False)
        Me.tbp_FeaturesRemoval.PerformLayout()
        Me.tbp_Tweaks.ResumeLayout(False)
        Me.tbc_Tweaks.ResumeLayout(False)
        Me.tp_ControlPanel.ResumeLayout(False)
        Me.tp_Desktop.ResumeLayout(False)
        Me.tp_Explorer.ResumeLayout(False)
        Me.tp_Security.ResumeLayout(False)
        Me.tp_Security.PerformLayout()
        Me.tp_Services.ResumeLayout(False)
        Me.tp_Services.PerformLayout()
        Me.tp_System.ResumeLayout(False)
        Me.tp_VisualEffects.ResumeLayout(False)
        Me.tp_InternetExplorer.ResumeLayout(False)
        Me.tp_MediaCenter.ResumeLayout(False)
        Me.tp_CustomReg.ResumeLayout(False)
        Me.tp_CustomReg.PerformLayout()
        Me.tbp_Unattended.ResumeLayout(False)
        Me.tbc_UnAttended.ResumeLayout(False)
        Me.tp_General.ResumeLayout(False)
        Me.gb_general_AutoLogon.ResumeLayout(False)
        Me.gb_general_AutoLogon.PerformLayout()
        CType(Me.nd_General_logonCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_General_ComputerName.ResumeLayout(False)
        Me.gb_General_ComputerName.PerformLayout()
        Me.gb_General_Display.ResumeLayout(False)
        Me.gb_General_Display.PerformLayout()
        Me.gb_General_OEMInformation.ResumeLayout(False)
        Me.gb_General_OEMInformation.PerformLayout()
        CType(Me.pic_general_Logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_General_UserData.ResumeLayout(False)
        Me.gb_General_UserData.PerformLayout()
        Me.tp_OOBE.ResumeLayout(False)
        Me.gr_OOBE.ResumeLayout(False)
        Me.gr_OOBE.PerformLayout()
        Me.tp_Region.ResumeLayout(False)
        Me.tp_Region.PerformLayout()
        Me.grb_Regional.ResumeLayout(False)
        Me.grb_Regional.PerformLayout()
        Me.tb_Custombat.ResumeLayout(False)
        Me.tb_Custombat.PerformLayout()
        Me.tp_HDD_config.ResumeLayout(False)
        Me.gb_HDD_Config.ResumeLayout(False)
        Me.gb_HDD_Config.PerformLayout()
        CType(Me.pic_HDD_refresh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbp_Customization.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tp_ScreenSaver.ResumeLayout(False)
        Me.tp_ScreenSaver.PerformLayout()
        Me.tp_Themes.ResumeLayout(False)
        Me.tp_Themes.PerformLayout()
        CType(Me.picb_Themes_Preview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tp_WallPaper.ResumeLayout(False)
        Me.tp_WallPaper.PerformLayout()
        CType(Me.picb_wallpaper_position, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picb_WallPaper, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tp_LogonScreen.ResumeLayout(False)
        Me.gb_logonscreen_icon.ResumeLayout(False)
        Me.gb_logonscreen_icon.PerformLayout()
        Me.gb_LogonScreen.ResumeLayout(False)
        Me.gb_LogonScreen.PerformLayout()
        CType(Me.picb_LogonScreen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tp_Gadgets.ResumeLayout(False)
        Me.tp_Gadgets.PerformLayout()
        CType(Me.pic_Gadgets_refresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picb_Gadgets_Preview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tp_Documents.ResumeLayout(False)
        Me.tp_Documents.PerformLayout()
        Me.tp_SampleMusics.ResumeLayout(False)
        Me.tp_SampleMusics.PerformLayout()
        Me.tb_Mediasounds.ResumeLayout(False)
        Me.tp_MoreOptions.ResumeLayout(False)
        Me.gb_More_startmenuORB.ResumeLayout(False)
        Me.gb_More_startmenuORB.PerformLayout()
        Me.gpb_Icon.ResumeLayout(False)
        Me.gpb_Icon.PerformLayout()
        Me.gb_more_mediacenter.ResumeLayout(False)
        Me.gb_more_mediacenter.PerformLayout()
        Me.gb_more_explorer.ResumeLayout(False)
        Me.gb_more_explorer.PerformLayout()
        Me.gb_more_mediaplayer.ResumeLayout(False)
        Me.gb_more_mediaplayer.PerformLayout()
        Me.gb_more_setup.ResumeLayout(False)
        Me.gb_more_setup.PerformLayout()
        CType(Me.pic_more_bmp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_more_temp.ResumeLayout(False)
        Me.gb_more_temp.PerformLayout()
        Me.tbp_Log.ResumeLayout(False)
        Me.tbp_Log.PerformLayout()
        Me.gb_log_RTdes.ResumeLayout(False)
        Me.gb_log_OSdes.ResumeLayout(False)
        Me.gb_log_imageupdating.ResumeLayout(False)
        Me.gb_log_imageupdating.PerformLayout()
        CType(Me.picb_log_processingimage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picb_Log_Finished, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picb_Log_Customization, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picb_Log_UnAttented, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picb_Log_Tweaks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picb_Log_Components, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picb_Log_Integration, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbp_ISOBootable.ResumeLayout(False)
        Me.tbp_ISOBootable.PerformLayout()
        Me.gb_ISO_USB.ResumeLayout(False)
        Me.gb_ISO_USB.PerformLayout()
        Me.gb_ISO_split.ResumeLayout(False)
        Me.gb_ISO_split.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_ISO_CreateImage.ResumeLayout(False)
        Me.gb_ISO_CreateImage.PerformLayout()
        Me.TbP_About.ResumeLayout(False)
        Me.cms_Gadgets.ResumeLayout(False)
        Me.cms_Driver.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
