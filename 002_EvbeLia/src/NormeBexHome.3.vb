Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Me.lbl_General_Model.Location = New System.Drawing.Point(22, 144)
        Me.lbl_General_Model.Name = "lbl_General_Model"
        Me.lbl_General_Model.Size = New System.Drawing.Size(36, 13)
        Me.lbl_General_Model.TabIndex = 4
        Me.lbl_General_Model.Text = "Model"
        '
        'lbl_General_SupportURL
        '
        Me.lbl_General_SupportURL.AutoSize = True
        Me.lbl_General_SupportURL.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_General_SupportURL.Location = New System.Drawing.Point(20, 112)
        Me.lbl_General_SupportURL.Name = "lbl_General_SupportURL"
        Me.lbl_General_SupportURL.Size = New System.Drawing.Size(69, 13)
        Me.lbl_General_SupportURL.TabIndex = 3
        Me.lbl_General_SupportURL.Text = "Support URL"
        '
        'lbl_General_SupportsPhone
        '
        Me.lbl_General_SupportsPhone.AutoSize = True
        Me.lbl_General_SupportsPhone.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_General_SupportsPhone.Location = New System.Drawing.Point(20, 81)
        Me.lbl_General_SupportsPhone.Name = "lbl_General_SupportsPhone"
        Me.lbl_General_SupportsPhone.Size = New System.Drawing.Size(77, 13)
        Me.lbl_General_SupportsPhone.TabIndex = 2
        Me.lbl_General_SupportsPhone.Text = "Support phone"
        '
        'lbl_General_SupportsHour
        '
        Me.lbl_General_SupportsHour.AutoSize = True
        Me.lbl_General_SupportsHour.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_General_SupportsHour.Location = New System.Drawing.Point(20, 53)
        Me.lbl_General_SupportsHour.Name = "lbl_General_SupportsHour"
        Me.lbl_General_SupportsHour.Size = New System.Drawing.Size(73, 13)
        Me.lbl_General_SupportsHour.TabIndex = 1
        Me.lbl_General_SupportsHour.Text = "Support hours"
        '
        'lbl_General_Manufacturer
        '
        Me.lbl_General_Manufacturer.AutoSize = True
        Me.lbl_General_Manufacturer.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_General_Manufacturer.Location = New System.Drawing.Point(20, 21)
        Me.lbl_General_Manufacturer.Name = "lbl_General_Manufacturer"
        Me.lbl_General_Manufacturer.Size = New System.Drawing.Size(70, 13)
        Me.lbl_General_Manufacturer.TabIndex = 0
        Me.lbl_General_Manufacturer.Text = "Manufacturer"
        '
        'gb_General_UserData
        '
        Me.gb_General_UserData.BackColor = System.Drawing.SystemColors.Window
        Me.gb_General_UserData.Controls.Add(Me.chk_General_ECVN)
        Me.gb_General_UserData.Controls.Add(Me.cbo_General_SetupLanguage)
        Me.gb_General_UserData.Controls.Add(Me.lbl_General_SetupLanguage)
        Me.gb_General_UserData.Controls.Add(Me.txt_General_Split6)
        Me.gb_General_UserData.Controls.Add(Me.txt_General_Split5)
        Me.gb_General_UserData.Controls.Add(Me.txt_General_Split4)
        Me.gb_General_UserData.Controls.Add(Me.txt_General_Split3)
        Me.gb_General_UserData.Controls.Add(Me.txt_General_Split2)
        Me.gb_General_UserData.Controls.Add(Me.txt_General_Split1)
        Me.gb_General_UserData.Controls.Add(Me.chk_General_AEULA)
        Me.gb_General_UserData.Controls.Add(Me.chk_General_SPK)
        Me.gb_General_UserData.Controls.Add(Me.chk_General_SAA)
        Me.gb_General_UserData.Controls.Add(Me.lbl_General_PK)
        Me.gb_General_UserData.Location = New System.Drawing.Point(23, 1)
        Me.gb_General_UserData.Name = "gb_General_UserData"
        Me.gb_General_UserData.Size = New System.Drawing.Size(414, 225)
        Me.gb_General_UserData.TabIndex = 0
        Me.gb_General_UserData.TabStop = False
        Me.gb_General_UserData.Text = "User data"
        '
        'chk_General_ECVN
        '
        Me.chk_General_ECVN.AutoSize = True
        Me.chk_General_ECVN.Location = New System.Drawing.Point(6, 164)
        Me.chk_General_ECVN.Name = "chk_General_ECVN"
        Me.chk_General_ECVN.Size = New System.Drawing.Size(156, 17)
        Me.chk_General_ECVN.TabIndex = 9
        Me.chk_General_ECVN.Text = "Select this version on install"
        Me.chk_General_ECVN.UseVisualStyleBackColor = True
        '
        'cbo_General_SetupLanguage
        '
        Me.cbo_General_SetupLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_General_SetupLanguage.FormattingEnabled = True
        Me.cbo_General_SetupLanguage.Location = New System.Drawing.Point(134, 192)
        Me.cbo_General_SetupLanguage.Name = "cbo_General_SetupLanguage"
        Me.cbo_General_SetupLanguage.Size = New System.Drawing.Size(247, 21)
        Me.cbo_General_SetupLanguage.TabIndex = 10
        '
        'lbl_General_SetupLanguage
        '
        Me.lbl_General_SetupLanguage.AutoSize = True
        Me.lbl_General_SetupLanguage.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_General_SetupLanguage.Location = New System.Drawing.Point(7, 195)
        Me.lbl_General_SetupLanguage.Name = "lbl_General_SetupLanguage"
        Me.lbl_General_SetupLanguage.Size = New System.Drawing.Size(82, 13)
        Me.lbl_General_SetupLanguage.TabIndex = 14
        Me.lbl_General_SetupLanguage.Text = "Setup language"
        '
        'txt_General_Split6
        '
        Me.txt_General_Split6.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_General_Split6.Location = New System.Drawing.Point(51, 45)
        Me.txt_General_Split6.Name = "txt_General_Split6"
        Me.txt_General_Split6.Size = New System.Drawing.Size(61, 20)
        Me.txt_General_Split6.TabIndex = 13
        Me.txt_General_Split6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_General_Split5
        '
        Me.txt_General_Split5.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_General_Split5.Location = New System.Drawing.Point(319, 45)
        Me.txt_General_Split5.MaxLength = 5
        Me.txt_General_Split5.Name = "txt_General_Split5"
        Me.txt_General_Split5.Size = New System.Drawing.Size(61, 20)
        Me.txt_General_Split5.TabIndex = 5
        Me.txt_General_Split5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_General_Split4
        '
        Me.txt_General_Split4.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_General_Split4.Location = New System.Drawing.Point(252, 45)
        Me.txt_General_Split4.MaxLength = 5
        Me.txt_General_Split4.Name = "txt_General_Split4"
        Me.txt_General_Split4.Size = New System.Drawing.Size(61, 20)
        Me.txt_General_Split4.TabIndex = 4
        Me.txt_General_Split4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_General_Split3
        '
        Me.txt_General_Split3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_General_Split3.Location = New System.Drawing.Point(185, 45)
        Me.txt_General_Split3.MaxLength = 5
        Me.txt_General_Split3.Name = "txt_General_Split3"
        Me.txt_General_Split3.Size = New System.Drawing.Size(61, 20)
        Me.txt_General_Split3.TabIndex = 3
        Me.txt_General_Split3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_General_Split2
        '
        Me.txt_General_Split2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_General_Split2.Location = New System.Drawing.Point(118, 45)
        Me.txt_General_Split2.MaxLength = 5
        Me.txt_General_Split2.Name = "txt_General_Split2"
        Me.txt_General_Split2.Size = New System.Drawing.Size(61, 20)
        Me.txt_General_Split2.TabIndex = 2
        Me.txt_General_Split2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_General_Split1
        '
        Me.txt_General_Split1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_General_Split1.Location = New System.Drawing.Point(51, 45)
        Me.txt_General_Split1.MaxLength = 5
        Me.txt_General_Split1.Name = "txt_General_Split1"
        Me.txt_General_Split1.Size = New System.Drawing.Size(61, 20)
        Me.txt_General_Split1.TabIndex = 0
        Me.txt_General_Split1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chk_General_AEULA
        '
        Me.chk_General_AEULA.AutoSize = True
        Me.chk_General_AEULA.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chk_General_AEULA.Location = New System.Drawing.Point(6, 131)
        Me.chk_General_AEULA.Name = "chk_General_AEULA"
        Me.chk_General_AEULA.Size = New System.Drawing.Size(91, 17)
        Me.chk_General_AEULA.TabIndex = 8
        Me.chk_General_AEULA.Text = "Accept EULA"
        Me.chk_General_AEULA.UseVisualStyleBackColor = True
        '
        'chk_General_SPK
        '
        Me.chk_General_SPK.AutoSize = True
        Me.chk_General_SPK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chk_General_SPK.Location = New System.Drawing.Point(6, 73)
        Me.chk_General_SPK.Name = "chk_General_SPK"
        Me.chk_General_SPK.Size = New System.Drawing.Size(106, 17)
        Me.chk_General_SPK.TabIndex = 6
        Me.chk_General_SPK.Text = "Skip product key"
        Me.chk_General_SPK.UseVisualStyleBackColor = True
        '
        'chk_General_SAA
        '
        Me.chk_General_SAA.AutoSize = True
        Me.chk_General_SAA.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chk_General_SAA.Location = New System.Drawing.Point(6, 103)
        Me.chk_General_SAA.Name = "chk_General_SAA"
        Me.chk_General_SAA.Size = New System.Drawing.Size(120, 17)
        Me.chk_General_SAA.TabIndex = 7
        Me.chk_General_SAA.Text = "Skip auto activation"
        Me.chk_General_SAA.UseVisualStyleBackColor = True
        '
        'lbl_General_PK
        '
        Me.lbl_General_PK.AutoSize = True
        Me.lbl_General_PK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_General_PK.Location = New System.Drawing.Point(6, 20)
        Me.lbl_General_PK.Name = "lbl_General_PK"
        Me.lbl_General_PK.Size = New System.Drawing.Size(64, 13)
        Me.lbl_General_PK.TabIndex = 0
        Me.lbl_General_PK.Text = "Product key"
        '
        'tp_OOBE
        '
        Me.tp_OOBE.BackColor = System.Drawing.SystemColors.Window
        Me.tp_OOBE.Controls.Add(Me.gr_OOBE)
        Me.tp_OOBE.Location = New System.Drawing.Point(4, 22)
        Me.tp_OOBE.Name = "tp_OOBE"
        Me.tp_OOBE.Size = New System.Drawing.Size(864, 474)
        Me.tp_OOBE.TabIndex = 3
        Me.tp_OOBE.Text = "OOBE"
        Me.tp_OOBE.UseVisualStyleBackColor = True
        '
        'gr_OOBE
        '
        Me.gr_OOBE.BackColor = System.Drawing.SystemColors.Window
        Me.gr_OOBE.Controls.Add(Me.chk_OOBE_DisableAutoDaylightTimeSet)
        Me.gr_OOBE.Controls.Add(Me.lbl_OOBE_PYPC)
        Me.gr_OOBE.Controls.Add(Me.chk_OOBE_SkipUserOOBE)
        Me.gr_OOBE.Controls.Add(Me.lbl_OOBE_NL)
        Me.gr_OOBE.Controls.Add(Me.chk_OOBE_SkipMachineOOBE)
        Me.gr_OOBE.Controls.Add(Me.cbo_OOBE_NL)
        Me.gr_OOBE.Controls.Add(Me.chk_OOBE_HideWirelessSetupInOOBE)
        Me.gr_OOBE.Controls.Add(Me.cbo_OOBE_PYPC)
        Me.gr_OOBE.Controls.Add(Me.chk_OOBE_HideEULAPage)
        Me.gr_OOBE.Location = New System.Drawing.Point(47, 34)
        Me.gr_OOBE.Name = "gr_OOBE"
        Me.gr_OOBE.Size = New System.Drawing.Size(474, 354)
        Me.gr_OOBE.TabIndex = 8
        Me.gr_OOBE.TabStop = False
        Me.gr_OOBE.Text = "OOBE"
        '
        'chk_OOBE_DisableAutoDaylightTimeSet
        '
        Me.chk_OOBE_DisableAutoDaylightTimeSet.AutoSize = True
        Me.chk_OOBE_DisableAutoDaylightTimeSet.Location = New System.Drawing.Point(221, 146)
        Me.chk_OOBE_DisableAutoDaylightTimeSet.Name = "chk_OOBE_DisableAutoDaylightTimeSet"
        Me.chk_OOBE_DisableAutoDaylightTimeSet.Size = New System.Drawing.Size(160, 17)
        Me.chk_OOBE_DisableAutoDaylightTimeSet.TabIndex = 6
        Me.chk_OOBE_DisableAutoDaylightTimeSet.Text = "Disable auto daylight timeset"
        Me.chk_OOBE_DisableAutoDaylightTimeSet.UseVisualStyleBackColor = True
        '
        'lbl_OOBE_PYPC
        '
        Me.lbl_OOBE_PYPC.AutoSize = True
        Me.lbl_OOBE_PYPC.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_OOBE_PYPC.Location = New System.Drawing.Point(30, 81)
        Me.lbl_OOBE_PYPC.Name = "lbl_OOBE_PYPC"
        Me.lbl_OOBE_PYPC.Size = New System.Drawing.Size(114, 13)
        Me.lbl_OOBE_PYPC.TabIndex = 1
        Me.lbl_OOBE_PYPC.Text = "Protect your computer:"
        '
        'chk_OOBE_SkipUserOOBE
        '
        Me.chk_OOBE_SkipUserOOBE.AutoSize = True
        Me.chk_OOBE_SkipUserOOBE.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chk_OOBE_SkipUserOOBE.Location = New System.Drawing.Point(30, 319)
        Me.chk_OOBE_SkipUserOOBE.Name = "chk_OOBE_SkipUserOOBE"
        Me.chk_OOBE_SkipUserOOBE.Size = New System.Drawing.Size(103, 17)
        Me.chk_OOBE_SkipUserOOBE.TabIndex = 5
        Me.chk_OOBE_SkipUserOOBE.Text = "Skip user OOBE"
        Me.chk_OOBE_SkipUserOOBE.UseVisualStyleBackColor = True
        '
        'lbl_OOBE_NL
        '
        Me.lbl_OOBE_NL.AutoSize = True
        Me.lbl_OOBE_NL.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_OOBE_NL.Location = New System.Drawing.Point(30, 20)
        Me.lbl_OOBE_NL.Name = "lbl_OOBE_NL"
        Me.lbl_OOBE_NL.Size = New System.Drawing.Size(90, 13)
        Me.lbl_OOBE_NL.TabIndex = 0
        Me.lbl_OOBE_NL.Text = "Network location:"
        '
        'chk_OOBE_SkipMachineOOBE
        '
        Me.chk_OOBE_SkipMachineOOBE.AutoSize = True
        Me.chk_OOBE_SkipMachineOOBE.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chk_OOBE_SkipMachineOOBE.Location = New System.Drawing.Point(30, 259)
        Me.chk_OOBE_SkipMachineOOBE.Name = "chk_OOBE_SkipMachineOOBE"
        Me.chk_OOBE_SkipMachineOOBE.Size = New System.Drawing.Size(123, 17)
        Me.chk_OOBE_SkipMachineOOBE.TabIndex = 4
        Me.chk_OOBE_SkipMachineOOBE.Text = "Skip machine OOBE"
        Me.chk_OOBE_SkipMachineOOBE.UseVisualStyleBackColor = True
        '
        'cbo_OOBE_NL
        '
        Me.cbo_OOBE_NL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_OOBE_NL.FormattingEnabled = True
        Me.cbo_OOBE_NL.Items.AddRange(New Object() {"Home", "Work", "Other"})
        Me.cbo_OOBE_NL.Location = New System.Drawing.Point(206, 23)
        Me.cbo_OOBE_NL.Name = "cbo_OOBE_NL"
        Me.cbo_OOBE_NL.Size = New System.Drawing.Size(250, 21)
        Me.cbo_OOBE_NL.TabIndex = 0
        '
        'chk_OOBE_HideWirelessSetupInOOBE
        '
        Me.chk_OOBE_HideWirelessSetupInOOBE.AutoSize = True
        Me.chk_OOBE_HideWirelessSetupInOOBE.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chk_OOBE_HideWirelessSetupInOOBE.Location = New System.Drawing.Point(30, 201)
        Me.chk_OOBE_HideWirelessSetupInOOBE.Name = "chk_OOBE_HideWirelessSetupInOOBE"
        Me.chk_OOBE_HideWirelessSetupInOOBE.Size = New System.Drawing.Size(161, 17)
        Me.chk_OOBE_HideWirelessSetupInOOBE.TabIndex = 3
        Me.chk_OOBE_HideWirelessSetupInOOBE.Text = "Hide wireless setup in OOBE"
        Me.chk_OOBE_HideWirelessSetupInOOBE.UseVisualStyleBackColor = True
        '
        'cbo_OOBE_PYPC
        '
        Me.cbo_OOBE_PYPC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_OOBE_PYPC.FormattingEnabled = True
        Me.cbo_OOBE_PYPC.Items.AddRange(New Object() {"Default", "Recommended Settings", "Install Selective Updates", "Do not Install Selective Updates"})
        Me.cbo_OOBE_PYPC.Location = New System.Drawing.Point(205, 78)
        Me.cbo_OOBE_PYPC.Name = "cbo_OOBE_PYPC"
        Me.cbo_OOBE_PYPC.Size = New System.Drawing.Size(251, 21)
        Me.cbo_OOBE_PYPC.TabIndex = 1
        '
        'chk_OOBE_HideEULAPage
        '
        Me.chk_OOBE_HideEULAPage.AutoSize = True
        Me.chk_OOBE_HideEULAPage.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chk_OOBE_HideEULAPage.Location = New System.Drawing.Point(30, 147)
        Me.chk_OOBE_HideEULAPage.Name = "chk_OOBE_HideEULAPage"
        Me.chk_OOBE_HideEULAPage.Size = New System.Drawing.Size(106, 17)
        Me.chk_OOBE_HideEULAPage.TabIndex = 2
        Me.chk_OOBE_HideEULAPage.Text = "Hide EULA page"
        Me.chk_OOBE_HideEULAPage.UseVisualStyleBackColor = True
        '
        'tp_Region
        '
        Me.tp_Region.BackColor = System.Drawing.SystemColors.Window
        Me.tp_Region.Controls.Add(Me.lbl_Regional_Note)
        Me.tp_Region.Controls.Add(Me.grb_Regional)
        Me.tp_Region.Location = New System.Drawing.Point(4, 22)
        Me.tp_Region.Name = "tp_Region"
        Me.tp_Region.Size = New System.Drawing.Size(864, 474)
        Me.tp_Region.TabIndex = 4
        Me.tp_Region.Text = "Regional"
        Me.tp_Region.UseVisualStyleBackColor = True
        '
        'lbl_Regional_Note
        '
        Me.lbl_Regional_Note.AutoSize = True
        Me.lbl_Regional_Note.Location = New System.Drawing.Point(98, 444)
        Me.lbl_Regional_Note.Name = "lbl_Regional_Note"
        Me.lbl_Regional_Note.Size = New System.Drawing.Size(441, 13)
        Me.lbl_Regional_Note.TabIndex = 2
        Me.lbl_Regional_Note.Text = "Note: Choose specify to change your Currency,UI language,Time zone, Keyboard lang" & _
            "uage."
        '
        'grb_Regional
        '
        Me.grb_Regional.BackColor = System.Drawing.SystemColors.Window
        Me.grb_Regional.Controls.Add(Me.rb_Regional_Specify)
        Me.grb_Regional.Controls.Add(Me.rb_Regional_Prompt)
        Me.grb_Regional.Controls.Add(Me.cbo_Regional_UserLocale)
        Me.grb_Regional.Controls.Add(Me.cbo_Regional_TimeZone)
        Me.grb_Regional.Controls.Add(Me.lbl_Regional_KeyBoardLang)
        Me.grb_Regional.Controls.Add(Me.cbo_Regional_UILanguage)
        Me.grb_Regional.Controls.Add(Me.lbl_Regional_UserLocale)
        Me.grb_Regional.Controls.Add(Me.lbl_Regional_UILanguage)
        Me.grb_Regional.Controls.Add(Me.cbo_Regional_KeyboardLang)
        Me.grb_Regional.Controls.Add(Me.lbl_General_TimeZone)
        Me.grb_Regional.Location = New System.Drawing.Point(93, 63)
        Me.grb_Regional.Name = "grb_Regional"
        Me.grb_Regional.Size = New System.Drawing.Size(578, 342)
        Me.grb_Regional.TabIndex = 1
        Me.grb_Regional.TabStop = False
        Me.grb_Regional.Text = "General"
        '
        'rb_Regional_Specify
        '
        Me.rb_Regional_Specify.AutoSize = True
        Me.rb_Regional_Specify.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_Regional_Specify.Location = New System.Drawing.Point(265, 54)
        Me.rb_Regional_Specify.Name = "rb_Regional_Specify"
        Me.rb_Regional_Specify.Size = New System.Drawing.Size(60, 17)
        Me.rb_Regional_Specify.TabIndex = 1
        Me.rb_Regional_Specify.Text = "Specify"
        Me.rb_Regional_Specify.UseVisualStyleBackColor = True
        '
        'rb_Regional_Prompt
        '
        Me.rb_Regional_Prompt.AutoSize = True
        Me.rb_Regional_Prompt.Checked = True
        Me.rb_Regional_Prompt.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_Regional_Prompt.Location = New System.Drawing.Point(58, 54)
        Me.rb_Regional_Prompt.Name = "rb_Regional_Prompt"
        Me.rb_Regional_Prompt.Size = New System.Drawing.Size(59, 17)
        Me.rb_Regional_Prompt.TabIndex = 0
        Me.rb_Regional_Prompt.TabStop = True
        Me.rb_Regional_Prompt.Text = "Default"
        Me.rb_Regional_Prompt.UseVisualStyleBackColor = True
        '
        'cbo_Regional_UserLocale
        '
        Me.cbo_Regional_UserLocale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Regional_UserLocale.Enabled = False
        Me.cbo_Regional_UserLocale.FormattingEnabled = True
        Me.cbo_Regional_UserLocale.Location = New System.Drawing.Point(195, 169)
        Me.cbo_Regional_UserLocale.Name = "cbo_Regional_UserLocale"
        Me.cbo_Regional_UserLocale.Size = New System.Drawing.Size(371, 21)
        Me.cbo_Regional_UserLocale.Sorted = True
        Me.cbo_Regional_UserLocale.TabIndex = 3
        '
        'cbo_Regional_TimeZone
        '
        Me.cbo_Regional_TimeZone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Regional_TimeZone.Enabled = False
        Me.cbo_Regional_TimeZone.FormattingEnabled = True
        Me.cbo_Regional_TimeZone.Items.AddRange(New Object() {"(UTC-12:00) International Date Line West", "(UTC-11:00) Midway Island, Samoa", "(UTC-10:00) Hawaii", "(UTC-09:00) Alaska", "(UTC-08:00) Pacific Time (US & Canada)", "(UTC-08:00) Tijuana, Baja California", "(UTC-07:00) Arizona", "(UTC-07:00) Chihuahua, La Paz, Mazatlan", "(UTC-07:00) Mountain Time (US & Canada)", "(UTC-06:00) Central America", "(UTC-06:00) Central Time (US & Canada)", "(UTC-06:00) Guadalajara, Mexico City, Monterrey", "(UTC-06:00) Saskatchewan", "(UTC-05:00) Bogota, Lima, Quito", "(UTC-05:00) Eastern Time (US & Canada)", "(UTC-05:00) Indiana (East)", "(UTC-04:30) Caracas", "(UTC-04:00) Asuncion", "(UTC-04:00) Atlantic Time (Canada)", "(UTC-04:00) Georgetown, La Paz, San Juan", "(UTC-04:00) Manaus", "(UTC-04:00) Santiago", "(UTC-03:30) Newfoundland", "(UTC-03:00) Brasilia", "(UTC-03:00) Buenos Aires", "(UTC-03:00) Cayenne", "(UTC-03:00) Greenland", "(UTC-03:00) Montevideo", "(UTC-02:00) Mid-Atlantic", "(UTC-01:00) Azores", "(UTC-01:00) Cape Verde Is.", "(UTC) Casablanca", "(UTC) Coordinated Universal Time", "(UTC) Dublin, Edinburgh, Lisbon, London", "(UTC) Monrovia, Reykjavik", "(UTC+01:00) Amsterdam, Berlin, Bern, Rome, Stockholm, Vienna", "(UTC+01:00) Belgrade, Bratislava, Budapest, Ljubljana, Prague", "(UTC+01:00) Brussels, Copenhagen, Madrid, Paris", "(UTC+01:00) Sarajevo, Skopje, Warsaw, Zagreb", "(UTC+01:00) West Central Africa", "(UTC+02:00) Amman", "(UTC+02:00) Athens, Bucharest, Istanbul", "(UTC+02:00) Beirut", "(UTC+02:00) Cairo", "(UTC+02:00) Harare, Pretoria", "(UTC+02:00) Helsinki, Kyiv, Riga, Sofia, Tallinn, Vilnius", "(UTC+02:00) Jerusalem", "(UTC+02:00) Minsk", "(UTC+02:00) Windhoek", "(UTC+03:00) Baghdad", "(UTC+03:00) Kuwait, Riyadh", "(UTC+03:00) Moscow, St. Petersburg, Volgograd", "(UTC+03:00) Nairobi", "(UTC+03:30) Tehran", "(UTC+04:00) Abu Dhabi, Muscat", "(UTC+04:00) Baku", "(UTC+04:00) Port Louis", "(UTC+04:00) Tbilisi", "(UTC+04:00) Yerevan", "(UTC+04:30) Kabul", "(UTC+05:00) Ekaterinburg", "(UTC+05:00) Islamabad, Karachi", "(UTC+05:00) Tashkent", "(UTC+05:30) Chennai, Kolkata, Mumbai, New Delhi", "(UTC+05:30) Sri Jayawardenepura", "(UTC+05:45) Kathmandu", "(UTC+06:00) Astana, Dhaka", "(UTC+06:00) Novosibirsk", "(UTC+06:30) Yangon (Rangoon)", "(UTC+07:00) Bangkok, Hanoi, Jakarta", "(UTC+07:00) Krasnoyarsk", "(UTC+08:00) Beijing, Chongqing, Hong Kong, Urumqi", "(UTC+08:00) Irkutsk", "(UTC+08:00) Kuala Lumpur, Singapore", "(UTC+08:00) Perth", "(UTC+08:00) Taipei", "(UTC+08:00) Ulaanbaatar", "(UTC+09:00) Osaka, Sapporo, Tokyo", "(UTC+09:00) Seoul", "(UTC+09:00) Yakutsk", "(UTC+09:30) Adelaide", "(UTC+09:30) Darwin", "(UTC+10:00) Brisbane", "(UTC+10:00) Canberra, Melbourne, Sydney", "(UTC+10:00) Guam, Port Moresby", "(UTC+10:00) Hobart", "(UTC+10:00) Vladivostok", "(UTC+11:00) Magadan, Solomon Is., New Caledonia", "(UTC+12:00) Auckland, Wellington", "(UTC+12:00) Fiji, Marshall Is.", "(UTC+12:00) Petropavlovsk-Kamchatsky", "(UTC+13:00) Nuku'alofa"})
        Me.cbo_Regional_TimeZone.Location = New System.Drawing.Point(195, 230)
        Me.cbo_Regional_TimeZone.Name = "cbo_Regional_TimeZone"
        Me.cbo_Regional_TimeZone.Size = New System.Drawing.Size(371, 21)
        Me.cbo_Regional_TimeZone.TabIndex = 4
        '
        'lbl_Regional_KeyBoardLang
        '
        Me.lbl_Regional_KeyBoardLang.AutoSize = True
        Me.lbl_Regional_KeyBoardLang.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_Regional_KeyBoardLang.Location = New System.Drawing.Point(20, 106)
        Me.lbl_Regional_KeyBoardLang.Name = "lbl_Regional_KeyBoardLang"
        Me.lbl_Regional_KeyBoardLang.Size = New System.Drawing.Size(128, 13)
        Me.lbl_Regional_KeyBoardLang.TabIndex = 0
        Me.lbl_Regional_KeyBoardLang.Text = "Keyboard or input method"
        '
        'cbo_Regional_UILanguage
        '
        Me.cbo_Regional_UILanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Regional_UILanguage.Enabled = False
        Me.cbo_Regional_UILanguage.FormattingEnabled = True
        Me.cbo_Regional_UILanguage.Location = New System.Drawing.Point(196, 290)
        Me.cbo_Regional_UILanguage.Name = "cbo_Regional_UILanguage"
        Me.cbo_Regional_UILanguage.Size = New System.Drawing.Size(371, 21)
        Me.cbo_Regional_UILanguage.TabIndex = 5
        '
        'lbl_Regional_UserLocale
        '
        Me.lbl_Regional_UserLocale.AutoSize = True
        Me.lbl_Regional_UserLocale.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_Regional_UserLocale.Location = New System.Drawing.Point(20, 169)
        Me.lbl_Regional_UserLocale.Name = "lbl_Regional_UserLocale"
        Me.lbl_Regional_UserLocale.Size = New System.Drawing.Size(126, 13)
        Me.lbl_Regional_UserLocale.TabIndex = 1
        Me.lbl_Regional_UserLocale.Text = "Currency and date format"
        '
        'lbl_Regional_UILanguage
        '
        Me.lbl_Regional_UILanguage.AutoSize = True
        Me.lbl_Regional_UILanguage.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_Regional_UILanguage.Location = New System.Drawing.Point(20, 290)
        Me.lbl_Regional_UILanguage.Name = "lbl_Regional_UILanguage"
        Me.lbl_Regional_UILanguage.Size = New System.Drawing.Size(65, 13)
        Me.lbl_Regional_UILanguage.TabIndex = 2
        Me.lbl_Regional_UILanguage.Text = "UI language"
        '
        'cbo_Regional_KeyboardLang
        '
        Me.cbo_Regional_KeyboardLang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Regional_KeyboardLang.Enabled = False
        Me.cbo_Regional_KeyboardLang.FormattingEnabled = True
        Me.cbo_Regional_KeyboardLang.Location = New System.Drawing.Point(195, 106)
        Me.cbo_Regional_KeyboardLang.Name = "cbo_Regional_KeyboardLang"
        Me.cbo_Regional_KeyboardLang.Size = New System.Drawing.Size(371, 21)
        Me.cbo_Regional_KeyboardLang.Sorted = True
        Me.cbo_Regional_KeyboardLang.TabIndex = 2
        '
        'lbl_General_TimeZone
        '
        Me.lbl_General_TimeZone.AutoSize = True
        Me.lbl_General_TimeZone.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_General_TimeZone.Location = New System.Drawing.Point(20, 233)
        Me.lbl_General_TimeZone.Name = "lbl_General_TimeZone"
        Me.lbl_General_TimeZone.Size = New System.Drawing.Size(56, 13)
        Me.lbl_General_TimeZone.TabIndex = 4
        Me.lbl_General_TimeZone.Text = "Time zone"
        '
        'tb_Custombat
        '
        Me.tb_Custombat.Controls.Add(Me.btn_custombat_new)
        Me.tb_Custombat.Controls.Add(Me.rtxt_custombat_content)
        Me.tb_Custombat.Controls.Add(Me.txt_custombat_browse)
        Me.tb_Custombat.Controls.Add(Me.btn_custombat_Save)
        Me.tb_Custombat.Controls.Add(Me.btn_custombat_Edit)
        Me.tb_Custombat.Controls.Add(Me.btn_custombat_Clear)
        Me.tb_Custombat.Controls.Add(Me.btn_custombat_browse)
        Me.tb_Custombat.Location = New System.Drawing.Point(4, 22)
        Me.tb_Custombat.Name = "tb_Custombat"
        Me.tb_Custombat.Size = New System.Drawing.Size(864, 474)
        Me.tb_Custombat.TabIndex = 5
        Me.tb_Custombat.Text = "RunOnce"
        Me.tb_Custombat.UseVisualStyleBackColor = True
        '
        'btn_custombat_new
        '
        Me.btn_custombat_new.Location = New System.Drawing.Point(567, 441)
        Me.btn_custombat_new.Name = "btn_custombat_new"
        Me.btn_custombat_new.Size = New System.Drawing.Size(75, 23)
        Me.btn_custombat_new.TabIndex = 1
        Me.btn_custombat_new.Text = "New"
        Me.btn_custombat_new.UseVisualStyleBackColor = True
        '
        'rtxt_custombat_content
        '
        Me.rtxt_custombat_content.Location = New System.Drawing.Point(9, 34)
        Me.rtxt_custombat_content.Name = "rtxt_custombat_content"
        Me.rtxt_custombat_content.ReadOnly = True
        Me.rtxt_custombat_content.Size = New System.Drawing.Size(847, 399)
        Me.rtxt_custombat_content.TabIndex = 5
        Me.rtxt_custombat_content.Text = ""
        '
        'txt_custombat_browse
        '
        Me.txt_custombat_browse.Location = New System.Drawing.Point(111, 13)
        Me.txt_custombat_browse.Name = "txt_custombat_browse"
        Me.txt_custombat_browse.ReadOnly = True
        Me.txt_custombat_browse.Size = New System.Drawing.Size(657, 20)
        Me.txt_custombat_browse.TabIndex = 10
        '
        'btn_custombat_Save
        '
        Me.btn_custombat_Save.Enabled = False
        Me.btn_custombat_Save.Location = New System.Drawing.Point(774, 441)
        Me.btn_custombat_Save.Name = "btn_custombat_Save"
        Me.btn_custombat_Save.Size = New System.Drawing.Size(75, 23)
        Me.btn_custombat_Save.TabIndex = 3
        Me.btn_custombat_Save.Text = "Save"
        Me.btn_custombat_Save.UseVisualStyleBackColor = True
        '
        'btn_custombat_Edit
        '
        Me.btn_custombat_Edit.Enabled = False
        Me.btn_custombat_Edit.Location = New System.Drawing.Point(673, 441)
        Me.btn_custombat_Edit.Name = "btn_custombat_Edit"
        Me.btn_custombat_Edit.Size = New System.Drawing.Size(75, 23)
        Me.btn_custombat_Edit.TabIndex = 2
        Me.btn_custombat_Edit.Text = "Edit"
        Me.btn_custombat_Edit.UseVisualStyleBackColor = True
        '
        'btn_custombat_Clear
        '
        Me.btn_custombat_Clear.Enabled = False
        Me.btn_custombat_Clear.Location = New System.Drawing.Point(774, 10)
        Me.btn_custombat_Clear.Name = "btn_custombat_Clear"
        Me.btn_custombat_Clear.Size = New System.Drawing.Size(75, 23)
        Me.btn_custombat_Clear.TabIndex = 4
        Me.btn_custombat_Clear.Text = "Clear"
        Me.btn_custombat_Clear.UseVisualStyleBackColor = True
        '
        'btn_custombat_browse
        '
        Me.btn_custombat_browse.Location = New System.Drawing.Point(9, 10)
        Me.btn_custombat_browse.Name = "btn_custombat_browse"
        Me.btn_custombat_browse.Size = New System.Drawing.Size(96, 23)
        Me.btn_custombat_browse.TabIndex = 0
        Me.btn_custombat_browse.Text = "Import"
        Me.btn_custombat_browse.UseVisualStyleBackColor = True
        '
        'tp_HDD_config
        '
        Me.tp_HDD_config.Controls.Add(Me.gb_HDD_Config)
        Me.tp_HDD_config.Location = New System.Drawing.Point(4, 22)
        Me.tp_HDD_config.Name = "tp_HDD_config"
        Me.tp_HDD_config.Size = New System.Drawing.Size(864, 474)
        Me.tp_HDD_config.TabIndex = 6
        Me.tp_HDD_config.Text = "Hard Disk Configurations"
        Me.tp_HDD_config.UseVisualStyleBackColor = True
        '
        'gb_HDD_Config
        '
        Me.gb_HDD_Config.Controls.Add(Me.lbl_HDD_refresh)
        Me.gb_HDD_Config.Controls.Add(Me.pic_HDD_refresh)
        Me.gb_HDD_Config.Controls.Add(Me.lbl_HDD_Note)
        Me.gb_HDD_Config.Controls.Add(Me.lv_HDD_Config)
        Me.gb_HDD_Config.Controls.Add(Me.lbl_HDD_label)
        Me.gb_HDD_Config.Controls.Add(Me.txt_HDD_label)
        Me.gb_HDD_Config.Controls.Add(Me.chk_HDD_NTFS)
        Me.gb_HDD_Config.Controls.Add(Me.chk_HDD_WipeDisk)
        Me.gb_HDD_Config.Location = New System.Drawing.Point(52, 29)
        Me.gb_HDD_Config.Name = "gb_HDD_Config"
        Me.gb_HDD_Config.Size = New System.Drawing.Size(756, 407)
        Me.gb_HDD_Config.TabIndex = 17
        Me.gb_HDD_Config.TabStop = False
        Me.gb_HDD_Config.Text = "Hard Disk Configurations"
        '
        'lbl_HDD_refresh
        '
        Me.lbl_HDD_refresh.AutoSize = True
        Me.lbl_HDD_refresh.Location = New System.Drawing.Point(88, 295)
        Me.lbl_HDD_refresh.Name = "lbl_HDD_refresh"
        Me.lbl_HDD_refresh.Size = New System.Drawing.Size(44, 13)
        Me.lbl_HDD_refresh.TabIndex = 1
        Me.lbl_HDD_refresh.Text = "Refresh"
        '
        'pic_HDD_refresh
        '
        Me.pic_HDD_refresh.Image = Global.EvbeLia.My.Resources.Resources.Refresh_64
        Me.pic_HDD_refresh.Location = New System.Drawing.Point(63, 287)
        Me.pic_HDD_refresh.Name = "pic_HDD_refresh"
        Me.pic_HDD_refresh.Size = New System.Drawing.Size(22, 21)
        Me.pic_HDD_refresh.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic_HDD_refresh.TabIndex = 17
        Me.pic_HDD_refresh.TabStop = False
        '
        'lbl_HDD_Note
        '
        Me.lbl_HDD_Note.AutoSize = True
        Me.lbl_HDD_Note.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_HDD_Note.Location = New System.Drawing.Point(59, 42)
        Me.lbl_HDD_Note.Name = "lbl_HDD_Note"
        Me.lbl_HDD_Note.Size = New System.Drawing.Size(284, 20)
        Me.lbl_HDD_Note.TabIndex = 8
        Me.lbl_HDD_Note.Text = "Where do you want to install Windows?"
        '
        'lv_HDD_Config
        '
        Me.lv_HDD_Config.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lv_HDD_Config.BackColor = System.Drawing.SystemColors.Window
        Me.lv_HDD_Config.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader69, Me.ColumnHeader70, Me.ColumnHeader71, Me.ColumnHeader72, Me.ColumnHeader73})
        Me.lv_HDD_Config.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lv_HDD_Config.FullRowSelect = True
        Me.lv_HDD_Config.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lv_HDD_Config.HideSelection = False
        Me.lv_HDD_Config.Location = New System.Drawing.Point(63, 86)
        Me.lv_HDD_Config.MultiSelect = False
        Me.lv_HDD_Config.Name = "lv_HDD_Config"
        Me.lv_HDD_Config.OwnerDraw = True
        Me.lv_HDD_Config.Size = New System.Drawing.Size(633, 182)
        Me.lv_HDD_Config.SmallImageList = Me.imgl_format
        Me.lv_HDD_Config.StateImageList = Me.imgl_format
        Me.lv_HDD_Config.TabIndex = 0
        Me.lv_HDD_Config.UseCompatibleStateImageBehavior = False
        Me.lv_HDD_Config.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader69
        '
        Me.ColumnHeader69.Text = ""
        Me.ColumnHeader69.Width = 23
        '
        'ColumnHeader70
        '
        Me.ColumnHeader70.Text = "Name"
        Me.ColumnHeader70.Width = 267
        '
        'ColumnHeader71
        '
        Me.ColumnHeader71.Text = "Total Size"
        Me.ColumnHeader71.Width = 136
        '
        'ColumnHeader72
        '
        Me.ColumnHeader72.Text = "Free Space"
        Me.ColumnHeader72.Width = 122
        '
        'ColumnHeader73
        '
        Me.ColumnHeader73.Text = "Type"
        Me.ColumnHeader73.Width = 81
        '
        'imgl_format
        '
        Me.imgl_format.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imgl_format.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgl_format.TransparentColor = System.Drawing.Color.Transparent
        '
        'lbl_HDD_label
        '
        Me.lbl_HDD_label.AutoSize = True
        Me.lbl_HDD_label.Location = New System.Drawing.Point(58, 329)
        Me.lbl_HDD_label.Name = "lbl_HDD_label"
        Me.lbl_HDD_label.Size = New System.Drawing.Size(33, 13)
        Me.lbl_HDD_label.TabIndex = 9
        Me.lbl_HDD_label.Text = "Label"
        '
        'txt_HDD_label
        '
        Me.txt_HDD_label.Location = New System.Drawing.Point(114, 326)
        Me.txt_HDD_label.Name = "txt_HDD_label"
        Me.txt_HDD_label.Size = New System.Drawing.Size(181, 20)
        Me.txt_HDD_label.TabIndex = 2
        '
        'chk_HDD_NTFS
        '
        Me.chk_HDD_NTFS.AutoSize = True
        Me.chk_HDD_NTFS.Location = New System.Drawing.Point(505, 294)
        Me.chk_HDD_NTFS.Name = "chk_HDD_NTFS"
        Me.chk_HDD_NTFS.Size = New System.Drawing.Size(154, 17)
        Me.chk_HDD_NTFS.TabIndex = 3
        Me.chk_HDD_NTFS.Text = "Format [FileSystem : NTFS]"
        Me.chk_HDD_NTFS.UseVisualStyleBackColor = True
        '
        'chk_HDD_WipeDisk
        '
        Me.chk_HDD_WipeDisk.AutoSize = True
        Me.chk_HDD_WipeDisk.Location = New System.Drawing.Point(506, 328)
        Me.chk_HDD_WipeDisk.Name = "chk_HDD_WipeDisk"
        Me.chk_HDD_WipeDisk.Size = New System.Drawing.Size(75, 17)
        Me.chk_HDD_WipeDisk.TabIndex = 4
        Me.chk_HDD_WipeDisk.Text = "Wipe Disk"
        Me.chk_HDD_WipeDisk.UseVisualStyleBackColor = True
        '
        'tbp_Customization
        '
        Me.tbp_Customization.Controls.Add(Me.btn_customization_apply)
        Me.tbp_Customization.Controls.Add(Me.TabControl1)
        Me.tbp_Customization.Location = New System.Drawing.Point(104, 4)
        Me.tbp_Customization.Name = "tbp_Customization"
        Me.tbp_Customization.Size = New System.Drawing.Size(868, 544)
        Me.tbp_Customization.TabIndex = 6
        Me.tbp_Customization.Text = "Customization"
        Me.tbp_Customization.UseVisualStyleBackColor = True
        '
        'btn_customization_apply
        '
        Me.btn_customization_apply.Location = New System.Drawing.Point(787, 509)
        Me.btn_customization_apply.Name = "btn_customization_apply"
        Me.btn_customization_apply.Size = New System.Drawing.Size(75, 23)
        Me.btn_customization_apply.TabIndex = 2
        Me.btn_customization_apply.Text = "Apply"
        Me.btn_customization_apply.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tp_ScreenSaver)
        Me.TabControl1.Controls.Add(Me.tp_Themes)
        Me.TabControl1.Controls.Add(Me.tp_WallPaper)
        Me.TabControl1.Controls.Add(Me.tp_LogonScreen)
        Me.TabControl1.Controls.Add(Me.tp_Gadgets)
        Me.TabControl1.Controls.Add(Me.tp_Documents)
        Me.TabControl1.Controls.Add(Me.tp_SampleMusics)
        Me.TabControl1.Controls.Add(Me.tb_Mediasounds)
        Me.TabControl1.Controls.Add(Me.tp_MoreOptions)
        Me.TabControl1.Location = New System.Drawing.Point(-3, -1)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(875, 506)
        Me.TabControl1.TabIndex = 1
        '
        'tp_ScreenSaver
        '
        Me.tp_ScreenSaver.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.tp_ScreenSaver.Controls.Add(Me.btn_ScreenSaver_SAD)
        Me.tp_ScreenSaver.Controls.Add(Me.lbl_ScreenSaver_Note)
        Me.tp_ScreenSaver.Controls.Add(Me.btn_ScreenSaver_Remove)
        Me.tp_ScreenSaver.Controls.Add(Me.btn_ScreenSaver_Add)
        Me.tp_ScreenSaver.Controls.Add(Me.lv_ScreenSaver)
        Me.tp_ScreenSaver.Controls.Add(Me.lbl_ScreenSaver)
        Me.tp_ScreenSaver.Location = New System.Drawing.Point(4, 22)
        Me.tp_ScreenSaver.Name = "tp_ScreenSaver"
        Me.tp_ScreenSaver.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_ScreenSaver.Size = New System.Drawing.Size(867, 480)
        Me.tp_ScreenSaver.TabIndex = 1
        Me.tp_ScreenSaver.Text = "Screensaver"
        Me.tp_ScreenSaver.UseVisualStyleBackColor = True
        '
        'btn_ScreenSaver_SAD
        '
        Me.btn_ScreenSaver_SAD.Location = New System.Drawing.Point(455, 412)
        Me.btn_ScreenSaver_SAD.Name = "btn_ScreenSaver_SAD"
        Me.btn_ScreenSaver_SAD.Size = New System.Drawing.Size(126, 23)
        Me.btn_ScreenSaver_SAD.TabIndex = 4
        Me.btn_ScreenSaver_SAD.Text = "Set as default"
        Me.btn_ScreenSaver_SAD.UseVisualStyleBackColor = True
        '
        'lbl_ScreenSaver_Note
        '
        Me.lbl_ScreenSaver_Note.BackColor = System.Drawing.SystemColors.Window
        Me.lbl_ScreenSaver_Note.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_ScreenSaver_Note.Location = New System.Drawing.Point(455, 384)
        Me.lbl_ScreenSaver_Note.Name = "lbl_ScreenSaver_Note"
        Me.lbl_ScreenSaver_Note.Size = New System.Drawing.Size(406, 26)
        Me.lbl_ScreenSaver_Note.TabIndex = 3
        Me.lbl_ScreenSaver_Note.Text = "Note: Screensaver size must be less than 5 MB"
        '
        'btn_ScreenSaver_Remove
        '
        Me.btn_ScreenSaver_Remove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btn_ScreenSaver_Remove.Location = New System.Drawing.Point(243, 412)
        Me.btn_ScreenSaver_Remove.Name = "btn_ScreenSaver_Remove"
        Me.btn_ScreenSaver_Remove.Size = New System.Drawing.Size(92, 23)
        Me.btn_ScreenSaver_Remove.TabIndex = 3
        Me.btn_ScreenSaver_Remove.Text = "Remove"
        Me.btn_ScreenSaver_Remove.UseVisualStyleBackColor = True
        '
        'btn_ScreenSaver_Add
        '
        Me.btn_ScreenSaver_Add.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btn_ScreenSaver_Add.Location = New System.Drawing.Point(25, 412)
        Me.btn_ScreenSaver_Add.Name = "btn_ScreenSaver_Add"
        Me.btn_ScreenSaver_Add.Size = New System.Drawing.Size(92, 23)
        Me.btn_ScreenSaver_Add.TabIndex = 2
        Me.btn_ScreenSaver_Add.Text = "Add"
        Me.btn_ScreenSaver_Add.UseVisualStyleBackColor = True
        '
        'lv_ScreenSaver
        '
        Me.lv_ScreenSaver.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lv_ScreenSaver.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader38, Me.ColumnHeader39})
        Me.lv_ScreenSaver.FullRowSelect = True
        Me.lv_ScreenSaver.GridLines = True
        Me.lv_ScreenSaver.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lv_ScreenSaver.HoverSelection = True
        Me.lv_ScreenSaver.Location = New System.Drawing.Point(2, 19)
        Me.lv_ScreenSaver.Name = "lv_ScreenSaver"
        Me.lv_ScreenSaver.Size = New System.Drawing.Size(862, 349)
        Me.lv_ScreenSaver.TabIndex = 1
        Me.lv_ScreenSaver.UseCompatibleStateImageBehavior = False
        Me.lv_ScreenSaver.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader38
        '
        Me.ColumnHeader38.Text = "Screensaver path"
        Me.ColumnHeader38.Width = 696
        '
        'ColumnHeader39
        '
        Me.ColumnHeader39.Text = "Screensaver size(MB)"
        Me.ColumnHeader39.Width = 154
        '
        'lbl_ScreenSaver
        '
        Me.lbl_ScreenSaver.AutoSize = True
        Me.lbl_ScreenSaver.BackColor = System.Drawing.SystemColors.Window
        Me.lbl_ScreenSaver.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_ScreenSaver.Location = New System.Drawing.Point(7, 4)
        Me.lbl_ScreenSaver.Name = "lbl_ScreenSaver"
        Me.lbl_ScreenSaver.Size = New System.Drawing.Size(75, 13)
        Me.lbl_ScreenSaver.TabIndex = 0
        Me.lbl_ScreenSaver.Text = "Screensavers:"
        '
        'tp_Themes
        '
        Me.tp_Themes.BackColor = System.Drawing.SystemColors.Window
        Me.tp_Themes.Controls.Add(Me.lbl_Themes_Note)
        Me.tp_Themes.Controls.Add(Me.lbl_Themes_Preview)
        Me.tp_Themes.Controls.Add(Me.cbo_Themes_Frame)
        Me.tp_Themes.Controls.Add(Me.btn_Themes_sd)
        Me.tp_Themes.Controls.Add(Me.btn_Themes_Remove)
        Me.tp_Themes.Controls.Add(Me.btn_Themes_Add)
        Me.tp_Themes.Controls.Add(Me.lbl_Themes_Frame)
        Me.tp_Themes.Controls.Add(Me.picb_Themes_Preview)
        Me.tp_Themes.Controls.Add(Me.lv_themes)
        Me.tp_Themes.Controls.Add(Me.lbl_Themes)
        Me.tp_Themes.Location = New System.Drawing.Point(4, 22)
        Me.tp_Themes.Name = "tp_Themes"
        Me.tp_Themes.Size = New System.Drawing.Size(867, 480)
        Me.tp_Themes.TabIndex = 3
        Me.tp_Themes.Text = "Themes"
        Me.tp_Themes.UseVisualStyleBackColor = True
        '
        'lbl_Themes_Note
        '
        Me.lbl_Themes_Note.AutoSize = True
        Me.lbl_Themes_Note.Location = New System.Drawing.Point(21, 430)
        Me.lbl_Themes_Note.Name = "lbl_Themes_Note"
        Me.lbl_Themes_Note.Size = New System.Drawing.Size(179, 13)
        Me.lbl_Themes_Note.TabIndex = 8
        Me.lbl_Themes_Note.Text = "Note: Choose .theme extension files."
        '
        'lbl_Themes_Preview
        '
        Me.lbl_Themes_Preview.BackColor = System.Drawing.SystemColors.Window
        Me.lbl_Themes_Preview.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_Themes_Preview.Location = New System.Drawing.Point(740, 430)
        Me.lbl_Themes_Preview.Name = "lbl_Themes_Preview"
        Me.lbl_Themes_Preview.Size = New System.Drawing.Size(102, 30)
        Me.lbl_Themes_Preview.TabIndex = 7
        Me.lbl_Themes_Preview.Text = "Preview"
        Me.lbl_Themes_Preview.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cbo_Themes_Frame
        '
        Me.cbo_Themes_Frame.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cbo_Themes_Frame.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Themes_Frame.FormattingEnabled = True
        Me.cbo_Themes_Frame.Items.AddRange(New Object() {"Sky", "Twilight", "Sea", "Leaf", "Lime", "Sun", "Pumpkin", "Ruby", "Fuchsia", "Blush", "Violet", "Lavender", "Taupe", "Chocolate", "Slate", "Frost"})
        Me.cbo_Themes_Frame.Location = New System.Drawing.Point(573, 376)
        Me.cbo_Themes_Frame.Name = "cbo_Themes_Frame"
        Me.cbo_Themes_Frame.Size = New System.Drawing.Size(118, 21)
        Me.cbo_Themes_Frame.TabIndex = 5
        '
        'btn_Themes_sd
        '
        Me.btn_Themes_sd.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btn_Themes_sd.Location = New System.Drawing.Point(282, 376)
        Me.btn_Themes_sd.Name = "btn_Themes_sd"
        Me.btn_Themes_sd.Size = New System.Drawing.Size(120, 23)
        Me.btn_Themes_sd.TabIndex = 4
        Me.btn_Themes_sd.Text = "Set as default theme"
        Me.btn_Themes_sd.UseVisualStyleBackColor = True
        '
        'btn_Themes_Remove
        '
        Me.btn_Themes_Remove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btn_Themes_Remove.Location = New System.Drawing.Point(147, 376)
        Me.btn_Themes_Remove.Name = "btn_Themes_Remove"
        Me.btn_Themes_Remove.Size = New System.Drawing.Size(120, 23)
        Me.btn_Themes_Remove.TabIndex = 3
        Me.btn_Themes_Remove.Text = "Remove"
        Me.btn_Themes_Remove.UseVisualStyleBackColor = True
        '
        'btn_Themes_Add
        '
        Me.btn_Themes_Add.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btn_Themes_Add.Location = New System.Drawing.Point(16, 376)
        Me.btn_Themes_Add.Name = "btn_Themes_Add"
        Me.btn_Themes_Add.Size = New System.Drawing.Size(120, 23)
        Me.btn_Themes_Add.TabIndex = 2
        Me.btn_Themes_Add.Text = "Add"
        Me.btn_Themes_Add.UseVisualStyleBackColor = True
        '
        'lbl_Themes_Frame
        '
        Me.lbl_Themes_Frame.BackColor = System.Drawing.SystemColors.Window
        Me.lbl_Themes_Frame.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_Themes_Frame.Location = New System.Drawing.Point(407, 378)
        Me.lbl_Themes_Frame.Name = "lbl_Themes_Frame"
        Me.lbl_Themes_Frame.Size = New System.Drawing.Size(160, 30)
        Me.lbl_Themes_Frame.TabIndex = 2
        Me.lbl_Themes_Frame.Text = "Select window frame colour:"
        '
        'picb_Themes_Preview
        '
        Me.picb_Themes_Preview.BackColor = System.Drawing.SystemColors.Window
        Me.picb_Themes_Preview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picb_Themes_Preview.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picb_Themes_Preview.Location = New System.Drawing.Point(740, 336)
        Me.picb_Themes_Preview.Name = "picb_Themes_Preview"
        Me.picb_Themes_Preview.Size = New System.Drawing.Size(102, 90)
        Me.picb_Themes_Preview.TabIndex = 2
        Me.picb_Themes_Preview.TabStop = False
        Me.picb_Themes_Preview.Visible = False
        '
        'lv_themes
        '
        Me.lv_themes.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader36})
        Me.lv_themes.FullRowSelect = True
        Me.lv_themes.GridLines = True
        Me.lv_themes.Location = New System.Drawing.Point(8, 23)
        Me.lv_themes.Name = "lv_themes"
        Me.lv_themes.Size = New System.Drawing.Size(859, 307)
        Me.lv_themes.TabIndex = 1
        Me.lv_themes.UseCompatibleStateImageBehavior = False
        Me.lv_themes.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader36
        '
        Me.ColumnHeader36.Text = "File path"
        Me.ColumnHeader36.Width = 853
        '
        'lbl_Themes
        '
        Me.lbl_Themes.AutoSize = True
        Me.lbl_Themes.BackColor = System.Drawing.SystemColors.Window
        Me.lbl_Themes.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_Themes.Location = New System.Drawing.Point(5, 7)
        Me.lbl_Themes.Name = "lbl_Themes"
        Me.lbl_Themes.Size = New System.Drawing.Size(55, 13)
        Me.lbl_Themes.TabIndex = 0
        Me.lbl_Themes.Text = "Theme list"
        '
        'tp_WallPaper
        '
        Me.tp_WallPaper.BackColor = System.Drawing.SystemColors.Window
        Me.tp_WallPaper.Controls.Add(Me.picb_wallpaper_position)
        Me.tp_WallPaper.Controls.Add(Me.cbo_Wallpaper_position)
        Me.tp_WallPaper.Controls.Add(Me.lbl_wallpaper_position)
        Me.tp_WallPaper.Controls.Add(Me.btn_WallPaper_sd)
        Me.tp_WallPaper.Controls.Add(Me.btn_WallPaper_SelectFolder)
        Me.tp_WallPaper.Controls.Add(Me.btn_WallPaper_remove)
        Me.tp_WallPaper.Controls.Add(Me.btn_WallPaper_Add)
        Me.tp_WallPaper.Controls.Add(Me.lbl_wallpaper)
        Me.tp_WallPaper.Controls.Add(Me.picb_WallPaper)
        Me.tp_WallPaper.Controls.Add(Me.lv_WallPaper)
    End Sub

End Class
