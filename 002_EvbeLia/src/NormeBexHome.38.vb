' Saves the form's current choices as a preset text file. It ensures the Preset folder exists,
' then opens ff and writes lines in a fixed order. Bracketed header lines are followed by whatever
' getListviewInof_to_inf or getTreeviewinfo_to_inf return, or by key=value lines taken from combo
' boxes, text boxes, check boxes, picture and button Tags, and the AddUser and NotePad_Font forms.
' The whole write sits in one Try, so the first exception stops the output at that point and the
' Finally block still closes the stream.
Imports System
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Management
Imports System.Runtime.InteropServices

Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

#Region " Declarations "

#End Region

    ''' <summary>
    ''' Writes every chosen option to the preset file ff as bracketed section headers followed by
    ''' key=value lines. Any exception is caught and its message shown; a failed save still leaves
    ''' a partial file behind.
    ''' </summary>
    Private Sub writeLogINF(ByVal ff As String)
        ' The Preset folder under the startup path is created whether or not ff points into it.
        If Not Directory.Exists(Application.StartupPath & "\Preset") Then
            Directory.CreateDirectory(Application.StartupPath & "\Preset")
        End If
        Dim objfileStrem As FileStream = Nothing
        Try
            ' FileMode.Create truncates an existing file of the same name, so each save replaces
            ' the whole preset rather than appending to it.
            objfileStrem = New FileStream(ff, FileMode.Create, FileAccess.Write)
            Dim objStreamWriter As New StreamWriter(objfileStrem)
            ' With AutoFlush on, each WriteLine is pushed straight to the FileStream. The writer
            ' itself is never closed; only the FileStream is closed in Finally, and no text is
            ' left in the writer's buffer at that point.
            objStreamWriter.AutoFlush = True
            ' These four bracketed lines come before any section: the OS name, the current time in
            ' the culture's default format, fixed framework text, and the text of SplashScreen1's
            ' version label.
            objStreamWriter.WriteLine("[OS Name= " & OSName & "]")
            objStreamWriter.WriteLine("[Date= " & Now.ToString & "]")
            objStreamWriter.WriteLine("[Microsoft .NET FrameWork= 3.5]")
            objStreamWriter.WriteLine("[" & SplashScreen1.Version.Text & "]")
            ' SelectedItem is read with no guard here and in the other unguarded combo reads
            ' below. If nothing is selected, the NullReferenceException is caught by the outer
            ' Catch, which shows the error, and the preset ends at the last line already written.
            objStreamWriter.WriteLine("Blackviper=" & cbo_services_preset.SelectedItem.ToString.Trim)
            objStreamWriter.WriteLine("[Update]")
            ' Each list or tree helper result goes out through a single WriteLine. Any multi-line
            ' text it returns therefore lands under the header just written.
            objStreamWriter.WriteLine(getListviewInof_to_inf(lv_NewUpdates, True))
            objStreamWriter.WriteLine("[Driver]")
            objStreamWriter.WriteLine(getListviewInof_to_inf(lv_NewDriver, True))
            objStreamWriter.WriteLine("[Language]")
            objStreamWriter.WriteLine(getListviewInof_to_inf(lv_LanguagePacks, True))
            objStreamWriter.WriteLine("[Application]")
            objStreamWriter.WriteLine(getListviewInof_to_inf(lv_Application, True))
            objStreamWriter.WriteLine("[Components]")
            objStreamWriter.WriteLine(getTreeviewinfo_to_inf(tv_PermanentlyRemove))
            objStreamWriter.WriteLine("[Features]")
            objStreamWriter.WriteLine(getTreeviewinfo_to_inf(tv_Features))
            objStreamWriter.WriteLine("[Control Panel Remove]")
            objStreamWriter.WriteLine(getListviewInof_to_inf(lv_ControlPanel_Remove, False))
            objStreamWriter.WriteLine("[Control Panel Add]")
            objStreamWriter.WriteLine(getListviewInof_to_inf(lv_ControlPanel_Add, False))
            ' The extra vbNewLine after WriteLine's own line break leaves a blank line before the
            ' next header.
            objStreamWriter.WriteLine("Control panel view=" & cbo_ControlPanel_View.SelectedItem.ToString & vbNewLine)

            objStreamWriter.WriteLine("[Desktop]")
            objStreamWriter.WriteLine(getListviewInof_to_inf(lv_Desktop, False))
            objStreamWriter.WriteLine("[Desktop Taskbar]")
            objStreamWriter.WriteLine(getListviewInof_to_inf(lv_Desktop_Taskbar, False))
            objStreamWriter.WriteLine("[Explorer Shortcuts]")
            objStreamWriter.WriteLine(getListviewInof_to_inf(lv_Explorer_Shortcuts, False))
            objStreamWriter.WriteLine("[Explorer Context]")
            objStreamWriter.WriteLine(getListviewInof_to_inf(lv_Explorer_Context, False))
            objStreamWriter.WriteLine("[Explorer Views]")
            objStreamWriter.WriteLine(getListviewInof_to_inf(lv_Explorer_Views, False))

            objStreamWriter.WriteLine("[Security]")
            objStreamWriter.WriteLine("Anti spyware=" & cbo_Security_AntiSpyware.SelectedItem.ToString)
            objStreamWriter.WriteLine("UAC=" & cbo_Security_UAC.SelectedItem.ToString)
            objStreamWriter.WriteLine("Windows Firewall=" & cbo_Security_WindowsFirewall.SelectedItem.ToString & vbNewLine)

            objStreamWriter.WriteLine("[Services]")
            objStreamWriter.WriteLine(getListviewInof_to_inf(lv_Services, False))
            objStreamWriter.WriteLine("[System]")
            objStreamWriter.WriteLine(getListviewInof_to_inf(lv_System, False))
            objStreamWriter.WriteLine("[Visual Effects]")
            objStreamWriter.WriteLine(getListviewInof_to_inf(lv_VisualEffects, False))
            objStreamWriter.WriteLine("[Internet Explorer]")
            objStreamWriter.WriteLine(getListviewInof_to_inf(lv_InternetExplorer, False))
            objStreamWriter.WriteLine("[Media Center]")
            objStreamWriter.WriteLine(getListviewInof_to_inf(lv_MediaCenter, False))
            objStreamWriter.WriteLine("CustomReg=" & txt_customreg_browse.Text.Trim)
            objStreamWriter.WriteLine("CustomBat=" & txt_custombat_browse.Text.Trim)
            objStreamWriter.WriteLine("[Un-Attended]")
            ' The five product-key boxes are joined with "$" separators, but only the first box is
            ' tested for text. For example, "ABCDE" in the first box and nothing in the rest gives
            ' "productkey=ABCDE$$$$".
            If txt_General_Split1.Text.Trim <> "" Then objStreamWriter.WriteLine("productkey=" & txt_General_Split1.Text & "$" & txt_General_Split2.Text & "$" & txt_General_Split3.Text & "$" & txt_General_Split4.Text & "$" & txt_General_Split5.Text & vbNewLine)
            ' Boolean options are written only as "=True" when checked; an unchecked box writes
            ' nothing, so a missing key means false.
            If chk_General_SPK.Checked Then objStreamWriter.WriteLine("Skip product key=True")
            If chk_General_SAA.Checked Then objStreamWriter.WriteLine("Skip Auto Activation=True")
            If chk_General_AEULA.Checked Then objStreamWriter.WriteLine("Accept EULA=True")
            If chk_General_ECVN.Checked Then objStreamWriter.WriteLine("Select this version on install=True")
            ' Testing Items.Count and SelectedIndex before reading SelectedItem means an empty or
            ' unselected list simply leaves the key out.
            If cbo_General_SetupLanguage.Items.Count > 0 Then
                If cbo_General_SetupLanguage.SelectedIndex <> -1 Then objStreamWriter.WriteLine("Setup Language=" & cbo_General_SetupLanguage.SelectedItem.ToString)
            End If
            If txt_General_Manufacturer.Text.Trim <> "" Then objStreamWriter.WriteLine("manufacturer=" & txt_General_Manufacturer.Text.Trim)
            If txt_General_SupportsHour.Text.Trim <> "" Then objStreamWriter.WriteLine("Support Hours=" & txt_General_SupportsHour.Text.Trim)
            If txt_General_SupportsPhone.Text.Trim <> "" Then objStreamWriter.WriteLine("Support Phone=" & txt_General_SupportsPhone.Text.Trim)
            If txt_General_SupportURL.Text.Trim <> "" Then objStreamWriter.WriteLine("Support URL=" & txt_General_SupportURL.Text.Trim)
            ' The logo path comes from the picture box Tag, and the key is written only when a Tag
            ' is set.
            If pic_general_Logo.Tag IsNot Nothing Then objStreamWriter.WriteLine("Logo=" & pic_general_Logo.Tag.ToString)
            If txt_General_Model.Text.Trim <> "" Then objStreamWriter.WriteLine("Model=" & txt_General_Model.Text.Trim)
            If txt_General_FullName.Text.Trim <> "" Then objStreamWriter.WriteLine("Fullname=" & txt_General_FullName.Text.Trim)
            ' Spaces are replaced before Trim runs, so edge spaces also become underscores. For
            ' example, " PC 1 " is written as "Computername=_PC_1_".
            If txt_General_ComputerName.Text.Trim <> "" Then objStreamWriter.WriteLine("Computername=" & txt_General_ComputerName.Text.Replace(" ", "_").Trim)
            If txt_General_OrganizationName.Text.Trim <> "" Then objStreamWriter.WriteLine("organization=" & txt_General_OrganizationName.Text.Trim)
            If chk_General_Skipusercreation.Checked Then objStreamWriter.WriteLine("Skip user creation=True")
            If chk_General_Mask.Checked Then objStreamWriter.WriteLine("Unmask Administator password=True")
            If txt_general_Administrator_P.Text.Trim <> "" Then objStreamWriter.WriteLine("Administrator password=" & txt_general_Administrator_P.Text.Trim)
            ' The logon count is always written, even when it is zero, because there is no guard
            ' here.
            objStreamWriter.WriteLine("Logon count=" & nd_General_logonCount.Value.ToString)
            If txt_General_ColorDepth.Text.Trim <> "" Then objStreamWriter.WriteLine("Color depth=" & txt_General_ColorDepth.Text.Trim)
            If txt_General_RefreshRate.Text.Trim <> "" Then objStreamWriter.WriteLine("Refresh rate=" & txt_General_RefreshRate.Text.Trim)
            If txt_General_HorizaontalResolution.Text.Trim <> "" Then objStreamWriter.WriteLine("Horizontal resolution=" & txt_General_HorizaontalResolution.Text.Trim)
            If txt_General_VerticalResolution.Text.Trim <> "" Then objStreamWriter.WriteLine("Vertical resolution=" & txt_General_VerticalResolution.Text.Trim)
            ' These two OOBE combo reads have no guard, unlike the regional combos below.
            objStreamWriter.WriteLine("Network location=" & cbo_OOBE_NL.SelectedItem.ToString)
            objStreamWriter.WriteLine("Protect your computer=" & cbo_OOBE_PYPC.SelectedItem.ToString)
            If chk_OOBE_HideEULAPage.Checked Then objStreamWriter.WriteLine("Hide EULA page=True")
            If chk_OOBE_HideWirelessSetupInOOBE.Checked Then objStreamWriter.WriteLine("Hide Wireless setup in OOBE=True")
            If chk_OOBE_SkipMachineOOBE.Checked Then objStreamWriter.WriteLine("Skip machine OOBE=True")
            If chk_OOBE_SkipUserOOBE.Checked Then objStreamWriter.WriteLine("Skip user OOBE=True")
            If chk_OOBE_DisableAutoDaylightTimeSet.Checked Then objStreamWriter.WriteLine("Disable auto daylight timeset=True")
            ' Only the Specify radio button is recorded; when it is not checked, no key is
            ' written.
            If rb_Regional_Specify.Checked Then objStreamWriter.WriteLine("Specify=True")
            ' The four regional combos each use the same guard, so any of them can be absent from
            ' the file independently.
            If cbo_Regional_KeyboardLang.Items.Count > 0 Then
                If cbo_Regional_KeyboardLang.SelectedIndex <> -1 Then objStreamWriter.WriteLine("Keyboard=" & cbo_Regional_KeyboardLang.SelectedItem.ToString)
            End If
            If cbo_Regional_UserLocale.Items.Count > 0 Then
                If cbo_Regional_UserLocale.SelectedIndex <> -1 Then objStreamWriter.WriteLine("Currency and date format=" & cbo_Regional_UserLocale.SelectedItem.ToString)
            End If
            If cbo_Regional_UILanguage.Items.Count > 0 Then
                If cbo_Regional_UILanguage.SelectedIndex <> -1 Then objStreamWriter.WriteLine("UI Language=" & cbo_Regional_UILanguage.SelectedItem.ToString)
            End If
            If cbo_Regional_TimeZone.Items.Count > 0 Then
                If cbo_Regional_TimeZone.SelectedIndex <> -1 Then objStreamWriter.WriteLine("Timezone=" & cbo_Regional_TimeZone.SelectedItem.ToString)
            End If
            ' An empty line closes the Un-Attended section before the Screen Saver header.
            objStreamWriter.WriteLine("")
            objStreamWriter.WriteLine("[Screen Saver]")
            objStreamWriter.WriteLine(getListviewInof_to_inf(lv_ScreenSaver, True))
            If txt_CustomIcon.Text.Trim <> "" Then objStreamWriter.WriteLine("Custom icon=" & txt_CustomIcon.Text.Trim)
            If txt_screensaver_sidepane.Text.Trim <> "" Then objStreamWriter.WriteLine("Shell32=" & txt_screensaver_sidepane.Text.Trim)
            If txt_Screensaver_smORB.Text.Trim <> "" Then objStreamWriter.WriteLine("StartMenuORB=" & txt_Screensaver_smORB.Text.Trim)
            ' The C_, T_ and W_ prefixes keep the three "Set as default" keys distinct from one
            ' another. Each value is the Tag of its section's button.
            If btn_ScreenSaver_SAD.Tag IsNot Nothing Then objStreamWriter.WriteLine("C_Set as default=" & btn_ScreenSaver_SAD.Tag.ToString)
            objStreamWriter.WriteLine("Wallpaper position=" & cbo_Wallpaper_position.SelectedItem.ToString.Trim)
            objStreamWriter.WriteLine("[Themes]")
            objStreamWriter.WriteLine(getListviewInof_to_inf(lv_themes, True))
            ' Items.Count and SelectedIndex are both checked, so an empty or unselected list leaves
            ' the key out.
            If cbo_Themes_Frame.Items.Count > 0 AndAlso cbo_Themes_Frame.SelectedIndex <> -1 Then objStreamWriter.WriteLine("Theme frame=" & cbo_Themes_Frame.SelectedItem.ToString)
            ' As with the other Tag-based keys, this is written only when the button's Tag has
            ' been set.
            If btn_Themes_sd.Tag IsNot Nothing Then objStreamWriter.WriteLine("T_Set as default=" & btn_Themes_sd.Tag.ToString)
            objStreamWriter.WriteLine("[WallPaper]")
            objStreamWriter.WriteLine(getListviewInof_to_inf(lv_WallPaper, True))
            If btn_WallPaper_sd.Tag IsNot Nothing Then objStreamWriter.WriteLine("W_Set as default=" & btn_WallPaper_sd.Tag.ToString)
            If txt_customization_logonscreen.Text.Trim <> "" Then objStreamWriter.WriteLine("Default logon screen=" & txt_customization_logonscreen.Text.Trim)
            objStreamWriter.WriteLine("[Gadgets]")
            objStreamWriter.WriteLine(getListviewInof_to_inf(lv_Gadgets, True))
            If chk_Gadgets_ASWS.Checked Then objStreamWriter.WriteLine("ASWS=true")
            objStreamWriter.WriteLine("[Documents]")
            objStreamWriter.WriteLine(getListviewInof_to_inf(lv_Customization_Documents, True))
            objStreamWriter.WriteLine("[Sample Musics]")
            objStreamWriter.WriteLine(getListviewInof_to_inf(lv_Customization_SampleMus, True))
            objStreamWriter.WriteLine("[Sound]")
            objStreamWriter.WriteLine(getListviewInof_to_inf(lv_mediasounds, False))

            ' The Tag is passed straight to File.Exists, so the logo key is written only when a
            ' Tag is set and that path exists on disk.
            If pic_App_inst.Tag IsNot Nothing Then If File.Exists(pic_App_inst.Tag) Then objStreamWriter.WriteLine("Post Installer Logo=" & pic_App_inst.Tag.ToString)
            ' The mode is the manual radio button's Checked value, written as "True" or "False".
            objStreamWriter.WriteLine("AppInstallationMode=" & rb_Application_manual.Checked.ToString)
            ' Each of the five user slots is written only when its username text is non-empty. The
            ' test is on the untrimmed text, so a name of only spaces passes the test and writes
            ' "UserName1=" with an empty value.
            If AddUser.txt_username1.Text <> "" Then
                objStreamWriter.WriteLine("UserName1=" & AddUser.txt_username1.Text.Trim)
                objStreamWriter.WriteLine("Password1=" & AddUser.txt_password1.Text.Trim)
                objStreamWriter.WriteLine("Administrator1=" & AddUser.rb_Administrator1.Checked.ToString)
                objStreamWriter.WriteLine("autologon1=" & AddUser.rb_autologonuser1.Checked.ToString)
            End If
            If AddUser.txt_username2.Text <> "" Then
                objStreamWriter.WriteLine("UserName2=" & AddUser.txt_username2.Text.Trim)
                objStreamWriter.WriteLine("Password2=" & AddUser.txt_password2.Text.Trim)
                objStreamWriter.WriteLine("Administrator2=" & AddUser.rb_Administrator2.Checked.ToString)
                objStreamWriter.WriteLine("autologon2=" & AddUser.rb_autologonuser2.Checked.ToString)
            End If
            If AddUser.txt_username3.Text <> "" Then
                objStreamWriter.WriteLine("UserName3=" & AddUser.txt_username3.Text.Trim)
                objStreamWriter.WriteLine("Password3=" & AddUser.txt_password3.Text.Trim)
                objStreamWriter.WriteLine("Administrator3=" & AddUser.rb_Administrator3.Checked.ToString)
                objStreamWriter.WriteLine("autologon3=" & AddUser.rb_autologonuser3.Checked.ToString)
            End If
            If AddUser.txt_username4.Text <> "" Then
                objStreamWriter.WriteLine("UserName4=" & AddUser.txt_username4.Text.Trim)
                objStreamWriter.WriteLine("Password4=" & AddUser.txt_password4.Text.Trim)
                objStreamWriter.WriteLine("Administrator4=" & AddUser.rb_Administrator4.Checked.ToString)
                objStreamWriter.WriteLine("autologon4=" & AddUser.rb_autologonuser4.Checked.ToString)
            End If
            If AddUser.txt_username5.Text <> "" Then
                objStreamWriter.WriteLine("UserName5=" & AddUser.txt_username5.Text.Trim)
                objStreamWriter.WriteLine("Password5=" & AddUser.txt_password5.Text.Trim)
                objStreamWriter.WriteLine("Administrator5=" & AddUser.rb_Administrator5.Checked.ToString)
                objStreamWriter.WriteLine("autologon5=" & AddUser.rb_autologonuser5.Checked.ToString)
            End If
            ' Font keys are written only when the System list has a row found for "Notepad
            ' settings" and that row's second column reads exactly "Save settings".
            If lv_System.FindItemWithText("Notepad settings") IsNot Nothing Then
                If lv_System.FindItemWithText("Notepad settings").SubItems(1).Text = "Save settings" Then
                    If NotePad_Font.lb_Notepad_font.SelectedItems.Count > 0 Then objStreamWriter.WriteLine("FontName=" & NotePad_Font.lb_Notepad_font.SelectedItem.ToString)
                    If NotePad_Font.lb_Notepad_fontstyle.SelectedItems.Count > 0 Then objStreamWriter.WriteLine("FontSytle=" & NotePad_Font.lb_Notepad_fontstyle.SelectedItem.ToString)
                    ' CType throws on empty or non-numeric text, and the inner Try swallows that
                    ' so the rest of the preset still gets written. For example, "abc" and "0"
                    ' write no Fontsize line, while "12" writes "Fontsize=12".
                    Try
                        If CType(NotePad_Font.txt_Notepad_size.Text, Integer) > 0 Then objStreamWriter.WriteLine("Fontsize=" & NotePad_Font.txt_Notepad_size.Text)
                    Catch ex As Exception
                    End Try
                    If NotePad_Font.chk_Notepad_underline.Checked Then objStreamWriter.WriteLine("isUnderline=true")
                    If NotePad_Font.chk_Notepad_Strikeout.Checked Then objStreamWriter.WriteLine("isStrikeout=true")
                End If
            End If
            ' These image paths are kept only when the file exists, so empty or stale text boxes
            ' drop their key.
            If File.Exists(txt_more_explorer.Text.Trim) Then objStreamWriter.WriteLine("Explorer_button=" & txt_more_explorer.Text.Trim)
            If File.Exists(txt_more_mediaplayer.Text.Trim) Then objStreamWriter.WriteLine("Mediaplayerbg=" & txt_more_mediaplayer.Text.Trim)
            If File.Exists(txt_more_mediacenter.Text.Trim) Then objStreamWriter.WriteLine("MediaCenterbg=" & txt_more_mediacenter.Text.Trim)
            If File.Exists(txt_more_setup.Text.Trim) Then objStreamWriter.WriteLine("Setupbg=" & txt_more_setup.Text.Trim)
            If File.Exists(txt_more_bmp.Text.Trim) Then objStreamWriter.WriteLine("SetupBMP=" & txt_more_bmp.Text.Trim)
            ' The temp location is checked only for non-empty text, not for existence.
            If txt_more_temp.Text.Trim <> "" Then objStreamWriter.WriteLine("TempLocation=" & txt_more_temp.Text.Trim)
            If lv_HDD_Config.SelectedItems.Count > 0 Then
                ' The partition table is looked up by the selected row's index plus one, so the
                ' first row maps to key 1. Elements (0) and (1) of the stored entry are written
                ' comma-joined.
                If ht_PartitionDetails.Item(lv_HDD_Config.SelectedIndices.Item(0) + 1) IsNot Nothing Then _
                objStreamWriter.WriteLine("DiskPartition=" & ht_PartitionDetails.Item(lv_HDD_Config.SelectedIndices.Item(0) + 1)(0).ToString & "," & ht_PartitionDetails.Item(lv_HDD_Config.SelectedIndices.Item(0) + 1)(1).ToString)
            End If
            ' CInt(True) in VB is -1, so a checked box writes "FormatNTFS=-1". The same applies to
            ' WipDisk.
            If chk_HDD_NTFS.Checked Then objStreamWriter.WriteLine("FormatNTFS=" & CInt(chk_HDD_NTFS.Checked))
            If chk_HDD_WipeDisk.Checked Then objStreamWriter.WriteLine("WipDisk=" & CInt(chk_HDD_WipeDisk.Checked))
            If txt_HDD_label.Text.Trim <> "" Then objStreamWriter.WriteLine("VolumeLabel=" & txt_HDD_label.Text.Trim)

        Catch ex As Exception
            ' The error is shown with the product name as the caption and is not rethrown, so the
            ' method returns normally. Everything written before the failing line stays in the
            ' file.
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Closing the FileStream releases the file handle on both success and failure.
            If objfileStrem IsNot Nothing Then objfileStrem.Close()
        End Try
    End Sub

End Class
