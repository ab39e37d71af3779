' These are event handlers and helpers on the main form, NormeBexHome, for customizing a Windows
' image mounted under temp & "RT_Mount". They back up chosen system32, syswow64 and font files,
' with their .mui language resources, into temp & "RT_Backup". They also load session INF presets,
' revert component and tweak settings, mirror process priority between two combo boxes, and
' animate the commit progress bar. Shared form state drives much of this: temp, m_Image_defult,
' ht_langdes and image_is_64 shape the backup paths, and sw_ProgressBar, setProgressValue and
' increment feed the progress display.
Imports EvbeLia.RTHelper
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Diagnostics
Imports Microsoft.Win32
Imports System.Security.Permissions
Imports System.Management
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports OpticalImage.IO
Imports System.Threading

Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The dialog list is first filled with the names already in RT_Backup. After OK, every listed
    ''' name is processed, but names already backed up are skipped by the File.Exists check. Names
    ''' not found in the mounted system32 fall through to the fonts folder.
    ''' </summary>
    Private Sub btn_components_securefiles_Click(sender As System.Object, e As System.EventArgs) Handles btn_components_securefiles.Click
        savefiles.lb_securefiles_list.Items.Clear()
        If Directory.Exists(temp & "RT_Backup") Then
            For Each str_file As String In Directory.GetFiles(temp & "RT_Backup", "*.*")
                savefiles.lb_securefiles_list.Items.Add(New FileInfo(str_file).Name)
            Next
        End If

        If savefiles.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If Not Directory.Exists(temp & "RT_Backup") Then
                Directory.CreateDirectory(temp & "RT_Backup")
            End If

            Dim val As String
            For Each val In savefiles.lb_securefiles_list.Items
                If Filex.Exists(temp & "RT_Mount\windows\system32\" & val) Then
                    ' The Try covers this one name only. Any failure, such as a copy error, ends
                    ' work on this name in the empty Catch, and the loop moves on to the next
                    ' name.
                    Try
                        If Not File.Exists(temp & "RT_Backup\" & val) Then
                            File.Copy(temp & "RT_Mount\windows\system32\" & val, temp & "RT_Backup\" & val, True)
                            ' Mid is 1-based, so this takes the last three characters.
                            ' "shell32.dll" has length 11, so Mid(val, 9) gives "dll". A name of
                            ' two characters or fewer makes the start zero or less, which throws
                            ' into the Catch.
                            If (Mid(val, val.Trim.Length - 2).ToLower.Trim = "dll") Or (Mid(val, val.Trim.Length - 2).ToLower.Trim = "exe") Then

                                ' Language resources go to RT_Backup\<culture>\name.mui, in the
                                ' same layout as system32. The image's default culture comes
                                ' first, then en-US when the default differs.
                                If Filex.Exists(temp & "RT_Mount\windows\system32\" & m_Image_defult & "\" & val & ".mui") Then
                                    If Not Directory.Exists(temp & "RT_Backup\" & m_Image_defult) Then
                                        Directory.CreateDirectory(temp & "RT_Backup\" & m_Image_defult)
                                    End If
                                    File.Copy(temp & "RT_Mount\windows\system32\" & m_Image_defult & "\" & val & ".mui", temp & "RT_Backup\" & m_Image_defult & "\" & val & ".mui", True)
                                    If m_Image_defult.ToLower.Trim <> "en-us" Then
                                        If Filex.Exists(temp & "RT_Mount\windows\system32\en-US\" & val & ".mui") Then
                                            If Not Directory.Exists(temp & "RT_Backup\en-US") Then
                                                Directory.CreateDirectory(temp & "RT_Backup\en-US")
                                            End If
                                            File.Copy(temp & "RT_Mount\windows\system32\en-US\" & val & ".mui", temp & "RT_Backup\en-US\" & val & ".mui", True)
                                        End If
                                    End If
                                End If

                                ' Every culture key in ht_langdes is then tried as well. A culture
                                ' already copied above is copied again, and the overwrite flag
                                ' keeps that from failing.
                                For Each DE As DictionaryEntry In ht_langdes
                                    If Filex.Exists(temp & "RT_Mount\windows\system32\" & DE.Key.ToString & "\" & val & ".mui") Then
                                        If Not Directory.Exists(temp & "RT_Backup\" & DE.Key.ToString) Then
                                            Directory.CreateDirectory(temp & "RT_Backup\" & DE.Key.ToString)
                                        End If
                                        File.Copy(temp & "RT_Mount\windows\system32\" & DE.Key.ToString & "\" & val & ".mui", temp & "RT_Backup\" & DE.Key.ToString & "\" & val & ".mui", True)
                                    End If
                                Next
                            End If

                            ' A 64-bit image also gets its syswow64 copy saved under RT_Backup\64,
                            ' in the same culture layout. The 64 folder is created even when
                            ' syswow64 lacks the file. This step only runs for names found in
                            ' system32 and not yet backed up.
                            If image_is_64 Then

                                If Not Directory.Exists(temp & "RT_Backup\64") Then
                                    Directory.CreateDirectory(temp & "RT_Backup\64")
                                End If
                                If Filex.Exists(temp & "RT_Mount\windows\syswow64\" & val) Then
                                    File.Copy(temp & "RT_Mount\windows\syswow64\" & val, temp & "RT_Backup\64\" & val, True)
                                    If (Mid(val, val.Trim.Length - 2).ToLower.Trim = "dll") Or (Mid(val, val.Trim.Length - 2).ToLower.Trim = "exe") Then
                                        If Filex.Exists(temp & "RT_Mount\windows\syswow64\" & m_Image_defult & "\" & val & ".mui") Then
                                            If Not Directory.Exists(temp & "RT_Backup\64\" & m_Image_defult) Then
                                                Directory.CreateDirectory(temp & "RT_Backup\64\" & m_Image_defult)
                                            End If
                                            File.Copy(temp & "RT_Mount\windows\syswow64\" & m_Image_defult & "\" & val & ".mui", temp & "RT_Backup\64\" & m_Image_defult & "\" & val & ".mui", True)
                                            If m_Image_defult.ToLower.Trim <> "en-us" Then
                                                If Filex.Exists(temp & "RT_Mount\windows\syswow64\en-US\" & val & ".mui") Then
                                                    If Not Directory.Exists(temp & "RT_Backup\64\en-US") Then
                                                        Directory.CreateDirectory(temp & "RT_Backup\64\en-US")
                                                    End If
                                                    File.Copy(temp & "RT_Mount\windows\syswow64\en-US\" & val & ".mui", temp & "RT_Backup\64\en-US\" & val & ".mui", True)
                                                End If
                                            End If
                                        End If

                                        For Each DE As DictionaryEntry In ht_langdes
                                            If Filex.Exists(temp & "RT_Mount\windows\syswow64\" & DE.Key.ToString & "\" & val & ".mui") Then
                                                If Not Directory.Exists(temp & "RT_Backup\64\" & DE.Key.ToString) Then
                                                    Directory.CreateDirectory(temp & "RT_Backup\64\" & DE.Key.ToString)
                                                End If

                                                File.Copy(temp & "RT_Mount\windows\syswow64\" & DE.Key.ToString & "\" & val & ".mui", temp & "RT_Backup\64\" & DE.Key.ToString & "\" & val & ".mui", True)
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                Else
                    ' Font files are saved flat in the root of RT_Backup, with no language
                    ' resources.
                    If File.Exists(temp & "RT_Mount\windows\fonts\" & val) Then

                        If Not File.Exists(temp & "RT_Backup\" & val) Then
                            Filex.Exists(temp & "RT_Mount\windows\Fonts\" & val)
                            File.Copy(temp & "RT_Mount\windows\Fonts\" & val, temp & "RT_Backup\" & val, True)
                        End If
                    End If
                End If
            Next
        End If
    End Sub
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbl_home_donation.LinkClicked
        Dim url = "http://www.example.example/donate"
        ' explorer hands the address to the default browser; Mono's shell execute (UseShellExecute) reaches none.
        Process.Start(New ProcessStartInfo("explorer", url) With {.UseShellExecute = False})
    End Sub
    ''' <summary>
    ''' clear() runs on every toggle. Setting Checked to False inside this handler raises it again
    ''' with the box unchecked, so a missing file leads to clear() and GetRTSLCS() before the
    ''' message appears.
    ''' </summary>
    Private Sub chk_home_lastsession_CheckedChanged(sender As Object, e As EventArgs) Handles chk_home_lastsession.CheckedChanged
        clear()
        If chk_home_lastsession.Checked Then

            ' Identify_Lastsession gives 0 when no numbered file exists, so the path then ends in
            ' Lastsession0.inf. It also creates the Preset folder if it is missing.
            Dim lastsession As String = Application.StartupPath & "\Preset\Lastsession" & Identify_Lastsession().ToString & ".inf"
            If File.Exists(lastsession) Then
                session.txt_browse.Text = ""
                cbo_task_Settings.SelectedIndex = CTask.do_nothing
                readLogINF(lastsession)
            Else
                chk_home_lastsession.Checked = False
                MessageBox.Show(rm.GetString("File not found"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Else
            GetRTSLCS()
        End If

    End Sub
    ''' <summary>
    ''' Unchecking the last-session box here raises its handler when it was checked, which runs
    ''' clear() and GetRTSLCS() before readLogINF loads the chosen file.
    ''' </summary>
    Private Sub btn_home_session_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_home_session.Click
        If session.ShowDialog = Windows.Forms.DialogResult.OK Then
            If session.txt_browse.Text.Trim <> "" Then
                If File.Exists(session.txt_browse.Text.Trim) Then
                    clear()
                    cbo_task_Settings.SelectedIndex = CTask.do_nothing
                    chk_home_lastsession.Checked = False
                    readLogINF(session.txt_browse.Text.Trim)
                Else
                    MessageBox.Show(rm.GetString("File not found"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the highest N among Preset\LastsessionN.inf files (the spelling Commit writes), or 0
    ''' when there are none or the folder had to be created. "Lastsession3.inf" gives 3, while
    ''' "Lastsession.inf" makes CInt("") throw and is skipped.
    ''' </summary>
    Function Identify_Lastsession() As Integer
        Identify_Lastsession = 0
        If Directory.Exists(Application.StartupPath + "\Preset") Then
            For Each str_file As String In Directory.GetFiles(Application.StartupPath + "\Preset", "Lastsession*.inf")
                Try
                    Dim arr() = str_file.Split("\"c, "/"c)
                    Dim arr2() = arr(arr.Length - 1).Split(".")
                    If arr2.Length <> 1 Then
                        ' Because of ToLower, "LastSession12.inf" still gives 12. Only the part
                        ' before the first dot is used, so "Lastsession2.old.inf" gives 2.
                        If Identify_Lastsession < CInt(arr2(0).ToLower.Replace("lastsession", "")) Then
                            Identify_Lastsession = CInt(arr2(0).ToLower.Replace("lastsession", ""))
                        End If
                    End If
                Catch ex As Exception
                End Try
            Next
        Else
            Directory.CreateDirectory(Application.StartupPath & "\Preset")
        End If

    End Function
    ''' <summary>
    ''' The path is appended as one line to deletion.txt in the user temp folder. OpenOrCreate plus
    ''' the seek to the end makes it an append. Without the seek, writing would start over the
    ''' existing text from its first byte.
    ''' </summary>
    Private Sub deletionfiles(ByVal fd As String)
        Dim fs As FileStream
        fs = New FileStream(System.IO.Path.GetTempPath & "deletion.txt", IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite)
        Dim sw As New StreamWriter(fs)
        sw.BaseStream.Seek(0, SeekOrigin.End)
        sw.WriteLine(fd)
        sw.Close()
        fs.Close()
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Each tick swaps the link between two colors to make it blink. Any other starting color
        ' becomes MediumBlue on the first tick.
        If llbl_NewVersion.LinkColor = Color.MediumBlue Then
            llbl_NewVersion.LinkColor = Color.ForestGreen
            Return
        End If
        llbl_NewVersion.LinkColor = Color.MediumBlue
    End Sub
    Private Sub llbl_NewVersion_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbl_NewVersion.LinkClicked
        ' Stopping the timer ends the blinking once the user has opened the update page.
        Timer1.Enabled = False
        Dim url = "http://updates.example/updates/update.html"
        Process.Start(New ProcessStartInfo("explorer", url) With {.UseShellExecute = False})
    End Sub
    Private Sub btn_components_revert_Click(sender As Object, e As EventArgs) Handles btn_components_revert.Click
        ' ismounted is False only while the two resets run and is set back to True afterward,
        ' whatever it was before.
        ismounted = False
        reset_Components(False)
        reset_Features()
        ismounted = True
    End Sub
    Private Sub btn_tweaks_revert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_tweaks_revert.Click
        ' Every tweak list and combo box is returned to its preset choice. The custom registry
        ' editor is emptied and made read-only, leaving only Edit enabled.
        setDefault(lv_ControlPanel_Remove)
        setDefault(lv_ControlPanel_Add)
        cbo_ControlPanel_View.SelectedIndex = LView.Default_
        setDefault(lv_Desktop)
        setDefault(lv_Desktop_Taskbar)
        setDefault(lv_Explorer_Shortcuts)
        setDefault(lv_Explorer_Context)
        setDefault(lv_Explorer_Views)
        cbo_Security_AntiSpyware.SelectedIndex = SpynWare.recommendedsecurity
        cbo_Security_UAC.SelectedIndex = UAC.lowestwarninglevel
        cbo_Security_WindowsFirewall.SelectedIndex = WindowsFireWall.turnoffwindowsfirewall
        cbo_services_preset.SelectedIndex = Tservices.disabledefault
        setDefault(lv_System)
        setDefault(lv_VisualEffects)
        setDefault(lv_InternetExplorer)
        setDefault(lv_MediaCenter)
        txt_customreg_browse.Text = ""
        rtxt_Customreg.Text = ""
        rtxt_Customreg.ReadOnly = True
        btn_customreg_clear.Enabled = False
        btn_Customreg_save.Enabled = False
        btn_customreg_Edit.Enabled = True

    End Sub
    Private Sub cbo_home_setPriority_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_home_setPriority.SelectedIndexChanged
        ' Only the first process named EvbeLia is changed. If none is running, nothing changes,
        ' but the index is still mirrored below.
        If Process.GetProcessesByName("EvbeLia").Length > 0 Then
            If cbo_home_setPriority.SelectedIndex = Priority.High Then
                Process.GetProcessesByName("EvbeLia")(0).PriorityClass = ProcessPriorityClass.High
            ElseIf cbo_home_setPriority.SelectedIndex = Priority.AboveNormal Then
                Process.GetProcessesByName("EvbeLia")(0).PriorityClass = ProcessPriorityClass.AboveNormal
            ElseIf cbo_home_setPriority.SelectedIndex = Priority.Normal Then
                Process.GetProcessesByName("EvbeLia")(0).PriorityClass = ProcessPriorityClass.Normal
            ElseIf cbo_home_setPriority.SelectedIndex = Priority.BelowNormal Then
                Process.GetProcessesByName("EvbeLia")(0).PriorityClass = ProcessPriorityClass.BelowNormal
            End If
        End If
        ' Setting this index raises the log box's handler, which applies the priority again. Its
        ' list starts with "Set priority (Default)", so the same choice sits one index further on.
        cbo_Log_setPriority.SelectedIndex = cbo_home_setPriority.SelectedIndex + 1
    End Sub
    Private Sub cbo_Log_setPriority_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_Log_setPriority.SelectedIndexChanged
        If Process.GetProcessesByName("EvbeLia").Length > 0 Then
            ' Index 0, the "Set priority (Default)" entry, maps to High, the same as index 1.
            ' Indexes past 4 change nothing.
            If cbo_Log_setPriority.SelectedIndex = 1 Or cbo_Log_setPriority.SelectedIndex = 0 Then
                Process.GetProcessesByName("EvbeLia")(0).PriorityClass = ProcessPriorityClass.High
            ElseIf cbo_Log_setPriority.SelectedIndex = 2 Then
                Process.GetProcessesByName("EvbeLia")(0).PriorityClass = ProcessPriorityClass.AboveNormal
            ElseIf cbo_Log_setPriority.SelectedIndex = 3 Then
                Process.GetProcessesByName("EvbeLia")(0).PriorityClass = ProcessPriorityClass.Normal
            ElseIf cbo_Log_setPriority.SelectedIndex = 4 Then
                Process.GetProcessesByName("EvbeLia")(0).PriorityClass = ProcessPriorityClass.BelowNormal
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each call steps the bar once and recurses until Value is 100. The innermost call returns at
    ''' that check, so it skips the delay. Each outer level then rewrites the label and pumps
    ''' messages 20001 times, so the pause comes after the bar shows 100%. With Step 10 from 40,
    ''' there are six nested calls.
    ''' </summary>
    Private Sub completeProgress(ByRef pb As ProgressBar, ByRef lbl As Label)
        If pb.Value < 100 Then
            pb.PerformStep()
            lbl.Text = pb.Value.ToString & "%"
            If pb.Value = 100 Then Exit Sub
            Application.DoEvents()
            completeProgress(pb, lbl)
            lbl.Text = pb.Value.ToString() & "%"
            For iii As Integer = 0 To 20000
                Application.DoEvents()
            Next
        End If
    End Sub
    Private Sub ProgressBar_Process(ByVal progressValue As Integer, ByVal nameofprocess As String, ByVal processtime As Integer)
        ' CInt rounds the elapsed seconds to the nearest whole number. The result is stored in the
        ' shared increment field and drives both the dot animation and the proportional progress.
        increment = CInt(sw_ProgressBar.Elapsed.TotalSeconds)

        ' The name shows a single dot on each fourth whole second (0, 4, 8…) and four dots
        ' otherwise.
        If increment Mod 4 = 0 Then
            lbl_log_processName.Text = nameofprocess & " ."
        Else
            lbl_log_processName.Text = nameofprocess & " ...."
        End If

        If sw_ProgressBar.Elapsed.TotalSeconds < processtime Then
            lbl_ISO_des.Visible = True
            ' Progress grows with the elapsed share of processtime, rounded up. For example,
            ' setProgressValue 20, progressValue 30, processtime 120 and 60 seconds elapsed give
            ' 20 + Ceiling(60/120*30) = 35. IIf evaluates both branches and caps the value at 99.
            pb_log_Commit.Value = IIf((setProgressValue + Math.Ceiling(increment / processtime * progressValue) < 100), setProgressValue + Math.Ceiling(increment / processtime * progressValue), 99)
            lbl_Log_Percent.Text = pb_log_Commit.Value.ToString() & "%"
            ' Minutes is the minute part of the elapsed time. With processtime 300 the limit is 4.
            ' At 2:30 the label reads "Remaining Time 2 Minutes...", and at 4:10 it counts 60 - 10
            ' = 50 seconds.
            If sw_ProgressBar.Elapsed.Minutes < ((processtime / 60) - 1) Then
                lbl_log_timing.Text = "Remaining Time " & ((processtime / 60) - 1) - sw_ProgressBar.Elapsed.Minutes & " Minutes..."
            Else
                lbl_log_timing.Text = "Remaining Time " & 60 - sw_ProgressBar.Elapsed.Seconds & " Seconds..."
            End If
        Else
            ' Once processtime has passed, the bar is set to setProgressValue plus progressValue,
            ' capped at 99.
            pb_log_Commit.Value = IIf((setProgressValue + progressValue < 100), setProgressValue + progressValue, 99)
        End If

    End Sub

End Class
