Partial Class NormeBexHome
   Inherits System.Windows.Forms.Form

   'NOTE: The following procedure is required by the Windows Form Designer
   'It can be modified using the Windows Form Designer.  
   'Do not modify it using the code editor.
   <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponentPart2()
       '
       'pic_task_refresh
       '
       Me.pic_task_refresh.Image = My.Resources.Resources.Refresh_64
       Me.pic_task_refresh.Location = New System.Drawing.Point(15, 110)
       Me.pic_task_refresh.Name = "pic_task_refresh"
       Me.pic_task_refresh.Size = New System.Drawing.Size(22, 26)
       Me.pic_task_refresh.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
       Me.pic_task_refresh.TabIndex = 20
       Me.pic_task_refresh.TabStop = False
       '
       'btn_refresh
       '
       Me.btn_refresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.btn_refresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
       Me.btn_refresh.Location = New System.Drawing.Point(37, 110)
       Me.btn_refresh.Name = "btn_refresh"
       Me.btn_refresh.Size = New System.Drawing.Size(138, 26)
       Me.btn_refresh.TabIndex = 8
       Me.btn_refresh.Text = "Back to original state"
       Me.btn_refresh.UseVisualStyleBackColor = True
       '
       'cbo_task_Settings
       '
       Me.cbo_task_Settings.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
       Me.cbo_task_Settings.FormattingEnabled = True
       Me.cbo_task_Settings.Items.AddRange(New Object() {"Custom....", "Safe", "Tweaked", "Advanced", "Export XML and save settings"})
       Me.cbo_task_Settings.Location = New System.Drawing.Point(152, 26)
       Me.cbo_task_Settings.Name = "cbo_task_Settings"
       Me.cbo_task_Settings.Size = New System.Drawing.Size(191, 21)
       Me.cbo_task_Settings.TabIndex = 0
       '
       'lbl_task_Settings
       '
       Me.lbl_task_Settings.AutoSize = True
       Me.lbl_task_Settings.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.lbl_task_Settings.Location = New System.Drawing.Point(12, 30)
       Me.lbl_task_Settings.Name = "lbl_task_Settings"
       Me.lbl_task_Settings.Size = New System.Drawing.Size(70, 16)
       Me.lbl_task_Settings.TabIndex = 9
       Me.lbl_task_Settings.Text = "Quick start"
       '
       'rtxt_Task_des
       '
       Me.rtxt_Task_des.BackColor = System.Drawing.SystemColors.Window
       Me.rtxt_Task_des.BorderStyle = System.Windows.Forms.BorderStyle.None
       Me.rtxt_Task_des.Location = New System.Drawing.Point(406, 19)
       Me.rtxt_Task_des.Name = "rtxt_Task_des"
       Me.rtxt_Task_des.ReadOnly = True
       Me.rtxt_Task_des.Size = New System.Drawing.Size(439, 264)
       Me.rtxt_Task_des.TabIndex = 8
       Me.rtxt_Task_des.Text = ""
       '
       'chk_SelectAll
       '
       Me.chk_SelectAll.AutoSize = True
       Me.chk_SelectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
       Me.chk_SelectAll.Location = New System.Drawing.Point(15, 71)
       Me.chk_SelectAll.Name = "chk_SelectAll"
       Me.chk_SelectAll.Size = New System.Drawing.Size(70, 17)
       Me.chk_SelectAll.TabIndex = 1
       Me.chk_SelectAll.Tag = True
       Me.chk_SelectAll.Text = "Select All"
       Me.chk_SelectAll.UseVisualStyleBackColor = True
       '
       'chk_ISOBootable
       '
       Me.chk_ISOBootable.AutoSize = True
       Me.chk_ISOBootable.BackColor = System.Drawing.Color.Transparent
       Me.chk_ISOBootable.ImeMode = System.Windows.Forms.ImeMode.NoControl
       Me.chk_ISOBootable.Location = New System.Drawing.Point(254, 296)
       Me.chk_ISOBootable.Name = "chk_ISOBootable"
       Me.chk_ISOBootable.Size = New System.Drawing.Size(89, 17)
       Me.chk_ISOBootable.TabIndex = 7
       Me.chk_ISOBootable.Text = "ISO Bootable"
       Me.chk_ISOBootable.UseVisualStyleBackColor = False
       '
       'chk_UnAttended
       '
       Me.chk_UnAttended.AutoSize = True
       Me.chk_UnAttended.BackColor = System.Drawing.Color.Transparent
       Me.chk_UnAttended.ImeMode = System.Windows.Forms.ImeMode.NoControl
       Me.chk_UnAttended.Location = New System.Drawing.Point(254, 206)
       Me.chk_UnAttended.Name = "chk_UnAttended"
       Me.chk_UnAttended.Size = New System.Drawing.Size(86, 17)
       Me.chk_UnAttended.TabIndex = 5
       Me.chk_UnAttended.Text = "Un-Attended"
       Me.chk_UnAttended.UseVisualStyleBackColor = False
       '
       'chk_Integration
       '
       Me.chk_Integration.AutoSize = True
       Me.chk_Integration.BackColor = System.Drawing.Color.Transparent
       Me.chk_Integration.ImeMode = System.Windows.Forms.ImeMode.NoControl
       Me.chk_Integration.Location = New System.Drawing.Point(254, 71)
       Me.chk_Integration.Name = "chk_Integration"
       Me.chk_Integration.Size = New System.Drawing.Size(76, 17)
       Me.chk_Integration.TabIndex = 2
       Me.chk_Integration.Tag = ""
       Me.chk_Integration.Text = "Integration"
       Me.chk_Integration.UseVisualStyleBackColor = False
       '
       'chk_Customization
       '
       Me.chk_Customization.AutoSize = True
       Me.chk_Customization.BackColor = System.Drawing.Color.Transparent
       Me.chk_Customization.ImeMode = System.Windows.Forms.ImeMode.NoControl
       Me.chk_Customization.Location = New System.Drawing.Point(254, 251)
       Me.chk_Customization.Name = "chk_Customization"
       Me.chk_Customization.Size = New System.Drawing.Size(91, 17)
       Me.chk_Customization.TabIndex = 6
       Me.chk_Customization.Text = "Customization"
       Me.chk_Customization.UseVisualStyleBackColor = False
       '
       'chk_Components
       '
       Me.chk_Components.AutoSize = True
       Me.chk_Components.BackColor = System.Drawing.Color.Transparent
       Me.chk_Components.ImeMode = System.Windows.Forms.ImeMode.NoControl
       Me.chk_Components.Location = New System.Drawing.Point(254, 116)
       Me.chk_Components.Name = "chk_Components"
       Me.chk_Components.Size = New System.Drawing.Size(85, 17)
       Me.chk_Components.TabIndex = 3
       Me.chk_Components.Text = "Components"
       Me.chk_Components.UseVisualStyleBackColor = False
       '
       'chk_Tweaks
       '
       Me.chk_Tweaks.AutoSize = True
       Me.chk_Tweaks.BackColor = System.Drawing.Color.Transparent
       Me.chk_Tweaks.ImeMode = System.Windows.Forms.ImeMode.NoControl
       Me.chk_Tweaks.Location = New System.Drawing.Point(254, 161)
       Me.chk_Tweaks.Name = "chk_Tweaks"
       Me.chk_Tweaks.Size = New System.Drawing.Size(64, 17)
       Me.chk_Tweaks.TabIndex = 4
       Me.chk_Tweaks.Text = "Tweaks"
       Me.chk_Tweaks.UseVisualStyleBackColor = False
       '
       'tbp_Integration
       '
       Me.tbp_Integration.Controls.Add(Me.btn_integration_apply)
       Me.tbp_Integration.Controls.Add(Me.tbc_Integration)
       Me.tbp_Integration.Location = New System.Drawing.Point(104, 4)
       Me.tbp_Integration.Name = "tbp_Integration"
       Me.tbp_Integration.Size = New System.Drawing.Size(868, 544)
       Me.tbp_Integration.TabIndex = 2
       Me.tbp_Integration.Text = "Integration"
       Me.tbp_Integration.UseVisualStyleBackColor = True
       '
       'btn_integration_apply
       '
       Me.btn_integration_apply.Location = New System.Drawing.Point(780, 510)
       Me.btn_integration_apply.Name = "btn_integration_apply"
       Me.btn_integration_apply.Size = New System.Drawing.Size(75, 23)
       Me.btn_integration_apply.TabIndex = 1
       Me.btn_integration_apply.Text = "Apply"
       Me.btn_integration_apply.UseVisualStyleBackColor = True
       '
       'tbc_Integration
       '
       Me.tbc_Integration.Controls.Add(Me.tbp_Update)
       Me.tbc_Integration.Controls.Add(Me.tbp_Driver)
       Me.tbc_Integration.Controls.Add(Me.tbp_Language)
       Me.tbc_Integration.Controls.Add(Me.tbp_Application)
       Me.tbc_Integration.Location = New System.Drawing.Point(3, -4)
       Me.tbc_Integration.Name = "tbc_Integration"
       Me.tbc_Integration.SelectedIndex = 0
       Me.tbc_Integration.Size = New System.Drawing.Size(869, 505)
       Me.tbc_Integration.TabIndex = 0
       '
       'tbp_Update
       '
       Me.tbp_Update.BackColor = System.Drawing.SystemColors.Window
       Me.tbp_Update.Controls.Add(Me.grb_NewUpdate)
       Me.tbp_Update.Location = New System.Drawing.Point(4, 22)
       Me.tbp_Update.Name = "tbp_Update"
       Me.tbp_Update.Padding = New System.Windows.Forms.Padding(3)
       Me.tbp_Update.Size = New System.Drawing.Size(861, 479)
       Me.tbp_Update.TabIndex = 0
       Me.tbp_Update.Text = "Updates"
       Me.tbp_Update.UseVisualStyleBackColor = True
       '
       'grb_NewUpdate
       '
       Me.grb_NewUpdate.BackColor = System.Drawing.SystemColors.Window
       Me.grb_NewUpdate.Controls.Add(Me.btn_mul_updates)
       Me.grb_NewUpdate.Controls.Add(Me.lv_NewUpdates)
       Me.grb_NewUpdate.Controls.Add(Me.btn_Down)
       Me.grb_NewUpdate.Controls.Add(Me.btn_up)
       Me.grb_NewUpdate.Controls.Add(Me.btn_Remove)
       Me.grb_NewUpdate.Controls.Add(Me.btn_Add)
       Me.grb_NewUpdate.Location = New System.Drawing.Point(3, 2)
       Me.grb_NewUpdate.Name = "grb_NewUpdate"
       Me.grb_NewUpdate.Size = New System.Drawing.Size(862, 513)
       Me.grb_NewUpdate.TabIndex = 1
       Me.grb_NewUpdate.TabStop = False
       Me.grb_NewUpdate.Text = "New updates"
       '
       'btn_mul_updates
       '
       Me.btn_mul_updates.Location = New System.Drawing.Point(695, 451)
       Me.btn_mul_updates.Name = "btn_mul_updates"
       Me.btn_mul_updates.Size = New System.Drawing.Size(126, 23)
       Me.btn_mul_updates.TabIndex = 6
       Me.btn_mul_updates.Text = "Multiple Updates"
       Me.btn_mul_updates.UseVisualStyleBackColor = True
       '
       'lv_NewUpdates
       '
       Me.lv_NewUpdates.BackColor = System.Drawing.SystemColors.Window
       Me.lv_NewUpdates.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10})
       Me.lv_NewUpdates.FullRowSelect = True
       Me.lv_NewUpdates.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
       Me.lv_NewUpdates.HideSelection = False
       Me.lv_NewUpdates.Location = New System.Drawing.Point(3, 16)
       Me.lv_NewUpdates.Name = "lv_NewUpdates"
       Me.lv_NewUpdates.Size = New System.Drawing.Size(852, 426)
       Me.lv_NewUpdates.TabIndex = 5
       Me.lv_NewUpdates.UseCompatibleStateImageBehavior = False
       Me.lv_NewUpdates.View = System.Windows.Forms.View.Details
       '
       'ColumnHeader6
       '
       Me.ColumnHeader6.Text = "File path"
       Me.ColumnHeader6.Width = 226
       '
       'ColumnHeader7
       '
       Me.ColumnHeader7.Text = "Information"
       Me.ColumnHeader7.Width = 177
       '
       'ColumnHeader8
       '
       Me.ColumnHeader8.Text = "KB article number"
       Me.ColumnHeader8.Width = 152
       '
       'ColumnHeader9
       '
       Me.ColumnHeader9.Text = "Package type"
       Me.ColumnHeader9.Width = 107
       '
       'ColumnHeader10
       '
       Me.ColumnHeader10.Text = "Processor architecture"
       Me.ColumnHeader10.Width = 184
       '
       'btn_Down
       '
       Me.btn_Down.ImeMode = System.Windows.Forms.ImeMode.NoControl
       Me.btn_Down.Location = New System.Drawing.Point(523, 450)
       Me.btn_Down.Name = "btn_Down"
       Me.btn_Down.Size = New System.Drawing.Size(75, 23)
       Me.btn_Down.TabIndex = 4
       Me.btn_Down.Text = "Move Down"
       Me.btn_Down.UseVisualStyleBackColor = True
       '
       'btn_up
       '
       Me.btn_up.ImeMode = System.Windows.Forms.ImeMode.NoControl
       Me.btn_up.Location = New System.Drawing.Point(358, 451)
       Me.btn_up.Name = "btn_up"
       Me.btn_up.Size = New System.Drawing.Size(75, 23)
       Me.btn_up.TabIndex = 3
       Me.btn_up.Text = "Move Up"
       Me.btn_up.UseVisualStyleBackColor = True
       '
       'btn_Remove
       '
       Me.btn_Remove.ImeMode = System.Windows.Forms.ImeMode.NoControl
       Me.btn_Remove.Location = New System.Drawing.Point(193, 451)
       Me.btn_Remove.Name = "btn_Remove"
       Me.btn_Remove.Size = New System.Drawing.Size(75, 23)
       Me.btn_Remove.TabIndex = 2
       Me.btn_Remove.Text = "Remove"
       Me.btn_Remove.UseVisualStyleBackColor = True
       '
       'btn_Add
       '
       Me.btn_Add.ImeMode = System.Windows.Forms.ImeMode.NoControl
       Me.btn_Add.Location = New System.Drawing.Point(28, 451)
       Me.btn_Add.Name = "btn_Add"
       Me.btn_Add.Size = New System.Drawing.Size(75, 23)
       Me.btn_Add.TabIndex = 1
       Me.btn_Add.Text = "Add"
       Me.btn_Add.UseVisualStyleBackColor = True
       '
       'tbp_Driver
       '
       Me.tbp_Driver.BackColor = System.Drawing.SystemColors.Window
       Me.tbp_Driver.Controls.Add(Me.grb_NewDriverUpdate)
       Me.tbp_Driver.Location = New System.Drawing.Point(4, 22)
       Me.tbp_Driver.Name = "tbp_Driver"
       Me.tbp_Driver.Padding = New System.Windows.Forms.Padding(3)
       Me.tbp_Driver.Size = New System.Drawing.Size(861, 479)
       Me.tbp_Driver.TabIndex = 1
       Me.tbp_Driver.Text = "Drivers"
       Me.tbp_Driver.UseVisualStyleBackColor = True
       '
       'grb_NewDriverUpdate
       '
       Me.grb_NewDriverUpdate.BackColor = System.Drawing.SystemColors.Window
       Me.grb_NewDriverUpdate.Controls.Add(Me.lbl_driver_option)
       Me.grb_NewDriverUpdate.Controls.Add(Me.lbl_driver_cyan1)
       Me.grb_NewDriverUpdate.Controls.Add(Me.lbl_driver_peru1)
       Me.grb_NewDriverUpdate.Controls.Add(Me.lbl_driver_cyan)
       Me.grb_NewDriverUpdate.Controls.Add(Me.lbl_driver_peru)
       Me.grb_NewDriverUpdate.Controls.Add(Me.btn_drivers_folder)
       Me.grb_NewDriverUpdate.Controls.Add(Me.btn_olddriver_remove)
       Me.grb_NewDriverUpdate.Controls.Add(Me.lv_OldDriver)
       Me.grb_NewDriverUpdate.Controls.Add(Me.lv_NewDriver)
       Me.grb_NewDriverUpdate.Controls.Add(Me.btn_Driver_Remove)
       Me.grb_NewDriverUpdate.Controls.Add(Me.btn_Driver_Add)
       Me.grb_NewDriverUpdate.Location = New System.Drawing.Point(3, 2)
       Me.grb_NewDriverUpdate.Name = "grb_NewDriverUpdate"
       Me.grb_NewDriverUpdate.Size = New System.Drawing.Size(862, 513)
       Me.grb_NewDriverUpdate.TabIndex = 2
       Me.grb_NewDriverUpdate.TabStop = False
       Me.grb_NewDriverUpdate.Text = "Add drivers"
       '
       'lbl_driver_option
       '
       Me.lbl_driver_option.AutoSize = True
       Me.lbl_driver_option.Location = New System.Drawing.Point(434, 216)
       Me.lbl_driver_option.Name = "lbl_driver_option"
       Me.lbl_driver_option.Size = New System.Drawing.Size(268, 13)
       Me.lbl_driver_option.TabIndex = 11
       Me.lbl_driver_option.Text = "Right click on a Driver and set as  integration of wim file"
       '
       'lbl_driver_cyan1
       '
       Me.lbl_driver_cyan1.AutoSize = True
       Me.lbl_driver_cyan1.Location = New System.Drawing.Point(697, 234)
       Me.lbl_driver_cyan1.Name = "lbl_driver_cyan1"
       Me.lbl_driver_cyan1.Size = New System.Drawing.Size(108, 13)
       Me.lbl_driver_cyan1.TabIndex = 10
       Me.lbl_driver_cyan1.Text = "Install wim image only"
       '
       'lbl_driver_peru1
       '
       Me.lbl_driver_peru1.AutoSize = True
       Me.lbl_driver_peru1.Location = New System.Drawing.Point(499, 234)
       Me.lbl_driver_peru1.Name = "lbl_driver_peru1"
       Me.lbl_driver_peru1.Size = New System.Drawing.Size(106, 13)
       Me.lbl_driver_peru1.TabIndex = 9
       Me.lbl_driver_peru1.Text = "Boot wim Image Only"
       '
       'lbl_driver_cyan
       '
       Me.lbl_driver_cyan.Location = New System.Drawing.Point(661, 234)
       Me.lbl_driver_cyan.Name = "lbl_driver_cyan"
       Me.lbl_driver_cyan.Size = New System.Drawing.Size(33, 18)
       Me.lbl_driver_cyan.TabIndex = 8
       '
       'lbl_driver_peru
       '
       Me.lbl_driver_peru.Location = New System.Drawing.Point(459, 234)
       Me.lbl_driver_peru.Name = "lbl_driver_peru"
       Me.lbl_driver_peru.Size = New System.Drawing.Size(33, 17)
       Me.lbl_driver_peru.TabIndex = 7
       '
       'btn_drivers_folder
       '
       Me.btn_drivers_folder.Location = New System.Drawing.Point(282, 219)
       Me.btn_drivers_folder.Name = "btn_drivers_folder"
       Me.btn_drivers_folder.Size = New System.Drawing.Size(136, 23)
       Me.btn_drivers_folder.TabIndex = 6
       Me.btn_drivers_folder.Text = "Select multiple drivers"
       Me.btn_drivers_folder.UseVisualStyleBackColor = True
       '
       'btn_olddriver_remove
       '
       Me.btn_olddriver_remove.Location = New System.Drawing.Point(20, 447)
       Me.btn_olddriver_remove.Name = "btn_olddriver_remove"
       Me.btn_olddriver_remove.Size = New System.Drawing.Size(75, 23)
       Me.btn_olddriver_remove.TabIndex = 5
       Me.btn_olddriver_remove.Text = "Remove"
       Me.btn_olddriver_remove.UseVisualStyleBackColor = True
       '
       'lv_OldDriver
       '
       Me.lv_OldDriver.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader55, Me.ColumnHeader56, Me.ColumnHeader57, Me.ColumnHeader58})
       Me.lv_OldDriver.FullRowSelect = True
       Me.lv_OldDriver.Location = New System.Drawing.Point(3, 257)
       Me.lv_OldDriver.Name = "lv_OldDriver"
       Me.lv_OldDriver.Size = New System.Drawing.Size(855, 184)
       Me.lv_OldDriver.TabIndex = 4
       Me.lv_OldDriver.UseCompatibleStateImageBehavior = False
       Me.lv_OldDriver.View = System.Windows.Forms.View.Details
       '
       'ColumnHeader55
       '
       Me.ColumnHeader55.Text = "Driver type"
       Me.ColumnHeader55.Width = 307
       '
       'ColumnHeader56
       '
       Me.ColumnHeader56.Text = "Release date "
       Me.ColumnHeader56.Width = 269
       '
       'ColumnHeader57
       '
       Me.ColumnHeader57.Text = "Version "
       Me.ColumnHeader57.Width = 123
       '
       'ColumnHeader58
       '
       Me.ColumnHeader58.Text = "Manufacturer"
       Me.ColumnHeader58.Width = 152
       '
       'lv_NewDriver
       '
       Me.lv_NewDriver.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
       Me.lv_NewDriver.FullRowSelect = True
       Me.lv_NewDriver.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
       Me.lv_NewDriver.HideSelection = False
       Me.lv_NewDriver.Location = New System.Drawing.Point(3, 16)
       Me.lv_NewDriver.Name = "lv_NewDriver"
       Me.lv_NewDriver.Size = New System.Drawing.Size(858, 197)
       Me.lv_NewDriver.TabIndex = 3
       Me.lv_NewDriver.UseCompatibleStateImageBehavior = False
       Me.lv_NewDriver.View = System.Windows.Forms.View.Details
       '
       'ColumnHeader1
       '
       Me.ColumnHeader1.Text = "File path"
       Me.ColumnHeader1.Width = 294
       '
       'ColumnHeader2
       '
       Me.ColumnHeader2.Text = "Driver type"
       Me.ColumnHeader2.Width = 156
       '
       'ColumnHeader3
       '
       Me.ColumnHeader3.Text = "Release date"
       Me.ColumnHeader3.Width = 148
       '
       'ColumnHeader4
       '
       Me.ColumnHeader4.Text = "Version"
       Me.ColumnHeader4.Width = 76
       '
       'ColumnHeader5
       '
       Me.ColumnHeader5.Text = "Manufacturer"
       Me.ColumnHeader5.Width = 178
       '
       'btn_Driver_Remove
       '
       Me.btn_Driver_Remove.ImeMode = System.Windows.Forms.ImeMode.NoControl
       Me.btn_Driver_Remove.Location = New System.Drawing.Point(150, 219)
       Me.btn_Driver_Remove.Name = "btn_Driver_Remove"
       Me.btn_Driver_Remove.Size = New System.Drawing.Size(75, 23)
       Me.btn_Driver_Remove.TabIndex = 2
       Me.btn_Driver_Remove.Text = "Remove"
       Me.btn_Driver_Remove.UseVisualStyleBackColor = True
       '
       'btn_Driver_Add
       '
       Me.btn_Driver_Add.ImeMode = System.Windows.Forms.ImeMode.NoControl
       Me.btn_Driver_Add.Location = New System.Drawing.Point(20, 219)
       Me.btn_Driver_Add.Name = "btn_Driver_Add"
       Me.btn_Driver_Add.Size = New System.Drawing.Size(75, 23)
       Me.btn_Driver_Add.TabIndex = 1
       Me.btn_Driver_Add.Text = "Add"
       Me.btn_Driver_Add.UseVisualStyleBackColor = True
       '
       'tbp_Language
       '
       Me.tbp_Language.BackColor = System.Drawing.SystemColors.Window
       Me.tbp_Language.Controls.Add(Me.grb_Language)
       Me.tbp_Language.Location = New System.Drawing.Point(4, 22)
       Me.tbp_Language.Name = "tbp_Language"
       Me.tbp_Language.Size = New System.Drawing.Size(861, 479)
       Me.tbp_Language.TabIndex = 2
       Me.tbp_Language.Text = "Language Packs"
       Me.tbp_Language.UseVisualStyleBackColor = True
       '
       'grb_Language
       '
       Me.grb_Language.BackColor = System.Drawing.SystemColors.Window
       Me.grb_Language.Controls.Add(Me.lbl_lang_time)
       Me.grb_Language.Controls.Add(Me.lbl_lang_per)
       Me.grb_Language.Controls.Add(Me.pb_lang)
       Me.grb_Language.Controls.Add(Me.btn_Language_Old_Remove)
       Me.grb_Language.Controls.Add(Me.lv_Languagepacks_Old)
       Me.grb_Language.Controls.Add(Me.lv_LanguagePacks)
       Me.grb_Language.Controls.Add(Me.btn_Language_remove)
       Me.grb_Language.Controls.Add(Me.btn_Language_Add)
       Me.grb_Language.Location = New System.Drawing.Point(3, 0)
       Me.grb_Language.Name = "grb_Language"
       Me.grb_Language.Size = New System.Drawing.Size(862, 515)
       Me.grb_Language.TabIndex = 5
       Me.grb_Language.TabStop = False
       Me.grb_Language.Text = "Language's"
       '
       'lbl_lang_time
       '
       Me.lbl_lang_time.AutoSize = True
       Me.lbl_lang_time.Location = New System.Drawing.Point(401, 465)
       Me.lbl_lang_time.Name = "lbl_lang_time"
       Me.lbl_lang_time.Size = New System.Drawing.Size(0, 13)
       Me.lbl_lang_time.TabIndex = 8
       Me.lbl_lang_time.Visible = False
       '
       'lbl_lang_per
       '
       Me.lbl_lang_per.AutoSize = True
       Me.lbl_lang_per.Location = New System.Drawing.Point(794, 447)
       Me.lbl_lang_per.Name = "lbl_lang_per"
       Me.lbl_lang_per.Size = New System.Drawing.Size(0, 13)
       Me.lbl_lang_per.TabIndex = 7
       Me.lbl_lang_per.Visible = False
       '
       'pb_lang
       '
       Me.pb_lang.Location = New System.Drawing.Point(197, 441)
       Me.pb_lang.Name = "pb_lang"
       Me.pb_lang.Size = New System.Drawing.Size(572, 20)
       Me.pb_lang.Step = 1
       Me.pb_lang.TabIndex = 6
       Me.pb_lang.Visible = False
       '
       'btn_Language_Old_Remove
       '
       Me.btn_Language_Old_Remove.ImeMode = System.Windows.Forms.ImeMode.NoControl
       Me.btn_Language_Old_Remove.Location = New System.Drawing.Point(18, 442)
       Me.btn_Language_Old_Remove.Name = "btn_Language_Old_Remove"
       Me.btn_Language_Old_Remove.Size = New System.Drawing.Size(75, 23)
       Me.btn_Language_Old_Remove.TabIndex = 4
       Me.btn_Language_Old_Remove.Text = "Remove"
       Me.btn_Language_Old_Remove.UseVisualStyleBackColor = True
       '
       'lv_Languagepacks_Old
       '
       Me.lv_Languagepacks_Old.BackColor = System.Drawing.SystemColors.Window
       Me.lv_Languagepacks_Old.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader12, Me.ColumnHeader19})
       Me.lv_Languagepacks_Old.FullRowSelect = True
       Me.lv_Languagepacks_Old.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
       Me.lv_Languagepacks_Old.HideSelection = False
       Me.lv_Languagepacks_Old.Location = New System.Drawing.Point(2, 263)
       Me.lv_Languagepacks_Old.Name = "lv_Languagepacks_Old"
       Me.lv_Languagepacks_Old.Size = New System.Drawing.Size(853, 170)
       Me.lv_Languagepacks_Old.TabIndex = 3
       Me.lv_Languagepacks_Old.UseCompatibleStateImageBehavior = False
       Me.lv_Languagepacks_Old.View = System.Windows.Forms.View.Details
       '
       'ColumnHeader12
       '
       Me.ColumnHeader12.Text = "Language name"
       Me.ColumnHeader12.Width = 430
       '
       'ColumnHeader19
       '
       Me.ColumnHeader19.Text = "Original name"
       Me.ColumnHeader19.Width = 417
       '
       'lv_LanguagePacks
       '
       Me.lv_LanguagePacks.BackColor = System.Drawing.SystemColors.Window
       Me.lv_LanguagePacks.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader16, Me.ColumnHeader17, Me.ColumnHeader18, Me.ColumnHeader15})
       Me.lv_LanguagePacks.FullRowSelect = True
       Me.lv_LanguagePacks.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
       Me.lv_LanguagePacks.HideSelection = False
       Me.lv_LanguagePacks.Location = New System.Drawing.Point(3, 17)
       Me.lv_LanguagePacks.Name = "lv_LanguagePacks"
       Me.lv_LanguagePacks.Size = New System.Drawing.Size(853, 200)
       Me.lv_LanguagePacks.TabIndex = 3
       Me.lv_LanguagePacks.UseCompatibleStateImageBehavior = False
       Me.lv_LanguagePacks.View = System.Windows.Forms.View.Details
       '
       'ColumnHeader16
       '
       Me.ColumnHeader16.Text = "File path"
       Me.ColumnHeader16.Width = 279
       '
       'ColumnHeader17
       '
       Me.ColumnHeader17.Text = "Name"
       Me.ColumnHeader17.Width = 217
       '
       'ColumnHeader18
       '
       Me.ColumnHeader18.Text = "Architecture"
       Me.ColumnHeader18.Width = 178
       '
       'ColumnHeader15
       '
       Me.ColumnHeader15.Text = "Version"
       Me.ColumnHeader15.Width = 173
       '
       'btn_Language_remove
       '
       Me.btn_Language_remove.ImeMode = System.Windows.Forms.ImeMode.NoControl
       Me.btn_Language_remove.Location = New System.Drawing.Point(111, 227)
       Me.btn_Language_remove.Name = "btn_Language_remove"
       Me.btn_Language_remove.Size = New System.Drawing.Size(75, 23)
       Me.btn_Language_remove.TabIndex = 2
       Me.btn_Language_remove.Text = "Remove"
       Me.btn_Language_remove.UseVisualStyleBackColor = True
       '
       'btn_Language_Add
       '
       Me.btn_Language_Add.ImeMode = System.Windows.Forms.ImeMode.NoControl
       Me.btn_Language_Add.Location = New System.Drawing.Point(18, 227)
       Me.btn_Language_Add.Name = "btn_Language_Add"
       Me.btn_Language_Add.Size = New System.Drawing.Size(75, 23)
       Me.btn_Language_Add.TabIndex = 1
       Me.btn_Language_Add.Text = "Add"
       Me.btn_Language_Add.UseVisualStyleBackColor = True
       '
       'tbp_Application
       '
       Me.tbp_Application.BackColor = System.Drawing.SystemColors.Window
       Me.tbp_Application.Controls.Add(Me.gb_Application_installationMode)
       Me.tbp_Application.Controls.Add(Me.lbl_App_inst)
       Me.tbp_Application.Controls.Add(Me.pic_App_inst)
       Me.tbp_Application.Controls.Add(Me.btn_App_inst)
       Me.tbp_Application.Controls.Add(Me.txt_application_switch)
       Me.tbp_Application.Controls.Add(Me.lbl_application_switch)
       Me.tbp_Application.Controls.Add(Me.btn_Application_Old_Remove)
       Me.tbp_Application.Controls.Add(Me.lv_Application_old)
       Me.tbp_Application.Controls.Add(Me.lbl_Application_Name)
       Me.tbp_Application.Controls.Add(Me.txt_Application_Edit)
       Me.tbp_Application.Controls.Add(Me.btn_Application_ReName)
       Me.tbp_Application.Controls.Add(Me.btn_Application_Remove)
       Me.tbp_Application.Controls.Add(Me.btn_Application_Add)
       Me.tbp_Application.Controls.Add(Me.lv_Application)
       Me.tbp_Application.Location = New System.Drawing.Point(4, 22)
       Me.tbp_Application.Name = "tbp_Application"
       Me.tbp_Application.Size = New System.Drawing.Size(861, 479)
       Me.tbp_Application.TabIndex = 3
       Me.tbp_Application.Text = "Applications"
       Me.tbp_Application.UseVisualStyleBackColor = True
       '
       'gb_Application_installationMode
       '
       Me.gb_Application_installationMode.Controls.Add(Me.rb_Application_Automatic)
       Me.gb_Application_installationMode.Controls.Add(Me.rb_Application_manual)
       Me.gb_Application_installationMode.Location = New System.Drawing.Point(168, 435)
       Me.gb_Application_installationMode.Name = "gb_Application_installationMode"
       Me.gb_Application_installationMode.Size = New System.Drawing.Size(184, 41)
       Me.gb_Application_installationMode.TabIndex = 14
       Me.gb_Application_installationMode.TabStop = False
       Me.gb_Application_installationMode.Text = "Installation Mode"
       '
       'rb_Application_Automatic
       '
       Me.rb_Application_Automatic.AutoSize = True
       Me.rb_Application_Automatic.Location = New System.Drawing.Point(103, 18)
       Me.rb_Application_Automatic.Name = "rb_Application_Automatic"
       Me.rb_Application_Automatic.Size = New System.Drawing.Size(72, 17)
       Me.rb_Application_Automatic.TabIndex = 1
       Me.rb_Application_Automatic.Text = "Automatic"
       Me.rb_Application_Automatic.UseVisualStyleBackColor = True
       '
       'rb_Application_manual
       '
       Me.rb_Application_manual.AutoSize = True
       Me.rb_Application_manual.Checked = True
       Me.rb_Application_manual.Location = New System.Drawing.Point(12, 18)
       Me.rb_Application_manual.Name = "rb_Application_manual"
       Me.rb_Application_manual.Size = New System.Drawing.Size(60, 17)
       Me.rb_Application_manual.TabIndex = 0
       Me.rb_Application_manual.TabStop = True
       Me.rb_Application_manual.Text = "Manual"
       Me.rb_Application_manual.UseVisualStyleBackColor = True
       '
       'lbl_App_inst
       '
       Me.lbl_App_inst.AutoSize = True
       Me.lbl_App_inst.Location = New System.Drawing.Point(364, 464)
       Me.lbl_App_inst.Name = "lbl_App_inst"
       Me.lbl_App_inst.Size = New System.Drawing.Size(175, 13)
       Me.lbl_App_inst.TabIndex = 13
       Me.lbl_App_inst.Text = "Note: Resolution should be 545X85"
       '
       'pic_App_inst
       '
       Me.pic_App_inst.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
       Me.pic_App_inst.Location = New System.Drawing.Point(586, 434)
       Me.pic_App_inst.Name = "pic_App_inst"
       Me.pic_App_inst.Size = New System.Drawing.Size(273, 43)
       Me.pic_App_inst.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
       Me.pic_App_inst.TabIndex = 12
       Me.pic_App_inst.TabStop = False
       '
       'btn_App_inst
       '
       Me.btn_App_inst.AutoSize = True
       Me.btn_App_inst.Location = New System.Drawing.Point(364, 439)
       Me.btn_App_inst.Name = "btn_App_inst"
       Me.btn_App_inst.Size = New System.Drawing.Size(198, 23)
       Me.btn_App_inst.TabIndex = 8
       Me.btn_App_inst.Text = "Choose RT Seven Lite PI wizard Logo"
       Me.btn_App_inst.UseVisualStyleBackColor = True
       '
       'txt_application_switch
       '
       Me.txt_application_switch.Location = New System.Drawing.Point(673, 203)
       Me.txt_application_switch.Name = "txt_application_switch"
       Me.txt_application_switch.Size = New System.Drawing.Size(132, 20)
       Me.txt_application_switch.TabIndex = 5
       Me.txt_application_switch.Visible = False
       '
       'lbl_application_switch
       '
       Me.lbl_application_switch.AutoSize = True
       Me.lbl_application_switch.Location = New System.Drawing.Point(568, 204)
       Me.lbl_application_switch.Name = "lbl_application_switch"
       Me.lbl_application_switch.Size = New System.Drawing.Size(69, 13)
       Me.lbl_application_switch.TabIndex = 8
       Me.lbl_application_switch.Text = "Silent switch:"
       Me.lbl_application_switch.Visible = False
       '
       'btn_Application_Old_Remove
       '
       Me.btn_Application_Old_Remove.ImeMode = System.Windows.Forms.ImeMode.NoControl
       Me.btn_Application_Old_Remove.Location = New System.Drawing.Point(34, 439)
       Me.btn_Application_Old_Remove.Name = "btn_Application_Old_Remove"
       Me.btn_Application_Old_Remove.Size = New System.Drawing.Size(75, 24)
       Me.btn_Application_Old_Remove.TabIndex = 7
       Me.btn_Application_Old_Remove.Text = "Remove"
       Me.btn_Application_Old_Remove.UseVisualStyleBackColor = True
       '
       'lv_Application_old
       '
       Me.lv_Application_old.BackColor = System.Drawing.SystemColors.Window
       Me.lv_Application_old.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader20, Me.ColumnHeader68, Me.ColumnHeader21, Me.ColumnHeader23})
       Me.lv_Application_old.FullRowSelect = True
       Me.lv_Application_old.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
       Me.lv_Application_old.Location = New System.Drawing.Point(3, 233)
       Me.lv_Application_old.Name = "lv_Application_old"
       Me.lv_Application_old.Size = New System.Drawing.Size(858, 200)
       Me.lv_Application_old.TabIndex = 6
       Me.lv_Application_old.UseCompatibleStateImageBehavior = False
       Me.lv_Application_old.View = System.Windows.Forms.View.Details
       '
       'ColumnHeader20
       '
       Me.ColumnHeader20.Text = "Application name"
       Me.ColumnHeader20.Width = 219
       '
       'ColumnHeader68
       '
       Me.ColumnHeader68.Text = "Silent switch"
       Me.ColumnHeader68.Width = 125
       '
       'ColumnHeader21
       '
       Me.ColumnHeader21.Text = "File name"
       Me.ColumnHeader21.Width = 407
       '
       'ColumnHeader23
       '
       Me.ColumnHeader23.Text = "File size"
       Me.ColumnHeader23.Width = 101
       '
       'lbl_Application_Name
       '
       Me.lbl_Application_Name.AutoSize = True
       Me.lbl_Application_Name.ImeMode = System.Windows.Forms.ImeMode.NoControl
       Me.lbl_Application_Name.Location = New System.Drawing.Point(317, 207)
       Me.lbl_Application_Name.Name = "lbl_Application_Name"
       Me.lbl_Application_Name.Size = New System.Drawing.Size(91, 13)
       Me.lbl_Application_Name.TabIndex = 5
       Me.lbl_Application_Name.Text = "Application name:"
       Me.lbl_Application_Name.Visible = False
       '
       'txt_Application_Edit
       '
       Me.txt_Application_Edit.Location = New System.Drawing.Point(444, 203)
       Me.txt_Application_Edit.Name = "txt_Application_Edit"
       Me.txt_Application_Edit.Size = New System.Drawing.Size(118, 20)
       Me.txt_Application_Edit.TabIndex = 4
       Me.txt_Application_Edit.Visible = False
       '
       'btn_Application_ReName
       '
       Me.btn_Application_ReName.ImeMode = System.Windows.Forms.ImeMode.NoControl
       Me.btn_Application_ReName.Location = New System.Drawing.Point(223, 198)
       Me.btn_Application_ReName.Name = "btn_Application_ReName"
       Me.btn_Application_ReName.Size = New System.Drawing.Size(75, 24)
       Me.btn_Application_ReName.TabIndex = 3
       Me.btn_Application_ReName.Text = "Edit"
       Me.btn_Application_ReName.UseVisualStyleBackColor = True
       '
       'btn_Application_Remove
       '
       Me.btn_Application_Remove.ImeMode = System.Windows.Forms.ImeMode.NoControl
       Me.btn_Application_Remove.Location = New System.Drawing.Point(128, 198)
       Me.btn_Application_Remove.Name = "btn_Application_Remove"
       Me.btn_Application_Remove.Size = New System.Drawing.Size(75, 24)
       Me.btn_Application_Remove.TabIndex = 2
       Me.btn_Application_Remove.Text = "Remove"
       Me.btn_Application_Remove.UseVisualStyleBackColor = True
       '
       'btn_Application_Add
       '
       Me.btn_Application_Add.ImeMode = System.Windows.Forms.ImeMode.NoControl
       Me.btn_Application_Add.Location = New System.Drawing.Point(34, 198)
       Me.btn_Application_Add.Name = "btn_Application_Add"
       Me.btn_Application_Add.Size = New System.Drawing.Size(75, 24)
       Me.btn_Application_Add.TabIndex = 1
       Me.btn_Application_Add.Text = "Add"
       Me.btn_Application_Add.UseVisualStyleBackColor = True
       '
       'lv_Application
       '
       Me.lv_Application.AutoArrange = False
       Me.lv_Application.BackColor = System.Drawing.SystemColors.Window
       Me.lv_Application.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader13, Me.ColumnHeader67, Me.ColumnHeader14, Me.ColumnHeader11, Me.ColumnHeader22})
       Me.lv_Application.FullRowSelect = True
       Me.lv_Application.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
       Me.lv_Application.HideSelection = False
       Me.lv_Application.HoverSelection = True
       Me.lv_Application.Location = New System.Drawing.Point(3, 3)
       Me.lv_Application.Name = "lv_Application"
       Me.lv_Application.Size = New System.Drawing.Size(858, 185)
       Me.lv_Application.TabIndex = 0
       Me.lv_Application.UseCompatibleStateImageBehavior = False
       Me.lv_Application.View = System.Windows.Forms.View.Details
       '
       'ColumnHeader13
       '
       Me.ColumnHeader13.Text = "Application name"
       Me.ColumnHeader13.Width = 210
       '
       'ColumnHeader67
       '
       Me.ColumnHeader67.Text = "Silent switch"
       Me.ColumnHeader67.Width = 131
       '
       'ColumnHeader14
       '
       Me.ColumnHeader14.Text = "File path"
       Me.ColumnHeader14.Width = 200
       '
       'ColumnHeader11
       '
       Me.ColumnHeader11.Text = "File name"
       Me.ColumnHeader11.Width = 208
       '
       'ColumnHeader22
       '
       Me.ColumnHeader22.Text = "File size"
       Me.ColumnHeader22.Width = 100
       '
       'tbp_FeaturesRemoval
       '
       Me.tbp_FeaturesRemoval.BackColor = System.Drawing.SystemColors.Window
       Me.tbp_FeaturesRemoval.Controls.Add(Me.btn_components_revert)
       Me.tbp_FeaturesRemoval.Controls.Add(Me.rtb_comp_desc)
       Me.tbp_FeaturesRemoval.Controls.Add(Me.lbl_size)
       Me.tbp_FeaturesRemoval.Controls.Add(Me.btn_components_securefiles)
       Me.tbp_FeaturesRemoval.Controls.Add(Me.lbl_Componenet_note)
       Me.tbp_FeaturesRemoval.Controls.Add(Me.btn_components_apply)
       Me.tbp_FeaturesRemoval.Controls.Add(Me.lbl_Features)
       Me.tbp_FeaturesRemoval.Controls.Add(Me.lbl__PermanentlyRemove)
       Me.tbp_FeaturesRemoval.Controls.Add(Me.tv_Features)
       Me.tbp_FeaturesRemoval.Controls.Add(Me.tv_PermanentlyRemove)
       Me.tbp_FeaturesRemoval.Location = New System.Drawing.Point(104, 4)
       Me.tbp_FeaturesRemoval.Name = "tbp_FeaturesRemoval"
       Me.tbp_FeaturesRemoval.Size = New System.Drawing.Size(868, 544)
       Me.tbp_FeaturesRemoval.TabIndex = 3
       Me.tbp_FeaturesRemoval.Text = "Features Removal"
       '
       'btn_components_revert
       '
       Me.btn_components_revert.Location = New System.Drawing.Point(598, 494)
       Me.btn_components_revert.Name = "btn_components_revert"
       Me.btn_components_revert.Size = New System.Drawing.Size(75, 23)
       Me.btn_components_revert.TabIndex = 7
       Me.btn_components_revert.Text = "Revert"
       Me.btn_components_revert.UseVisualStyleBackColor = True
       '
       'rtb_comp_desc
       '
       Me.rtb_comp_desc.BorderStyle = System.Windows.Forms.BorderStyle.None
       Me.rtb_comp_desc.Location = New System.Drawing.Point(9, 349)
       Me.rtb_comp_desc.Name = "rtb_comp_desc"
       Me.rtb_comp_desc.Size = New System.Drawing.Size(451, 153)
       Me.rtb_comp_desc.TabIndex = 13
       Me.rtb_comp_desc.Text = ""
       '
       'lbl_size
       '
       Me.lbl_size.AutoSize = True
       Me.lbl_size.Location = New System.Drawing.Point(6, 510)
       Me.lbl_size.Name = "lbl_size"
       Me.lbl_size.Size = New System.Drawing.Size(0, 13)
       Me.lbl_size.TabIndex = 12
       '
       'btn_components_securefiles
       '
       Me.btn_components_securefiles.Location = New System.Drawing.Point(690, 494)
       Me.btn_components_securefiles.Name = "btn_components_securefiles"
       Me.btn_components_securefiles.Size = New System.Drawing.Size(75, 23)
       Me.btn_components_securefiles.TabIndex = 8
       Me.btn_components_securefiles.Text = "Secure files"
       Me.btn_components_securefiles.UseVisualStyleBackColor = True
       '
       'lbl_Componenet_note
       '
       Me.lbl_Componenet_note.AutoSize = True
       Me.lbl_Componenet_note.Location = New System.Drawing.Point(116, 519)
       Me.lbl_Componenet_note.Name = "lbl_Componenet_note"
       Me.lbl_Componenet_note.Size = New System.Drawing.Size(487, 13)
       Me.lbl_Componenet_note.TabIndex = 10
       Me.lbl_Componenet_note.Text = "Important note: Components mentioned in dark red colour needed for other applicat" & _
           "ions to run properly"
       '
       'btn_components_apply
       '
       Me.btn_components_apply.Location = New System.Drawing.Point(780, 494)
       Me.btn_components_apply.Name = "btn_components_apply"
       Me.btn_components_apply.Size = New System.Drawing.Size(75, 23)
       Me.btn_components_apply.TabIndex = 9
       Me.btn_components_apply.Text = "Apply"
       Me.btn_components_apply.UseVisualStyleBackColor = True
       '
       'lbl_Features
       '
       Me.lbl_Features.AutoSize = True
       Me.lbl_Features.ImeMode = System.Windows.Forms.ImeMode.NoControl
       Me.lbl_Features.Location = New System.Drawing.Point(443, 9)
       Me.lbl_Features.Name = "lbl_Features"
       Me.lbl_Features.Size = New System.Drawing.Size(82, 13)
       Me.lbl_Features.TabIndex = 8
       Me.lbl_Features.Text = "Default features"
       '
       'lbl__PermanentlyRemove
       '
       Me.lbl__PermanentlyRemove.AutoSize = True
       Me.lbl__PermanentlyRemove.ImeMode = System.Windows.Forms.ImeMode.NoControl
       Me.lbl__PermanentlyRemove.Location = New System.Drawing.Point(3, 9)
       Me.lbl__PermanentlyRemove.Name = "lbl__PermanentlyRemove"
       Me.lbl__PermanentlyRemove.Size = New System.Drawing.Size(103, 13)
       Me.lbl__PermanentlyRemove.TabIndex = 7
       Me.lbl__PermanentlyRemove.Text = "Permanently remove"
       '
       'tv_Features
       '
       Me.tv_Features.AllowDrop = True
       Me.tv_Features.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
       Me.tv_Features.CheckBoxes = True
       Me.tv_Features.FullRowSelect = True
       Me.tv_Features.HotTracking = True
       Me.tv_Features.Location = New System.Drawing.Point(466, 28)
       Me.tv_Features.Name = "tv_Features"
       Me.tv_Features.Size = New System.Drawing.Size(398, 462)
       Me.tv_Features.TabIndex = 6
       '
       'tv_PermanentlyRemove
       '
       Me.tv_PermanentlyRemove.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
       Me.tv_PermanentlyRemove.CheckBoxes = True
       Me.tv_PermanentlyRemove.FullRowSelect = True
       Me.tv_PermanentlyRemove.HotTracking = True
       Me.tv_PermanentlyRemove.Location = New System.Drawing.Point(9, 28)
       Me.tv_PermanentlyRemove.Name = "tv_PermanentlyRemove"
       Me.tv_PermanentlyRemove.Size = New System.Drawing.Size(451, 315)
       Me.tv_PermanentlyRemove.TabIndex = 5
       '
       'tbp_Tweaks
       '
       Me.tbp_Tweaks.Controls.Add(Me.btn_tweaks_revert)
       Me.tbp_Tweaks.Controls.Add(Me.btn_tweaks_apply)
       Me.tbp_Tweaks.Controls.Add(Me.tbc_Tweaks)
       Me.tbp_Tweaks.Location = New System.Drawing.Point(104, 4)
       Me.tbp_Tweaks.Name = "tbp_Tweaks"
       Me.tbp_Tweaks.Size = New System.Drawing.Size(868, 544)
       Me.tbp_Tweaks.TabIndex = 4
       Me.tbp_Tweaks.Text = "Tweaks"
       Me.tbp_Tweaks.UseVisualStyleBackColor = True
       '
       'btn_tweaks_revert
       '
       Me.btn_tweaks_revert.Location = New System.Drawing.Point(670, 510)
       Me.btn_tweaks_revert.Name = "btn_tweaks_revert"
       Me.btn_tweaks_revert.Size = New System.Drawing.Size(90, 23)
       Me.btn_tweaks_revert.TabIndex = 2
       Me.btn_tweaks_revert.Text = "Revert Tweaks"
       Me.btn_tweaks_revert.UseVisualStyleBackColor = True
       '
       'btn_tweaks_apply
       '
       Me.btn_tweaks_apply.Location = New System.Drawing.Point(787, 510)
       Me.btn_tweaks_apply.Name = "btn_tweaks_apply"
       Me.btn_tweaks_apply.Size = New System.Drawing.Size(75, 23)
       Me.btn_tweaks_apply.TabIndex = 1
       Me.btn_tweaks_apply.Text = "Apply"
       Me.btn_tweaks_apply.UseVisualStyleBackColor = True
       '
       'tbc_Tweaks
       '
       Me.tbc_Tweaks.Controls.Add(Me.tp_ControlPanel)
       Me.tbc_Tweaks.Controls.Add(Me.tp_Desktop)
       Me.tbc_Tweaks.Controls.Add(Me.tp_Explorer)
       Me.tbc_Tweaks.Controls.Add(Me.tp_Security)
       Me.tbc_Tweaks.Controls.Add(Me.tp_Services)
       Me.tbc_Tweaks.Controls.Add(Me.tp_System)
       Me.tbc_Tweaks.Controls.Add(Me.tp_VisualEffects)
       Me.tbc_Tweaks.Controls.Add(Me.tp_InternetExplorer)
       Me.tbc_Tweaks.Controls.Add(Me.tp_MediaCenter)
       Me.tbc_Tweaks.Controls.Add(Me.tp_CustomReg)
       Me.tbc_Tweaks.HotTrack = True
       Me.tbc_Tweaks.Location = New System.Drawing.Point(8, 11)
       Me.tbc_Tweaks.Name = "tbc_Tweaks"
       Me.tbc_Tweaks.SelectedIndex = 0
       Me.tbc_Tweaks.Size = New System.Drawing.Size(864, 493)
       Me.tbc_Tweaks.TabIndex = 0
       '
       'tp_ControlPanel
       '
       Me.tp_ControlPanel.BackColor = System.Drawing.SystemColors.Window
       Me.tp_ControlPanel.Controls.Add(Me.cbo_ControlPanel_Add)
       Me.tp_ControlPanel.Controls.Add(Me.cbo_ControlPanel_View)
       Me.tp_ControlPanel.Controls.Add(Me.lbl_ControlPanel_view)
       Me.tp_ControlPanel.Controls.Add(Me.lv_ControlPanel_Add)
       Me.tp_ControlPanel.Controls.Add(Me.cbo_ControlPanel_Remove)
       Me.tp_ControlPanel.Controls.Add(Me.lv_ControlPanel_Remove)
       Me.tp_ControlPanel.Location = New System.Drawing.Point(4, 22)
       Me.tp_ControlPanel.Name = "tp_ControlPanel"
       Me.tp_ControlPanel.Size = New System.Drawing.Size(856, 467)
       Me.tp_ControlPanel.TabIndex = 4
       Me.tp_ControlPanel.Text = "Control panel"
       Me.tp_ControlPanel.UseVisualStyleBackColor = True
       '
       'cbo_ControlPanel_Add
       '
       Me.cbo_ControlPanel_Add.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
       Me.cbo_ControlPanel_Add.FlatStyle = System.Windows.Forms.FlatStyle.Flat
       Me.cbo_ControlPanel_Add.FormattingEnabled = True
       Me.cbo_ControlPanel_Add.Items.AddRange(New Object() {"Default", "Add"})
       Me.cbo_ControlPanel_Add.Location = New System.Drawing.Point(440, 19)
       Me.cbo_ControlPanel_Add.Name = "cbo_ControlPanel_Add"
       Me.cbo_ControlPanel_Add.Size = New System.Drawing.Size(121, 21)
       Me.cbo_ControlPanel_Add.TabIndex = 5
       Me.cbo_ControlPanel_Add.Visible = False
       '
       'cbo_ControlPanel_View
       '
       Me.cbo_ControlPanel_View.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
       Me.cbo_ControlPanel_View.FormattingEnabled = True
       Me.cbo_ControlPanel_View.Items.AddRange(New Object() {"Category", "Small icon", "Large icon"})
       Me.cbo_ControlPanel_View.Location = New System.Drawing.Point(717, 199)
       Me.cbo_ControlPanel_View.Name = "cbo_ControlPanel_View"
       Me.cbo_ControlPanel_View.Size = New System.Drawing.Size(136, 21)
       Me.cbo_ControlPanel_View.TabIndex = 2
       '
       'lbl_ControlPanel_view
       '
       Me.lbl_ControlPanel_view.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
       Me.lbl_ControlPanel_view.ImeMode = System.Windows.Forms.ImeMode.NoControl
       Me.lbl_ControlPanel_view.Location = New System.Drawing.Point(438, 199)
       Me.lbl_ControlPanel_view.Name = "lbl_ControlPanel_view"
       Me.lbl_ControlPanel_view.Size = New System.Drawing.Size(273, 31)
       Me.lbl_ControlPanel_view.TabIndex = 3
       Me.lbl_ControlPanel_view.Text = "Control panel view:"
       '
       'lv_ControlPanel_Add
       '
       Me.lv_ControlPanel_Add.Activation = System.Windows.Forms.ItemActivation.OneClick
       Me.lv_ControlPanel_Add.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader43, Me.ColumnHeader44})
       Me.lv_ControlPanel_Add.FullRowSelect = True
       Me.lv_ControlPanel_Add.GridLines = True
       Me.lv_ControlPanel_Add.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
       Me.lv_ControlPanel_Add.HotTracking = True
       Me.lv_ControlPanel_Add.HoverSelection = True
       Me.lv_ControlPanel_Add.Location = New System.Drawing.Point(436, 3)
       Me.lv_ControlPanel_Add.Name = "lv_ControlPanel_Add"
       Me.lv_ControlPanel_Add.OwnerDraw = True
       Me.lv_ControlPanel_Add.Size = New System.Drawing.Size(421, 190)
       Me.lv_ControlPanel_Add.TabIndex = 1
       Me.lv_ControlPanel_Add.UseCompatibleStateImageBehavior = False
       Me.lv_ControlPanel_Add.View = System.Windows.Forms.View.Details
       '
       'ColumnHeader43
       '
       Me.ColumnHeader43.Text = "Add shortcuts to control panel"
       Me.ColumnHeader43.Width = 340
       '
       'ColumnHeader44
       '
       Me.ColumnHeader44.Text = "Status"
       '
       'cbo_ControlPanel_Remove
       '
       Me.cbo_ControlPanel_Remove.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
       Me.cbo_ControlPanel_Remove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
       Me.cbo_ControlPanel_Remove.FormattingEnabled = True
       Me.cbo_ControlPanel_Remove.Items.AddRange(New Object() {"Default", "Remove"})
       Me.cbo_ControlPanel_Remove.Location = New System.Drawing.Point(204, 19)
       Me.cbo_ControlPanel_Remove.Name = "cbo_ControlPanel_Remove"
       Me.cbo_ControlPanel_Remove.Size = New System.Drawing.Size(121, 21)
       Me.cbo_ControlPanel_Remove.TabIndex = 1
       Me.cbo_ControlPanel_Remove.Visible = False
       '
       'lv_ControlPanel_Remove
       '
       Me.lv_ControlPanel_Remove.Activation = System.Windows.Forms.ItemActivation.OneClick
       Me.lv_ControlPanel_Remove.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader37, Me.ColumnHeader40})
       Me.lv_ControlPanel_Remove.FullRowSelect = True
       Me.lv_ControlPanel_Remove.GridLines = True
       Me.lv_ControlPanel_Remove.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
       Me.lv_ControlPanel_Remove.HotTracking = True
       Me.lv_ControlPanel_Remove.HoverSelection = True
       Me.lv_ControlPanel_Remove.Location = New System.Drawing.Point(1, 0)
       Me.lv_ControlPanel_Remove.Name = "lv_ControlPanel_Remove"
       Me.lv_ControlPanel_Remove.OwnerDraw = True
       Me.lv_ControlPanel_Remove.Size = New System.Drawing.Size(421, 457)
       Me.lv_ControlPanel_Remove.TabIndex = 0
       Me.lv_ControlPanel_Remove.UseCompatibleStateImageBehavior = False
       Me.lv_ControlPanel_Remove.View = System.Windows.Forms.View.Details
       '
       'ColumnHeader37
       '
       Me.ColumnHeader37.Text = "Remove shortcuts from control panel"
       Me.ColumnHeader37.Width = 340
       '
       'ColumnHeader40
       '
       Me.ColumnHeader40.Text = "Status"
       '
       'tp_Desktop
       '
       Me.tp_Desktop.BackColor = System.Drawing.SystemColors.Window
       Me.tp_Desktop.Controls.Add(Me.lv_Desktop_Taskbar)
       Me.tp_Desktop.Controls.Add(Me.cbo_Desktop)
       Me.tp_Desktop.Controls.Add(Me.lv_Desktop)
       Me.tp_Desktop.Location = New System.Drawing.Point(4, 22)
       Me.tp_Desktop.Name = "tp_Desktop"
   End Sub

End Class
