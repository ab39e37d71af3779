' Fills the customization list views from the image mounted under the temp RT_Mount folder, resets
' every tab of the form to its defaults, and locks or unlocks the home options when an image is
' picked or the pick is cleared. The scan marks each file or folder it finds as "(Already
' installed)" in green. It also highlights, in sky blue, the entry whose file name matches a path
' kept in a button's Tag. Reset clears those Tags and list views, so a later scan starts with
' nothing to highlight. Folder copying goes through the Windows Shell object rather than
' System.IO.
Imports System.IO
Imports Shell32


Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

#Region "Customization-Tab"

    ''' <summary>
    ''' The saved-state step runs first and its errors are only reported, so the scans below still
    ''' run. Each scan region fills one list view, and the logo region fills one picture box.
    ''' </summary>
    Private Sub GetRTSLCS()
        Try
            ' All three conditions must hold: the last-session box is unchecked, the first task
            ' setting is selected, and the session browse box is blank. Because And does not
            ' short-circuit, every operand is evaluated.
            If chk_home_lastsession.Checked = False And cbo_task_Settings.SelectedIndex = 0 And session.txt_browse.Text.Trim = "" Then
                Previous_state_Read()
            End If
        Catch ex As FileNotFoundException
            ' Both handlers show the same message box, so a missing file is reported like any
            ' other error.
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try

#Region "ScreenSaver"
        ' This scan has no existence check, unlike the later ones. A missing System32 folder
        ' therefore throws out of the method before any later region runs.
        For Each fileScr As FileInfo In New DirectoryInfo(temp & "RT_Mount\Windows\System32").GetFiles("*.scr")
            Dim item As New ListViewItem(fileScr.FullName & "(Already installed)")
            item.ForeColor = Color.Green
            ' Size is in megabytes rounded to two places with no unit suffix; for example,
            ' 1,572,864 bytes gives 1.5.
            item.SubItems.Add(Math.Round(fileScr.Length / (1024 * 1024), 2).ToString)
            If btn_ScreenSaver_SAD.Tag IsNot Nothing Then
                ' Only file names are compared, lower-cased. The position returned by InStrRev is
                ' 1-based, so using it as a 0-based Substring start skips the last backslash. For
                ' example, "C:\a\b.scr" gives 5 and Substring(5) is "b.scr". The position is taken
                ' before the suffix is stripped, which still works because the suffix follows the
                ' name.
                If btn_ScreenSaver_SAD.Tag.ToString.Replace("(Already installed)", "").ToLower.Trim.Substring(InStrRev(btn_ScreenSaver_SAD.Tag.ToString.ToLower.Trim, "\")) = fileScr.FullName.ToLower.Trim.Substring(InStrRev(fileScr.FullName.ToLower.Trim, "\")) Then
                    item.BackColor = Color.SkyBlue
                    ' The Tag is rewritten to the item text, suffix included, which later
                    ' comparisons strip again through Replace.
                    btn_ScreenSaver_SAD.Tag = item.Text
                End If
            End If
            lv_ScreenSaver.Items.Add(item)
        Next
#End Region

#Region "themes"
        If (Directory.Exists(temp & "RT_Mount\Windows\Resources\Themes")) Then
            For Each fileTheme As FileInfo In New DirectoryInfo(temp & "RT_Mount\Windows\Resources\Themes").GetFiles("*.Theme")
                ' Each .Theme file is read line by line until a [VisualStyles] header is found,
                ' and then the single line after it is checked for a Path entry.
                Dim fs As New FileStream(fileTheme.FullName, FileMode.Open, FileAccess.Read), sr As StreamReader = New StreamReader(fs)
                Dim lineTheme As String = sr.ReadLine()
                Do
                    If lineTheme IsNot Nothing AndAlso lineTheme.ToLower.Contains("[visualstyles]") Then
                        lineTheme = sr.ReadLine()
                        ' If the line after the header lacks PATH, reading simply continues from
                        ' the next line.
                        If lineTheme IsNot Nothing AndAlso lineTheme.ToUpper.Contains("PATH") Then
                            Try
                                ' The second-to-last backslash segment is taken as the style
                                ' folder name. For example,
                                ' "Path=%ResourceDir%\Themes\Aero\Aero.msstyles" gives "Aero", and
                                ' LSet keeps the theme file's own folder with its trailing
                                ' backslash, so the result is "...\Themes\Aero". A line with no
                                ' backslash makes the index -1 and lands in the Catch.
                                Dim arr_line As String() = lineTheme.Split("\"c)
                                Dim theme_fullname As String = ""
                                theme_fullname = arr_line(arr_line.Length - 2)
                                theme_fullname = LSet(fileTheme.FullName, InStrRev(fileTheme.FullName, "\")) + theme_fullname
                                ' A theme is listed only when that style folder exists beside the
                                ' .Theme file.
                                If (Directory.Exists(theme_fullname)) Then
                                    Dim item As New ListViewItem(fileTheme.FullName & "(Already installed)")
                                    item.ForeColor = Color.Green
                                    ' The first subitem's Tag holds the style folder, and the item
                                    ' Tag holds the text between the first and second "=" of the
                                    ' Path line.
                                    item.SubItems(0).Tag = theme_fullname
                                    item.Tag = lineTheme.Split("="c)(1)
                                    If btn_Themes_sd.Tag IsNot Nothing Then
                                        If btn_Themes_sd.Tag.ToString.Replace("(Already installed)", "").ToLower.Trim.Substring(InStrRev(btn_Themes_sd.Tag.ToString.ToLower.Trim, "\")) = fileTheme.FullName.ToLower.Trim.Substring(InStrRev(fileTheme.FullName.ToLower.Trim, "\")) Then
                                            item.BackColor = Color.SkyBlue
                                            btn_Themes_sd.Tag = item.Text
                                        End If
                                    End If
                                    lv_themes.Items.Add(item)
                                End If
                                ' After the first Path line the file is closed and the loop ends,
                                ' whether or not the theme was listed or an exception occurred.
                                ' Closing the reader again in Finally and after the loop is
                                ' harmless on an already closed stream.
                                sr.Close()
                                fs.Close()
                                Exit Do
                            Catch ex As Exception
                                Exit Do
                            Finally
                                If sr IsNot Nothing Then sr.Close()
                                If fs IsNot Nothing Then fs.Close()
                            End Try
                        End If
                    End If
                    ' Files without the section are read to the end. An empty file runs the loop
                    ' body once with Nothing and then stops.
                    lineTheme = sr.ReadLine()
                Loop While lineTheme IsNot Nothing
                sr.Close()
                fs.Close()
            Next
        End If
#End Region

#Region "wallpaper"
        If (Directory.Exists(temp & "RT_Mount\Windows\Web\Wallpaper\Windows")) Then
            ' The jpeg files are listed before the jpg files, each through its own GetFiles
            ' pattern.
            For Each ima As String In {"jpeg", "jpg"}
                For Each fileWallPaper As FileInfo In New DirectoryInfo(temp & "RT_Mount\Windows\Web\Wallpaper\Windows").GetFiles("*." & ima.Trim)
                    Dim item As New ListViewItem(fileWallPaper.FullName & "(Already installed)")
                    item.ForeColor = Color.Green
                    item.SubItems.Add(Math.Round(fileWallPaper.Length / (1024 * 1024), 2).ToString)
                    If btn_WallPaper_sd.Tag IsNot Nothing Then
                        If btn_WallPaper_sd.Tag.ToString.Replace("(Already installed)", "").ToLower.Trim.Substring(InStrRev(btn_WallPaper_sd.Tag.ToString.ToLower.Trim, "\")) = fileWallPaper.FullName.ToLower.Trim.Substring(InStrRev(fileWallPaper.FullName.ToLower.Trim, "\")) Then
                            item.BackColor = Color.SkyBlue
                            btn_WallPaper_sd.Tag = item.Text
                        End If
                    End If
                    lv_WallPaper.Items.Add(item)
                Next
            Next
        End If
#End Region

#Region "Gadgets"
        If (Directory.Exists(temp & "RT_Mount\Program Files\Windows Sidebar\Gadgets")) Then
            For Each fileGadgets As DirectoryInfo In New DirectoryInfo(temp & "RT_Mount\Program Files\Windows Sidebar\Gadgets").GetDirectories("*.*")
                ' Only subfolders whose full path contains ".gadget", in any letter case, are
                ' listed. Their size column is left blank.
                If fileGadgets.FullName.ToUpper.Contains(".GADGET") Then
                    Dim item As New ListViewItem(fileGadgets.FullName & "(Already installed)")
                    item.SubItems.Add("")
                    item.ForeColor = Color.Green
                    lv_Gadgets.Items.Add(item)
                End If
            Next
        End If
#End Region

#Region "Customization_Document"

        If (Directory.Exists(temp & "RT_Mount\Users\Public\Documents")) Then
            For Each fileDocument As FileInfo In New DirectoryInfo(temp & "RT_Mount\Users\Public\Documents").GetFiles("*.*")
                ' desktop.ini is skipped, and sizes here are in kilobytes with a suffix; for
                ' example, 2,048 bytes shows "2KB".
                If Not fileDocument.FullName.ToLower.Contains("desktop.ini") Then
                    Dim item As New ListViewItem(fileDocument.FullName & "(Already installed)")
                    item.SubItems.Add(Math.Round(fileDocument.Length / (1024), 2).ToString & "KB")
                    item.ForeColor = Color.Green
                    lv_Customization_Documents.Items.Add(item)
                End If
            Next
        End If
#End Region

        If (Directory.Exists(temp & "RT_Mount\Users\Public\Music\Sample Music")) Then
            For Each ima As String In {"mp3", "wma"}
                For Each fileMus As FileInfo In New DirectoryInfo(temp & "RT_Mount\Users\Public\Music\Sample Music").GetFiles("*." & ima.Trim)
                    Dim item As New ListViewItem(fileMus.FullName & "(Already installed)")
                    ' Sample music sizes are in megabytes with an "MB" suffix, unlike the
                    ' wallpaper and screensaver sizes.
                    item.SubItems.Add(Math.Round(fileMus.Length / (1024 * 1024), 2).ToString & "MB")
                    item.ForeColor = Color.Green
                    lv_Customization_SampleMus.Items.Add(item)
                Next
            Next
        End If

#Region "RT_Logo Installer"

        Try
            ' Only the first RT_LOGO file is used. Its path goes into the Tag before loading, so a
            ' failed load leaves that path with the previous image.
            For Each iFS As String In Directory.GetFiles(temp & "RT_Mount\Windows\setup\scripts", "RT_LOGO.*")
                pic_App_inst.Tag = iFS
                ' Using disposes the loaded file image once the 545 by 85 thumbnail is made, so
                ' only the thumbnail is kept. Any error, including a missing scripts folder, is
                ' silently ignored.
                Using src As Image = Image.FromFile(iFS)
                    Dim ima As Image = src.GetThumbnailImage(545, 85, Nothing, Nothing)
                    pic_App_inst.Image = ima
                End Using
                Exit For
            Next
        Catch ex As Exception
        End Try
#End Region

    End Sub


    Private Sub cbo_Browse_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_Browse.SelectedValueChanged
        ' A cleared selection re-enables the home options, and the temp-change button follows its
        ' checkbox. Any real selection locks those options and starts mounting the image.
        If cbo_Browse.SelectedIndex = -1 Then
            cbo_Browse.Enabled = True
            btn_Browse.Enabled = True
            cbo_home_setPriority.Enabled = True
            cbo_home_lang.Enabled = True
            btn_home_changetemp.Enabled = chk_home_changetemp.Checked
            chk_home_changetemp.Enabled = True
            chk_home_SytemRestore.Enabled = True
        Else
            cbo_Browse.Enabled = False
            btn_Browse.Enabled = False
            cbo_home_lang.Enabled = False
            btn_home_session.Enabled = False
            cbo_home_setPriority.Enabled = False
            chk_home_lastsession.Enabled = False
            btn_home_changetemp.Enabled = False
            chk_home_changetemp.Enabled = False
            chk_home_SytemRestore.Enabled = False
            MountingImage()
        End If
    End Sub

    ''' <summary>
    ''' The copy is handed to the Shell folder's CopyHere, and True is returned whatever the copy's
    ''' outcome.
    ''' </summary>
    Private Function CopyDirectory(ByVal src As String, ByVal dest As String) As Boolean

        Dim objShell As New Shell32.Shell
        Dim desFolder As Shell32.Folder 'Destination Folder
        desFolder = objShell.NameSpace(dest)
        desFolder.CopyHere(src)

        desFolder = Nothing
        objShell = Nothing

        Return True
    End Function

    ''' <summary>
    ''' Returns every tab to its starting state: tick boxes cleared, add lists emptied, list views
    ''' and trees restored from the defaults kept in their Tags, and text fields blanked.
    ''' </summary>
    Private Sub clear()

        btn_export.Visible = False
        btn_unattended_apply.Visible = True
        chk_Components.Enabled = True
        chk_UnAttended.Enabled = True
        chk_SelectAll.Enabled = True
        chk_Customization.Enabled = True
        chk_Tweaks.Enabled = True
        chk_Integration.Enabled = True
        chk_SelectAll.Checked = False
        chk_Integration.Checked = False
        chk_Components.Checked = False
        chk_Tweaks.Checked = False
        chk_Customization.Checked = False
        chk_UnAttended.Checked = False
        chk_ISOBootable.Checked = False

        lv_NewUpdates.Items.Clear()
        lv_NewDriver.Items.Clear()
        lv_LanguagePacks.Items.Clear()
        lv_Application.Items.Clear()
        ' The permanent-remove tree is fully unchecked at every depth. The features tree is
        ' restored from each node's Tag, and nodes with no Tag keep their current state.
        For Each tr As TreeNode In tv_PermanentlyRemove.Nodes
            tr.Checked = False
            If (tr.Nodes.Count > 0) Then setDefault(tr, False)
        Next

        For Each tr As TreeNode In tv_Features.Nodes
            If tr.Tag IsNot Nothing Then tr.Checked = CBool(tr.Tag)
            If (tr.Nodes.Count > 0) Then setDefault(tr, True)

        Next

        rb_log_currentimage.Enabled = True
        ' With more than one entry in OSDetails, rebuild becomes the default log option; otherwise
        ' the current image is chosen.
        If OSDetails.Length > 1 Then
            rb_log_rebuild.Enabled = True
            rb_log_rebuild.Checked = True
        Else
            rb_log_currentimage.Checked = True
        End If

        ' Find matches node keys at any depth. Because the loop above has just unchecked that
        ' whole tree, a found node always leaves the optimize option disabled.
        If tv_PermanentlyRemove.Nodes.Find("Windows cache (Winsxs)", True).Length > 0 Then
            rb_log_Optimize.Enabled = tv_PermanentlyRemove.Nodes.Find("Windows cache (Winsxs)", True)(0).Checked
        Else
            rb_log_Optimize.Enabled = False
        End If

        ' Each of these list views gets its second column text put back from that subitem's Tag.
        Me.setDefault(lv_ControlPanel_Remove) : Me.setDefault(lv_ControlPanel_Add)
        cbo_ControlPanel_View.SelectedIndex = 0


        Me.setDefault(lv_Desktop) : Me.setDefault(lv_Desktop_Taskbar)

        Me.setDefault(lv_Explorer_Shortcuts) : Me.setDefault(lv_Explorer_Context) : Me.setDefault(lv_Explorer_Views)


        cbo_Security_AntiSpyware.SelectedIndex = 0
        cbo_Security_UAC.SelectedIndex = 0
        cbo_Security_WindowsFirewall.SelectedIndex = 0

        Me.setDefault(lv_Services)

        Me.setDefault(lv_System)

        Me.setDefault(lv_VisualEffects)

        Me.setDefault(lv_InternetExplorer)

        Me.setDefault(lv_MediaCenter)

        cbo_services_preset.SelectedIndex = 0

        txt_customreg_browse.Text = ""
        rtxt_Customreg.Text = ""
        rtxt_Customreg.ReadOnly = True
        btn_customreg_clear.Enabled = False
        btn_Customreg_save.Enabled = False
        btn_customreg_Edit.Enabled = True

        txt_General_Split1.Text = "" : txt_General_Split2.Text = "" : txt_General_Split3.Text = "" : txt_General_Split4.Text = "" : txt_General_Split5.Text = "" : txt_General_Split6.Text = ""
        chk_General_SPK.Checked = False
        chk_General_SAA.Checked = False
        chk_General_AEULA.Checked = False
        chk_General_ECVN.Checked = False
        cbo_General_SetupLanguage.SelectedIndex = 0
        ' Index 0 is set first, then replaced by the image default whenever the list has items.
        If cbo_General_SetupLanguage.Items.Count > 0 Then cbo_General_SetupLanguage.SelectedItem = m_Image_defult
        txt_General_FullName.Text = ""
        txt_General_ComputerName.Text = ""
        txt_General_OrganizationName.Text = ""
        chk_General_Skipusercreation.Checked = False
        txt_general_Administrator_P.Text = ""
        chk_General_Mask.Checked = False
        nd_General_logonCount.Value = 1
        txt_General_Manufacturer.Text = ""
        txt_General_SupportsHour.Text = ""
        txt_General_SupportsPhone.Text = ""
        txt_General_SupportURL.Text = ""
        txt_General_Model.Text = ""
        pic_general_Logo.Tag = Nothing
        pic_general_Logo.Image = Nothing
        txt_General_ColorDepth.Text = ""
        txt_General_HorizaontalResolution.Text = ""
        txt_General_VerticalResolution.Text = ""
        txt_General_RefreshRate.Text = ""
        cbo_OOBE_NL.SelectedIndex = 0
        cbo_OOBE_PYPC.SelectedIndex = 0
        chk_OOBE_HideEULAPage.Checked = False
        chk_OOBE_HideWirelessSetupInOOBE.Checked = False
        chk_OOBE_DisableAutoDaylightTimeSet.Checked = False
        chk_OOBE_SkipMachineOOBE.Checked = False
        chk_OOBE_SkipUserOOBE.Checked = False

        rb_Regional_Prompt.Checked = True
        rb_Regional_Specify.Checked = False
        ' These selections are made by display text, so they take effect only if those exact
        ' strings are in the lists.
        cbo_Regional_KeyboardLang.SelectedItem = "United State"
        cbo_Regional_UserLocale.SelectedItem = "English (United States)"
        cbo_Regional_UILanguage.SelectedIndex = 0
        cbo_Regional_TimeZone.SelectedItem = "(UTC-08:00) Pacific Time (US & Canada)"


        ' Clearing the highlight Tags means the next scan marks no entry in sky blue.
        lv_ScreenSaver.Items.Clear() : btn_ScreenSaver_SAD.Tag = Nothing : txt_screensaver_sidepane.Text = ""
        txt_CustomIcon.Text = ""
        txt_screensaver_sidepane.Text = ""
        lv_themes.Items.Clear() : cbo_Themes_Frame.SelectedIndex = 0 : btn_Themes_sd.Tag = Nothing

        lv_WallPaper.Items.Clear() : btn_WallPaper_sd.Tag = Nothing : btn_LogonScreen.Tag = Nothing : txt_customization_logonscreen.Text = ""

        lv_Gadgets.Items.Clear() : chk_Gadgets_ASWS.Checked = False
        tsmi_Default_1.Tag = Nothing
        tsmi_Default_2.Tag = Nothing
        tsmi_Default_3.Tag = Nothing
        tsmi_Default_4.Tag = Nothing
        tsmi_Default_5.Tag = Nothing
        picb_Gadgets_Preview.Image = Nothing

        lv_Customization_Documents.Items.Clear() : lv_Customization_SampleMus.Items.Clear()

        cbo_Wallpaper_position.SelectedIndex = 0
        txt_more_bmp.Text = "" : txt_more_explorer.Text = "" : txt_more_mediaplayer.Text = "" : txt_more_setup.Text = "" : txt_more_temp.Text = ""
        pic_more_bmp.Image = Nothing


#Region "HDD Configuration"
        chk_HDD_WipeDisk.Checked = False
        chk_HDD_NTFS.Checked = False
        txt_HDD_label.Text = ""
        ' All five extra-user slots are blanked and set back to Administrator, with auto-logon
        ' off.
        AddUser.txt_username1.Text = ""
        AddUser.txt_password1.Text = ""
        AddUser.rb_Administrator1.Checked = True
        AddUser.rb_autologonuser1.Checked = False
        AddUser.txt_username2.Text = ""
        AddUser.txt_password2.Text = ""
        AddUser.rb_Administrator2.Checked = True
        AddUser.rb_autologonuser2.Checked = False
        AddUser.txt_username3.Text = ""
        AddUser.txt_password3.Text = ""
        AddUser.rb_Administrator3.Checked = True
        AddUser.rb_autologonuser3.Checked = False
        AddUser.txt_username4.Text = ""
        AddUser.txt_password4.Text = ""
        AddUser.rb_Administrator4.Checked = True
        AddUser.rb_autologonuser4.Checked = False
        AddUser.txt_username5.Text = ""
        AddUser.txt_password5.Text = ""
        AddUser.rb_Administrator5.Checked = True
        AddUser.rb_autologonuser5.Checked = False
        ' Only the first selected row is deselected.
        If lv_HDD_Config.SelectedItems.Count > 0 Then lv_HDD_Config.SelectedItems(0).Selected = False
#End Region


        tb_Custombat.Enabled = True
        txt_custombat_browse.Text = ""
        rtxt_custombat_content.Text = ""


    End Sub
    ''' <summary>
    ''' Every item must have a second subitem, whose Tag holds the default text shown in that
    ''' column.
    ''' </summary>
    Private Sub setDefault(ByRef lv As ListView)
        For Each item As ListViewItem In lv.Items
            item.SubItems(1).Text = CStr(item.SubItems(1).Tag)
        Next
    End Sub

    ''' <summary>
    ''' Walks the branch recursively. False unchecks every descendant, while True restores each
    ''' descendant from its Tag and leaves untagged nodes unchanged.
    ''' </summary>
    Private Sub setDefault(ByRef tv As TreeNode, ByVal bool As Boolean)
        If (bool = False) Then
            For Each tr As TreeNode In tv.Nodes
                tr.Checked = False
                If (tr.Nodes.Count > 0) Then setDefault(tr, bool)
            Next
        Else
            For Each tr As TreeNode In tv.Nodes
                If tr.Tag IsNot Nothing Then tr.Checked = CBool(tr.Tag)
                If (tr.Nodes.Count > 0) Then setDefault(tr, bool)
            Next
        End If

    End Sub
#End Region

End Class
