' Restores the form's saved settings from a line-based settings file inside the mounted image
' folder. Each line is either a bracketed section header or a key=value pair. Headers pass the
' shared reader to the list and tree loaders. Key lines set checkboxes, combo boxes, text boxes,
' thumbnails, the user slots on AddUser and the disk selection. Theme entries are checked against
' their visual-style folders, and keys that highlight a default item need their list loaded by an
' earlier section. A conversion or parse error ends loading silently and keeps whatever was
' already applied.
Imports System.IO
Imports System.Security
Imports System.Collections.Generic
Imports System.Resources
Imports System.Runtime.InteropServices
Imports System.Xml.XPath
Imports System.Management
Imports System.ComponentModel.Design
Imports System.Windows
Imports SWF = System.Windows.Forms

Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

#Region "Previous State Read"

    ''' <summary>
    ''' Makes one pass over the settings file and fills the controls as it goes, so the order of
    ''' lines in the file sets the order in which controls change. It returns no result and reports
    ''' nothing. Settings not found in the file leave their controls unchanged.
    ''' </summary>
    Private Sub Previous_state_Read()
        Dim sr As StreamReader
        Dim input As String
        Dim item As ListViewItem

        Dim fs As FileStream
        Dim reader As StreamReader

        Dim line1 As String
        Dim dir As String

        Dim tempitem2 As ListViewItem
        Dim themexp As String()
        Dim bg1 As Image
#Region "cleaninfFromEmptyData_checking"
        ' The path is built by plain string concatenation, so temp must already end with a path
        ' separator for the file to be found.
        Dim MOUNTRTSLCS As String = temp + "RT_Mount\Windows\System32\RTSLCS.dll"
        If Filex.Exists(MOUNTRTSLCS) Then
            ' This reader is shared with setListView_from_inf and setTreeView_from_inf through the
            ' header branches, so all of them take lines from the same position in the file.
            sr = New StreamReader(temp + "RT_Mount\Windows\System32\RTSLCS.dll")


            Try

                ' The first line is read before the loop, and Do...Loop Until runs the body at
                ' least once. For an empty file input is Nothing, input.ToLower throws, and the
                ' outer bare Catch ends loading with nothing applied.
                input = sr.ReadLine()

                ' Each pass handles the current line, then reads the next one at the bottom. Only
                ' the first branch whose test matches is run, so a line that fits several keys
                ' goes to the earliest one.
                Do

#Region "if_input.contains"

#Region "Features"
                    ' Section headers must equal the whole trimmed, lower-cased line, while the
                    ' key=value branches further down only test for a substring. For example, "
                    ' [Services] " counts as a header, but "x[services]" does not.
                    If input.ToLower.Trim = "[control panel remove]" Then
                        ' The helper is given the open reader, so any lines it reads for this
                        ' section are never seen by this loop's key branches.
                        setListView_from_inf(sr, lv_ControlPanel_Remove)
                    ElseIf input.ToLower.Trim = "[control panel add]" Then
                        setListView_from_inf(sr, lv_ControlPanel_Add)
                    ElseIf input.ToLower.Trim = "[desktop]" Then
                        setListView_from_inf(sr, lv_Desktop)
                    ElseIf input.ToLower.Trim = "[desktop taskbar]" Then
                        setListView_from_inf(sr, lv_Desktop_Taskbar)
                    ElseIf input.ToLower.Trim = "[explorer shortcuts]" Then
                        setListView_from_inf(sr, lv_Explorer_Shortcuts)
                    ElseIf input.ToLower.Trim = "[control panel add]" Then
                        setListView_from_inf(sr, lv_ControlPanel_Add)
                    ElseIf input.ToLower.Trim = "[explorer context]" Then
                        setListView_from_inf(sr, lv_Explorer_Context)
                    ElseIf input.ToLower.Trim = "[explorer views]" Then
                        setListView_from_inf(sr, lv_Explorer_Views)
                    ElseIf input.ToLower.Trim = "[services]" Then
                        setListView_from_inf(sr, lv_Services)
                    ElseIf input.ToLower.Trim = "[system]" Then
                        setListView_from_inf(sr, lv_System)
                    ElseIf input.ToLower.Trim = "[visual effects]" Then
                        setListView_from_inf(sr, lv_VisualEffects)
                    ElseIf input.ToLower.Trim = "[internet explorer]" Then
                        setListView_from_inf(sr, lv_InternetExplorer)
                    ElseIf input.ToLower.Trim = "[media center]" Then
                        setListView_from_inf(sr, lv_MediaCenter)
                    ElseIf input.ToLower.Trim = "[screen saver]" Then
                        setListView_from_inf(sr, lv_ScreenSaver, True)
                    ElseIf input.ToLower.Trim = "[sound]" Then
                        setListView_from_inf(sr, lv_mediasounds)
                    ElseIf input.ToLower.Trim = "[themes]" Then
                        ' The themes list is filled first and then checked item by item. An item
                        ' whose text is not an existing file is removed. An item with a matching
                        ' visual-styles folder is swapped for a new item carrying that folder, and
                        ' one whose folder is missing is removed.
                        setListView_from_inf(sr, lv_themes, True)
                        For Each item In lv_themes.Items
                            Dim trimmedPath As String = item.Text.Trim
                            ' Each item's trimmed text is taken as the path of a theme file, which
                            ' is scanned line by line.
                            If File.Exists(trimmedPath) Then
                                fs = New FileStream(trimmedPath, FileMode.Open, FileAccess.Read)
                                reader = New StreamReader(fs)
                                Try
                                line1 = reader.ReadLine
                                Do

                                    ' After the "[visualstyles]" header only the very next line is
                                    ' checked for PATH. If that line lacks it, the scan goes on
                                    ' from the following line and looks for another header.
                                    If line1 IsNot Nothing AndAlso line1.ToLower.Contains("[visualstyles]") Then
                                        line1 = reader.ReadLine
                                        If line1 IsNot Nothing AndAlso line1.ToUpper.Contains("PATH") Then
                                            ' Splitting on "\" and taking the second-to-last part
                                            ' gives the name of the folder that holds the style
                                            ' file. For example, "Path=D:\S\Style\s.msstyles"
                                            ' yields "Style".
                                            themexp = line1.Split("\")
                                            dir = ""
                                            dir = themexp(themexp.Length - 2)
                                            ' LSet with InStrRev keeps the theme file's own
                                            ' folder, trailing backslash included. For example,
                                            ' "C:\T\x.theme" has its last "\" at position 5,
                                            ' giving "C:\T\", and with "Style" added dir becomes
                                            ' "C:\T\Style".
                                            dir = LSet(trimmedPath, InStrRev(trimmedPath, "\")) + dir
                                            If Directory.Exists(dir) Then
                                                item.Remove()
                                                ' The new item keeps the theme file path as its
                                                ' text. It stores the local style folder in the
                                                ' first subitem's Tag and the text after the first
                                                ' "=" of the PATH line in the item's Tag.
                                                tempitem2 = New ListViewItem(trimmedPath)
                                                tempitem2.SubItems(0).Tag = dir
                                                tempitem2.Tag = line1.Split("=")(1)
                                                lv_themes.Items.Add(tempitem2)
                                            Else
                                                item.Remove()
                                            End If
                                            ' The streams are closed before Exit Do, and the
                                            ' Finally below closes them again. Once a PATH line
                                            ' has been handled, no further lines of that theme
                                            ' file are read.
                                            reader.Close()
                                            fs.Close()
                                            Exit Do
                                        End If
                                    End If
                                    ' If no PATH line follows a "[visualstyles]" header anywhere
                                    ' in the file, the loop ends at end of file and the item is
                                    ' left in the list unchanged.
                                    line1 = reader.ReadLine

                                Loop Until line1 Is Nothing
                                Finally
                                    reader.Close()
                                    fs.Close()
                                End Try
                            Else
                                ' Theme entries whose file no longer exists on disk are dropped
                                ' from the list.
                                item.Remove()
                            End If
                        Next

                    ElseIf input.ToLower.Trim = "[wallpaper]" Then
                        setListView_from_inf(sr, lv_WallPaper, True)
                    ElseIf input.ToLower.Trim = "[gadgets]" Then
                        setListView_from_inf(sr, lv_Gadgets, True)
                    ElseIf input.ToLower.Trim = "[documents]" Then
                        setListView_from_inf(sr, lv_Customization_Documents, True)
                    ElseIf input.ToLower.Trim = "[sample musics]" Then
                        setListView_from_inf(sr, lv_Customization_SampleMus, True)
                    ElseIf input.ToLower.Trim = "[components]" Then

                        ' Components and features go into tree views rather than list views, again
                        ' using the shared reader.
                        setTreeView_from_inf(sr, tv_PermanentlyRemove)
                    ElseIf input.ToLower.Trim = "[features]" Then
                        setTreeView_from_inf(sr, tv_Features)

                    ElseIf input.ToLower.Contains("control panel view=") Then
                        ' Every value branch takes the part between the first and second "=". For
                        ' example, "UAC=a=b" yields "a". A key line with no "=" after the matched
                        ' text cannot reach these branches, because each key includes its "=".
                        cbo_ControlPanel_View.SelectedItem = input.Split("=")(1).Trim
                    ElseIf input.ToLower.Contains("anti spyware=") Then
                        cbo_Security_AntiSpyware.SelectedItem = input.Split("=")(1).Trim
                    ElseIf input.ToLower.Contains("uac=") Then
                        cbo_Security_UAC.SelectedItem = input.Split("=")(1).Trim
                    ElseIf input.ToLower.Contains("windows firewall=") Then
                        cbo_Security_WindowsFirewall.SelectedItem = input.Split("=")(1).Trim

#End Region

#Region "General"

                    ElseIf input.ToLower.Contains("productkey=") Then
                        ' This local temp hides the class-level temp used to build the settings
                        ' path, but only inside this branch.
                        Dim temp = input.Split("=")(1).Trim()
                        ' The key is stored as "$"-separated groups. Fewer than five groups makes
                        ' thekeys(n) throw, and the outer Catch then stops loading the remaining
                        ' lines.
                        Dim thekeys As String() = temp.Split("$")
                        ' The first group is written to both the first and the sixth key box.
                        txt_General_Split1.Text = thekeys(0).Trim
                        txt_General_Split6.Text = thekeys(0).Trim
                        txt_General_Split2.Text = thekeys(1).Trim
                        txt_General_Split3.Text = thekeys(2).Trim
                        txt_General_Split4.Text = thekeys(3).Trim
                        txt_General_Split5.Text = thekeys(4).Trim

                    ElseIf input.ToLower.Contains("skip product key=") Then
                        ' The value is converted to Boolean implicitly, so "True" and "False" work
                        ' and numeric text such as "0" also converts. Any other text throws and
                        ' ends loading through the outer Catch.
                        chk_General_SPK.Checked = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("skip auto activation=") Then
                        chk_General_SAA.Checked = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("accept eula=") Then
                        chk_General_AEULA.Checked = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("select this version on install=") Then
                        chk_General_ECVN.Checked = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("setup language=") Then
                        cbo_General_SetupLanguage.SelectedItem = input.Split("=")(1).Trim()

                    ElseIf input.ToLower.Contains("manufacturer=") Then
                        txt_General_Manufacturer.Text = input.Split("=")(1).Trim
                    ElseIf input.ToLower.Contains("support hours=") Then
                        txt_General_SupportsHour.Text = input.Split("=")(1).Trim
                    ElseIf input.ToLower.Contains("support phone=") Then
                        txt_General_SupportsPhone.Text = input.Split("=")(1).Trim
                    ElseIf input.ToLower.Contains("support url=") Then
                        txt_General_SupportURL.Text = input.Split("=")(1).Trim
                    ElseIf input.ToLower.Contains("logo=") Then
                        ' The logo is loaded only if the stored path still exists. Its full path
                        ' is kept in the picture box's Tag.
                        If File.Exists(input.Split("=")(1).Trim()) Then
                            pic_general_Logo.Tag = input.Split("=")(1).Trim
                            ' A 102x90 thumbnail is shown, and the full image is disposed right
                            ' away so the file on disk is not kept locked by Image.FromFile.
                            bg1 = Image.FromFile(pic_general_Logo.Tag)
                            pic_general_Logo.Image = bg1.GetThumbnailImage(102, 90, Nothing, IntPtr.Zero)
                            bg1.Dispose()
                        End If
                    ElseIf input.ToLower.Contains("model=") Then
                        txt_General_Model.Text = input.Split("=")(1).Trim
                    ElseIf input.ToLower.Contains("fullname=") Then
                        txt_General_FullName.Text = input.Split("=")(1).Trim
                    ElseIf input.ToLower.Contains("computername=") Then
                        txt_General_ComputerName.Text = input.Split("=")(1).Trim
                    ElseIf input.ToLower.Contains("organization=") Then
                        txt_General_OrganizationName.Text = input.Split("=")(1).Trim

                    ElseIf input.ToLower.Contains("skip user creation=") Then
                        chk_General_Skipusercreation.Checked = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("unmask administator password=") Then
                        chk_General_Mask.Checked = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("administrator password=") Then
                        ' A stored administrator password also checks the skip-user-creation box.
                        ' It overrides any earlier "skip user creation=" line, and a later one can
                        ' change it back.
                        chk_General_Skipusercreation.Checked = True
                        txt_general_Administrator_P.Text = input.Split("=")(1).Trim()


                    ElseIf input.ToLower.Contains("logon count=") Then
                        ' CInt throws on non-numeric text. A number outside the NumericUpDown's
                        ' Minimum and Maximum also throws when assigned, and either case ends
                        ' loading.
                        nd_General_logonCount.Value = CInt(input.Split("=")(1).Trim())

                    ElseIf input.ToLower.Contains("color depth=") Then
                        txt_General_ColorDepth.Text = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("refresh rate=") Then
                        txt_General_RefreshRate.Text = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("horizontal resolution=") Then
                        txt_General_HorizaontalResolution.Text = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("vertical resolution=") Then
                        txt_General_VerticalResolution.Text = input.Split("=")(1).Trim()
#End Region

#Region "OOBE"
                    ElseIf input.ToLower.Contains("network location=") Then
                        cbo_OOBE_NL.SelectedItem = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("protect your computer=") Then
                        cbo_OOBE_PYPC.SelectedItem = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("hide eula page=") Then
                        chk_OOBE_HideEULAPage.Checked = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("hide wireless setup in oobe=") Then
                        chk_OOBE_HideWirelessSetupInOOBE.Checked = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("skip machine oobe=") Then
                        chk_OOBE_SkipMachineOOBE.Checked = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("skip user oobe=") Then
                        chk_OOBE_SkipUserOOBE.Checked = input.Split("=")(1).Trim()

                    ElseIf input.ToLower.Contains("disable auto daylight timeset=") Then
                        chk_OOBE_DisableAutoDaylightTimeSet.Checked = input.Split("=")(1).Trim()
#End Region

                    ElseIf input.ToLower.Contains("specify=") Then
                        rb_Regional_Specify.Checked = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("keyboard=") Then
                        cbo_Regional_KeyboardLang.SelectedItem = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("currency and date format=") Then
                        cbo_Regional_UserLocale.SelectedItem = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("ui language=") Then
                        cbo_Regional_UILanguage.SelectedItem = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("timezone=") Then
                        cbo_Regional_TimeZone.SelectedItem = input.Split("=")(1).Trim()
#Region "Customization"
                    ElseIf input.ToLower.Contains("custom icon=") Then
                        txt_CustomIcon.Text = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("shell32=") Then
                        txt_screensaver_sidepane.Text = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("startmenuorb=") Then
                        txt_Screensaver_smORB.Text = input.Split("=")(1).Trim()


                    ElseIf input.ToLower.Contains("c_set as default=") Then
                        ' The default screen saver name is kept in the button's Tag even when no
                        ' matching item exists. The highlight only appears if the "[screen saver]"
                        ' section came earlier in the file and so filled the list.
                        btn_ScreenSaver_SAD.Tag = input.Split("=")(1).Trim()
                        If lv_ScreenSaver.FindItemWithText(input.Split("=")(1).Trim()) IsNot Nothing Then
                            lv_ScreenSaver.FindItemWithText(input.Split("=")(1).Trim()).BackColor = Color.SkyBlue
                        End If

                    ElseIf input.ToLower.Contains("theme frame=") Then
                        cbo_Themes_Frame.SelectedItem = input.Split("=")(1).Trim
                    ElseIf input.ToLower.Contains("t_set as default=") Then
                        ' Like the screen saver default, this highlight depends on the "[themes]"
                        ' section, including its folder check, having run earlier in the file.
                        btn_Themes_sd.Tag = input.Split("=")(1).Trim()

                        If lv_themes.FindItemWithText(input.Split("=")(1).Trim()) IsNot Nothing Then
                            lv_themes.FindItemWithText(input.Split("=")(1).Trim()).BackColor = Color.SkyBlue
                        End If

                    ElseIf input.ToLower.Contains("w_set as default=") Then
                        ' This highlight depends on "[wallpaper]" having been loaded earlier in
                        ' the file.
                        btn_WallPaper_sd.Tag = input.Split("=")(1).Trim()
                        If lv_WallPaper.FindItemWithText(input.Split("=")(1).Trim()) IsNot Nothing Then
                            lv_WallPaper.FindItemWithText(input.Split("=")(1).Trim()).BackColor = Color.SkyBlue
                        End If
                    ElseIf input.ToLower.Contains("default logon screen=") Then

                        ' The logon screen path is shown only if the file exists. Its preview is a
                        ' 400x300 thumbnail, and the source image is disposed to release the file.
                        If File.Exists(input.Split("=")(1).Trim) Then
                            txt_customization_logonscreen.Text = input.Split("=")(1).Trim

                            bg1 = Image.FromFile(input.Split("=")(1).Trim)
                            picb_LogonScreen.Image = bg1.GetThumbnailImage(400, 300, Nothing, IntPtr.Zero)
                            bg1.Dispose()
                        End If
#End Region

#Region "Gadgets"
                    ElseIf input.ToLower.Contains("asws=") Then
                        chk_Gadgets_ASWS.Checked = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("blackviper=") Then
                        ' An empty value leaves the current services preset selection unchanged.
                        If input.Split("=")(1).Trim <> "" Then
                            cbo_services_preset.SelectedItem = input.Split("=")(1).Trim()
                        End If
#End Region

#Region "More"
                    ElseIf input.ToLower.Contains("customreg=") Then
                        ' The existence check uses Filex, the same check as for the settings file
                        ' itself. The reads that follow use the path as stored.
                        Dim MOUNTcustomreg As String = input.Split("=")(1).Trim
                        If Filex.Exists(MOUNTcustomreg) Then
                            txt_customreg_browse.Text = input.Split("=")(1).Trim

                            ' The whole file is loaded into the rich text box. A failure to read
                            ' it goes to the outer Catch and stops loading.
                            Dim sr3 As StreamReader = New StreamReader(txt_customreg_browse.Text)
                            rtxt_Customreg.Text = sr3.ReadToEnd()
                            sr3.Close()

                            ' The clear button is enabled only when a file was actually loaded.
                            btn_customreg_clear.Enabled = True
                        End If

                    ElseIf input.ToLower.Contains("custombat=") Then
                        Dim Mountcustombat As String = input.Split("=")(1).Trim
                        If Filex.Exists(Mountcustombat) Then
                            txt_custombat_browse.Text = input.Split("=")(1).Trim

                            Dim sr4 As StreamReader = New StreamReader(txt_custombat_browse.Text)
                            rtxt_custombat_content.Text = sr4.ReadToEnd()
                            sr4.Close()

                            btn_custombat_Clear.Enabled = True
                        End If


#End Region

#Region "desktop customization"
                    ElseIf input.ToLower.Contains("wallpaper position=") Then
                        If input.Split("=")(1).Trim <> "" Then
                            cbo_Wallpaper_position.SelectedItem = input.Split("=")(1).Trim()
                        End If
#End Region

#Region "application"
                    ElseIf input.ToLower.Contains("appinstallationmode=") Then
                        ' The value is converted to Boolean: True selects manual installation and
                        ' False selects automatic. Unlike most branches, a bad value is caught
                        ' here, so loading goes on with neither radio button changed.
                        Try
                            If input.Split("=")(1).Trim Then
                                rb_Application_manual.Checked = True
                            Else
                                rb_Application_Automatic.Checked = True
                            End If
                        Catch ex As Exception

                        End Try
#End Region

#Region "users"
                    ElseIf input.ToLower.Contains("username1=") Then
                        ' Five numbered user slots live on AddUser. Each slot has its own name,
                        ' password, role and auto-logon keys, which may appear in any order.
                        AddUser.txt_username1.Text = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("password1=") Then
                        AddUser.txt_password1.Text = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("administrator1=") Then
                        ' True selects the administrator role and any other Boolean value selects
                        ' guest. Text that cannot convert ends loading through the outer Catch.
                        If input.Split("=")(1).Trim() Then
                            AddUser.rb_Administrator1.Checked = True
                        Else
                            AddUser.rb_guest1.Checked = True
                        End If
                    ElseIf input.ToLower.Contains("autologon1=") Then
                        ' Only True changes the auto-logon choice. False leaves whatever radio
                        ' button was already selected.
                        If input.Split("=")(1).Trim() Then
                            AddUser.rb_autologonuser1.Checked = True
                        End If

                    ElseIf input.ToLower.Contains("username2=") Then
                        AddUser.txt_username2.Text = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("password2=") Then
                        AddUser.txt_password2.Text = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("administrator2=") Then
                        If input.Split("=")(1).Trim() Then
                            AddUser.rb_Administrator2.Checked = True
                        Else
                            AddUser.rb_guest2.Checked = True
                        End If
                    ElseIf input.ToLower.Contains("autologon2=") Then
                        If input.Split("=")(1).Trim() Then
                            AddUser.rb_autologonuser2.Checked = True
                        End If

                    ElseIf input.ToLower.Contains("username3=") Then
                        AddUser.txt_username3.Text = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("password3=") Then
                        AddUser.txt_password3.Text = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("administrator3=") Then
                        If input.Split("=")(1).Trim() Then
                            AddUser.rb_Administrator3.Checked = True
                        Else
                            AddUser.rb_guest3.Checked = True
                        End If
                    ElseIf input.ToLower.Contains("autologon3=") Then
                        If input.Split("=")(1).Trim() Then
                            AddUser.rb_autologonuser3.Checked = True
                        End If
                    ElseIf input.ToLower.Contains("username4=") Then
                        AddUser.txt_username4.Text = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("password4=") Then
                        AddUser.txt_password4.Text = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("administrator4=") Then
                        If input.Split("=")(1).Trim() Then
                            AddUser.rb_Administrator4.Checked = True
                        Else
                            AddUser.rb_guest4.Checked = True
                        End If
                    ElseIf input.ToLower.Contains("autologon4=") Then
                        If input.Split("=")(1).Trim() Then
                            AddUser.rb_autologonuser4.Checked = True
                        End If
                    ElseIf input.ToLower.Contains("username5=") Then
                        AddUser.txt_username5.Text = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("password5=") Then
                        AddUser.txt_password5.Text = input.Split("=")(1).Trim()
                    ElseIf input.ToLower.Contains("administrator5=") Then
                        If input.Split("=")(1).Trim() Then
                            AddUser.rb_Administrator5.Checked = True
                        Else
                            AddUser.rb_guest5.Checked = True
                        End If
                    ElseIf input.ToLower.Contains("autologon5=") Then
                        If input.Split("=")(1).Trim() Then
                            AddUser.rb_autologonuser5.Checked = True
                        End If
#End Region

#Region "Explorer_BG"
                    ElseIf input.ToLower.Contains("explorer_button=") Then
                        ' Background paths are restored only if the file still exists. Missing
                        ' files are skipped without a message.
                        If File.Exists(input.Split("=")(1).Trim) Then
                            txt_more_explorer.Text = input.Split("=")(1).Trim()

                        End If

                    ElseIf input.ToLower.Contains("mediaplayerbg=") Then
                        If File.Exists(input.Split("=")(1).Trim) Then
                            txt_more_mediaplayer.Text = input.Split("=")(1).Trim()

                        End If

                    ElseIf input.ToLower.Contains("mediacenterbg=") Then
                        If File.Exists(input.Split("=")(1).Trim) Then
                            txt_more_mediacenter.Text = input.Split("=")(1).Trim()

                        End If
                    ElseIf input.ToLower.Contains("setupbg=") Then
                        If File.Exists(input.Split("=")(1).Trim) Then
                            txt_more_setup.Text = input.Split("=")(1).Trim()

                        End If
                    ElseIf input.ToLower.Contains("setupbmp=") Then
                        If File.Exists(input.Split("=")(1).Trim) Then

                            ' The local Try keeps an unreadable or non-image setup bitmap from
                            ' ending the whole load. Any exception raised before bg1.Dispose is
                            ' reached still skips the thumbnail.
                            Try
                                txt_more_bmp.Text = input.Split("=")(1).Trim()

                                bg1 = Image.FromFile(txt_more_bmp.Text.Trim)
                                pic_more_bmp.Image = bg1.GetThumbnailImage(104, 90, Nothing, IntPtr.Zero)
                                bg1.Dispose()
                            Catch ex As Exception

                            End Try

                        End If

#End Region

#Region "general_tweaks"
                    ElseIf input.ToLower.Contains("templocation=") Then

                        ' An empty value keeps the current temp location instead of clearing it.
                        If input.Split("=")(1).Trim() <> "" Then
                            txt_more_temp.Text = input.Split("=")(1).Trim
                        End If
#End Region

#Region "harddisk_config"

                    ElseIf input.ToLower.Contains("diskpartition=") Then
                        ' The value is "first,second". It selects the first row of lv_HDD_Config
                        ' whose ht_PartitionDetails entry matches both parts, and any error is
                        ' swallowed here so loading continues.
                        Try
                            If ht_PartitionDetails IsNot Nothing Then
                                If input.Split("=")(1).Trim <> "" Then
                                    ' This value is split without trimming, so spaces around the
                                    ' comma stay part of each piece and must match the stored
                                    ' entries exactly.
                                    Dim split1() As String = input.Split("=")(1).Split(",")
                                    If split1.Length = 2 Then
                                        ' ht_PartitionDetails is read by index from 1 to its
                                        ' Count, and entry i maps to list row i - 1. For example,
                                        ' "0,1" matching entry 2 selects row 1.
                                        For i = 1 To ht_PartitionDetails.Count
                                            If ht_PartitionDetails(i)(0) = split1(0) And ht_PartitionDetails(i)(1) = split1(1) Then
                                                lv_HDD_Config.Items.Item(i - 1).Selected = True
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                        Catch ex As Exception

                        End Try

                    ElseIf input.ToLower.Contains("formatntfs=") Then
                        ' These two values are converted to Boolean without trimming. Text that
                        ' cannot convert ends loading through the outer Catch.
                        chk_HDD_NTFS.Checked = input.Split("=")(1)
                    ElseIf input.ToLower.Contains("wipdisk=") Then
                        chk_HDD_WipeDisk.Checked = input.Split("=")(1)
                    ElseIf input.ToLower.Contains("volumelabel") Then
                        ' This key is matched without "=", so any line containing "volumelabel"
                        ' that was not caught by an earlier branch lands here. The label is the
                        ' untrimmed text after the first "=".
                        txt_HDD_label.Text = input.Split("=")(1)
#End Region

                    End If
                    ' Reading Nothing at end of file ends the loop. Lines taken by the section
                    ' helpers are not read here.
                    input = sr.ReadLine()

                Loop Until input Is Nothing

#End Region


            Catch

            Finally
                ' The reader is closed whether loading ended normally or by an error. The bare
                ' Catch above has already dropped any exception, so settings applied before the
                ' failing line stay in place.
                sr.Close()

            End Try
        End If
#End Region


    End Sub

#End Region

End Class
