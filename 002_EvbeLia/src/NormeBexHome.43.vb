' Integrates language packs and drivers into a mounted boot image, creates a restore point, adds
' Ctrl+A selection to the form's list views, scans folders for .msu update packages and reads
' their metadata, and mounts a WIM image while showing timed progress. External tools (7z.exe and
' Dism.EXE) run through the shared procinfo Process field. The UI stays responsive by polling
' WaitForExit(100) or a flag while calling Application.DoEvents. The sw_ProgressBar stopwatch and
' the increment field are shared by every progress loop, so each loop resets and restarts the
' stopwatch before using them. mountImage depends on the bgw_Mount worker to set check_wimgapi,
' and it waits for any earlier run of that worker before starting a new one.
Imports System.ComponentModel
Imports System.Threading
Imports System.IO
Imports System.Text
Imports Microsoft.Win32
Imports System.Management
Imports IWshRuntimeLibrary.WshShell
Imports System.Xml
Imports System.Xml.XPath
Imports System.Security.Cryptography
Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

#Region "Marshalling of Progress Dialog"


    ''' <summary>
    ''' Runs only when integration is checked and at least one language pack or driver is listed.
    ''' Each language-pack item holds an archive path in Text and a language folder name in Tag. The
    ''' pack is extracted to a scratch folder, copied into OSFolder\sources and into the mounted
    ''' boot image, and then lang.ini is rebuilt before drivers are added with DISM.
    ''' </summary>
    Private Sub integrating_bootwim()
        If (lv_LanguagePacks.Items.Count > 0 Or lv_NewDriver.Items.Count > 0) And chk_Integration.Checked = True Then
            lbl_log_processName.Text = rm.GetString("Integrating language pack into boot image.")
            pb_log_Commit.Value = 0
            lbl_Log_Percent.Text = ""
            lbl_log_timing.Text = rm.GetString("Please wait until the current proccess is finished!")
            For Each lvi As ListViewItem In lv_LanguagePacks.Items
                ' The scratch folder is deleted at the end of every iteration, so it is recreated
                ' here for each pack.
                If Not Directory.Exists(temp & "ExtractedDir") Then Directory.CreateDirectory(temp & "ExtractedDir")

                ' Extraction is skipped when the archive file is missing or the item has no Tag.
                If IO.File.Exists(lvi.Text.Trim) And lvi.Tag IsNot Nothing Then
                    procinfo = New Process()
                    With procinfo.StartInfo
                        .FileName = Application.StartupPath & "\7z.exe"
                        ' The x command keeps folder paths and extracts only the "setup" and
                        ' "sources" entries. -aoa overwrites existing files, -y answers every
                        ' prompt, and -o sets the output folder.
                        .Arguments = "x """ & lvi.Text.Trim & """ setup sources -aoa -y -o""" & temp & "ExtractedDir"""
                        .CreateNoWindow = True
                        .UseShellExecute = False
                    End With

                    procinfo.Start()
                    ' WaitForExit(100) returns True once 7z exits, and DoEvents between checks
                    ' keeps the form repainting.
                    Do
                        Application.DoEvents()
                    Loop Until procinfo.WaitForExit(100) = True
                    procinfo.Close()
                End If
                If Not Directory.Exists(OSFolder & "\sources\" & lvi.Tag.ToString.Trim) Then Directory.CreateDirectory(OSFolder & "\sources\" & lvi.Tag.ToString.Trim)
                Robocopy(temp & "ExtractedDir\setup\sources\" & lvi.Tag.ToString.Trim, OSFolder & "\sources\" & lvi.Tag.ToString.Trim, True)
                Robocopy(temp & "ExtractedDir\sources\license\" & lvi.Tag.ToString.Trim, OSFolder & "\sources\license\" & lvi.Tag.ToString.Trim, True)

                Robocopy(temp & "ExtractedDir\setup\sources\" & lvi.Tag.ToString.Trim, temp & "RT_Mount_Boot\sources\" & lvi.Tag.ToString.Trim, True)
                ' The source uses the lower-cased tag and the destination nests it under the tag.
                ' For example, Tag "de-DE" copies ...\license\de-de into
                ' RT_Mount_Boot\sources\de-DE\de-de.
                Robocopy(temp & "ExtractedDir\sources\license\" & lvi.Tag.ToString.Trim.ToLower, temp & "RT_Mount_Boot\sources\" & lvi.Tag.ToString.Trim & "\" & lvi.Tag.ToString.ToLower, True)
                ' If the managed delete throws, a hidden cmd rmdir /Q /S is used instead so the
                ' next pack starts from an empty folder.
                Try
                    Directory.Delete(temp & "ExtractedDir", True)
                Catch ex As Exception
                    Shell("cmd /c rmdir """ & temp & "ExtractedDir"" /Q /S", vbHide)
                End Try
            Next
            'Language Integration 
            Try
                ' lang.ini is rewritten from scratch. For example, with default en-US and a combo
                ' holding en-US and fr-FR, it contains "en-US = 3", "fr-FR = 2" and a fallback
                ' "en-US = en-US". Any failure in this block is ignored.
                Dim file As String = OSFolder & "\sources\lang.ini"
                If IO.File.Exists(file) Then IO.File.Delete(OSFolder & "\sources\lang.ini")
                Dim fs As New FileStream(OSFolder & "\sources\lang.ini", FileMode.OpenOrCreate, FileAccess.Write)
                Dim wr As New StreamWriter(fs)
                wr.WriteLine("[Available UI Languages]")
                wr.WriteLine(m_Image_defult & " = 3")
                If cbo_Regional_UILanguage.Items.Count > 0 Then
                    For Each lang As String In cbo_Regional_UILanguage.Items
                        ' The comparison ignores case and surrounding spaces, so the default
                        ' language is never written a second time with value 2.
                        If Not lang.ToLower.Trim = m_Image_defult.ToLower.Trim Then wr.WriteLine(lang.Trim & " = 2")
                    Next
                End If
                wr.WriteLine("")
                wr.WriteLine("[Fallback Languages]")
                wr.WriteLine(m_Image_defult & " = en-US")
                wr.Close()
                fs.Close()
                ' The same file overwrites lang.ini inside the mounted boot image.
                IO.File.Copy(OSFolder & "\sources\lang.ini", temp & "RT_Mount_Boot\sources\lang.ini", True)
            Catch ex As Exception

            End Try
            Try
                If lv_NewDriver.Items.Count > 0 Then
                    lbl_log_info.Visible = True
                    procinfo = New Process()
                    ' DISM is taken from the Tools folder under the user's roaming
                    ' ApplicationData.
                    procinfo.StartInfo.FileName = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Tools\Dism.EXE"

                    With procinfo.StartInfo
                        .CreateNoWindow = True
                        .RedirectStandardOutput = False
                        .UseShellExecute = False
                        .RedirectStandardOutput = False
                    End With
                    Dim x As Integer = 1
                    For Each lvi As ListViewItem In lv_NewDriver.Items
                        ' Cyan items are skipped, while the total in the counter still includes
                        ' them. For example, with three items of which one is cyan, the label
                        ' shows "1 of 3" and "2 of 3".
                        If lvi.BackColor <> Color.Cyan Then
                            lbl_log_info.Text = "Drivers: (" & x.ToString & " of " & lv_NewDriver.Items.Count.ToString & ")"
                            x += 1
                            ' There is one DISM call per driver against the mounted boot folder,
                            ' using the item's first subitem as the driver path.
                            procinfo.StartInfo.Arguments = "/Image:" & """" & temp & "RT_Mount_Boot" & """" & " /Add-Driver /Driver:" & """" & lvi.SubItems(0).Text & """"
                            procinfo.Start()
                            sw_ProgressBar.Reset()
                            sw_ProgressBar.Start()
                            ' This must run after Start, because process_priority acts on the
                            ' process that procinfo now holds.
                            process_priority()
                            Do
                                Application.DoEvents()
                                increment = sw_ProgressBar.Elapsed.TotalSeconds
                                ' The label text alternates depending on whether increment is a
                                ' multiple of 4, giving a simple activity animation.
                                If increment Mod 4 = 0 Then
                                    lbl_log_processName.Text = rm.GetString("Integrating Drivers into boot image .")
                                Else
                                    lbl_log_processName.Text = rm.GetString("Integrating Drivers into boot image ....")
                                End If

                                If sw_ProgressBar.Elapsed.TotalMinutes < 1 Then
                                    ' The estimate assumes each driver takes one minute: percent =
                                    ' Ceiling(seconds / 60 * 100), capped at 99. For example, 30 s
                                    ' gives 50, and 59.8 s computes 100 but shows 99. After one
                                    ' minute the bar is pinned at 100 and the wait message
                                    ' appears.
                                    pb_log_Commit.Value = IIf((Math.Ceiling(((increment) / 60) * 100) < 100), Math.Ceiling(((increment) / 60) * 100), 99)
                                    lbl_log_timing.Text = ""
                                    lbl_Log_Percent.Text = ""
                                Else
                                    pb_log_Commit.Value = 100
                                    lbl_log_timing.Text = rm.GetString("Please wait until the current proccess is finished!")
                                End If
                            Loop Until procinfo.WaitForExit(100) = True
                            lbl_log_timing.Text = ""
                            completeProgress(pb_log_Commit, lbl_Log_Percent)
                            procinfo.Close()
                        End If
                    Next
                    lbl_log_info.Visible = False
                End If
            Catch ex As Exception
                ' Any failure in the driver stage is reported once and ends the remaining drivers.
                ' Finally stops the stopwatch on both paths.
                MessageBox.Show(ex.Message, ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                sw_ProgressBar.Stop()
            End Try

            lbl_log_info.Text = ""
        End If
    End Sub
#End Region

    Private Sub Systemrestorepoint()
        If chk_home_SytemRestore.Checked = True Then
            ' WMI's SystemRestore class is late-bound through GetObject. In CreateRestorePoint, 12
            ' is the MODIFY_SETTINGS restore point type and 100 is the BEGIN_SYSTEM_CHANGE event
            ' type.
            Dim objRestore = GetObject("winmgmts:{impersonationLevel=impersonate}!root/default:SystemRestore")
            objRestore.CreateRestorePoint("RT Seven Lite", 12, 100)
        End If
    End Sub

    ''' <summary>
    ''' Raises the process in procinfo to High priority if it is still running. Errors are ignored,
    ''' for example when the process exits between the check and the assignment.
    ''' </summary>
    Private Sub process_priority()
        Try
            If procinfo.HasExited = False Then
                procinfo.PriorityClass = ProcessPriorityClass.High
            End If
        Catch ex As Exception

        End Try
    End Sub

#Region "Refresh And Mass Export"

    Private Sub btn_refresh_Click(sender As Object, e As EventArgs) Handles btn_refresh.Click
        btn_refresh.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowOnly
        ' The settings combo handler is re-run with Nothing for sender and e, so that handler must
        ' not depend on either argument.
        Me.cbo_task_Settings_SelectedIndexChanged(Nothing, Nothing)
    End Sub


#End Region

#Region "Select All"

    ''' <summary>
    ''' On Ctrl+A, every index is added to SelectedIndices. The KeyDown handlers below only forward
    ''' their own list view here.
    ''' </summary>
    Private Sub Select_ALL(lb As ListView, e As System.Windows.Forms.KeyEventArgs)
        If e.Control Then
            If e.KeyValue = Keys.A Then
                For i As Integer = 0 To lb.Items.Count - 1 Step +1
                    lb.SelectedIndices.Add(i)
                Next
            End If
        End If
    End Sub

    Private Sub lv_NewUpdates_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles lv_NewUpdates.KeyDown
        Me.Select_ALL(lv_NewUpdates, e)
    End Sub

    Private Sub lv_OldDriver_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles lv_OldDriver.KeyDown
        Me.Select_ALL(lv_OldDriver, e)
    End Sub

    Private Sub lv_NewDriver_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles lv_NewDriver.KeyDown
        Me.Select_ALL(lv_NewDriver, e)
    End Sub

    Private Sub lv_LanguagePacks_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles lv_LanguagePacks.KeyDown
        Me.Select_ALL(lv_LanguagePacks, e)
    End Sub

    Private Sub lv_Languagepacks_Old_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles lv_Languagepacks_Old.KeyDown
        Me.Select_ALL(lv_Languagepacks_Old, e)
    End Sub

    Private Sub lv_Application_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles lv_Application.KeyDown
        Me.Select_ALL(lv_Application, e)
    End Sub

    Private Sub lv_Application_old_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles lv_Application_old.KeyDown
        Me.Select_ALL(lv_Application_old, e)
    End Sub

    Private Sub lv_ScreenSaver_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles lv_ScreenSaver.KeyDown
        Me.Select_ALL(lv_ScreenSaver, e)
    End Sub

    Private Sub lv_themes_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles lv_themes.KeyDown
        Me.Select_ALL(lv_themes, e)
    End Sub

    Private Sub lv_WallPaper_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles lv_WallPaper.KeyDown
        Me.Select_ALL(lv_WallPaper, e)
    End Sub

    Private Sub lv_Gadgets_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles lv_Gadgets.KeyDown
        Me.Select_ALL(lv_Gadgets, e)
    End Sub

    Private Sub lv_Customization_Documents_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles lv_Customization_Documents.KeyDown
        Me.Select_ALL(lv_Customization_Documents, e)
    End Sub

    Private Sub lv_Customization_SampleMus_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles lv_Customization_SampleMus.KeyDown
        Me.Select_ALL(lv_Customization_SampleMus, e)
    End Sub


#End Region

#Region "XML"
    Private Sub btn_export_Click(sender As Object, e As EventArgs) Handles btn_export.Click
        ' MakeXML runs before the XML form opens, so the dialog shows freshly built content.
        MakeXML()
        My.Forms.XML.ShowDialog()
    End Sub
#End Region

#Region "Mass Package"
    ''' <summary>
    ''' The folder list is cleared and rebuilt on each click. The chosen folder is listed if it
    ''' directly holds .msu files, then subfolders are added recursively. Only the .msu files
    ''' directly inside each folder the user selects in the dialog are read.
    ''' </summary>
    Private Sub btn_mul_updates_Click(sender As Object, e As EventArgs) Handles btn_mul_updates.Click
        Me.FolderBrowserDialog1.SelectedPath = ""
        MultipleUpdates.lb_MultipleUpdates.Items.Clear()
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

            If Directory.GetFiles(FolderBrowserDialog1.SelectedPath, "*.msu").Length > 0 Then MultipleUpdates.lb_MultipleUpdates.Items.Add(FolderBrowserDialog1.SelectedPath)
            FindUpdates(FolderBrowserDialog1.SelectedPath)

            If MultipleUpdates.ShowDialog = Windows.Forms.DialogResult.OK Then

                For Each filename As String In MultipleUpdates.lb_MultipleUpdates.SelectedItems
                    For Each updates As String In Directory.GetFiles(filename, "*.msu")
                        getUpdateDetails(updates)
                    Next
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Depth-first walk that lists only folders directly containing .msu files. An exception in one
    ''' subfolder, such as access denied, skips that subfolder and its descendants without stopping
    ''' the walk.
    ''' </summary>
    Private Sub FindUpdates(ByVal str_temp As String)
        For Each file_details As String In Directory.GetDirectories(str_temp, "*.*")
            Try
                If Directory.GetFiles(file_details, "*.msu").Length > 0 Then MultipleUpdates.lb_MultipleUpdates.Items.Add(file_details)
                If Directory.GetDirectories(file_details, "*.*").Length > 0 Then FindUpdates(file_details)
            Catch ex As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Extracts the .txt files from an .msu into temp with 7z and learns their names from the
    ''' redirected output. It reads four keys from those files, deletes them, and adds one row to
    ''' lv_NewUpdates unless the KB number already appears there.
    ''' </summary>
    Private Sub getUpdateDetails(ByVal filename As String)
        Dim value As String

        Dim x As Integer

        Dim Default_DirectoryAccess As Boolean = False

        procinfo = New Process()

        'Get File Details
        procinfo.StartInfo.FileName = Application.StartupPath & "\7z.exe"
        With procinfo.StartInfo
            .Arguments = "x """ & filename & """ *.txt -aoa -y -o""" & temp & """"
            .CreateNoWindow = True
            .RedirectStandardOutput = True
            .RedirectStandardError = True
            .UseShellExecute = False
        End With
        procinfo.Start()
        process_priority()
        Dim sOut As StreamReader = procinfo.StandardOutput
        value = ""
        ' There are 11 slots (indexes 0 to 10) for the paths of extracted text files. Unused slots
        ' stay Nothing and fail File.Exists below.
        Dim str_names(10) As String
        x = 0
        Dim txtfiles() As String
        Do
            value = sOut.ReadLine
            If Not value Is Nothing Then
                If value.ToUpper.Contains(".TXT") Then
                    ' The last space-separated token of a 7z output line mentioning .TXT is taken
                    ' as the extracted file name. It is kept only if that file actually exists in
                    ' temp.
                    txtfiles = value.Split(" "c)
                    If File.Exists(temp & txtfiles(txtfiles.Length - 1)) Then
                        str_names(x) = temp & txtfiles(txtfiles.Length - 1)
                        x += 1
                    End If
                End If
            End If
        Loop Until value Is Nothing
        sOut.Close()
        procinfo.Close()


        Dim str_values(4) As String
        For Each str As String In str_names
            If File.Exists(str) Then
                sOut = New StreamReader(str)
                value = ""
                Dim v As Integer = 0
                Do
                    value = sOut.ReadLine
                    If Not value Is Nothing Then
                        If value.ToUpper.Contains("APPLICABILITYINFO=") Then
                            ' The value starts two characters after "=" and drops the last
                            ' character, which suits lines like Key="value". For example, KB
                            ' Article Number="123" has "=" at position 18 and length 23, so Mid(…,
                            ' 20, 3) returns 123.
                            str_values(0) = Mid(value.ToString, InStr(value, "=") + 2, value.Length - InStr(value, "=") - 2)
                            v += 1
                        ElseIf value.ToUpper.Contains("KB ARTICLE NUMBER=") Then
                            str_values(1) = Mid(value.ToString, InStr(value, "=") + 2, value.Length - InStr(value, "=") - 2)
                            v = v + 1
                        ElseIf value.ToUpper.Contains("PACKAGE TYPE=") Then
                            str_values(2) = Mid(value.ToString, InStr(value, "=") + 2, value.Length - InStr(value, "=") - 2)
                            v += 1
                        ElseIf value.ToUpper.Contains("PROCESSOR ARCHITECTURE=") Then
                            str_values(3) = Mid(value.ToString, InStr(value, "=") + 2, value.Length - InStr(value, "=") - 2)
                            v += 1
                        Else
                            ' v counts the keys found. Once all four are found, the first line
                            ' matching none of them stops reading that file early.
                            If v = 4 Then Exit Do
                        End If
                    End If
                Loop Until value Is Nothing
                If Not sOut Is Nothing Then sOut.Close()

                ' Each extracted text file is deleted after parsing, so temp does not collect
                ' them.
                File.Delete(str)
            End If
        Next
        Dim lvitem As ListViewItem = New ListViewItem(filename)
        ' Any key that was not found shows as "Un-known" in its column.
        lvitem.SubItems.Add(IIf(str_values(0) Is Nothing, "Un-known", str_values(0)))
        lvitem.SubItems.Add(IIf(str_values(1) Is Nothing, "Un-known", str_values(1)))
        lvitem.SubItems.Add(IIf(str_values(2) Is Nothing, "Un-known", str_values(2)))
        lvitem.SubItems.Add(IIf(str_values(3) Is Nothing, "Un-known", str_values(3)))
        lvitem.SubItems.Add(IIf(str_values(4) Is Nothing, "Un-known", str_values(4)))
        ' The first row is always added, and so is a row with no KB number. Otherwise
        ' FindItemWithText does a prefix match over items and subitems, and the row is added only
        ' when no existing entry begins with that KB text.
        If lv_NewUpdates.Items.Count = 0 Then
            If str_values(3) Is Nothing Then str_values(3) = ""
            ' And binds tighter than Or. The row is therefore marked RosyBrown for an x86 package
            ' on a 64-bit image, an AMD64 package on a 32-bit image, or an empty architecture.
            If str_values(3).ToUpper.Contains("X86") And image_is_64 = True Or str_values(3).ToUpper.Contains("AMD64") And image_is_64 = False Or str_values(3).Trim = "" Then
                lvitem.BackColor = Color.RosyBrown
            End If
            If Default_DirectoryAccess Then lvitem.BackColor = Color.Yellow
            lv_NewUpdates.Items.Add(lvitem)
        Else
            If str_values(1) Is Nothing Then
                If str_values(3) Is Nothing Then str_values(3) = ""
                If str_values(3).ToUpper.Contains("X86") And image_is_64 = True Or str_values(3).ToUpper.Contains("AMD64") And image_is_64 = False Or str_values(3).Trim = "" Then
                    lvitem.BackColor = Color.RosyBrown
                End If
                If Default_DirectoryAccess Then lvitem.BackColor = Color.Yellow
                lv_NewUpdates.Items.Add(lvitem)

            ElseIf lv_NewUpdates.FindItemWithText(str_values(1), True, 0) Is Nothing Then
                If str_values(3) Is Nothing Then str_values(3) = ""
                If str_values(3).ToUpper.Contains("X86") And image_is_64 = True Or str_values(3).ToUpper.Contains("AMD64") And image_is_64 = False Or str_values(3).Trim = "" Then
                    lvitem.BackColor = Color.RosyBrown
                End If
                If Default_DirectoryAccess Then lvitem.BackColor = Color.Yellow
                lv_NewUpdates.Items.Add(lvitem)

            End If
        End If
        If Not sOut Is Nothing Then sOut.Close()
    End Sub
#End Region


#Region "Common"
    ''' <summary>
    ''' Waits for any earlier bgw_Mount run to finish before starting a new one. It then polls until
    ''' the worker assigns check_wimgapi, showing estimated progress meanwhile.
    ''' </summary>
    Private Sub mountImage(ByVal TempPath As String, ByVal wimfile As String, ByVal index As Integer)
        Do
            Application.DoEvents()
            Thread.Sleep(500)
        Loop Until bgw_Mount.IsBusy = False
        ' This is cleared before the worker starts so the loop below waits for this run's result,
        ' not a leftover one.
        check_wimgapi = Nothing
        ' The worker receives an Object array: True, the mount folder, the WIM path, the image
        ' index and the system temp path.
        bgw_Mount.RunWorkerAsync(New Object() {True, TempPath, wimfile, index, Path.GetTempPath})
        increment = 1
        setProgressValue = 0
        pb_Home.Value = 0
        sw_ProgressBar.Reset()
        sw_ProgressBar.Start()
        Do
            Application.DoEvents()
            increment = sw_ProgressBar.Elapsed.TotalSeconds
            If increment Mod 4 = 0 Then
                lbl_Home_Mounting.Text = rm.GetString("Loading image .")
            Else
                lbl_Home_Mounting.Text = rm.GetString("Loading image .....")
            End If
            If sw_ProgressBar.Elapsed.Minutes < 4 Then
                lbl_Home_Mounting.Visible = True
                ' The estimate assumes four minutes (240 s). For example, 120 s gives 50%, and the
                ' value is capped at 99 until the estimate runs out.
                pb_Home.Value = CInt(IIf((CInt(Math.Ceiling(((increment) / (240)) * 100)) < 100), CInt(Math.Ceiling(((increment) / (240)) * 100)), 99))
                lbl_Home_percentage.Text = pb_Home.Value.ToString & "%"
                If sw_ProgressBar.Elapsed.Minutes < 3 Then
                    ' Uses the Minutes component of Elapsed. One minute elapsed shows "3 Minutes".
                    ' During the fourth minute it counts down seconds instead, so 3:20 elapsed
                    ' shows "40 Seconds".
                    lbl_Home_RemaningTime.Text = "Remaining Time " & (4 - sw_ProgressBar.Elapsed.Minutes).ToString & " Minutes..."
                Else
                    lbl_Home_RemaningTime.Text = "Remaining Time " & (60 - sw_ProgressBar.Elapsed.Seconds).ToString & " Seconds..."
                End If
            Else
                pb_Home.Value = 100
                lbl_Home_percentage.Text = pb_Home.Value.ToString & "%"
                lbl_Home_RemaningTime.Text = rm.GetString("Please wait until the current proccess is finished!")
            End If
        Loop Until check_wimgapi IsNot Nothing
        ' If the worker reports False, the method falls back to Mount_Dism for the same folder,
        ' file and index.
        If check_wimgapi = False Then Mount_Dism(TempPath, wimfile, index, False, True)
        lbl_Home_RemaningTime.Text = ""
        completeProgress(pb_Home, lbl_Home_percentage)
        sw_ProgressBar.Stop()
        ' If check_wimgapi is still False after the fallback, an error is shown and End terminates
        ' the whole application.
        If check_wimgapi = False Then
            MessageBox.Show(rm.GetString("NormeBex can't able to mount the selected WIM image").Replace(""" + vbNewLine + """, vbNewLine), ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End If
    End Sub


#End Region


End Class
