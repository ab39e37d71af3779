' Applies the user's service, feature, package and driver choices to a Windows image mounted at
' MountDir. It does this by writing registry values under HKLM\NormeBex and HKLM\NormeBex1 and by
' running DISM.EXE from the Tools folder in the roaming ApplicationData path. Each DISM run starts
' with a hidden window and is polled every 100 ms with Application.DoEvents, so the form keeps
' repainting while the shared sw_ProgressBar stopwatch drives pb_log_Commit and the log labels.
' The form fields procinfo, registrykey1, increment and sw_ProgressBar are reused by every method,
' so these routines expect to run one at a time. EnableFeatures and DisableFeatures pick changed
' tree nodes by comparing Checked with the Boolean kept in Tag, and pass any extra feature names
' DISM prints to Optional_Featues, which calls itself to process them.
Imports System.IO
Imports Microsoft.Win32
Imports System.Management
Imports Microsoft.VisualBasic.FileIO
Imports System.Resources
Imports System.Security.Principal
Imports System.Security.Permissions

Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes a new Start value only for services whose chosen text in subitem 1 differs from the
    ''' starting text kept in that subitem's Tag. The same value goes to both controlset001 and
    ''' controlset002 under HKLM\NormeBex1, so the two control sets agree.
    ''' </summary>
    Private Sub Change_reg_services()
        For Each lvi As ListViewItem In lv_Services.Items
            Try
                ' The comparison uses trimmed strings, so a difference in surrounding spaces alone
                ' does not count as a change.
                Dim logic As Boolean = (Not lvi.SubItems(1).Tag.ToString.Trim = lvi.SubItems(1).Text.Trim)
                If logic Then
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex1\controlset001\services\" + lvi.Name.Trim)
                    ' getRegSerValue turns the shown text into the value to store. Its result
                    ' passes through ToString and is written with DWord kind, so the string must
                    ' convert to a 32-bit integer; otherwise SetValue throws and the Catch skips
                    ' this row.
                    registrykey1.SetValue("Start", getRegSerValue(lvi.SubItems(1).Text.Trim).ToString, RegistryValueKind.DWord)
                    registrykey1.Close()
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex1\controlset002\services\" + lvi.Name.Trim)
                    registrykey1.SetValue("Start", getRegSerValue(lvi.SubItems(1).Text.Trim).ToString, RegistryValueKind.DWord)
                    registrykey1.Close()
                    ' The bar assumes a 300 s run: at 150 s elapsed, Ceiling(150/300*100) = 50.
                    ' From 298 s on the raw value reaches 100 and is held at 99, so only
                    ' completion shows 100.
                    pb_log_Commit.Value = IIf((Math.Ceiling(sw_ProgressBar.Elapsed.TotalSeconds / 300 * 100) < 100), Math.Ceiling(sw_ProgressBar.Elapsed.TotalSeconds / 300 * 100), 99)
                    lbl_Log_Percent.Text = pb_log_Commit.Value.ToString + "%"
                    ' Minutes and Seconds are components of Elapsed, not totals. At 2 min 30 s the
                    ' label reads 3 minutes; from minute 4 on it counts down the seconds
                    ' component, which restarts each minute.
                    If sw_ProgressBar.Elapsed.Minutes < 4 Then
                        lbl_log_timing.Text = "Remaining Time " + (5 - sw_ProgressBar.Elapsed.Minutes).ToString + " Minutes..."
                    Else
                        lbl_log_timing.Text = "Remaining Time " + (60 - sw_ProgressBar.Elapsed.Seconds).ToString + " Seconds..."
                    End If
                End If
            Catch ex As Exception
            Finally
                ' The Finally closes the shared key field even when SetValue failed, so a failed
                ' row does not leave its key handle open.
                If (Not IsNothing(registrykey1)) Then
                    registrykey1.Close()
                End If
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Keeps the cleanup script in the mounted image, its Run entry and the three Policies\System
    ''' values in step with the "internet explorer" node's check state. Nothing happens when the
    ''' tree has no such node.
    ''' </summary>
    Private Sub E_D_F_IE()
        Dim node() As TreeNode = tv_Features.Nodes.Find("internet explorer", True)
        If node.Length > 0 Then
            ' Runs when IE is checked now and the script is already in the image. It undoes an
            ' earlier removal: it deletes the script, writes EnableLUA 1,
            ' ConsentPromptBehaviorAdmin 5 and ConsentPromptBehaviorUser 3, and drops the
            ' IECleanup Run entry.
            If (Filex.Exists(temp + "RT_Mount\Windows\Setup\scripts\7Litecmd.exe") And node(0).Checked = True) Then
                Try
                    File.Delete(temp + "RT_Mount\Windows\Setup\scripts\7Litecmd.exe")
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Microsoft\Windows\Currentversion\Policies\System")
                    registrykey1.SetValue("EnableLUA", 1, RegistryValueKind.DWord)
                    registrykey1.SetValue("ConsentPromptBehaviorAdmin", 5, RegistryValueKind.DWord)
                    registrykey1.SetValue("ConsentPromptBehaviorUser", 3, RegistryValueKind.DWord)
                    registrykey1.Close()
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Microsoft\Windows\Currentversion\run")
                    ' GetValue returns Nothing for a missing name, so DeleteValue runs only when
                    ' the entry exists; that overload throws on a missing name, which would skip
                    ' the rest of the Try.
                    If Not (IsNothing(registrykey1.GetValue("IECleanup"))) Then
                        registrykey1.DeleteValue("IECleanup")
                    End If
                    registrykey1.Close()
                    ' On a 64-bit image the entry is also removed from the 32-bit view of the Run
                    ' key under Wow6432node.
                    If image_is_64 Then
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Wow6432node\Microsoft\Windows\Currentversion\run")
                        If Not (IsNothing(registrykey1.GetValue("IECleanup"))) Then
                            registrykey1.DeleteValue("IECleanup")
                        End If
                        registrykey1.Close()
                    End If
                Catch ex As Exception
                End Try

            End If
            ' Runs when the node was switched off from its starting state, or when it is gray
            ' whatever its check state. A node that is both checked and gray passes both blocks,
            ' so the script deleted above is copied back in.
            If (node(0).Checked <> CBool(node(0).Tag) And Not node(0).Checked) Or node(0).ForeColor = Color.Gray Then
                Try
                    ' Nothing changes unless 7Litecmd.exe sits in the application folder, so the
                    ' Run entry is written only together with the file it points to.
                    If (Filex.Exists(Application.StartupPath + "\7Litecmd.exe")) Then

                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Microsoft\Windows\Currentversion\Policies\System")
                        registrykey1.SetValue("EnableLUA", 0, RegistryValueKind.DWord)
                        registrykey1.SetValue("ConsentPromptBehaviorAdmin", 0, RegistryValueKind.DWord)
                        registrykey1.SetValue("ConsentPromptBehaviorUser", 0, RegistryValueKind.DWord)
                        registrykey1.Close()

                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Microsoft\Windows\Currentversion\run")
                        ' The Run path names the same Windows\Setup\scripts file that the copy
                        ' below places under the mount folder.
                        registrykey1.SetValue("IECleanup", "C:\Windows\Setup\scripts\7Litecmd.exe", RegistryValueKind.String)
                        registrykey1.Close()

                        If image_is_64 Then
                            registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Wow6432node\Microsoft\Windows\Currentversion\run")
                            registrykey1.SetValue("IECleanup", "C:\Windows\Setup\scripts\7Litecmd.exe", RegistryValueKind.String)
                            registrykey1.Close()
                        End If

                        Filex.Exists(temp + "RT_Mount\Windows\Setup\scripts\7Litecmd.exe")
                        Directory.CreateDirectory(temp + "RT_Mount\Windows\Setup\scripts")
                        ' CreateDirectory does nothing if the folder exists; the True argument
                        ' lets the copy overwrite an existing script.
                        File.Copy(Application.StartupPath + "\7Litecmd.exe", temp + "RT_Mount\Windows\Setup\scripts\7Litecmd.exe", True)
                    End If
                Catch ex As Exception
                Finally
                    If (Not IsNothing(registrykey1)) Then
                        registrykey1.Close()
                    End If
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs one DISM enable per ht_Features key whose node is checked now, was unchecked by its
    ''' Tag, and is not gray. Keys without a matching node are skipped; Find searches all tree
    ''' levels and only the first match is used.
    ''' </summary>
    Private Sub EnableFeatures()
        sw_ProgressBar.Reset()
        sw_ProgressBar.Start()
        pb_log_Commit.Value = 0

        For Each feat As DictionaryEntry In ht_Features
            Dim node() As TreeNode = tv_Features.Nodes.Find(feat.Key, True)
            If node.Length > 0 Then
                If ((node(0).Checked <> CBool(node(0).Tag)) And node(0).Checked) And Not (node(0).ForeColor = Color.Gray) Then
                    procinfo = New Process()
                    procinfo.StartInfo.FileName = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\Tools\DISM.EXE"
                    With procinfo.StartInfo
                        ' The "internet explorer" node name is not passed to DISM as given; it
                        ' becomes the x86 or amd64 feature name depending on image_is_64. Other
                        ' node names are passed quoted as they stand.
                        If node(0).Name.ToLower.Trim = "internet explorer" Then
                            If (Not image_is_64) Then
                                .Arguments = "/Image:" + """" + MountDir + """" + " /Enable-Feature /FeatureName:Internet-Explorer-Optional-x86"
                            Else
                                .Arguments = "/Image:" + """" + MountDir + """" + " /Enable-Feature /FeatureName:Internet-Explorer-Optional-amd64"
                            End If
                        Else
                            .Arguments = "/Image:" + """" + MountDir + """" + " /Enable-Feature /FeatureName:" + """" + node(0).Name.Trim + """"
                        End If
                        .CreateNoWindow = True
                        .UseShellExecute = False
                        ' Standard output is redirected so it can be parsed after exit.
                        ' ReadToEndAsync drains it during the wait, so the child process never
                        ' stalls on a full pipe.
                        .RedirectStandardOutput = True
                    End With
                    procinfo.Start()
                    process_priority()
                    Dim outputTask As System.Threading.Tasks.Task(Of String) = procinfo.StandardOutput.ReadToEndAsync()
                    ' Polling WaitForExit(100) with DoEvents lets the UI thread keep handling
                    ' messages; each pass refreshes the dots, bar and timing text.
                    Do
                        Application.DoEvents()
                        increment = sw_ProgressBar.Elapsed.TotalSeconds
                        ' The label shows one dot only when increment is a multiple of 4, and four
                        ' dots otherwise.
                        If increment Mod 4 = 0 Then
                            lbl_log_processName.Text = rm.GetString("Applying settings .")
                        Else
                            lbl_log_processName.Text = rm.GetString("Applying settings ....")
                        End If
                        If sw_ProgressBar.Elapsed.Minutes < 7 Then
                            lbl_log_processName.Visible = True
                            ' The bar assumes a 420 s (seven minute) run: at 210 s,
                            ' Ceiling(210/420*100) = 50. It holds at 99 until minute 7, then shows
                            ' 100 with a wait message while DISM keeps running.
                            pb_log_Commit.Value = IIf((CInt(Math.Ceiling(increment / 420 * 100)) < 100), CInt(Math.Ceiling(increment / 420 * 100)), 99)
                            lbl_Log_Percent.Text = pb_log_Commit.Value.ToString + "%"
                            If sw_ProgressBar.Elapsed.Minutes < 6 Then
                                ' During minutes 0 to 5 the label shows 7 minus the minutes
                                ' component; during minute 6 it counts down the seconds component.
                                lbl_log_timing.Text = "Remaining Time " + (7 - sw_ProgressBar.Elapsed.Minutes).ToString + " Minutes..."
                            Else
                                lbl_log_timing.Text = "Remaining Time " + (60 - sw_ProgressBar.Elapsed.Seconds).ToString + " Seconds..."
                            End If
                        Else
                            pb_log_Commit.Value = 100
                            lbl_Log_Percent.Text = pb_log_Commit.Value.ToString + "%"
                            lbl_log_timing.Text = rm.GetString("Please wait until the current proccess is finished!")
                        End If
                    Loop While Not procinfo.WaitForExit(100)

                    ' The output is split on CR only, so each piece after the first begins with
                    ' the LF. The Trim calls below strip it from the names.
                    Dim line() As String = outputTask.Result.Split(New [Char]() {ControlChars.Cr})
                    ' Output line index 12 is read as a comma-separated list of feature names.
                    ' With 12 or fewer lines, nothing more is done for this feature.
                    If line.Length > 12 Then
                        Dim F_List As New ArrayList(line(12).Split(","))
                        ' Walking backwards lets RemoveAt drop names that match no tree node
                        ' without shifting entries not yet visited.
                        For Mylist As Integer = F_List.Count - 1 To 0 Step -1
                            If (tv_Features.Nodes.Find(F_List(Mylist).ToString().Trim(), True)).Length < 1 Then F_List.RemoveAt(Mylist)
                        Next
                        If F_List.Count > 0 Then
                            If Not (F_List.Count = 1 And F_List(0).ToString.Trim() = "") Then
                                ' The current feature is appended last, so Optional_Featues runs
                                ' the listed features first and then retries this one. The
                                ' argument prefix ends with an opening quote that Optional_Featues
                                ' closes after each name.
                                F_List.Add(node(0).Name.Trim)
                                Optional_Featues("/Image:" + """" + MountDir + """" + " /Enable-Feature /FeatureName:" + """", F_List)
                            End If
                        End If
                    End If
                    procinfo.Close()
                End If
            End If
        Next
        lbl_log_timing.Text = ""
        completeProgress(pb_log_Commit, lbl_Log_Percent)
        lbl_Log_Percent.Text = ""
        sw_ProgressBar.Stop()
    End Sub

    Private Sub DisableFeatures()
        ' When dot_net is set, NetFx3 is unchecked first. If its Tag says it started checked, the
        ' mismatch test below then selects it for disabling; if it started unchecked, it is
        ' disabled only when gray.
        If dot_net Then
            If tv_Features.Nodes.Find("NetFx3", True).Length > 0 Then
                tv_Features.Nodes.Find("NetFx3", True)(0).Checked = False
            End If
        End If
        sw_ProgressBar.Reset()
        sw_ProgressBar.Start()
        pb_log_Commit.Value = 0

        For Each feat As DictionaryEntry In ht_Features
            Dim node() As TreeNode = tv_Features.Nodes.Find(feat.Key, True)
            If node.Length > 0 Then
                ' Unlike EnableFeatures, a gray node is chosen whether it is checked or not, so
                ' gray features are always disabled here and never enabled there.
                If ((node(0).Checked <> CBool(node(0).Tag)) And Not node(0).Checked) Or (node(0).ForeColor = Color.Gray) Then
                    procinfo = New Process()
                    procinfo.StartInfo.FileName = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\Tools\DISM.EXE"
                    With procinfo.StartInfo
                        If node(0).Name.ToLower.Trim = "internet explorer" Then
                            If (Not image_is_64) Then
                                .Arguments = "/Image:" + """" + MountDir + """" + " /Disable-Feature /FeatureName:Internet-Explorer-Optional-x86"
                            Else
                                .Arguments = "/Image:" + """" + MountDir + """" + " /Disable-Feature /FeatureName:Internet-Explorer-Optional-amd64"
                            End If
                        Else
                            .Arguments = "/Image:" + """" + MountDir + """" + " /Disable-Feature /FeatureName:" + """" + node(0).Name.Trim + """"
                        End If
                        .CreateNoWindow = True
                        .UseShellExecute = False
                        .RedirectStandardOutput = True
                    End With
                    procinfo.Start()
                    process_priority()
                    Dim outputTask As System.Threading.Tasks.Task(Of String) = procinfo.StandardOutput.ReadToEndAsync()
                    Do
                        Application.DoEvents()
                        increment = sw_ProgressBar.Elapsed.TotalSeconds
                        If increment Mod 4 = 0 Then
                            lbl_log_processName.Text = rm.GetString("Disabling features .")
                        Else
                            lbl_log_processName.Text = rm.GetString("Disabling features ....")
                        End If
                        If sw_ProgressBar.Elapsed.Minutes < 7 Then
                            lbl_log_processName.Visible = True
                            pb_log_Commit.Value = IIf((CInt(Math.Ceiling(increment / 420 * 100)) < 100), CInt(Math.Ceiling(increment / 420 * 100)), 99)
                            lbl_Log_Percent.Text = pb_log_Commit.Value.ToString + "%"
                            If sw_ProgressBar.Elapsed.Minutes < 6 Then
                                lbl_log_timing.Text = "Remaining Time " + (7 - sw_ProgressBar.Elapsed.Minutes).ToString + " Minutes..."
                            Else
                                lbl_log_timing.Text = "Remaining Time " + (60 - sw_ProgressBar.Elapsed.Seconds).ToString + " Seconds..."
                            End If
                        Else
                            pb_log_Commit.Value = 100
                            lbl_Log_Percent.Text = pb_log_Commit.Value.ToString + "%"
                            lbl_log_timing.Text = rm.GetString("Please wait until the current proccess is finished!")
                        End If
                    Loop While Not procinfo.WaitForExit(100)
                    Dim line() As String = outputTask.Result.Split(New [Char]() {ControlChars.Cr})

                    If line.Length > 12 Then
                        Dim F_List As New ArrayList(line(12).Split(","))
                        For Mylist As Integer = F_List.Count - 1 To 0 Step -1
                            If (tv_Features.Nodes.Find(F_List(Mylist).ToString().Trim(), True)).Length < 1 Then F_List.RemoveAt(Mylist)
                        Next
                        If F_List.Count > 0 Then
                            If Not (F_List.Count = 1 And F_List(0).ToString.Trim() = "") Then
                                F_List.Add(node(0).Name.Trim)
                                ' The prefix contains /Disable-Feature, which is the text
                                ' Optional_Featues checks to choose its label wording.
                                Optional_Featues("/Image:" + """" + MountDir + """" + " /Disable-Feature /FeatureName:" + """", F_List)
                            End If
                        End If
                    End If
                    procinfo.Close()
                End If
            End If
        Next
        lbl_log_timing.Text = ""
        completeProgress(pb_log_Commit, lbl_Log_Percent)
        lbl_Log_Percent.Text = ""
        setProgressValue = 10
        sw_ProgressBar.Stop()
        increment = 0
    End Sub

    Private Sub Optional_Featues(ByVal arg As String, ByVal F_List As ArrayList)
        For l As Integer = 0 To F_List.Count - 1
            If tv_Features.Nodes.Find(F_List(l).ToString().Trim(), True).Length > 0 Then
                procinfo = New Process()
                procinfo.StartInfo.FileName = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\Tools\DISM.EXE"
                With procinfo.StartInfo
                    ' For an arg ending in /FeatureName:" and the name X, the arguments end with
                    ' /FeatureName:"X" /English; the /English switch requests English output from
                    ' DISM.
                    .Arguments = arg + F_List(l).ToString().Trim() + """" + " /English"
                    .CreateNoWindow = True
                    .UseShellExecute = False
                    .RedirectStandardOutput = True
                End With
                procinfo.Start()
                Dim outputTask As System.Threading.Tasks.Task(Of String) = procinfo.StandardOutput.ReadToEndAsync()
                Do
                    Application.DoEvents()
                    increment = sw_ProgressBar.Elapsed.TotalSeconds
                    If increment Mod 4 = 0 Then
                        ' The presence of /Disable-Feature in arg decides between the disabling
                        ' and applying wording.
                        lbl_log_processName.Text = IIf(arg.Contains("/Disable-Feature"), rm.GetString("Disabling features ."), rm.GetString("Applying settings ."))
                    Else
                        lbl_log_processName.Text = IIf(arg.Contains("/Disable-Feature"), rm.GetString("Disabling features ...."), rm.GetString("Applying settings ...."))
                    End If
                Loop While Not procinfo.WaitForExit(100)
                Dim line() As String = outputTask.Result.Split(New Char() {ControlChars.Cr})

                If line.Length > 12 Then
                    Dim NewList As New ArrayList(line(12).Split(","))
                    For Mylist As Integer = NewList.Count - 1 To 0 Step -1
                        If (tv_Features.Nodes.Find(NewList(Mylist).ToString().Trim(), True)).Length < 1 Then NewList.RemoveAt(Mylist)
                    Next
                    If NewList.Count > 0 Then
                        If Not (NewList.Count = 1 And NewList(0).ToString.Trim() = "") Then
                            ' The name just run goes last in the nested list, so it is run again
                            ' after the features its output named.
                            NewList.Add(F_List(l))
                            Optional_Featues(arg, NewList)
                        End If
                    End If
                End If
                procinfo.Close()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Adds each row of listv to the image, one DISM run per row. When i is 1 it uses /Add-Package;
    ''' otherwise it uses /Add-Driver, with the path taken from the first column. subit picks the
    ''' column shown as the item name, and estimate is the expected minutes per item for the bar. An
    ''' empty list runs nothing, though lbl_log_info is still cleared.
    ''' </summary>
    Private Sub Integration_processExecution(ByVal listv As ListView, ByVal i As Integer, _
                                             ByVal NameofProcess As String, ByVal estimate As Integer, _
                                             ByVal subit As Integer)
        Try
            If listv.Items.Count > 0 Then
                procinfo = New Process()
                ' One Process object is reused for every row; only Arguments change before each
                ' Start.
                procinfo.StartInfo.FileName = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\Tools\Dism.EXE"
                With procinfo.StartInfo
                    .CreateNoWindow = True
                    ' Output is not redirected here, so nothing has to be drained while waiting.
                    .RedirectStandardOutput = False
                    .UseShellExecute = False
                    .RedirectStandardOutput = False
                End With
                Dim n As Integer = 1
                For Each lvi As ListViewItem In listv.Items
                    ' The prefix comes from NameofProcess: "Language Pack:" gives Languages,
                    ' "Update:" gives Updates, anything else gives Drivers. The third of five rows
                    ' shows "(3 of 5)".
                    lbl_log_info.Text = IIf(NameofProcess.Contains("Language Pack:"), "Languages: ", IIf(NameofProcess.Contains("Update:"), "Updates: ", "Drivers: ")) + "(" + n.ToString + " of " + listv.Items.Count.ToString + ")"
                    n = n + 1
                    If i = 1 Then 'Packages
                        procinfo.StartInfo.Arguments = "/Image:" + """" + MountDir + """" + " " + _
                                 "/Add-Package" + " /PackagePath:" + """" + lvi.SubItems(0).Text + """"
                    Else 'Drivers
                        ' Driver rows colored Peru are skipped by jumping to the label at the end
                        ' of the loop body. n has already been incremented, so the count still
                        ' includes them.
                        If lvi.BackColor <> Color.Peru Then
                            procinfo.StartInfo.Arguments = "/Image:" + """" + MountDir + """" + " " + _
                                 "/Add-Driver" + " /Driver:" + """" + lvi.SubItems(0).Text + """"
                        Else
                            GoTo killprocess
                        End If
                    End If
                    procinfo.Start()
                    ' The stopwatch restarts for every row, so estimate applies to each item, not
                    ' to the whole list.
                    sw_ProgressBar.Reset()
                    sw_ProgressBar.Start()
                    process_priority()
                    Do
                        Application.DoEvents()
                        increment = sw_ProgressBar.Elapsed.TotalSeconds
                        If increment Mod 4 = 0 Then
                            ' A name reading "un-known" in any case, after trimming, is left out
                            ' of the label.
                            lbl_log_processName.Text = NameofProcess + IIf(lvi.SubItems(subit).Text.Trim.ToLower = "un-known", "", (lvi.SubItems(subit).Text)) + " ."
                        Else
                            lbl_log_processName.Text = NameofProcess + IIf(lvi.SubItems(subit).Text.Trim.ToLower = "un-known", "", (lvi.SubItems(subit).Text)) + " ...."
                        End If
                        If sw_ProgressBar.Elapsed.TotalMinutes < estimate Then
                            ' With estimate 2 and 60 s elapsed, Ceiling(60/120*100) = 50, held at
                            ' 99 until the estimate passes. With estimate 0 the test is never
                            ' true, so the bar shows 100 and the wait message at once.
                            pb_log_Commit.Value = IIf(Math.Ceiling(CType(increment / (estimate * 60) * 100, Double)) < 100, Math.Ceiling(CType(increment / (estimate * 60) * 100, Double)), 99)
                            lbl_log_timing.Text = ""
                            lbl_Log_Percent.Text = ""
                        Else
                            pb_log_Commit.Value = 100
                            lbl_log_timing.Text = rm.GetString("Please wait until the current proccess is finished!")
                        End If
                    Loop While Not procinfo.WaitForExit(100)
                    lbl_log_timing.Text = ""
                    completeProgress(pb_log_Commit, lbl_Log_Percent)
                    procinfo.Close()
killprocess:
                Next
            End If
        Catch ex As Exception
            ' Any exception, such as DISM.EXE missing at Start, shows a message box and ends the
            ' loop, skipping the rows not yet processed; the Finally stops the stopwatch either
            ' way.
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            sw_ProgressBar.Stop()
        End Try
        lbl_log_info.Text = ""
    End Sub

End Class
