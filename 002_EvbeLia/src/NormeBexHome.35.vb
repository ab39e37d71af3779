' Builds ISO images from a folder with oscdimg, mirrors folders with robocopy, erases rewritable
' discs and burns an image through IMAPI2. The entry in cbo_iso_Browse decides which controls are
' enabled and which fixed key btn_iso_Option.Tag holds. The external-tool paths start a process
' and poll it every 100 ms while pumping messages with Application.DoEvents. They drive the
' progress bar from elapsed time, not from real progress. The IMAPI2 paths check the media first,
' then hand the long work to background workers. They use the shared field daemon_process as a
' Nothing/True/False signal: Write_CD_DVD sets it to Nothing and waits, EraseRW sets False when it
' stops early or fails, and Write_CD_DVD sets True when it aborts.
Imports Microsoft.Win32
Imports System.IO
Imports System.Text
Imports System.Resources
Imports System.ComponentModel
Imports System.Management
Imports System.Runtime.InteropServices

Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

#Region "Get Folder Size"
    ''' <summary>
    ''' Adds up the byte lengths of every file in DirPath and, by recursion, in every subfolder
    ''' below it. For example, files of 100 and 200 bytes plus a subfolder holding 50 bytes give
    ''' 350.
    ''' </summary>
    Public Function GetFolderSize(ByVal DirPath As String, Optional ByVal IncludeSubFolders As Boolean = True) As Long
        Dim ReturnSize As Long
        ' The DirectoryInfo is built before the Try, so a null or malformed path throws to the
        ' caller instead of being caught.
        Dim dirinfo As New System.IO.DirectoryInfo(DirPath)
        Try
            ' Adding the file sizes from the current directory...
            For Each oFileInfo As System.IO.FileInfo In dirinfo.GetFiles
                ReturnSize += oFileInfo.Length
            Next
            ' If IncludeSubFolders Then use recursion to include the size of subfolders and their subfolder's subfolders etc etc
            If IncludeSubFolders Then
                For Each oSubFolder As System.IO.DirectoryInfo In dirinfo.GetDirectories
                    ReturnSize += GetFolderSize(oSubFolder.FullName, True)
                Next
            End If
        Catch Excpt As Exception
            cbo_iso_Browse.Enabled = True
            btn_iso_Option.Enabled = True
        End Try
        Return ReturnSize
    End Function
#End Region
#Region "Create ISO"
    ''' <summary>
    ''' Runs oscdimg to turn folder src into image file des and blocks until it exits. Messages are
    ''' pumped meanwhile, so the form stays live and the cancel button can act.
    ''' </summary>
    Private Sub createISO(ByVal src As String, ByVal des As String, ByVal labelname As String, ByVal isbootable As Boolean)
        Try
            pb_iso_burn.Visible = True
            lbl_ISO_Percentage.Visible = True
            lbl_ISO_Timing.Visible = True
            procinfo = New System.Diagnostics.Process
            increment = 1
            ' The last piece after splitting on backslashes is the file name, e.g.
            ' "D:\out\win.iso" gives "win.iso" for the status label.
            Dim SubStrings As String() = des.Split("\"c)
            With procinfo.StartInfo
                ' The tool is expected in a Tools folder under the roaming application-data
                ' folder.
                .FileName = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Tools\oscdimg.EXE"
                If isbootable Then
                    ' A bootable image takes its boot sector from src\boot\etfsboot.com. Every
                    ' path is wrapped in double quotes so that spaces survive, and the label is
                    ' joined straight onto -l.
                    .Arguments = "-u2 -b""" & src & "\boot\etfsboot.com"" """ & src & """ """ & des & """ -l" & labelname & " -o -m"
                Else
                    .Arguments = "-u2 """ & src & """ """ & des & """ -l" & labelname & " -o -m"
                End If
                .CreateNoWindow = True
                .RedirectStandardOutput = False
                .RedirectStandardError = False
                ' UseShellExecute must be False for CreateNoWindow to take effect.
                .UseShellExecute = False
            End With
            procinfo.Start()
            process_priority()
            sw_ProgressBar.Reset()
            sw_ProgressBar.Start()
            Do
                Application.DoEvents()
                increment = sw_ProgressBar.Elapsed.TotalSeconds
                ' The status text changes according to whether the elapsed seconds value is a
                ' multiple of 4.
                If increment Mod 4 = 0 Then
                    If isbootable Then
                        lbl_ISO_des.Text = "Creating ISO ."
                    Else
                        lbl_ISO_des.Text = "Creating  " & SubStrings(SubStrings.Length - 1) & " ....."
                    End If
                Else
                    If isbootable Then
                        lbl_ISO_des.Text = "Creating ISO ...."
                    Else
                        lbl_ISO_des.Text = "Creating  " & SubStrings(SubStrings.Length - 1) & " ....."
                    End If
                End If
                If sw_ProgressBar.Elapsed.Minutes < 3 Then
                    lbl_ISO_des.Visible = True
                    ' Progress assumes the job takes three minutes (180 s) and is capped at 99
                    ' until then. For example, 90 s gives Ceiling(90/180*100) = 50%.
                    pb_iso_burn.Value = IIf(CInt(Math.Ceiling(increment / (60 * 3) * 100)) < 100, CInt(Math.Ceiling(increment / (60 * 3) * 100)), 99)
                    lbl_ISO_Percentage.Text = pb_iso_burn.Value.ToString & "%"
                    If sw_ProgressBar.Elapsed.Minutes < 2 Then
                        ' In the first two minutes the display counts whole minutes: at 1:30 it
                        ' shows "2 Minutes". During the third minute it counts down seconds, so at
                        ' 2:45 it shows 15.
                        lbl_ISO_Timing.Text = "Remaining Time " & (3 - sw_ProgressBar.Elapsed.Minutes).ToString & " Minutes..."
                    Else
                        lbl_ISO_Timing.Text = "Remaining Time " & (60 - sw_ProgressBar.Elapsed.Seconds).ToString & " Seconds..."
                    End If
                Else
                    ' Once the three-minute estimate is used up, the bar is pinned at 100 and a
                    ' wait message is shown until the tool really exits.
                    lbl_ISO_Timing.Text = rm.GetString("Please wait until the current proccess is finished!")
                    pb_iso_burn.Value = 100
                    lbl_ISO_Percentage.Text = pb_iso_burn.Value.ToString & "%"
                End If
            Loop While Not procinfo.WaitForExit(100)
            Me.sw_ProgressBar.Stop()
            ' A nonzero exit code is turned into an exception, so a failed run takes the same path
            ' as any other error: a message box, then the controls are re-enabled.
            If procinfo.ExitCode <> 0 Then
                Throw New Exception("oscdimg exited with code " & procinfo.ExitCode.ToString)
            End If
            Me.lbl_ISO_des.Text = rm.GetString("Completed .")
            Me.lbl_ISO_Timing.Text = ""
            Me.completeProgress(pb_iso_burn, lbl_ISO_Percentage)
            lbl_ISO_Percentage.Visible = False
            lbl_ISO_Timing.Visible = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            cbo_iso_Browse.Enabled = True
            btn_iso_Option.Enabled = True
        End Try
    End Sub
    ''' <summary>
    ''' Refills the USB list with every ready removable drive. The placeholder entry is kept at
    ''' index 0.
    ''' </summary>
    Private Sub read_USB_INFO()
        cbo_ISO_USB.Items.Clear()
        cbo_ISO_USB.Items.Add("----select a device----")
        For Each d As DriveInfo In IO.DriveInfo.GetDrives()
            If d.DriveType = DriveType.Removable Then
                ' Drives with no media are skipped; reading VolumeLabel on a drive that is not
                ' ready would throw.
                If d.IsReady Then
                    ' Free space is shown in MB, e.g. 8,589,934,592 bytes / 1,048,576 = 8192 MB.
                    cbo_ISO_USB.Items.Add(d.ToString & d.VolumeLabel.ToString & " [Free Space:" & CInt(d.TotalFreeSpace / (1024 * 1024)).ToString & " MB]")
                End If
            End If
        Next
        ' Only the placeholder is left, so no ready removable drive was found.
        If cbo_ISO_USB.Items.Count = 1 Then
            MessageBox.Show(rm.GetString("USB Drive Not Found"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        cbo_ISO_USB.SelectedIndex = 0
    End Sub
#End Region

    Private Sub btn_iso_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If MessageBox.Show(rm.GetString("Are you want to stop the Process"), Me.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Kills every running process named oscdimg, whether or not this form started it.
                ' createISO's polling loop then sees the exit on its next WaitForExit.
                For Each p As System.Diagnostics.Process In System.Diagnostics.Process.GetProcessesByName("oscdimg")
                    p.Kill()
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            cbo_iso_Browse.Enabled = True
            btn_iso_Option.Enabled = True
        End Try
    End Sub

    Private Sub cbo_iso_Browse_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_iso_Browse.SelectedIndexChanged
        btn_iso_Option.Enabled = True
        chk_ISO_Split.Checked = False
#Region "Change Option Type"
        ' Items are matched on their fixed English text, so the combo must hold exactly these
        ' strings.
        If cbo_iso_Browse.SelectedItem.ToString = "Direct Burn" Then
            getMediaInfo()
            cbo_ISO_USB.Enabled = False
            btn_ISO_Select_Image.Enabled = False
            lbl_ISO_image.Enabled = False
            chk_ISO_Eject.Enabled = True
            chk_ISO_Quick.Checked = False
            chk_ISO_Quick.Enabled = False
            ' Tag keeps the fixed key while Text gets the localized label from rm.
            btn_iso_Option.Tag = "Direct Burn"
            btn_iso_Option.Text = rm.GetString("Direct Burn")
            txt_iso_VolumeName.Enabled = True
            cbo_ISO_Device.Enabled = True
            cbo_ISO_Speed.Enabled = True

        ElseIf cbo_iso_Browse.SelectedItem.ToString = "Burn Image" Then
            getMediaInfo()
            cbo_ISO_USB.Enabled = False
            btn_ISO_Select_Image.Enabled = True
            lbl_ISO_image.Enabled = True
            chk_ISO_Eject.Enabled = True
            chk_ISO_Quick.Enabled = False
            chk_ISO_Quick.Checked = False
            btn_iso_Option.Tag = "Burn"
            btn_iso_Option.Text = rm.GetString("Burn")
            txt_iso_VolumeName.Enabled = True
            cbo_ISO_Device.Enabled = True
            cbo_ISO_Speed.Enabled = True
        ElseIf cbo_iso_Browse.SelectedItem.ToString = "Create Image" Then
            ' Creating an image needs no disc, so getMediaInfo is not called and the device and
            ' speed lists stay disabled.
            lbl_ISO_image.Text = String.Format("Source: {0}", OSFolder)
            chk_ISO_Eject.Enabled = False
            cbo_ISO_USB.Enabled = False
            chk_ISO_Quick.Checked = False
            chk_ISO_Quick.Enabled = False
            btn_ISO_Select_Image.Enabled = False
            lbl_ISO_image.Enabled = False
            btn_iso_Option.Tag = "Make ISO"
            btn_iso_Option.Text = rm.GetString("Make ISO")
            txt_iso_VolumeName.Enabled = True
            cbo_ISO_Device.Enabled = False
            cbo_ISO_Speed.Enabled = False
        ElseIf cbo_iso_Browse.SelectedItem.ToString = "Erase RW" Then
            getMediaInfo()
            cbo_ISO_USB.Enabled = False
            ' Erase defaults to a quick erase, which the user may turn off.
            chk_ISO_Quick.Checked = True
            chk_ISO_Quick.Enabled = True
            btn_iso_Option.Tag = "Erase"
            btn_iso_Option.Text = rm.GetString("Erase")
            btn_ISO_Select_Image.Enabled = False
            lbl_ISO_image.Enabled = False
            txt_iso_VolumeName.Enabled = False
            cbo_ISO_Device.Enabled = True
            cbo_ISO_Speed.Enabled = True
            chk_ISO_Quick.Enabled = True
        ElseIf cbo_iso_Browse.SelectedItem.ToString = "USB Bootable" Then
            ' The USB list is read again each time this mode is chosen, so drives plugged in later
            ' show up.
            read_USB_INFO()
            chk_ISO_Eject.Enabled = False
            cbo_ISO_USB.Enabled = True
            chk_ISO_Quick.Checked = False
            chk_ISO_Quick.Enabled = False
            btn_iso_Option.Tag = "USB Bootable"
            btn_iso_Option.Text = rm.GetString("USB Bootable")
            txt_iso_VolumeName.Enabled = False
            cbo_ISO_Device.Enabled = False
            cbo_ISO_Speed.Enabled = False
            btn_ISO_Select_Image.Enabled = False
            lbl_ISO_image.Enabled = False
        Else
            ' Any other selection, such as a placeholder, disables the action button.
            btn_iso_Option.Enabled = False
        End If
#End Region
    End Sub

    ''' <summary>
    ''' Checks that the selected drive holds non-blank rewritable media, then starts the erase on
    ''' bgw_Imapi2_Erase. On every early exit or failure it sets daemon_process to False. It leaves
    ''' the field unchanged when the erase is handed to the worker.
    ''' </summary>
    Private Sub EraseRW()
        Try
            pb_iso_burn.Visible = True
            lbl_ISO_Percentage.Visible = False
            disc_Erase = New IMAPI2.Interop.MsftDiscFormat2Erase
            ' If the selected item is not a ComboRecorderWrapper, the cast throws and the Catch
            ' path runs.
            disc_Erase.Recorder = CType(cbo_ISO_Device.SelectedItem, ComboRecorderWrapper).recorder
            ' Only the CD-RW, DVD-RW, DVD+RW and DVD+RW dual-layer media types are accepted.
            If disc_Erase.CurrentPhysicalMediaType = IMAPI2.Interop.IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_CDRW Or _
                disc_Erase.CurrentPhysicalMediaType = IMAPI2.Interop.IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_DVDDASHRW Or _
              disc_Erase.CurrentPhysicalMediaType = IMAPI2.Interop.IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_DVDPLUSRW Or _
             disc_Erase.CurrentPhysicalMediaType = IMAPI2.Interop.IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_DVDPLUSRW_DUALLAYER Then

                If disc_Erase.MediaHeuristicallyBlank Then
                    MessageBox.Show(rm.GetString("Media is already empty"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    daemon_process = False
                    Exit Sub
                Else
                    disc_Recorder = New IMAPI2.Interop.MsftDiscRecorder2
                    disc_Recorder = CType(cbo_ISO_Device.SelectedItem, ComboRecorderWrapper).recorder
                    ' The worker receives one Object array in this order: recorder, quick flag,
                    ' eject flag.
                    bgw_Imapi2_Erase.RunWorkerAsync(New Object() {disc_Recorder, chk_ISO_Quick.Checked, chk_ISO_Eject.Checked})
                End If
            Else
                MessageBox.Show(rm.GetString("Please Insert read/write disk"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                daemon_process = False
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            cbo_iso_Browse.Enabled = True
            btn_iso_Option.Enabled = True
            daemon_process = False
            Exit Sub
        Finally
            ' Finally also runs on every Exit Sub above, releasing the erase format object even
            ' after the worker has been started.
            If System.Runtime.InteropServices.Marshal.IsComObject(disc_Erase) Then System.Runtime.InteropServices.Marshal.FinalReleaseComObject(disc_Erase)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors src into des with robocopy's /MIR. It uses the same polling and time-based progress
    ''' as createISO, but with a five-minute estimate.
    ''' </summary>
    Private Sub Robocopy(ByVal src As String, ByVal des As String, ByVal isusb As Boolean)
        procinfo = New Diagnostics.Process
        pb_iso_burn.Visible = True
        lbl_ISO_Percentage.Visible = True
        lbl_ISO_Timing.Visible = True
        increment = 1
        With procinfo.StartInfo
            .FileName = "robocopy.exe"
            If isusb Then
                .Arguments = """" & src & """ """ & des & """ /MIR"
            Else
                ' For a disc copy the file Sources\install.wim under src is excluded from the
                ' mirror.
                .Arguments = """" & src & """ """ & des & """ /MIR /XF """ & src & "\Sources\install.wim"""
            End If
            .CreateNoWindow = True
            .RedirectStandardOutput = False
            .RedirectStandardError = False
            .UseShellExecute = False
        End With
        sw_ProgressBar.Reset()
        sw_ProgressBar.Start()
        procinfo.Start()
        process_priority()
        Do
            Application.DoEvents()
            increment = sw_ProgressBar.Elapsed.TotalSeconds
            If increment Mod 4 = 0 Then
                lbl_ISO_des.Text = rm.GetString("Copying files .")
            Else
                lbl_ISO_des.Text = rm.GetString("Copying files ....")
            End If
            If sw_ProgressBar.Elapsed.Minutes < 5 Then
                lbl_ISO_des.Visible = True
                ' Five minutes is 300 s, so 150 s gives Ceiling(150/300*100) = 50%, capped at 99
                ' until the fifth minute ends.
                pb_iso_burn.Value = IIf(CInt(Math.Ceiling(increment / (60 * 5) * 100)) < 100, CInt(Math.Ceiling(increment / (60 * 5) * 100)), 99)
                lbl_ISO_Percentage.Text = pb_iso_burn.Value.ToString & "%"
                If sw_ProgressBar.Elapsed.Minutes < 4 Then
                    ' The minute countdown runs for the first four minutes; during the fifth it
                    ' counts down seconds.
                    lbl_ISO_Timing.Text = "Remaining Time " & (4 - sw_ProgressBar.Elapsed.Minutes).ToString & " Minutes..."
                Else
                    lbl_ISO_Timing.Text = "Remaining Time " & (60 - sw_ProgressBar.Elapsed.Seconds).ToString & " Seconds..."
                End If
            Else
                pb_iso_burn.Value = 100
                lbl_ISO_Percentage.Text = pb_iso_burn.Value.ToString & "%"
                lbl_ISO_Timing.Text = rm.GetString("Please wait until the current proccess is finished!")
            End If
        Loop While Not procinfo.WaitForExit(100)
        Me.sw_ProgressBar.Stop()
        Me.lbl_ISO_des.Text = rm.GetString("Completed .")
        Me.lbl_ISO_Timing.Text = ""
        Me.completeProgress(pb_iso_burn, lbl_ISO_Percentage)
        ' Unlike createISO, the status label and bar are reset afterwards, leaving the form ready
        ' for the next step.
        lbl_ISO_des.Text = ""
        pb_iso_burn.Value = 0
        lbl_ISO_Percentage.Visible = False
        lbl_ISO_Timing.Visible = False
    End Sub

    ''' <summary>
    ''' Checks the selected drive and its media, offers to erase non-blank rewritable discs, checks
    ''' free space and then starts bgw_Imapi_Write. Every path that stops without starting the write
    ''' sets daemon_process to True.
    ''' </summary>
    Private Sub Write_CD_DVD()
        Try
            ' Nothing marks the outcome as undecided; the wait loops below spin until EraseRW or
            ' its worker sets a value.
            daemon_process = Nothing
            pb_iso_burn.Visible = True
            disc_Recorder = New IMAPI2.Interop.MsftDiscRecorder2
            disc_formatdata = New IMAPI2.Interop.MsftDiscFormat2Data
            disc_Recorder = CType(cbo_ISO_Device.SelectedItem, ComboRecorderWrapper).recorder
            If disc_formatdata.IsCurrentMediaSupported(disc_Recorder) Then
                If disc_formatdata.IsRecorderSupported(disc_Recorder) Then
                    disc_formatdata.Recorder = disc_Recorder
                    ' Non-blank media must either be erased (rewritable) or swapped for an empty
                    ' disc.
                    If Not disc_formatdata.MediaHeuristicallyBlank Then
                        If disc_formatdata.CurrentPhysicalMediaType = IMAPI2.Interop.IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_CDRW Or _
               disc_formatdata.CurrentPhysicalMediaType = IMAPI2.Interop.IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_DVDDASHRW Or _
             disc_formatdata.CurrentPhysicalMediaType = IMAPI2.Interop.IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_DVDPLUSRW Or _
             disc_formatdata.CurrentPhysicalMediaType = IMAPI2.Interop.IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_DVDPLUSRW_DUALLAYER Then
                            If MessageBox.Show(rm.GetString("Do you want format this disk?"), Me.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
                                chk_ISO_Quick.Checked = True
                                EraseRW()
                                ' Waits on the UI thread until the erase path sets daemon_process,
                                ' then falls through to the capacity check unless the erase failed.
                                Do
                                    Application.DoEvents()
                                Loop While daemon_process Is Nothing
                                ' After the erase the media is checked again; if it is still not
                                ' blank the burn is abandoned.
                                If Not disc_formatdata.MediaHeuristicallyBlank Then
                                    daemon_process = True
                                    Exit Sub
                                End If
                            Else
                                MessageBox.Show(rm.GetString("You should format this RW disk before making it as bootable"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                                daemon_process = True
                                Exit Sub
                            End If
                        Else
                            MessageBox.Show(rm.GetString("Please insert an empty disk.."), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            daemon_process = True
                            Exit Sub
                        End If
                    End If
                    Dim isoFileSize As Long
                    ' IMAPI2 reports space in sectors of 2048 bytes, e.g. 2,295,104 free sectors ×
                    ' 2048 = 4,700,372,992 bytes available for the image.
                    isoFileSize = disc_formatdata.FreeSectorsOnMedia * 2048L
                    Dim imageFile As IO.FileInfo = New IO.FileInfo(iso_filename)
                    If (imageFile.Length > isoFileSize) Then
                        MessageBox.Show(rm.GetString("Insufficient space on disk"), Me.ProductName, MessageBoxButtons.OK)
                        daemon_process = True
                        Exit Sub
                    Else
                        ' The write speed is looked up in imapi_speed at the same index as the
                        ' speed combo's selection.
                        bgw_Imapi_Write.RunWorkerAsync(New Object() {disc_Recorder, imapi_speed(cbo_ISO_Speed.SelectedIndex)})
                    End If
                Else
                    ' A recorder that IMAPI2 rejects ends the attempt quietly, with no message.
                    daemon_process = True
                End If
            Else
                ' An empty profile list is taken to mean no disc is in the drive.
                If CType(cbo_ISO_Device.SelectedItem, ComboRecorderWrapper).recorder.CurrentProfiles.Length > 0 Then
                    disc_formatdata.Recorder = CType(cbo_ISO_Device.SelectedItem, ComboRecorderWrapper).recorder
                    ' The media type name loses its prefix for display, e.g.
                    ' IMAPI_MEDIA_TYPE_DVDPLUSRW becomes DVDPLUSRW.
                    txt_ISO_Media.Text = (disc_formatdata.CurrentPhysicalMediaType.ToString.Replace("IMAPI_MEDIA_TYPE_", ""))
                    If disc_formatdata.CurrentPhysicalMediaType = IMAPI2.Interop.IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_CDRW Or _
           disc_formatdata.CurrentPhysicalMediaType = IMAPI2.Interop.IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_DVDDASHRW Or _
         disc_formatdata.CurrentPhysicalMediaType = IMAPI2.Interop.IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_DVDPLUSRW Or _
         disc_formatdata.CurrentPhysicalMediaType = IMAPI2.Interop.IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_DVDPLUSRW_DUALLAYER Then
                        If MessageBox.Show(rm.GetString("Do you want format this disk?"), Me.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
                            chk_ISO_Quick.Checked = True
                            EraseRW()
                            Do
                                Application.DoEvents()
                            Loop While daemon_process Is Nothing
                            ' After the erase finishes, the whole method runs again from the top,
                            ' so the now-erased media goes through every check again.
                            Write_CD_DVD()
                        Else
                            MessageBox.Show(rm.GetString("You should format this RW disk before making it as bootable"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            daemon_process = True
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show(rm.GetString("Please insert an empty disk.."), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        daemon_process = True
                        ' Media that is neither supported nor rewritable is ejected so the user
                        ' can insert another disc.
                        CType(cbo_ISO_Device.SelectedItem, ComboRecorderWrapper).DiscRecorder.EjectMedia()
                    End If
                Else
                    txt_ISO_Media.Text = "UNKNOWN MEDIA"
                    daemon_process = True
                    If MessageBox.Show(rm.GetString("No disk in the drive"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information) = Windows.Forms.DialogResult.OK Then
                        CType(cbo_ISO_Device.SelectedItem, ComboRecorderWrapper).DiscRecorder.EjectMedia()
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            cbo_iso_Browse.Enabled = True
            btn_iso_Option.Enabled = True
            ' Any pending write worker is asked to cancel, and daemon_process is set to True so no
            ' wait loop is left spinning.
            bgw_Imapi_Write.CancelAsync()
            daemon_process = True
        Finally
            ' Each call, including the re-entrant one, releases disc_formatdata in its own
            ' Finally.
            If System.Runtime.InteropServices.Marshal.IsComObject(disc_formatdata) Then System.Runtime.InteropServices.Marshal.FinalReleaseComObject(disc_formatdata)
        End Try
    End Sub
End Class
