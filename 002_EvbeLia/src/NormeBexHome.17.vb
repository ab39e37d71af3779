' Mounts a Windows 7 image from the folder picked in cbo_Browse and fills the form's tabs from it.
' The selected folder's sources\install.wim is checked, and the user picks an image index. The
' image description must contain "Windows 7". The chosen image and a boot.wim image are then
' mounted under temp, and the form reads OEM driver .inf files, service status, DISM's package
' list and an application log. Files named in a backup list are then copied out. The form fields
' OSFolder, OSDetails, OSno, temp, m_Image_defult and ht_langdes carry data between these steps.
' Each early exit re-enables the home controls and clears the combo selection, so the user can
' choose again.
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Diagnostics

Imports System.Resources
Imports System.Reflection

Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form


#Region "Mounting Image"
#Region "Mounting Image"

    ''' <summary>
    ''' Runs the whole mount sequence on the UI thread and keeps the form responsive by calling
    ''' Application.DoEvents between steps. Only the full success path sets ismounted and enables
    ''' the session button and the task tab.
    ''' </summary>
    Private Sub MountingImage()
        Try
            ' log is reused for DISM output lines, then for lines of the application log; intr
            ' holds whole elapsed seconds, which drive both progress bars.
            Dim log As String = ""
            Dim intr = 0
            ' With no selection there is nothing to mount, and the method returns before any state
            ' changes.
            If cbo_Browse.SelectedIndex = -1 Then
                Exit Sub
            Else
                OSFolder = cbo_Browse.SelectedItem
                ' Removes one trailing backslash so the "\sources\..." suffix does not double it:
                ' "D:\" becomes "D:", which gives "D:\sources\install.wim".
                If OSFolder.Substring(OSFolder.Length - 1, 1) = "\" Then
                    OSFolder = OSFolder.Substring(0, OSFolder.Length - 1)
                End If

                ' Without install.wim the method skips to the final Else, which shows a message
                ' and resets the controls.
                If File.Exists(OSFolder & "\sources\install.wim") Then
                    ' regUnMount, Image_Cleanup and UnMountImage run on the RT_Mount folder before
                    ' anything is read or mounted. Every new mount therefore comes after these
                    ' calls.
                    Systemrestorepoint()
                    lbl_Home_Mounting.Visible = True
                    regUnMount()
                    Image_Cleanup()

                    UnMountImage(temp & "RT_Mount", OSFolder & "\sources\install.wim", 0, False)

                    ' OSDetails holds the image names found in install.wim; Nothing is treated as
                    ' an unreadable image, and an empty array falls to the branch that asks for
                    ' install.wim.
                    OSDetails = getImageName(OSFolder & "\sources\install.wim")
                    If OSDetails Is Nothing Then
                        ' Failure path: the message is shown, the home controls are re-enabled,
                        ' the change-temp button follows its checkbox, and the browse selection is
                        ' cleared so the user can pick again.
                        MessageBox.Show("OS image is bad", "WIMGAPI Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        cbo_Browse.Enabled = True
                        btn_Browse.Enabled = True
                        cbo_home_lang.Enabled = True
                        cbo_home_setPriority.Enabled = True
                        btn_home_changetemp.Enabled = chk_home_changetemp.Checked
                        chk_home_changetemp.Enabled = True
                        chk_home_SytemRestore.Enabled = True
                        cbo_Browse.SelectedIndex = -1
                        lbl_Home_Mounting.Visible = False

                        Exit Sub
                    ElseIf OSDetails.Length >= 1 Then
                        ' Each image name is shown in a dialog, and the index used afterwards is
                        ' read from OSno once the dialog returns OK.
                        Dim sOSIndex As New SelectOSIndex(OSDetails)

                        If sOSIndex.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            Dim osname = getImageDetails(OSFolder + "\sources\install.wim", OSno)
                            ' A blank description is reported by throwing; the general Catch at
                            ' the end shows the message, and the rest of the mount is skipped.
                            If osname.Trim = "" Then
                                cbo_Browse.Enabled = True
                                btn_Browse.Enabled = True
                                btn_home_changetemp.Enabled = chk_home_changetemp.Checked
                                chk_home_changetemp.Enabled = True
                                chk_home_SytemRestore.Enabled = True
                                cbo_Browse.SelectedIndex = -1
                                lbl_Home_Mounting.Visible = False
                                cbo_home_setPriority.Enabled = True
                                Throw New Exception("Please select a valid Windows 7 operating system")
                            Else
                                ' The details text is followed by six line feeds and a support
                                ' note; the same details string is also placed in
                                ' lbl_OS_Descriptions below.
                                rtxt_des.Text = getImageDetails(OSFolder & "\sources\install.wim", OSno) & vbLf & vbLf & vbLf & vbLf & vbLf & vbLf & "* Supports all 32-bit and 64-bit version of windows 7"
                            End If


                            lbl_OS_Descriptions.Text = osname
                            lbl_NORMEBEX_Details.Text = "Build " & SplashScreen1.Version.Text & vbNewLine & _
                            "Microsoft .NET FrameWork : 3.5" & vbNewLine & _
                            "Publisher : Northwind Labs"


                            ' The image's default language is put in the setup-language list
                            ' before the package scan, so the scan's Contains check keeps it from
                            ' being added a second time.
                            Application.DoEvents()
                            cbo_General_SetupLanguage.Items.Add(m_Image_defult)


                        Else
                            ' Cancelling the index dialog restores the controls the same way as
                            ' the other failure paths and returns without mounting.
                            cbo_Browse.Enabled = True
                            btn_Browse.Enabled = True
                            cbo_home_lang.Enabled = True
                            cbo_home_setPriority.Enabled = True
                            btn_home_changetemp.Enabled = chk_home_changetemp.Checked
                            chk_home_SytemRestore.Enabled = True
                            chk_home_changetemp.Enabled = True
                            cbo_Browse.SelectedIndex = -1
                            lbl_Home_Mounting.Visible = False
                            Exit Sub
                        End If

                    Else
                        ' Reached when getImageName returns an array with no entries.
                        MessageBox.Show(rm.GetString("Make sure install.wim is present in the selected folder"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        cbo_Browse.Enabled = True
                        btn_Browse.Enabled = True
                        cbo_home_lang.Enabled = True
                        cbo_home_setPriority.Enabled = True
                        chk_home_SytemRestore.Enabled = True
                        btn_home_changetemp.Enabled = chk_home_changetemp.Checked
                        chk_home_changetemp.Enabled = True
                        cbo_Browse.SelectedIndex = -1
                        lbl_Home_Mounting.Visible = False
                        Exit Sub
                    End If



                    ' The check is case-insensitive, because both sides are upper-cased, and it
                    ' runs before any mount, so a non-Windows 7 description stops here with
                    ' nothing mounted.
                    If Not lbl_OS_Descriptions.Text.ToUpper.Contains("WINDOWS 7") Then
                        cbo_Browse.Enabled = True
                        btn_Browse.Enabled = True
                        btn_home_changetemp.Enabled = chk_home_changetemp.Checked
                        chk_home_changetemp.Enabled = True
                        chk_home_SytemRestore.Enabled = True
                        cbo_Browse.SelectedIndex = -1
                        MessageBox.Show(rm.GetString("Please select a valid Window 7 operating system"), Me.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
                        lbl_Home_Mounting.Visible = False
                        cbo_home_setPriority.Enabled = True
                        Exit Sub
                    End If


                    lbl_Home_percentage.Visible = True
                    lbl_Home_RemaningTime.Visible = True
                    pb_Home.Visible = True

                    ' temp is joined to folder names with no separator, so it must already end
                    ' with a backslash for RT_Mount and every path below to be well formed.
                    MountDir = temp + "RT_Mount"

                    If Directory.Exists(MountDir) = False Then
                        Directory.CreateDirectory(MountDir)
                    End If

                    Application.DoEvents()

                    ' Mounts the index chosen in the dialog; completeProgress is then called, and
                    ' the bar and labels are cleared for the next phase.
                    Mountimage(temp + "RT_Mount", OSFolder + "\sources\install.wim", OSno)

                    lbl_Home_RemaningTime.Text = ""

                    completeProgress(pb_Home, lbl_Home_percentage)

                    pb_Home.Value = 0
                    lbl_Home_percentage.Text = ""
                    lbl_Home_RemaningTime.Text = ""


                    If Not (Directory.Exists(temp & "RT_Mount_Boot")) Then
                        Directory.CreateDirectory(temp & "RT_Mount_Boot")
                    End If

                    ' A handle to boot.wim is opened only to count its images, and it is closed on
                    ' both the normal and the exception path.
                    Dim boothandle As IntPtr
                    Try
                        boothandle = WimApi.WIMCreateFile(OSFolder & "\Sources\boot.wim", &H80000000UI, 3, 2, 0, Boot_Image)
                        ' Boot_Image is overwritten with the image count, so the index mounted
                        ' next is the last image. For example, a boot.wim with two images mounts
                        ' index 2.
                        Boot_Image = WimApi.WIMGetImageCount(boothandle)
                        WimApi.WIMCloseHandle(boothandle)
                    Catch ex As Exception
                        wimapi.WIMCloseHandle(boothandle)

                    End Try
                    ' A count of zero is changed to 1, so Mountimage always gets an index of at
                    ' least 1.
                    Boot_Image = IIf(Boot_Image = 0, 1, Boot_Image)
                    Mountimage(temp & "RT_Mount_Boot", OSFolder & "\sources\boot.wim", Boot_Image)

                    lbl_Home_Mounting.Text = rm.GetString("Getting information .....")


                    ' Probes oem1.inf to oem150.inf in the mounted Windows\inf folder; a missing
                    ' number is skipped and does not stop the loop, and anything past 150 is not
                    ' read.
                    For i As Integer = 1 To 150
                        Dim oem As String = temp + "RT_Mount\Windows\inf\oem" & i & ".inf"

                        If File.Exists(oem) Then
                            ' Entries 0, 2, 3 and 4 of the returned array become the item text and
                            ' three subitems; a Nothing entry becomes an empty string so the
                            ' columns stay aligned.
                            Dim oldriverinfo = getDriverInfo(oem)

                            Dim itm As ListViewItem
                            If Not oldriverinfo(0) Is Nothing Then
                                itm = New ListViewItem(oldriverinfo(0))
                            Else
                                itm = New ListViewItem("")
                            End If

                            If Not oldriverinfo(2) Is Nothing Then
                                itm.SubItems.Add(oldriverinfo(2))
                            Else
                                itm.SubItems.Add("")
                            End If

                            If Not oldriverinfo(3) Is Nothing Then
                                itm.SubItems.Add(oldriverinfo(3))
                            Else
                                itm.SubItems.Add("")
                            End If

                            If Not oldriverinfo(4) Is Nothing Then
                                itm.SubItems.Add(oldriverinfo(4))
                            Else
                                itm.SubItems.Add("")
                            End If

                            ' The .inf path is kept in Tag so later code can find the file from
                            ' the list item.
                            itm.Tag = oem

                            ' Checked for each driver: an item is listed only while the mounted
                            ' image has a Windows\winsxs folder.
                            If Directory.Exists(temp & "RT_Mount\Windows\winsxs") Then
                                lv_OldDriver.Items.Add(itm)
                            End If

                        End If
                    Next

                    ' getRegServiceStatus runs between regMount and regUnMount, and the registry
                    ' unmount comes before DISM is started.
                    regMount()
                    getRegServiceStatus()

                    regUnMount()

                    procinfo = New Process

                    With procinfo.StartInfo
                        ' Runs Dism.EXE from the Tools folder under the user's ApplicationData.
                        ' With temp "C:\T\", the arguments are: /Image:"C:\T\RT_Mount" /English
                        ' /get-packages.
                        .FileName = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Tools\Dism.EXE"
                        .Arguments = "/Image:""" & temp + "RT_Mount"" " & "/English /get-packages"
                        .CreateNoWindow = True
                        ' Standard output can only be redirected when UseShellExecute is False,
                        ' and the package list is read from that stream.
                        .UseShellExecute = False
                        .RedirectStandardOutput = True

                    End With

                    pb_Home.Value = 0


                    sw_ProgressBar.Reset()
                    sw_ProgressBar.Start()
                    intr = 1

                    ' The stopwatch is restarted just before the process starts, so elapsed time
                    ' measures DISM's run.
                    procinfo.Start()

                    ' process_priority is called after Start, while the process object exists.
                    process_priority()
                    Dim procinfoReader = procinfo.StandardOutput

                    log = procinfoReader.ReadLine
                    Do
                        Application.DoEvents()
                        ' Assigning TotalSeconds to the integer intr rounds it. The label shows
                        ' one dot on whole seconds divisible by 4 and five dots otherwise.
                        intr = sw_ProgressBar.Elapsed.TotalSeconds

                        If intr Mod 4 = 0 Then
                            lbl_Home_Mounting.Text = rm.GetString("Loading packages .")
                        Else
                            lbl_Home_Mounting.Text = rm.GetString("Loading packages .....")
                        End If


                        ' Progress assumes a two-minute run. At 30 s the bar shows
                        ' ceil(30/120*100) = 25%. At 119 s the formula gives 100, so the cap sets
                        ' 99. From 120 s on, the bar stays at 100 with a wait message.
                        If sw_ProgressBar.Elapsed.Minutes < 2 Then
                            lbl_Home_Mounting.Visible = True
                            pb_Home.Value = IIf((Math.Ceiling((intr / 120) * 100)) < 100, Math.Ceiling(((intr / 120) * 100)), 99)

                            ' Pumps the message queue 20001 times per line read, which keeps the
                            ' form repainting but also slows the reading of DISM's output.
                            For i As Integer = 0 To 20000
                                Application.DoEvents()
                            Next
                            lbl_Home_percentage.Text = pb_Home.Value.ToString + "%"

                            ' For the first minute the label shows 2 minus whole minutes, which is
                            ' 2. In the second minute it shows 60 minus the seconds part, so at
                            ' 1:15 it reads 45 seconds.
                            If sw_ProgressBar.Elapsed.Minutes < 1 Then


                                lbl_Home_RemaningTime.Text = "Remaining Time " & (2 - sw_ProgressBar.Elapsed.Minutes).ToString & " Minutes..."
                            Else
                                lbl_Home_RemaningTime.Text = "Remaining Time " & (60 - sw_ProgressBar.Elapsed.Seconds).ToString & " Seconds..."
                            End If

                        Else
                            pb_Home.Value = 100
                            lbl_Home_percentage.Text = pb_Home.Value.ToString + "%"
                            lbl_Home_RemaningTime.Text = rm.GetString("Please wait until the current proccess is finished!")
                        End If

                        Application.DoEvents()
                        log = procinfoReader.ReadLine
                        ' The loop ends when ReadLine returns Nothing, which happens once DISM's
                        ' output stream is exhausted.
                        If Not log Is Nothing Then
                            If log.ToUpper.Contains("PACKAGE IDENTITY : MICROSOFT-WINDOWS-CLIENT-LANGUAGEPACK-PACKAGE") Then
                                ' A package identity is split on "~" and the second-to-last field
                                ' is taken as the language tag. For example,
                                ' "name~token~arch~fr-FR~build" gives "fr-FR".
                                Dim langparts = log.Split("~")
                                ' Each tag is added to both language combos at most once, checked
                                ' by exact string match.
                                If cbo_Regional_UILanguage.Items.Contains(langparts(langparts.Length - 2)) = False Then
                                    cbo_Regional_UILanguage.Items.Add(langparts(langparts.Length - 2))
                                End If

                                If cbo_General_SetupLanguage.Items.Contains(langparts(langparts.Length - 2)) = False Then
                                    cbo_General_SetupLanguage.Items.Add(langparts(langparts.Length - 2))
                                End If

                                ' en-US is kept in the combos but is never listed among the
                                ' removable installed language packs.
                                If langparts(langparts.Length - 2).Trim <> "en-US" Then
                                    If lv_Languagepacks_Old.FindItemWithText(langparts(langparts.Length - 2)) Is Nothing Then
                                        Dim lvitm = New ListViewItem(langparts(langparts.Length - 2))
                                        ' A description subitem and a Tag (the package identity
                                        ' after the first colon) are set only for tags found in
                                        ' ht_langdes; the item is added either way.
                                        If ht_langdes.ContainsKey(langparts(langparts.Length - 2)) Then
                                            lvitm.SubItems.Add(ht_langdes.Item(langparts(langparts.Length - 2)).ToString)
                                            lvitm.Tag = log.Split(":")(1).Trim
                                        End If

                                        lv_Languagepacks_Old.Items.Add(lvitm)
                                    End If

                                End If


                            End If
                        End If


                    Loop While log IsNot Nothing

                    ' The process is closed and then its reader; the stopwatch is stopped so the
                    ' next phase can reset it.
                    procinfo.Close()
                    procinfoReader.Close()
                    sw_ProgressBar.Stop()


                    lbl_Home_RemaningTime.Text = ""

                    completeProgress(pb_Home, lbl_Home_percentage)

                    lbl_Home_Mounting.Text = rm.GetString("Reading applications........")

                    ' The application log is optional; without it the application list stays empty
                    ' and this progress phase is skipped.
                    If File.Exists(temp & "RT_Mount\Windows\Setup\scripts\NormeBexPI.log") Then



                        Using readlog As New StreamReader(temp & "RT_Mount\Windows\Setup\scripts\NormeBexPI.log")
                        log = ""
                        intr = 1


                        pb_Home.Value = 0

                        sw_ProgressBar.Reset()
                        sw_ProgressBar.Start()

                        Do
                            Application.DoEvents()
                            intr = sw_ProgressBar.Elapsed.TotalSeconds

                            log = readlog.ReadLine

                            If log IsNot Nothing Then
                                ' Lines are expected as name=path, with an optional $text after
                                ' the path; any line with no "=", or with more than one, is
                                ' ignored.
                                If log.Contains("=") Then

                                    Dim logdata = log.Split("=")

                                    If logdata.Length = 2 Then
                                        Dim lv = New ListViewItem(logdata(0))
                                        ' logpath(0) is the stored path and its last "\" segment
                                        ' is the file name, which must exist in the mounted
                                        ' Windows\Setup\scripts folder for the line to be listed.
                                        Dim logpath = logdata(1).Split("$"c)

                                        Dim files = logpath(0).Split("\"c)


                                        If File.Exists(temp & "RT_Mount\Windows\setup\scripts\" & files(files.Length - 1)) Then

                                            Dim fileinfo = New FileInfo(temp & "RT_Mount\Windows\setup\scripts\" & files(files.Length - 1))

                                            ' The second column is the text after the last "$", or
                                            ' empty when the path has none.
                                            lv.SubItems.Add(IIf(logpath.Length = 1, "", logpath(logpath.Length - 1)))


                                            lv.SubItems.Add(files(files.Length - 1))

                                            ' Size in megabytes is bytes / 1048576 rounded to two
                                            ' places, so 5,242,880 bytes shows as "5 MB".
                                            lv.SubItems.Add((System.Math.Round((fileinfo.Length / 1048576), 2)).ToString() + " MB")

                                            lv_Application_old.Items.Add(lv)
                                            ' ht_App maps the log's name to the bare file name
                                            ' that was found in the scripts folder.
                                            ht_App.Add(logdata(0), files(files.Length - 1))


                                        End If

                                        Application.DoEvents()

                                        If intr Mod 4 = 0 Then
                                            lbl_Home_Mounting.Text = rm.GetString("Reading applications .")
                                        Else
                                            lbl_Home_Mounting.Text = rm.GetString("Reading applications .....")
                                        End If

                                        ' Uses a one-minute budget: at 30 s the bar shows
                                        ' ceil(30/60*100) = 50%, capped at 99 until the minute
                                        ' passes, then it shows 100.
                                        If sw_ProgressBar.Elapsed.Minutes < 1 Then
                                            lbl_Home_Mounting.Visible = True
                                            pb_Home.Value = IIf((Math.Ceiling((intr / 60) * 100)) < 100, Math.Ceiling(((intr / 60) * 100)), 99)
                                            lbl_Home_percentage.Text = pb_Home.Value.ToString + "%"


                                            lbl_Home_RemaningTime.Text = "Remaining Time " & (60 - sw_ProgressBar.Elapsed.Seconds).ToString & " Seconds..."
                                        Else
                                            pb_Home.Value = 100
                                            lbl_Home_percentage.Text = pb_Home.Value.ToString + "%"
                                            lbl_Home_RemaningTime.Text = rm.GetString("Please wait until the current proccess is finished!")
                                        End If


                                    End If

                                End If

                            End If


                        Loop While log IsNot Nothing


                        sw_ProgressBar.Stop()
                        lbl_Home_RemaningTime.Text = ""

                        completeProgress(pb_Home, lbl_Home_percentage)

                        readlog.Close()
                        End Using

                    End If


                    ' isNodeVisible, loadExplorer and checkPermanentlyremove run in this order,
                    ' after all lists above are filled.
                    isNodeVisible()

                    loadExplorer()

                    checkPermanentlyremove()


                    lbl_Home_RemaningTime.Text = ""

                    ' The progress widgets are completed, cleared and hidden once loading ends.
                    completeProgress(pb_Home, lbl_Home_percentage)
                    lbl_Home_percentage.Text = pb_Home.Value.ToString + rm.GetString("% Completed")
                    lbl_Home_percentage.Text = ""
                    lbl_Home_RemaningTime.Text = ""

                    lbl_Home_Mounting.Text = rm.GetString("Loading completed.")
                    lbl_Home_Mounting.Visible = False
                    lbl_Home_percentage.Visible = False
                    lbl_Home_RemaningTime.Visible = False
                    pb_Home.Visible = False

                    ' ismounted is set only here, after every loading step has finished without an
                    ' early exit or exception.
                    ismounted = True
                    btn_home_session.Enabled = True

                    cbo_home_setPriority.Enabled = True
                    chk_home_lastsession.Enabled = True

                    tbp_Task.Enabled = True

                    ' m_Image_defult was added to this combo earlier on this path, so it can be
                    ' selected by value.
                    If cbo_General_SetupLanguage.Items.Count > 0 Then
                        cbo_General_SetupLanguage.SelectedItem = m_Image_defult
                    End If

                    ' The first collected UI language is selected. If none were found, the default
                    ' language is added but left unselected.
                    If cbo_Regional_UILanguage.Items.Count > 0 Then
                        cbo_Regional_UILanguage.SelectedIndex = 0
                    Else
                        If cbo_Regional_UILanguage.Items.Contains(m_Image_defult) = False Then
                            cbo_Regional_UILanguage.Items.Add(m_Image_defult)
                        End If

                    End If

                    GetRTSLCS()

                    tbc_NormeBex.Refresh()
                Else

                    cbo_Browse.Enabled = True
                    btn_Browse.Enabled = True
                    cbo_home_setPriority.Enabled = True
                    btn_home_changetemp.Enabled = chk_home_changetemp.Checked
                    chk_home_SytemRestore.Enabled = True

                    chk_home_changetemp.Enabled = True
                    cbo_Browse.SelectedIndex = -1
                    lbl_Home_Mounting.Visible = False
                    MessageBox.Show(rm.GetString("Select bootable Windows 7 operating system"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                End If


                ' Runs after both the full success path and the no-bootable-system message, but
                ' not after the earlier Exit Sub paths or a thrown exception.
                cbo_home_lang.Enabled = True
                If Not OSDetails Is Nothing Then
                    ' A one-image WIM forces the current-image option and disables rebuild and
                    ' optimize.
                    If OSDetails.Length = 1 Then
                        rb_log_currentimage.Checked = True
                        rb_log_rebuild.Enabled = False
                        rb_log_Optimize.Enabled = False
                    End If
                End If

                ' Each line of backup.txt names a file. Ticking the reminder box depends only on
                ' the list file existing, even if none of its files are found.
                If File.Exists(Application.StartupPath & "\backup\backup.txt") Then
                    savefiles.chk_load_reminder.Checked = True

                    Try

                        ' Files are copied into RT_Backup under temp. System32 files go to its
                        ' root, and SysWOW64 files go to its 64 subfolder.
                        If Not Directory.Exists(temp & "RT_Backup") Then
                            Directory.CreateDirectory(temp & "RT_Backup")
                        End If
                        Using sreader = New StreamReader(Application.StartupPath & "\backup\backup.txt")
                        Dim linedata = sreader.ReadLine()
                        While Not linedata Is Nothing

                            ' A name is looked up in the mounted System32 first and only then in
                            ' Fonts. Only System32 hits are added to the secure-files list.
                            If (File.Exists(temp & "RT_Mount\windows\system32\" & linedata)) Then
                                savefiles.lb_securefiles_list.Items.Add(linedata)
                                ' Errors for one file are swallowed here, so a failed copy skips
                                ' that file and the loop moves to the next line.
                                Try
                                    ' A file already present in RT_Backup is not copied again, and
                                    ' neither are its .mui files.
                                    If Not (File.Exists(temp & "RT_Backup\" & linedata)) Then
                                        Filex.Exists(temp & "RT_Mount\windows\system32\" & linedata)
                                        File.Copy(temp & "RT_Mount\windows\system32\" & linedata, temp & "RT_Backup\" & linedata, True)

                                        ' Mid is 1-based and takes the last three characters by
                                        ' the trimmed length. For "shell32.dll" (11 characters),
                                        ' start 9 gives "dll".
                                        If (Mid(linedata, linedata.Trim.Length - 2).ToLower.Trim = "dll") Or (Mid(linedata, linedata.Trim.Length - 2).ToLower.Trim = "exe") Then
                                            ' The .mui is looked for in the default-language
                                            ' folder, then in en-US when the default is not en-US,
                                            ' then in each language key of ht_langdes. Each hit is
                                            ' copied into a same-named folder under RT_Backup.
                                            If Filex.Exists(temp & "RT_Mount\windows\system32\" & m_Image_defult & "\" & linedata & ".mui") Then

                                                If Not Directory.Exists(temp & "RT_Backup\" & m_Image_defult) Then
                                                    Directory.CreateDirectory(temp & "RT_Backup\" & m_Image_defult)
                                                End If
                                                File.Copy(temp & "RT_Mount\windows\system32\" & m_Image_defult & "\" & linedata & ".mui", temp & "RT_Backup\" & m_Image_defult & "\" & linedata & ".mui", True)

                                                If m_Image_defult.ToLower.Trim <> "en-us" Then
                                                    If Filex.Exists(temp & "RT_Mount\windows\system32\en-US\" & linedata & ".mui") Then
                                                        If Not Directory.Exists(temp & "RT_Backup\en-US") Then
                                                            Directory.CreateDirectory(temp & "RT_Backup\en-US")
                                                        End If
                                                        File.Copy(temp & "RT_Mount\windows\system32\en-US\" & linedata & ".mui", temp & "RT_Backup\en-US\" & linedata & ".mui", True)
                                                    End If
                                                End If
                                            End If

                                            For Each langs As DictionaryEntry In ht_langdes


                                                If Filex.Exists(temp & "RT_Mount\windows\system32\" & langs.Key.ToString & "\" & linedata & ".mui") Then
                                                    If Not Directory.Exists(temp & "RT_Backup\" & langs.Key.ToString) Then
                                                        Directory.CreateDirectory(temp & "RT_Backup\" & langs.Key.ToString)
                                                    End If
                                                    File.Copy(temp & "RT_Mount\windows\system32\" & langs.Key.ToString & "\" & linedata & ".mui", temp & "RT_Backup\" & langs.Key.ToString & "\" & linedata & ".mui", True)

                                                End If
                                            Next
                                        End If


                                        ' For 64-bit images the same name is looked up in SysWOW64
                                        ' and mirrored under RT_Backup\64, with the same
                                        ' language-folder layout.
                                        If image_is_64 Then

                                            If Not Directory.Exists(temp & "RT_Backup\64") Then
                                                Directory.CreateDirectory(temp & "RT_Backup\64")
                                            End If

                                            If (Filex.Exists(temp & "RT_Mount\windows\syswow64\" & linedata)) Then
                                                File.Copy(temp & "RT_Mount\windows\syswow64\" & linedata, temp & "RT_Backup\64\" & linedata, True)
                                                If (Mid(linedata, linedata.Trim.Length - 2).ToLower.Trim = "dll") Or (Mid(linedata, linedata.Trim.Length - 2).ToLower.Trim = "exe") Then
                                                    If Filex.Exists(temp & "RT_Mount\windows\syswow64\" & m_Image_defult & "\" & linedata & ".mui") Then

                                                        If Not Directory.Exists(temp & "RT_Backup\64\" & m_Image_defult) Then
                                                            Directory.CreateDirectory(temp & "RT_Backup\64\" & m_Image_defult)
                                                        End If
                                                        File.Copy(temp & "RT_Mount\windows\syswow64\" & m_Image_defult & "\" & linedata & ".mui", temp & "RT_Backup\64\" & m_Image_defult & "\" & linedata & ".mui", True)

                                                        If m_Image_defult.ToLower.Trim <> "en-us" Then
                                                            If (Filex.Exists(temp & "RT_Mount\windows\syswow64\en-US\" & linedata & ".mui")) Then
                                                                If Not Directory.Exists(temp & "RT_Backup\64\en-US") Then
                                                                    Directory.CreateDirectory(temp & "RT_Backup\64\en-US")
                                                                End If
                                                                File.Copy(temp & "RT_Mount\windows\syswow64\en-US\" & linedata & ".mui", temp & "RT_Backup\64\en-US\" & linedata & ".mui", True)
                                                            End If
                                                        End If
                                                    End If


                                                    For Each langs As DictionaryEntry In ht_langdes

                                                        If Filex.Exists(temp & "RT_Mount\windows\syswow64\" & langs.Key.ToString & "\" & linedata & ".mui") Then
                                                            If Not Directory.Exists(temp & "RT_Backup\64\" & langs.Key.ToString) Then
                                                                Directory.CreateDirectory(temp & "RT_Backup\64\" & langs.Key.ToString)
                                                            End If
                                                            File.Copy(temp & "RT_Mount\windows\syswow64\" & langs.Key.ToString & "\" & linedata & ".mui", temp & "RT_Backup\64\" & langs.Key.ToString & "\" & linedata & ".mui", True)

                                                        End If
                                                    Next
                                                End If


                                            End If
                                        End If
                                    End If

                                Catch ex As Exception
                                End Try
                            ElseIf File.Exists(temp & "RT_Mount\windows\fonts\" & linedata) Then
                                ' Font files are copied to the RT_Backup root only when no copy
                                ' with that name is already there.
                                If Not Directory.Exists(temp & "RT_Backup") Then
                                    Directory.CreateDirectory(temp & "RT_Backup")
                                End If
                                If Not (File.Exists(temp & "RT_Backup\" & linedata)) Then
                                    Filex.Exists(temp & "RT_Mount\windows\Fonts\" & linedata)
                                    File.Copy(temp & "RT_Mount\windows\Fonts\" & linedata, temp & "RT_Backup\" & linedata, True)
                                End If
                            End If
                            linedata = sreader.ReadLine()
                        End While
                        End Using


                    Catch ex As Exception
                        ' An error opening or reading the list stops the backup pass and is shown.
                        ' The mount itself is still kept.
                        MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try


                End If

                ' Runs on the success path and on the no-bootable-system path once the backup pass
                ' has finished.
                Timer1.Enabled = False


            End If


        Catch ex As FileNotFoundException
            ' Exceptions from any step, including the thrown invalid-description error, end up in
            ' these handlers. The message is shown and the form stays open.
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

            ' Only this exact message ends the application; any other error returns to the form.
            If ex.Message.Trim = "Required information is missing or changed in WIM XML" Then
                End
            End If

        Finally

        End Try

        ' Runs after every outcome, including early exits. The screensaver notes are rewritten
        ' from 32 to 64 whenever image_is_64 is set, even by an earlier mount.
        If image_is_64 Then

            lbl_screensaver_note1.Text = lbl_screensaver_note1.Text.Replace("32-", "64-")
            lbl_screensaver_note2.Text = lbl_screensaver_note2.Text.Replace("32", "64")
        End If

        ' The window is restored to its normal state at the end of every call.
        Me.WindowState = FormWindowState.Normal

    End Sub

#End Region

#End Region

End Class
