' Fills the NormeBexHome form from a saved settings file, reading it line by line with one
' StreamReader. Bracketed section headers hand that same reader to setListView_from_inf or
' setTreeView_from_inf, which fill a list or tree control. Key=value lines set text boxes, check
' boxes, combo boxes, radio buttons and pictures, including the user fields on the AddUser form.
' Once the themes section is loaded, each listed theme file is opened to find its visual-style
' folder, and entries whose file or folder is missing are dropped. Controls are written in file
' order, so a key that appears twice keeps its last value.
Imports System.IO

Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

#Region "read"
    ''' <summary>
    ''' Reads inf_file from its first line to its end. Each line is tested against the section names
    ''' and keys below in order, and only the first branch that matches acts on it.
    ''' </summary>
    Private Sub readLogINF(ByVal inf_file As String)
        ' The reader is shared with the section helpers and is closed in the Finally block,
        ' whether the loop ends at end of file or through an exception.
        Dim sr As StreamReader = New StreamReader(inf_file)
        Try
            ' The first line is read before the loop because the Do body tests the current line
            ' and reads the next one only at the bottom. An empty file gives Nothing here, so the
            ' first ToLower call throws, the outer Catch swallows it, and no control changes.
            Dim line As String = sr.ReadLine()
            Do
                ' A section header must equal the whole trimmed line, ignoring case, so "
                ' [Update] " matches. The helper receives the same reader, so any lines it reads
                ' are never tested by the branches below.
                If line.ToLower.Trim = "[update]" Then
                    setListView_from_inf(sr, lv_NewUpdates, True)
                ElseIf line.ToLower.Trim = "[driver]" Then
                    setListView_from_inf(sr, lv_NewDriver, True)
                ElseIf line.ToLower.Trim = "[language]" Then
                    setListView_from_inf(sr, lv_LanguagePacks, True)
                ElseIf line.ToLower.Trim = "[application]" Then
                    setListView_from_inf(sr, lv_Application, True)

                ElseIf line.ToLower.Trim = "[control panel remove]" Then
                    ' The last argument is False for these lists. It is True for update, driver,
                    ' language, application, screen saver, themes, wallpaper, gadgets, documents
                    ' and sample music; its effect lies inside setListView_from_inf.
                    setListView_from_inf(sr, lv_ControlPanel_Remove, False)

                ElseIf line.ToLower.Trim = "[control panel add]" Then
                    setListView_from_inf(sr, lv_ControlPanel_Add, False)

                ElseIf line.ToLower.Trim = "[desktop]" Then
                    setListView_from_inf(sr, lv_Desktop, False)

                ElseIf line.ToLower.Trim = "[desktop taskbar]" Then
                    setListView_from_inf(sr, lv_Desktop_Taskbar, False)

                ElseIf line.ToLower.Trim = "[explorer shortcuts]" Then
                    setListView_from_inf(sr, lv_Explorer_Shortcuts, False)

                ElseIf line.ToLower.Trim = "[control panel add]" Then
                    setListView_from_inf(sr, lv_ControlPanel_Add, False)

                ElseIf line.ToLower.Trim = "[explorer context]" Then
                    setListView_from_inf(sr, lv_Explorer_Context, False)

                ElseIf line.ToLower.Trim = "[explorer views]" Then
                    setListView_from_inf(sr, lv_Explorer_Views, False)

                ElseIf line.ToLower.Trim = "[services]" Then
                    setListView_from_inf(sr, lv_Services, False)
                ElseIf line.ToLower.Trim = "[system]" Then
                    setListView_from_inf(sr, lv_System, False)

                ElseIf line.ToLower.Trim = "[visual effects]" Then
                    setListView_from_inf(sr, lv_VisualEffects, False)
                ElseIf line.ToLower.Trim = "[internet explorer]" Then
                    setListView_from_inf(sr, lv_InternetExplorer, False)
                ElseIf line.ToLower.Trim = "[media center]" Then
                    setListView_from_inf(sr, lv_MediaCenter, False)

                ElseIf line.ToLower.Trim = "[screen saver]" Then
                    setListView_from_inf(sr, lv_ScreenSaver, True)
                ElseIf line.ToLower.Trim = "[sound]" Then
                    setListView_from_inf(sr, lv_mediasounds, False)

                ElseIf line.ToLower.Trim = "[themes]" Then
                    setListView_from_inf(sr, lv_themes, True)
                    ' Once the list is filled, each theme item is checked against its file on
                    ' disk. The "(Already installed)" marker is stripped from the item text to get
                    ' the path, and items whose file is missing are removed.
                    For Each it As ListViewItem In lv_themes.Items
                        Dim rmit As String = it.Text.Trim
                        If File.Exists(rmit.Replace("(Already installed)", "").Trim) Then
                            ' The theme file is opened read-only and scanned for a line containing
                            ' [visualstyles], ignoring case.
                            Dim sr2 As FileStream = New FileStream(rmit.Replace("(Already installed)", "").Trim, FileMode.Open, FileAccess.Read)
                            Dim sw2 As StreamReader = New StreamReader(sr2)
                            Dim line2 As String = sw2.ReadLine
                            Try
                            Do
                                If line2 IsNot Nothing AndAlso line2.ToLower.Contains("[visualstyles]") Then
                                    line2 = sw2.ReadLine
                                    ' Only the line straight after [visualstyles] is checked for
                                    ' PATH. If it lacks PATH, the scan continues and needs another
                                    ' [visualstyles] line before it tries again. A theme file with
                                    ' no such pair keeps its item unchanged.
                                    If line2 IsNot Nothing AndAlso line2.ToUpper.Contains("PATH") Then
                                        ' The second-to-last backslash segment of the Path line is
                                        ' taken as the style folder name. For example,
                                        ' Path=X\Styles\Blue\Blue.msstyles splits into Path=X,
                                        ' Styles, Blue and Blue.msstyles, which gives Blue.
                                        Dim pthx() As String = line2.Split("\")
                                        Dim datax As String = ""
                                        datax = pthx(pthx.Length - 2)
                                        ' LSet keeps rmit up to and including its last backslash,
                                        ' and the folder name is appended to that. For
                                        ' C:\Themes\Blue.theme, InStrRev returns 10, the prefix is
                                        ' C:\Themes\ and datax becomes C:\Themes\Blue. A marker
                                        ' after the file name does not change this prefix.
                                        datax = LSet(rmit, InStrRev(rmit, "\")) & datax
                                        If Directory.Exists(datax) Then
                                            it.Remove()
                                            ' The replacement item has the same text. Its
                                            ' SubItems(0).Tag holds the style folder, and its Tag
                                            ' holds the text after the first = of the Path line,
                                            ' for example X\Styles\Blue\Blue.msstyles.
                                            Dim itm As New ListViewItem(rmit)
                                            itm.SubItems(0).Tag = datax
                                            itm.Tag = line2.Split("=")(1)
                                            lv_themes.Items.Add(itm)
                                        Else
                                            ' A theme whose style folder does not exist beside its
                                            ' file is dropped.
                                            it.Remove()
                                        End If
                                        ' The streams are closed before leaving the scan. The
                                        ' Finally closes the reader a second time, which has no
                                        ' further effect on a closed StreamReader.
                                        sw2.Close()
                                        sr2.Close()
                                        Exit Do
                                    End If
                                End If
                                line2 = sw2.ReadLine
                            Loop While Not line2 Is Nothing
                            Finally
                                sw2.Close()
                            End Try
                        Else
                            ' A theme item whose file is missing is dropped without being opened.
                            it.Remove()
                        End If
                    Next

                ElseIf line.ToLower.Trim = "[wallpaper]" Then
                    setListView_from_inf(sr, lv_WallPaper, True)

                ElseIf line.ToLower.Trim = "[gadgets]" Then
                    setListView_from_inf(sr, lv_Gadgets, True)

                ElseIf line.ToLower.Trim = "[documents]" Then
                    setListView_from_inf(sr, lv_Customization_Documents, True)

                ElseIf line.ToLower.Trim = "[sample musics]" Then
                    setListView_from_inf(sr, lv_Customization_SampleMus, True)

                ElseIf line.ToLower.Trim = "[components]" Then
                    ' Components and features go to tree views through setTreeView_from_inf, which
                    ' is also given the shared reader.
                    setTreeView_from_inf(sr, tv_PermanentlyRemove)

                ElseIf line.ToLower.Trim = "[features]" Then
                    setTreeView_from_inf(sr, tv_Features)

                    'Control Panels
                ElseIf line.ToLower.Contains("control panel view=") Then
                    ' Key lines are matched with Contains on the lowercased line, so a key may sit
                    ' anywhere in the line. An earlier key that is a substring of a later one
                    ' takes the line first. Only the text between the first and second = is used
                    ' as the value, so a value that itself contains = is cut short.
                    cbo_ControlPanel_View.SelectedItem = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("anti spyware=") Then
                    cbo_Security_AntiSpyware.SelectedItem = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("uac=") Then
                    cbo_Security_UAC.SelectedItem = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("windows firewall=") Then
                    cbo_Security_WindowsFirewall.SelectedItem = line.Split("=")(1).Trim

                ElseIf line.ToLower.Contains("productkey=") Then
                    ' The value holds five $-separated parts. For example,
                    ' AAAAA$BBBBB$CCCCC$DDDDD$EEEEE puts AAAAA into both Split1 and Split6 and the
                    ' rest into Split2 to Split5. With fewer than five parts the index throws and
                    ' the read ends.
                    Dim splitProduct As String() = line.Split("=")(1).Trim.Split("$")
                    txt_General_Split1.Text = splitProduct(0).Trim
                    txt_General_Split6.Text = splitProduct(0).Trim
                    txt_General_Split2.Text = splitProduct(1).Trim
                    txt_General_Split3.Text = splitProduct(2).Trim
                    txt_General_Split4.Text = splitProduct(3).Trim
                    txt_General_Split5.Text = splitProduct(4).Trim

                ElseIf line.ToLower.Contains("skip product key=") Then
                    ' Check boxes take the value text through the VB string-to-Boolean conversion,
                    ' so True or False is expected. Text that cannot be converted throws, and the
                    ' outer Catch ends the read.
                    chk_General_SPK.Checked = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("skip auto activation=") Then
                    chk_General_SAA.Checked = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("accept eula=") Then
                    chk_General_AEULA.Checked = line.Split("=")(1).Trim

                ElseIf line.ToLower.Contains("select this version on install=") Then
                    chk_General_ECVN.Checked = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("setup language=") Then
                    cbo_General_SetupLanguage.SelectedItem = line.Split("=")(1).Trim

                ElseIf line.ToLower.Contains("manufacturer=") Then
                    txt_General_Manufacturer.Text = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("support hours=") Then
                    txt_General_SupportsHour.Text = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("support phone=") Then
                    txt_General_SupportsPhone.Text = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("support url=") Then
                    txt_General_SupportURL.Text = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("logo=") AndAlso Not line.ToLower.Contains("post installer logo=") Then
                    If File.Exists(line.Split("=")(1).Trim) Then
                        pic_general_Logo.Tag = line.Split("=")(1).Trim
                        ' The image is loaded, shrunk to a 102 by 90 thumbnail and then disposed
                        ' so the file is not held open. The full path stays in Tag.
                        Dim sTemp As Image = Image.FromFile(pic_general_Logo.Tag)
                        pic_general_Logo.Image = sTemp.GetThumbnailImage(102, 90, Nothing, IntPtr.Zero)
                        sTemp.Dispose()
                    End If
                ElseIf line.ToLower.Contains("model=") Then
                    txt_General_Model.Text = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("fullname=") Then
                    txt_General_FullName.Text = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("computername=") Then
                    txt_General_ComputerName.Text = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("organization=") Then
                    txt_General_OrganizationName.Text = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("skip user creation=") Then
                    chk_General_Skipusercreation.Checked = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("unmask administator password=") Then
                    chk_General_Mask.Checked = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("administrator password=") Then
                    ' Reading an administrator password also checks chk_General_Skipusercreation.
                    ' This overrides an earlier skip user creation= line, but a later one still
                    ' wins.
                    chk_General_Skipusercreation.Checked = True
                    txt_general_Administrator_P.Text = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("logon count=") Then
                    ' CInt throws on non-numeric text, and a value outside the NumericUpDown range
                    ' throws too. Either case ends the read.
                    nd_General_logonCount.Value = CInt(line.Split("=")(1).Trim)

                ElseIf line.ToLower.Contains("color depth=") Then
                    txt_General_ColorDepth.Text = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("refresh rate=") Then
                    txt_General_RefreshRate.Text = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("horizontal resolution=") Then
                    txt_General_HorizaontalResolution.Text = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("vertical resolution=") Then
                    txt_General_VerticalResolution.Text = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("network location=") Then
                    cbo_OOBE_NL.SelectedItem = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("protect your computer=") Then
                    cbo_OOBE_PYPC.SelectedItem = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("hide eula page=") Then
                    chk_OOBE_HideEULAPage.Checked = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("hide wireless setup in oobe=") Then
                    chk_OOBE_HideWirelessSetupInOOBE.Checked = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("skip machine oobe=") Then
                    chk_OOBE_SkipMachineOOBE.Checked = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("skip user oobe=") Then
                    chk_OOBE_SkipUserOOBE.Checked = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("disable auto daylight timeset=") Then
                    chk_OOBE_DisableAutoDaylightTimeSet.Checked = line.Split("=")(1).Trim

                ElseIf line.ToLower.Contains("specify=") Then
                    rb_Regional_Specify.Checked = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("keyboard=") Then
                    cbo_Regional_KeyboardLang.SelectedItem = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("currency and date format=") Then
                    cbo_Regional_UserLocale.SelectedItem = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("ui language=") Then
                    cbo_Regional_UILanguage.SelectedItem = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("timezone=") Then
                    cbo_Regional_TimeZone.SelectedItem = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("custom icon=") Then
                    txt_CustomIcon.Text = line.Split("=")(1).Trim

                ElseIf line.ToLower.Contains("shell32=") Then
                    txt_screensaver_sidepane.Text = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("startmenuorb=") Then
                    txt_Screensaver_smORB.Text = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("c_set as default=") Then
                    ' This Try keeps a bad path local to this line, so reading continues. Tag gets
                    ' the path with the marker stripped, but the list search keeps the marker
                    ' because item text may contain it. FindItemWithText returns the first item
                    ' whose text begins with the value, ignoring case, and that item is shaded
                    ' SkyBlue.
                    Try
                        If File.Exists(line.Split("=")(1).Replace("(Already installed)", "").Trim) Then
                            btn_ScreenSaver_SAD.Tag = line.Split("=")(1).Replace("(Already installed)", "").Trim
                            If Not lv_ScreenSaver.FindItemWithText(line.Split("=")(1).Trim) Is Nothing Then
                                lv_ScreenSaver.FindItemWithText(line.Split("=")(1).Trim).BackColor = Color.SkyBlue
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                ElseIf line.ToLower.Contains("theme frame=") Then
                    cbo_Themes_Frame.SelectedItem = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("t_set as default=") Then
                    ' Works like c_set as default=, but for the themes list and btn_Themes_sd.
                    Try
                        If File.Exists(line.Split("=")(1).Replace("(Already installed)", "").Trim) Then
                            btn_Themes_sd.Tag = line.Split("=")(1).Replace("(Already installed)", "").Trim
                            If Not lv_themes.FindItemWithText(line.Split("=")(1).Trim) Is Nothing Then
                                lv_themes.FindItemWithText(line.Split("=")(1).Trim).BackColor = Color.SkyBlue
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                ElseIf line.ToLower.Contains("w_set as default=") Then
                    ' Works like c_set as default=, but for the wallpaper list and
                    ' btn_WallPaper_sd.
                    Try
                        If File.Exists(line.Split("=")(1).Replace("(Already installed)", "").Trim) Then
                            btn_WallPaper_sd.Tag = line.Split("=")(1).Replace("(Already installed)", "").Trim
                            If Not lv_WallPaper.FindItemWithText(line.Split("=")(1).Trim) Is Nothing Then
                                lv_WallPaper.FindItemWithText(line.Split("=")(1).Trim).BackColor = Color.SkyBlue
                            End If

                        End If
                    Catch ex As Exception
                    End Try
                ElseIf line.ToLower.Contains("default logon screen=") Then
                    Try
                        ' The marker is stripped before the existence check. The path goes into
                        ' the text box, and a 400 by 300 thumbnail is shown; the full image is
                        ' disposed once the thumbnail is made.
                        If File.Exists(line.Split("=")(1).Replace("(Already installed)", "").Trim) Then
                            txt_customization_logonscreen.Text = line.Split("=")(1).Replace("(Already installed)", "").Trim
                            Dim sTemp As Image = Image.FromFile(line.Split("=")(1).Replace("(Already installed)", "").Trim)
                            picb_LogonScreen.Image = sTemp.GetThumbnailImage(400, 300, Nothing, IntPtr.Zero)
                            sTemp.Dispose()

                        End If
                    Catch ex As Exception
                    End Try

                    'gadgite
                ElseIf line.ToLower.Contains("asws=") Then
                    chk_Gadgets_ASWS.Checked = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("blackviper=") Then
                    ' An empty value leaves the preset combo as it is.
                    If Not line.Split("=")(1).Trim = "" Then
                        cbo_services_preset.SelectedItem = line.Split("=")(1).Trim
                    End If

                ElseIf line.ToLower.Contains("customreg=") Then
                    ' The whole file is loaded into the rich text box, the reader is closed
                    ' straight away, and the clear button is enabled so the loaded content can be
                    ' removed.
                    If Filex.Exists(line.Split("=")(1).Trim) Then
                        txt_customreg_browse.Text = line.Split("=")(1).Trim
                        Dim srd As New StreamReader(txt_customreg_browse.Text)
                        rtxt_Customreg.Text = srd.ReadToEnd
                        srd.Close()
                        btn_customreg_clear.Enabled = True
                    End If

                ElseIf line.ToLower.Contains("custombat=") Then
                    ' Works like customreg=, but for the batch text box and its clear button.
                    If Filex.Exists(line.Split("=")(1).Trim) Then
                        txt_custombat_browse.Text = line.Split("=")(1).Trim
                        Dim srd As New StreamReader(txt_custombat_browse.Text)
                        rtxt_custombat_content.Text = srd.ReadToEnd
                        srd.Close()
                        btn_custombat_Clear.Enabled = True
                    End If
                    'wallpaper position=Fill
                ElseIf line.ToLower.Contains("wallpaper position=") Then
                    ' An empty value leaves the position combo as it is.
                    If Not line.Split("=")(1).Trim = "" Then
                        cbo_Wallpaper_position.SelectedItem = line.Split("=")(1).Trim
                    End If

                ElseIf line.ToLower.Contains("post installer logo=") Then
                    Try
                        ' The logo is shown as a 545 by 85 thumbnail, with its path kept in Tag.
                        ' Load errors stay inside this Try.
                        If File.Exists(line.Split("=")(1).Trim) Then
                            pic_App_inst.Tag = line.Split("=")(1).Trim
                            Dim rg As Image = Image.FromFile(line.Split("=")(1).Trim)
                            pic_App_inst.Image = rg.GetThumbnailImage(545, 85, Nothing, IntPtr.Zero)
                            rg.Dispose()
                        End If
                    Catch ex As Exception
                    End Try
                ElseIf line.ToLower.Contains("appinstallationmode=") Then
                    Try
                        ' A value that converts to True selects manual mode, and one that converts
                        ' to False selects automatic. Text that cannot be converted is swallowed
                        ' by this Try, and neither button changes.
                        If line.Split("=")(1).Trim Then
                            rb_Application_manual.Checked = True
                        Else
                            rb_Application_Automatic.Checked = True
                        End If
                    Catch ex As Exception
                    End Try

                ElseIf line.ToLower.Contains("username1=") Then
                    ' The AddUser fields for users one to five are filled from numbered keys, four
                    ' per user.
                    AddUser.txt_username1.Text = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("password1=") Then
                    AddUser.txt_password1.Text = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("administrator1=") Then
                    ' True picks the administrator radio button and False picks the guest one.
                    If line.Split("=")(1).Trim Then AddUser.rb_Administrator1.Checked = True Else AddUser.rb_guest1.Checked = True
                ElseIf line.ToLower.Contains("autologon1=") Then
                    ' An autologon key can only switch its radio button on; False leaves it as it
                    ' was.
                    If line.Split("=")(1).Trim Then AddUser.rb_autologonuser1.Checked = True

                ElseIf line.ToLower.Contains("username2=") Then
                    AddUser.txt_username2.Text = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("password2=") Then
                    AddUser.txt_password2.Text = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("administrator2=") Then
                    If line.Split("=")(1).Trim Then AddUser.rb_Administrator2.Checked = True Else AddUser.rb_guest2.Checked = True
                ElseIf line.ToLower.Contains("autologon2=") Then
                    If line.Split("=")(1).Trim Then AddUser.rb_autologonuser2.Checked = True


                ElseIf line.ToLower.Contains("username3=") Then
                    AddUser.txt_username3.Text = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("password3=") Then
                    AddUser.txt_password3.Text = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("administrator3=") Then
                    If line.Split("=")(1).Trim Then AddUser.rb_Administrator3.Checked = True Else AddUser.rb_guest3.Checked = True
                ElseIf line.ToLower.Contains("autologon3=") Then
                    If line.Split("=")(1).Trim Then AddUser.rb_autologonuser3.Checked = True


                ElseIf line.ToLower.Contains("username4=") Then
                    AddUser.txt_username4.Text = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("password4=") Then
                    AddUser.txt_password4.Text = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("administrator4=") Then
                    If line.Split("=")(1).Trim Then AddUser.rb_Administrator4.Checked = True Else AddUser.rb_guest4.Checked = True
                ElseIf line.ToLower.Contains("autologon4=") Then
                    If line.Split("=")(1).Trim Then AddUser.rb_autologonuser4.Checked = True


                ElseIf line.ToLower.Contains("username5=") Then
                    AddUser.txt_username5.Text = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("password5=") Then
                    AddUser.txt_password5.Text = line.Split("=")(1).Trim
                ElseIf line.ToLower.Contains("administrator5=") Then
                    If line.Split("=")(1).Trim Then AddUser.rb_Administrator5.Checked = True Else AddUser.rb_guest5.Checked = True
                ElseIf line.ToLower.Contains("autologon5=") Then
                    If line.Split("=")(1).Trim Then AddUser.rb_autologonuser5.Checked = True

                ElseIf line.ToLower.Contains("explorer_button=") Then
                    ' Each of these paths is taken only if the file exists; otherwise the text box
                    ' keeps its current value.
                    If File.Exists(line.Split("=")(1).Trim) Then
                        txt_more_explorer.Text = line.Split("=")(1).Trim
                    End If

                ElseIf line.ToLower.Contains("mediaplayerbg=") Then
                    If File.Exists(line.Split("=")(1).Trim) Then
                        txt_more_mediaplayer.Text = line.Split("=")(1).Trim
                    End If
                ElseIf line.ToLower.Contains("mediacenterbg=") Then
                    If File.Exists(line.Split("=")(1).Trim) Then
                        txt_more_mediacenter.Text = line.Split("=")(1).Trim
                    End If
                ElseIf line.ToLower.Contains("setupbg=") Then
                    If File.Exists(line.Split("=")(1).Trim) Then
                        txt_more_setup.Text = line.Split("=")(1).Trim
                    End If
                ElseIf line.ToLower.Contains("setupbmp=") Then
                    If File.Exists(line.Split("=")(1).Trim) Then
                        ' The path is stored and a 104 by 90 thumbnail is shown. An unreadable
                        ' image is ignored, but the text box still keeps the path.
                        Try
                            txt_more_bmp.Text = line.Split("=")(1).Trim
                            Dim sTemp As Image = Image.FromFile(txt_more_bmp.Text.Trim)
                            pic_more_bmp.Image = sTemp.GetThumbnailImage(104, 90, Nothing, IntPtr.Zero)
                            sTemp.Dispose()
                        Catch ex As Exception
                        End Try
                    End If

                ElseIf line.ToLower.Contains("templocation=") Then
                    ' An empty value leaves the temp location text box unchanged.
                    If Not line.Split("=")(1).Trim = "" Then
                        txt_more_temp.Text = line.Split("=")(1).Trim
                    End If

                ElseIf line.ToLower.Contains("diskpartition=") Then
                    Try
                        ' No row is selected until ht_PartitionDetails has been filled.
                        If Not ht_PartitionDetails Is Nothing Then
                            If Not line.Split("=")(1).Trim = "" Then
                                ' The value must have exactly two comma-separated parts, for
                                ' example 0,1 gives 0 and 1. The parts are not trimmed, so spaces
                                ' around them prevent a match.
                                Dim diskstuff() As String = line.Split("=")(1).Split(",")
                                If diskstuff.Length = 2 Then
                                    ' ht_PartitionDetails is read from index 1 to Count, and entry
                                    ' c matches row c - 1 of lv_HDD_Config, so both must list
                                    ' partitions in the same order. The first entry whose first
                                    ' two fields equal the parts is selected.
                                    For c As Integer = 1 To ht_PartitionDetails.Count
                                        If ht_PartitionDetails.Item(c)(0) = diskstuff(0) And ht_PartitionDetails.Item(c)(1) = diskstuff(1) Then
                                            lv_HDD_Config.Items(c - 1).Selected = True
                                            Exit For
                                        End If
                                    Next

                                End If

                            End If
                        End If
                    Catch ex As Exception
                    End Try
                ElseIf line.ToLower.Contains("formatntfs=") Then
                    ' formatntfs, wipdisk and volumelabel values are used without trimming.
                    chk_HDD_NTFS.Checked = line.Split("=")(1)
                ElseIf line.ToLower.Contains("wipdisk=") Then
                    chk_HDD_WipeDisk.Checked = line.Split("=")(1)
                ElseIf line.ToLower.Contains("volumelabel") Then
                    txt_HDD_label.Text = line.Split("=")(1)
                End If

                ' Every branch falls through to this point, so each pass reads one more line, and
                ' the loop stops when ReadLine returns Nothing at end of file.
                line = sr.ReadLine()
            Loop While Not line Is Nothing
        Catch ex As Exception
        Finally
            ' This runs on both a normal end and an exception. An exception anywhere ends the read
            ' silently and keeps the values already set.
            sr.Close()
        End Try
    End Sub
#End Region
End Class
