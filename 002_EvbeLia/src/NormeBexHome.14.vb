' Commits the customized Windows image mounted under temp & "RT_Mount", and edits the list of
' applications installed after setup. btn_log_Commit_Click calls the section routines in a fixed
' order: package and driver integration, feature removal, the application log written by
' App_details, registry tweaks, unattended settings and customization, then the RunOnceEx entry,
' regUnMount, the image save and an optional export. Across these sections regMount is called at
' most once, by whichever checked section runs first. The same button is reused: after a run its
' Tag becomes "Finish", and the next click offers to close and delete the working folders.
Imports System.Management
Imports System.IO
Imports Microsoft.Win32
Imports System.Xml

Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    Private Sub App_details()

        Try

            Dim AppReg As String = temp & "RT_Mount\Windows\Setup\scripts\NormeBexPI.log"
            ' The old log is removed first because OpenOrCreate does not truncate the file, so a
            ' shorter new list would leave stale lines from the earlier file at its end.
            If Filex.Exists(AppReg) Then
                System.IO.File.Delete(temp & "RT_Mount\Windows\Setup\scripts\NormeBexPI.log")
            End If
            ' With both lists empty, no log is written. The check before the hives are unloaded
            ' then sees no NormeBexPI.log, and if runonce.bat is also absent, no post-install entry
            ' is added.
            If lv_Application.Items.Count > 0 Or lv_Application_old.Items.Count > 0 Then
                If Directory.Exists(temp & "RT_Mount\Windows\Setup\scripts") = False Then
                    Directory.CreateDirectory(temp & "RT_Mount\Windows\Setup\scripts")
                End If
                Dim NormeBexPI As New System.IO.FileStream(temp & "RT_Mount\Windows\Setup\scripts\NormeBexPI.log", IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
                Dim sw As New StreamWriter(NormeBexPI)
                Try
                ' The first line records whether the manual install option was chosen, as True or
                ' False.
                sw.WriteLine("Manual=" & rb_Application_manual.Checked.ToString)
                ' Items in lv_Application_old are already in the scripts folder, so only the file
                ' name held in SubItems(2) is logged and nothing is copied.
                For Each lvt As ListViewItem In lv_Application_old.Items
                    sw.WriteLine(lvt.SubItems(0).Text & "=C:\Windows\setup\scripts\" & lvt.SubItems(2).Text & "$" & lvt.SubItems(1).Text)
                Next
                For Each lvt As ListViewItem In lv_Application.Items
                    ' SubItems(2) of a new item holds a full source path; splitting on both slash
                    ' kinds and taking the last piece gives its file name, e.g. D:\apps/setup.msi
                    ' gives setup.msi.
                    Dim folders() As String = lvt.SubItems(2).Text.Split("\"c, "/"c)
                    ' The copy overwrites, so two sources with the same file name leave only the
                    ' last one in the image, while both log lines point to it.
                    System.IO.File.Copy(lvt.SubItems(2).Text, temp & "RT_Mount\Windows\Setup\scripts\" & folders(folders.Length - 1), True)
                    sw.WriteLine(lvt.SubItems(0).Text & "=C:\Windows\setup\scripts\" & folders(folders.Length - 1) & "$" & lvt.SubItems(1).Text)
                Next

                Finally
                    ' Closing the writer flushes the lines written so far even when a copy throws;
                    ' the exception then reaches the outer Catch, and the log lists only the
                    ' entries written before the failure.
                    sw.Close()
                    NormeBexPI.Close()
                End Try
            End If
            ' pic_App_inst.Tag holds the path of the chosen logo image, which is copied in as
            ' RT_LOGO with the source's extension.
            If Not pic_App_inst.Tag Is Nothing Then
                If File.Exists(pic_App_inst.Tag) Then
                    ' InStrRev gives the 1-based position of the last dot, which as a 0-based
                    ' Substring index starts just after it: for C:\pics\logo.png it returns 13,
                    ' and Substring(13) is "png". The copy is skipped when the source already is
                    ' that target file, ignoring case and outer spaces.
                    If pic_App_inst.Tag.ToString.ToLower.Trim <> (temp & "RT_Mount\Windows\setup\scripts\RT_LOGO." & pic_App_inst.Tag.ToString.Substring(InStrRev(pic_App_inst.Tag, ".", -1))).ToLower.Trim Then
                        Filex.Exists(pic_App_inst.Tag)
                        File.Copy(pic_App_inst.Tag, temp & "RT_Mount\Windows\Setup\scripts\RT_LOGO." & pic_App_inst.Tag.ToString.Substring(InStrRev(pic_App_inst.Tag, ".", -1)), True)

                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors are only reported, and the commit run goes on to its next step.
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Switches between editing and saving through the button's Tag: any Tag other than "OK",
    ''' including none, opens the editor, and "OK" saves.
    ''' </summary>
    Private Sub btn_Application_ReName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Application_ReName.Click
        If btn_Application_ReName.Tag <> "OK" Then
            ' The edit fields are filled from each selected item in turn, so with several
            ' selected, the last one's name and switches are shown. With none selected, nothing
            ' changes and the Tag stays as it was.
            For Each a As ListViewItem In lv_Application.SelectedItems
                txt_Application_Edit.Visible = True
                lbl_Application_Name.Visible = True

                lbl_application_switch.Visible = True
                txt_application_switch.Visible = True

                txt_Application_Edit.Text = a.SubItems(0).Text
                txt_application_switch.Text = a.SubItems(1).Text
                btn_Application_ReName.Text = rm.GetString("OK")
                btn_Application_ReName.Tag = "OK"
            Next
        Else
            ' A blank name keeps the editor open. The save goes to the first selected item only,
            ' which may not be the item whose values were shown.
            If txt_Application_Edit.Text.Trim <> "" And lv_Application.SelectedItems.Count > 0 Then

                ' An item's Text is the same value as SubItems(0), the name that App_details
                ' writes to NormeBexPI.log.
                lv_Application.SelectedItems(0).Text = txt_Application_Edit.Text
                lv_Application.SelectedItems(0).SubItems(1).Text = txt_application_switch.Text
                btn_Application_ReName.Text = rm.GetString("Edit")
                btn_Application_ReName.Tag = "Edit"
                txt_Application_Edit.Visible = False
                lbl_Application_Name.Visible = False

                lbl_application_switch.Visible = False
                txt_application_switch.Visible = False

                txt_Application_Edit.Text = ""
            End If
        End If
    End Sub

#Region "Statup"
    ''' <summary>
    ''' The first click runs the whole commit. Once the Tag reads "Finish", a click asks whether to
    ''' close, and on Yes it deletes the working folders and ends the process.
    ''' </summary>
    Private Sub btn_log_Commit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_log_Commit.Click
        ' Controls stay disabled during the run, so the Application.DoEvents calls inside it
        ' cannot start a second run from the same button.
        rb_log_rebuild.Enabled = False
        rb_log_currentimage.Enabled = False
        rb_log_Optimize.Enabled = False
        tbp_ISOBootable.Enabled = False
        btn_log_Commit.Enabled = False
        ' A null Tag would make the late-bound Trim call below throw, so it is replaced by an
        ' empty string first.
        If btn_log_Commit.Tag Is Nothing Then
            btn_log_Commit.Tag = ""
        End If
        If btn_log_Commit.Tag.trim <> "Finish" Then
            ' RT_TEMP_VALUE holds the temp folder only when the custom temp option is checked;
            ' otherwise it is cleared.
            If chk_home_changetemp.Checked Then
                RT_TEMP_VALUE = temp
            Else
                RT_TEMP_VALUE = Nothing
            End If
            tbp_Home.Enabled = False
            tbp_Integration.Enabled = False
            tbp_FeaturesRemoval.Enabled = False
            tbp_Task.Enabled = False
            tbp_Customization.Enabled = False
            tbp_Unattended.Enabled = False
            tbp_Tweaks.Enabled = False
            ' The run blocks the UI thread, so the tab control is repainted now to show the
            ' disabled pages.
            tbc_NormeBex.Refresh()
            If chk_Integration.Checked Then
                ' Progress restarts at zero and the busy image is placed beside the integration
                ' row; the components block below does the same only when integration did not run.
                setProgressValue = 0
                picb_log_processingimage.Visible = True
                picb_log_processingimage.Location = New Point(10, 26)
                pb_log_Commit.Visible = True
                lbl_log_info.Visible = True
                Integration_processExecution(lv_LanguagePacks, 1, "Integrating Language Pack:", 15, 1)
                Integration_processExecution(lv_NewUpdates, 1, "Integrating Update: KB", 1, 2)
                lbl_log_info.Visible = False
            End If
            If chk_Components.Checked Then
                If chk_Integration.Checked = False Then
                    setProgressValue = 0
                    picb_log_processingimage.Visible = True
                    pb_log_Commit.Visible = True
                    picb_log_processingimage.Location = New Point(10, 85)
                End If
                DisableFeatures()
                ' A pending.xml left in the image's winsxs after DisableFeatures is deleted before
                ' EnableFeatures runs. A Media Center shortcut under the image's Start Menu is
                ' then constructed when the eHome folder is still present.
                If Filex.Exists(temp & "RT_Mount\Windows\winsxs\pending.xml") Then
                    File.Delete(temp & "RT_Mount\Windows\winsxs\pending.xml")
                    If Directory.Exists(temp & "RT_Mount\Windows\eHome") Then
                        Dim newShortcut As New CreateShortcut(temp & "RT_Mount\ProgramData\Microsoft\Windows\Start Menu\Programs\Windows Media Center.lnk", "%windir%\ehome\ehshell.exe", "%windir%\ehome", "Opens your home entertainment option for digital and on-demand media, including TV, movies, music and pictures.")
                    End If
                End If
                EnableFeatures()
            End If
            'Driver Integration
            If chk_Integration.Checked Then
                ' Drivers are integrated after the feature changes, and this step closes the
                ' integration row: the bar is forced to 100% and its tick is shown.
                lbl_log_info.Visible = True
                Integration_processExecution(lv_NewDriver, 2, "Integrating Driver:", 1, 1)
                lbl_log_info.Visible = False
                lbl_log_processName.Text = rm.GetString("Integrating Applications....")
                completeProgress(pb_log_Commit, lbl_Log_Percent)
                pb_log_Commit.Value = 100
                lbl_Log_Percent.Text = "100%"
                picb_Log_Integration.Image = My.Resources.Tick
            End If
            ' integrating_bootwim and App_details are called on every run, so the application log
            ' is always rebuilt, while Application_Process runs only for components or tweaks.
            integrating_bootwim()
            If chk_Components.Checked = True Or chk_Tweaks.Checked = True Then
                Application_Process()
            End If
            App_details()

            ' The components work calls regMount, then removes features, services and files;
            ' increment is reset before and between these steps.
            If chk_Components.Checked = True Then
                increment = 0
                setProgressValue = 0
                picb_log_processingimage.Location = New Point(10, 85)
                regMount()
                takeOwnerShipReg()
                E_D_F_IE()
                increment = 0
                permanentlyRemove1()
                permanentlyremove_services()
                Copysecurefiles()
                ' setProgressValue is left at 90 while the visible bar is set to 100 and the row
                ' is ticked.
                setProgressValue = 90
                pb_log_Commit.Value = 100
                lbl_Log_Percent.Text = "100%"
                picb_Log_Components.Image = My.Resources.Tick
            End If

            ' Tweaks and customization need the hives, so regMount is called here only when the
            ' components block has not already called it. The busy image is hidden during the
            ' load.
            If chk_Tweaks.Checked = True Or chk_Customization.Checked = True Then
                picb_log_processingimage.Visible = False
                If chk_Components.Checked = False Then
                    regMount()
                    takeOwnerShipReg()
                End If
                picb_log_processingimage.Visible = True
            End If

            If chk_Tweaks.Checked Then
                ' sw_ProgressBar times each section for the timing label, which is cleared when
                ' the section ends.
                sw_ProgressBar.Reset()
                sw_ProgressBar.Start()
                pb_log_Commit.Value = 0
                lbl_log_processName.Text = rm.GetString("Applying tweaks...")
                picb_log_processingimage.Location = New Point(10, 151)

                Tweaks_Remove_ControlPane_Add_Explorer()
                Tweaks_Add_ControlPane_Add_Explorer()
                Add_Reg_Desktop()
                Add_reg_Explorer()
                Add_Reg_Security()
                Change_reg_services()
                Add_Reg_System()
                Add_Reg_VisualEffects()
                Add_reg_InternetExplorer()
                Create_INF()
                addCustomReg()
                pb_log_Commit.Value = 100
                lbl_Log_Percent.Text = pb_log_Commit.Value.ToString & "%"
                lbl_log_timing.Text = ""
                sw_ProgressBar.Stop()

                picb_Log_Tweaks.Image = My.Resources.Tick
            End If

            If chk_UnAttended.Checked Then
                ' Unattended settings call regMount only if none of the three earlier sections
                ' did, so each run calls it at most once before regUnMount.
                If chk_Components.Checked = False And chk_Tweaks.Checked = False And chk_Customization.Checked = False Then
                    regMount()
                    takeOwnerShipReg()
                End If
                lbl_log_timing.Text = ""
                lbl_Log_Percent.Text = ""
                picb_log_processingimage.Location = New Point(10, 201)
                Add_reg_UnAttented()
                picb_Log_UnAttented.Image = My.Resources.Tick
            End If
            Try
                ' ei.cfg is removed from the installation source on every run; if the .NET delete
                ' throws, a hidden cmd del with /F /Q is tried instead.
                If System.IO.File.Exists(OSFolder & "\Sources\ei.cfg") Then
                    System.IO.File.Delete(OSFolder & "\Sources\ei.cfg")
                End If
            Catch ex As Exception
                Shell("cmd /c del """ & OSFolder & "\Sources\ei.cfg"" /F /Q", AppWinStyle.Hide)
            End Try
            If chk_UnAttended.Checked Or chk_Customization.Checked Or chk_Tweaks.Checked Then
                If chk_General_ECVN.Checked Then
                    Try
                        If System.IO.File.Exists(OSFolder & "\Sources\ei.cfg") Then
                            System.IO.File.Delete(OSFolder & "\Sources\ei.cfg")
                        End If
                    Catch ex As Exception
                        Shell("cmd /c del """ & OSFolder & "\Sources\ei.cfg"" /F /Q", AppWinStyle.Hide)
                    End Try
                End If
                ' MakeXML runs only when unattended, customization or tweaks is checked, and only
                ' after ei.cfg has been removed.
                MakeXML()
            End If
            If chk_Customization.Checked Then

                ' Customization copies its files and writes its registry values while the hives
                ' are still loaded, before the RunOnceEx step and regUnMount.
                sw_ProgressBar.Reset()
                sw_ProgressBar.Start()
                pb_log_Commit.Value = 0
                lbl_log_processName.Text = rm.GetString("Adding custom files...")
                picb_log_processingimage.Location = New Point(10, 255)
                customization()
                Add_reg_Cusomization()
                picb_Log_Customization.Image = My.Resources.Tick
                pb_log_Commit.Value = 100
                lbl_Log_Percent.Text = pb_log_Commit.Value.ToString & "%"
                lbl_log_timing.Text = ""
                sw_ProgressBar.Stop()

            End If
            ' The post-install step runs only if App_details wrote NormeBexPI.log or a runonce.bat
            ' is already in the scripts folder.
            picb_log_processingimage.Location = New Point(10, 313)
            If IO.File.Exists(temp & "RT_Mount\Windows\Setup\scripts\NormeBexPI.log") Or IO.File.Exists(temp & "RT_Mount\Windows\setup\scripts\runonce.bat") Then
                ' When none of the four sections ran, no hive is loaded, so only the SOFTWARE hive
                ' is loaded under HKLM\NormeBex for the RunOnceEx keys.
                If chk_Components.Checked = False And chk_Tweaks.Checked = False And chk_Customization.Checked = False And chk_UnAttended.Checked = False Then
                    procinfo = New Process
                    procinfo.StartInfo.FileName = "reg.exe"
                    With procinfo.StartInfo
                        .Arguments = "Load HkLM\NormeBex " & """" & MountDir & "\windows\system32\config\software"""
                        .CreateNoWindow = True
                        .UseShellExecute = False
                        .RedirectStandardOutput = False
                    End With
                    procinfo.Start()
                    process_priority()
                    ' WaitForExit is polled in 100 ms steps until reg.exe exits, so the hive is
                    ' loaded before CreateSubKey writes under HKLM\NormeBex.
                    While Not procinfo.WaitForExit(100)

                    End While
                    procinfo.Close()
                End If

                Try
                    ' HKLM\NormeBex holds the image's SOFTWARE hive, so these keys land in the
                    ' installed system's RunOnceEx.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Microsoft\windows\currentversion\runonceEx")
                    registrykey1.SetValue("Title", "NormeBex post installation wizard", RegistryValueKind.String)
                    registrykey1.SetValue("Flags", 2, RegistryValueKind.DWord)
                    registrykey1.Close()
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Microsoft\windows\currentversion\runonceEx\0001")
                    registrykey1.SetValue("RunMyApp", "C:\Windows\Setup\scripts\NormeBexPIlaunch.exe", RegistryValueKind.String)
                    registrykey1.Close()
                    ' The launcher that RunOnceEx starts is copied from the program folder into
                    ' the image's scripts folder, replacing any earlier copy.
                    Filex.Exists(temp & "RT_Mount\Windows\Setup\scripts\NormeBexPIlaunch.exe")
                    System.IO.File.Copy(Application.StartupPath & "\NormeBexPIlaunch.exe", temp & "RT_Mount\Windows\Setup\scripts\NormeBexPIlaunch.exe", True)
                Catch ex As Exception
                Finally
                    ' Failures in this block are ignored, and the key is closed in every case
                    ' before regUnMount runs.
                    If Not registrykey1 Is Nothing Then
                        registrykey1.Close()
                    End If
                End Try

            End If
            ' All registry work must be finished before this call, since the image is saved next.
            regUnMount()
            'To save image 
            lbl_log_processName.Text = rm.GetString("Saving image .....")
            pb_log_Commit.Value = 0
            lbl_log_timing.Text = ""
            lbl_Log_Percent.Text = ""
            Application.DoEvents()
            ' Previous_state_write runs before UnMountImage saves install.wim at the index in
            ' OSno. The boot image is then processed, timed by temp_sw.
            Previous_state_write()

            UnMountImage(temp & "RT_Mount", OSFolder & "\Sources\install.wim", Convert.ToInt32(OSno), True)
            completeProgress(pb_log_Commit, lbl_Log_Percent)
            temp_sw.Start()
            BootWim_Winsxs(Boot_Image)
            temp_sw.Stop()
            completeProgress(pb_log_Commit, lbl_Log_Percent)
            ' Export rebuilds the image only for the current-image and optimize options; the
            ' rebuild option skips it.
            If rb_log_currentimage.Checked = True Or rb_log_Optimize.Checked Then

                lbl_log_processName.Text = rm.GetString("Building image .....")
                lbl_Log_Percent.Text = ""
                pb_log_Commit.Value = 0
                Application.DoEvents()
                Export(OSFolder)
                completeProgress(pb_log_Commit, lbl_Log_Percent)
                ' Only the first "OS Description:" line is used, and only its text up to the next
                ' colon. Every .clg file in sources whose path lacks install_<description>.clg is
                ' deleted, so for "OS Description: Ultimate" only install_ultimate.clg is kept.
                For Each rx As String In rtxt_des.Lines
                    If rx.Contains("OS Description:") Then
                        rx = rx.Split(":")(1)
                        Dim clgFiles() As String = Directory.GetFiles(OSFolder & "\sources", "*.clg")
                        For Each cl As String In clgFiles
                            If cl.ToLower.Trim.Contains("install_" & rx.ToLower.Trim & ".clg") = False Then
                                File.Delete(cl)
                            End If
                        Next
                        Exit For
                    End If
                Next
            End If
            lbl_log_processName.Text = rm.GetString("Completed")
            lbl_Log_Percent.Text = ""
            pb_log_Commit.Value = 0
            Application.DoEvents()
            ' Session settings are always written beside the image as Lastsession.inf, plus either
            ' a numbered preset or a file the user chose.
            writeLogINF(OSFolder & "\Lastsession.inf")

            If session.chk_savecurrentsettings.Checked = True Then
                ' The preset number is one above the result of Identify_Lastsession, so a result
                ' of 3 writes Lastsession4.inf.
                writeLogINF(Application.StartupPath & "\Preset\Lastsession" & (Identify_Lastsession() + 1).ToString & ".inf")
            ElseIf session.txt_saveas.Text.Trim <> "" Then
                writeLogINF(session.txt_saveas.Text)
            End If
            picb_Log_Finished.Image = My.Resources.Tick
            picb_log_processingimage.Visible = False
            If Me.chk_ISOBootable.Checked = True Then
                Me.tbp_ISOBootable.Enabled = True
                Me.tbc_NormeBex.Refresh()
            End If
            btn_log_Commit.Text = rm.GetString("Finish")
            ' Setting the Tag to "Finish" makes the next click show the close prompt instead of
            ' running again.
            btn_log_Commit.Tag = "Finish"
            Me.WindowState = FormWindowState.Normal
            ' If the ISO section was off, the user may turn it on now; Yes ticks it and enables
            ' its tab.
            If Me.chk_ISOBootable.Checked = False Then
                If MessageBox.Show(rm.GetString("Do you want to enable ISO bootable section?"), Me.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    chk_ISOBootable.Checked = True
                    Me.tbp_ISOBootable.Enabled = True
                    Me.tbc_NormeBex.Refresh()
                End If
            End If
        ElseIf MessageBox.Show(rm.GetString("Are you sure want to close NormeBex?"), Me.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' The mount folders are deleted only when they hold no files or subfolders at the top
            ' level; RT_Temp and RT_Backup are deleted whatever they hold. Each delete falls back
            ' to a hidden cmd rmdir or del when the .NET call throws.
            If IO.Directory.Exists(MountDir) Then
                If IO.Directory.GetFiles(MountDir, "*.*").Length < 1 And IO.Directory.GetDirectories(MountDir, "*.*").Length < 1 Then
                    Try
                        Directory.Delete(MountDir, True)
                    Catch ex As Exception
                        Shell("cmd /c rmdir """ & MountDir & """ /Q /S", AppWinStyle.Hide)
                    End Try
                End If
            End If
            If IO.Directory.Exists(temp & "RT_Mount_Boot") Then
                If IO.Directory.GetFiles(temp & "RT_Mount_Boot", "*.*").Length < 1 And IO.Directory.GetDirectories(temp & "RT_Mount_Boot", "*.*").Length < 1 Then
                    Try
                        Directory.Delete(temp & "RT_Mount_Boot", True)
                    Catch ex As Exception
                        Shell("cmd /c rmdir """ & temp & "RT_Mount_Boot"" /Q /S", AppWinStyle.Hide)
                    End Try
                End If
            End If
            Try
                If Directory.Exists(temp & "RT_Temp") Then
                    Directory.Delete(temp & "RT_Temp", True)
                End If
            Catch ex As Exception
                Shell("cmd /c rmdir """ & temp & "RT_Temp"" /Q /S", AppWinStyle.Hide)
            End Try
            If Directory.Exists(temp & "RT_Backup") Then
                Try
                    Directory.Delete(temp & "RT_Backup", True)
                Catch ex As Exception
                    Shell("cmd /c rmdir """ & temp & "RT_Backup"" /Q /S", AppWinStyle.Hide)
                End Try
            End If
            ' Working files in the user's AppData folder and the temp folder are cleared too.
            If IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\internal.swf") Then
                Try
                    IO.File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\internal.swf")
                Catch ex As Exception
                    Shell("cmd /c del """ & Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\internal.swf"" /F /Q", AppWinStyle.Hide)
                End Try
            End If
            If Directory.Exists(System.IO.Path.GetTempPath() & "en-us") Then
                Try
                    Directory.Delete(System.IO.Path.GetTempPath() & "en-us", True)
                Catch ex As Exception
                    Shell("cmd /c rmdir """ & System.IO.Path.GetTempPath() & "en-us"" /Q /S", AppWinStyle.Hide)
                End Try
            End If

            If Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Tools") Then
                Try
                    Directory.Delete(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Tools", True)
                Catch ex As Exception
                    Shell("cmd /c rmdir """ & Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Tools"" /Q /S", AppWinStyle.Hide)
                End Try
            End If
            End
        Else
            ' Declining the close prompt keeps the form open and re-enables the ISO tab if that
            ' section is checked.
            If Me.chk_ISOBootable.Checked = True Then
                Me.tbp_ISOBootable.Enabled = True
                Me.tbc_NormeBex.Refresh()
            End If
        End If
        ' Reached after a run or a declined close; after a confirmed close, End has already
        ' terminated the process.
        btn_log_Commit.Enabled = True
    End Sub
#End Region


End Class
