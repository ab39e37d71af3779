' Saves the form's current choices, along with those on the AddUser and NotePad_Font forms, as a
' key=value text file under temp & "RT_Mount". A few sections come from list views through
' getListviewInof_to_inf. Most other lines come straight from combo boxes, text boxes, check boxes
' and control Tag values. Most optional values are written only when set, but several combo boxes
' are always read, and an empty selection there ends the write early.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.IO
Imports System.Management
Imports System.Runtime.InteropServices
Imports EvbeLia.Win32
Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

#Region "Previous states write"

    ''' <summary>
    ''' Writes every user choice to a plain-text settings file inside the mounted image. Section
    ''' headers are in square brackets and each entry is a key=value line. Any exception stops the
    ''' write and its message is shown, so the file keeps only the lines written before the failure.
    ''' </summary>
    Private Sub Previous_state_write()
        Dim fs As FileStream = Nothing
        Try
            ' temp is joined to the path with no separator, so it must end with a backslash. For
            ' example, a temp of "C:\Work\" gives "C:\Work\RT_Mount\Windows\System32\RTSLCS.dll".
            If Filex.Exists(temp & "RT_Mount\Windows\System32\RTSLCS.dll") Then
                File.Delete(temp & "RT_Mount\Windows\System32\RTSLCS.dll")
            End If
            ' FileMode.Create makes a new file, or empties one that already exists, so the file
            ' holds only what this call writes.
            fs = New FileStream(temp & "RT_Mount\Windows\System32\RTSLCS.dll", FileMode.Create, FileAccess.Write)
            Dim s As New StreamWriter(fs)
            ' Only fs is closed in Finally and the writer itself is never closed. AutoFlush pushes
            ' each WriteLine into the stream at once, so buffered text is not lost when fs closes.
            s.AutoFlush = True

            ' SelectedItem is Nothing when no preset is chosen, and calling ToString on it throws.
            ' The Catch then ends the write here, leaving the file with no lines at all.
            s.WriteLine("Blackviper=" & cbo_services_preset.SelectedItem.ToString.Trim)
            s.WriteLine("[Control Panel Remove]")
            ' The text returned for the list view is written as the body under the header above.
            ' The same call with False builds each list-view section below.
            s.WriteLine(getListviewInof_to_inf(Me.lv_ControlPanel_Remove, False))
            s.WriteLine("[Control Panel Add]")
            s.WriteLine(getListviewInof_to_inf(Me.lv_ControlPanel_Add, False))
            ' The vbCrLf added before WriteLine's own line ending leaves a blank line after this
            ' entry. The same pattern follows the security and product key lines.
            s.WriteLine("Control panel view=" & cbo_ControlPanel_View.SelectedItem.ToString & vbCrLf)

            s.WriteLine("[Desktop]")
            s.WriteLine(getListviewInof_to_inf(Me.lv_Desktop, False))
            s.WriteLine("[Desktop Taskbar]")
            s.WriteLine(getListviewInof_to_inf(Me.lv_Desktop_Taskbar, False))
            s.WriteLine("[Explorer Shortcuts]")
            s.WriteLine(getListviewInof_to_inf(Me.lv_Explorer_Shortcuts, False))
            s.WriteLine("[Explorer Context]")
            s.WriteLine(getListviewInof_to_inf(Me.lv_Explorer_Context, False))
            s.WriteLine("[Explorer Views]")
            s.WriteLine(getListviewInof_to_inf(Me.lv_Explorer_Views, False))
            s.WriteLine("[Security]")
            ' The three security combo boxes are always written, so each one needs a selected item
            ' or the write stops at it.
            s.WriteLine("Anti spyware=" & cbo_Security_AntiSpyware.SelectedItem.ToString)
            s.WriteLine("UAC=" & cbo_Security_UAC.SelectedItem.ToString)
            s.WriteLine("Windows Firewall=" & cbo_Security_WindowsFirewall.SelectedItem.ToString & vbCrLf)
            s.WriteLine("[Services]")
            s.WriteLine(getListviewInof_to_inf(Me.lv_Services, False))
            s.WriteLine("[System]")
            s.WriteLine(getListviewInof_to_inf(Me.lv_System, False))

            s.WriteLine("[Visual Effects]")
            s.WriteLine(getListviewInof_to_inf(Me.lv_VisualEffects, False))

            s.WriteLine("[Internet Explorer]")
            s.WriteLine(getListviewInof_to_inf(Me.lv_InternetExplorer, False))

            s.WriteLine("[Media Center]")
            s.WriteLine(getListviewInof_to_inf(Me.lv_MediaCenter, False))

            ' These two keys follow the [Media Center] block with no header of their own, so they
            ' come before the [Un-Attended] header.
            s.WriteLine("CustomReg=" & txt_customreg_browse.Text.Trim)
            s.WriteLine("CustomBat=" & txt_custombat_browse.Text.Trim)
            s.WriteLine("[Un-Attended]")
            ' Only the first box is tested, and the other four are written untrimmed even if
            ' empty. For example, boxes "AAAAA" through "EEEEE" give
            ' "productkey=AAAAA$BBBBB$CCCCC$DDDDD$EEEEE".
            If txt_General_Split1.Text.Trim <> "" Then
                s.WriteLine("productkey=" & txt_General_Split1.Text & "$" & txt_General_Split2.Text & "$" & txt_General_Split3.Text & "$" & txt_General_Split4.Text & "$" & txt_General_Split5.Text & vbCrLf)
            End If

            ' A check box adds its "=True" line only when checked. Unchecked boxes leave no line
            ' at all.
            If chk_General_SPK.Checked Then s.WriteLine("Skip product key=True")
            If chk_General_SAA.Checked Then s.WriteLine("Skip Auto Activation=True")
            If chk_General_AEULA.Checked Then s.WriteLine("Accept EULA=True")
            If chk_General_ECVN.Checked Then s.WriteLine("Select this version on install=True")
            ' The two nested Ifs on one line act as a single AndAlso test, so the language line is
            ' written only when a language is actually selected.
            If cbo_General_SetupLanguage.Items.Count > 0 Then If cbo_General_SetupLanguage.SelectedIndex <> -1 Then s.WriteLine("Setup Language=" & cbo_General_SetupLanguage.SelectedItem.ToString)
            If txt_General_Manufacturer.Text.Trim <> "" Then
                s.WriteLine("manufacturer=" & txt_General_Manufacturer.Text.Trim)
            End If
            If txt_General_SupportsHour.Text.Trim <> "" Then
                s.WriteLine("Support Hours=" & txt_General_SupportsHour.Text.Trim)
            End If
            If txt_General_SupportsPhone.Text.Trim <> "" Then
                s.WriteLine("Support Phone=" & txt_General_SupportsPhone.Text.Trim)
            End If
            If txt_General_SupportURL.Text.Trim <> "" Then
                s.WriteLine("Support URL=" & txt_General_SupportURL.Text.Trim)
            End If
            If Not Me.pic_general_Logo.Tag Is Nothing Then
                s.WriteLine("Logo=" & Me.pic_general_Logo.Tag.ToString)
            End If
            If txt_General_Model.Text.Trim <> "" Then
                s.WriteLine("Model=" & txt_General_Model.Text.Trim)
            End If
            If txt_General_FullName.Text.Trim <> "" Then
                s.WriteLine("Fullname=" & txt_General_FullName.Text.Trim)
            End If

            If txt_General_ComputerName.Text.Trim <> "" Then
                ' Spaces are replaced before Trim runs, so outer spaces become underscores and are
                ' kept. For example, " My PC " is written as "_My_PC_".
                s.WriteLine("Computername=" & txt_General_ComputerName.Text.Replace(" ", "_").Trim)
            End If
            If txt_General_OrganizationName.Text.Trim <> "" Then
                s.WriteLine("organization=" & txt_General_OrganizationName.Text.Trim)
            End If
            If chk_General_Skipusercreation.Checked Then s.WriteLine("Skip user creation=True")
            If chk_General_Mask.Checked Then s.WriteLine("Unmask Administator password=True")
            If txt_general_Administrator_P.Text.Trim <> "" Then
                s.WriteLine("Administrator password=" & txt_general_Administrator_P.Text.Trim)
            End If
            ' The logon count is always written, even when it is zero.
            s.WriteLine("Logon count=" & Me.nd_General_logonCount.Value.ToString)
            If txt_General_ColorDepth.Text.Trim <> "" Then
                s.WriteLine("Color depth=" & txt_General_ColorDepth.Text.Trim)
            End If
            If txt_General_RefreshRate.Text.Trim <> "" Then
                s.WriteLine("Refresh rate=" & txt_General_RefreshRate.Text.Trim)
            End If

            If txt_General_HorizaontalResolution.Text.Trim <> "" Then
                s.WriteLine("Horizontal resolution=" & txt_General_HorizaontalResolution.Text.Trim)
            End If
            If txt_General_VerticalResolution.Text.Trim <> "" Then
                s.WriteLine("Vertical resolution=" & txt_General_VerticalResolution.Text.Trim)
            End If
            ' Both OOBE combo boxes are always written and need a selection.
            s.WriteLine("Network location=" & cbo_OOBE_NL.SelectedItem.ToString)
            s.WriteLine("Protect your computer=" & cbo_OOBE_PYPC.SelectedItem.ToString)
            If chk_OOBE_HideEULAPage.Checked Then s.WriteLine("Hide EULA page=True")
            If chk_OOBE_HideWirelessSetupInOOBE.Checked Then s.WriteLine("Hide Wireless setup in OOBE=True")
            If chk_OOBE_SkipMachineOOBE.Checked Then s.WriteLine("Skip machine OOBE=True")
            If chk_OOBE_SkipUserOOBE.Checked Then s.WriteLine("Skip user OOBE=True")
            If chk_OOBE_DisableAutoDaylightTimeSet.Checked Then s.WriteLine("Disable auto daylight timeset=True")
            If rb_Regional_Specify.Checked Then s.WriteLine("Specify=True")
            If cbo_Regional_KeyboardLang.Items.Count > 0 Then If cbo_Regional_KeyboardLang.SelectedIndex <> -1 Then s.WriteLine("Keyboard=" & cbo_Regional_KeyboardLang.SelectedItem.ToString)
            If cbo_Regional_UserLocale.Items.Count > 0 Then If cbo_Regional_UserLocale.SelectedIndex <> -1 Then s.WriteLine("Currency and date format=" & cbo_Regional_UserLocale.SelectedItem.ToString)
            If cbo_Regional_UILanguage.Items.Count > 0 Then If cbo_Regional_UILanguage.SelectedIndex <> -1 Then s.WriteLine("UI Language=" & cbo_Regional_UILanguage.SelectedItem.ToString)
            If cbo_Regional_TimeZone.Items.Count > 0 Then If cbo_Regional_TimeZone.SelectedIndex <> -1 Then s.WriteLine("Timezone=" & cbo_Regional_TimeZone.SelectedItem.ToString)
            ' The empty line separates the regional keys from the customization keys that follow.
            s.WriteLine("")
            If txt_CustomIcon.Text.Trim <> "" Then
                s.WriteLine("Custom icon=" & txt_CustomIcon.Text.Trim)
            End If
            If txt_screensaver_sidepane.Text.Trim <> "" Then
                s.WriteLine("Shell32=" & txt_screensaver_sidepane.Text.Trim)
            End If
            If txt_Screensaver_smORB.Text.Trim <> "" Then
                s.WriteLine("StartMenuORB=" & txt_Screensaver_smORB.Text.Trim)
            End If
            ' Button and picture Tag values are written only once a Tag has been set, using the
            ' Tag's ToString text.
            If Not Me.btn_ScreenSaver_SAD.Tag Is Nothing Then
                s.WriteLine("C_Set as default=" & btn_ScreenSaver_SAD.Tag.ToString)
            End If
            ' The wallpaper position is always written, so this combo box needs a selection too.
            s.WriteLine("Wallpaper position=" & cbo_Wallpaper_position.SelectedItem.ToString.Trim)
            ' Both the item count and the selection are checked here, so the line is written only
            ' when an item is selected.
            If cbo_Themes_Frame.Items.Count > 0 AndAlso cbo_Themes_Frame.SelectedIndex <> -1 Then s.WriteLine("Theme frame=" & cbo_Themes_Frame.SelectedItem.ToString)
            If Not Me.btn_Themes_sd.Tag Is Nothing Then
                s.WriteLine("T_Set as default=" & btn_Themes_sd.Tag.ToString)
            End If
            If Not Me.btn_WallPaper_sd.Tag Is Nothing Then
                s.WriteLine("W_Set as default=" & btn_WallPaper_sd.Tag.ToString)
            End If
            If txt_customization_logonscreen.Text.Trim <> "" Then
                s.WriteLine("Default logon screen=" & txt_customization_logonscreen.Text.Trim)
            End If
            If chk_Gadgets_ASWS.Checked Then s.WriteLine("ASWS=true")
            ' Always written as "True" or "False", depending on the manual radio button.
            s.WriteLine("AppInstallationMode=" & Me.rb_Application_manual.Checked.ToString)
            ' There are five user slots, each written as four lines. A slot is skipped only when
            ' its name is truly empty. A name of spaces passes this test but is written as
            ' "UserName1=" after Trim.
            If AddUser.txt_username1.Text <> "" Then
                s.WriteLine("UserName1=" & AddUser.txt_username1.Text.Trim)
                s.WriteLine("Password1=" & AddUser.txt_password1.Text.Trim)
                s.WriteLine("Administrator1=" & AddUser.rb_Administrator1.Checked.ToString)
                s.WriteLine("autologon1=" & AddUser.rb_autologonuser1.Checked.ToString)
            End If
            If AddUser.txt_username2.Text <> "" Then
                s.WriteLine("UserName2=" & AddUser.txt_username2.Text.Trim)
                s.WriteLine("Password2=" & AddUser.txt_password2.Text.Trim)
                s.WriteLine("Administrator2=" & AddUser.rb_Administrator2.Checked.ToString)
                s.WriteLine("autologon2=" & AddUser.rb_autologonuser2.Checked.ToString)
            End If
            If AddUser.txt_username3.Text <> "" Then
                s.WriteLine("UserName3=" & AddUser.txt_username3.Text.Trim)
                s.WriteLine("Password3=" & AddUser.txt_password3.Text.Trim)
                s.WriteLine("Administrator3=" & AddUser.rb_Administrator3.Checked.ToString)
                s.WriteLine("autologon3=" & AddUser.rb_autologonuser3.Checked.ToString)
            End If
            If AddUser.txt_username4.Text <> "" Then
                s.WriteLine("UserName4=" & AddUser.txt_username4.Text.Trim)
                s.WriteLine("Password4=" & AddUser.txt_password4.Text.Trim)
                s.WriteLine("Administrator4=" & AddUser.rb_Administrator4.Checked.ToString)
                s.WriteLine("autologon4=" & AddUser.rb_autologonuser4.Checked.ToString)
            End If
            If AddUser.txt_username5.Text <> "" Then
                s.WriteLine("UserName5=" & AddUser.txt_username5.Text.Trim)
                s.WriteLine("Password5=" & AddUser.txt_password5.Text.Trim)
                s.WriteLine("Administrator5=" & AddUser.rb_Administrator5.Checked.ToString)
                s.WriteLine("autologon5=" & AddUser.rb_autologonuser5.Checked.ToString)
            End If
            ' These five paths are written only if the file exists at save time, so a path that
            ' was typed but later moved is dropped.
            If File.Exists(txt_more_explorer.Text.Trim) Then
                s.WriteLine("Explorer_button=" & txt_more_explorer.Text.Trim)
            End If
            If File.Exists(txt_more_mediaplayer.Text.Trim) Then
                s.WriteLine("Mediaplayerbg=" & txt_more_mediaplayer.Text.Trim)
            End If
            If File.Exists(txt_more_mediacenter.Text.Trim) Then
                s.WriteLine("MediaCenterbg=" & txt_more_mediacenter.Text.Trim)
            End If
            If File.Exists(txt_more_setup.Text.Trim) Then
                s.WriteLine("Setupbg=" & txt_more_setup.Text.Trim)
            End If
            If File.Exists(txt_more_bmp.Text.Trim) Then
                s.WriteLine("SetupBMP=" & txt_more_bmp.Text.Trim)
            End If
            If txt_more_temp.Text.Trim <> "" Then
                s.WriteLine("TempLocation=" & txt_more_temp.Text.Trim)
            End If
            ' The Notepad font keys are written only when a "Notepad settings" row exists and its
            ' second column reads "Save settings".
            If Not Me.lv_System.FindItemWithText("Notepad settings") Is Nothing Then
                If Me.lv_System.FindItemWithText("Notepad settings").SubItems(1).Text = "Save settings" Then

                    If NotePad_Font.lb_Notepad_font.SelectedItems.Count > 0 Then s.WriteLine("FontName=" & NotePad_Font.lb_Notepad_font.SelectedItem.ToString)
                    If NotePad_Font.lb_Notepad_fontstyle.SelectedItems.Count > 0 Then s.WriteLine("FontSytle=" & NotePad_Font.lb_Notepad_fontstyle.SelectedItem.ToString)
                    ' CInt throws on text that is not a number, and the empty Catch swallows it,
                    ' so Fontsize is skipped while the write goes on. For example, "12" writes
                    ' Fontsize=12, but "abc", "0" or "-3" write nothing.
                    Try
                        If CInt(NotePad_Font.txt_Notepad_size.Text) > 0 Then s.WriteLine("Fontsize=" & NotePad_Font.txt_Notepad_size.Text)
                    Catch ex As Exception

                    End Try

                    If NotePad_Font.chk_Notepad_underline.Checked Then s.WriteLine("isUnderline=true")
                    If NotePad_Font.chk_Notepad_Strikeout.Checked Then s.WriteLine("isStrikeout=true")
                End If
            End If
            ' ht_PartitionDetails is keyed from 1, so the first selected row, at index 0, looks up
            ' key 1. Its elements 0 and 1 are joined with a comma.
            If Me.lv_HDD_Config.SelectedItems.Count > 0 Then
                If Not Me.ht_PartitionDetails(lv_HDD_Config.SelectedIndices(0) + 1) Is Nothing Then
                    s.WriteLine("DiskPartition=" & Me.ht_PartitionDetails(lv_HDD_Config.SelectedIndices(0) + 1)(0).ToString & "," & Me.ht_PartitionDetails(lv_HDD_Config.SelectedIndices(0) + 1)(1).ToString)
                End If
            End If
            ' Inside these Ifs, Checked is always True, so the lines read "FormatNTFS=True" and
            ' "WipDisk=True".
            If chk_HDD_NTFS.Checked Then s.WriteLine("FormatNTFS=" & chk_HDD_NTFS.Checked)
            If chk_HDD_WipeDisk.Checked Then s.WriteLine("WipDisk=" & chk_HDD_WipeDisk.Checked)
            If txt_HDD_label.Text.Trim <> "" Then
                s.WriteLine("VolumeLabel=" & txt_HDD_label.Text.Trim)
            End If
        Catch ex As Exception
            ' The exception text is shown with the product name as the caption. No error is passed
            ' back to the caller, and the partial file stays on disk.
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Closing fs releases the file even after a failure. Any lines already written remain
            ' in it, because AutoFlush has pushed each one into fs.
            If Not fs Is Nothing Then fs.Close()
        End Try
    End Sub

#End Region
End Class
