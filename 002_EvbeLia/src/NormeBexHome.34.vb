' Handles the single action button on the ISO page, choosing one of six jobs from the text in the
' button's Tag: build a bootable ISO, build one and burn it, burn an existing image, erase
' rewritable media, split the install image across several ISOs, or make a USB drive bootable.
' Each job checks its inputs and disables controls so the handler cannot be re-entered while
' Application.DoEvents pumps messages. It then starts an external tool through Process and polls
' WaitForExit every 100 ms, driving a progress bar that is based only on elapsed time and assumes
' about three minutes. Burning and erasing are handed to Write_CD_DVD and EraseRW, and their
' completion is read back through the shared daemon_process field. The shared fields procinfo,
' iso_filename, increment, sw_ProgressBar and msg carry state between steps, and msg holds a
' resource key that is shown once at the end.
#Region "Using directives"
Imports System.ComponentModel
Imports System.IO

#End Region

Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    Private Sub btn_iso_Browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_iso_Option.Click
        ' Clearing msg first means a success text left over from an earlier run is never shown for
        ' this one; only paths that reach their end set it again.
        msg = ""
        ' These controls are turned off before any work because every long wait below calls
        ' Application.DoEvents, which would otherwise let a second click start the handler again
        ' while a tool is still running.
        chk_ISO_Split.Enabled = False
        cbo_iso_Browse.Enabled = False
        chk_ISO_oc.Enabled = False
        btn_iso_Option.Enabled = False
        btn_iso_finish.Enabled = False
        ' Tag is compared after Trim, so the button's caption can change while its Tag keeps
        ' choosing the job. If no branch matches, only the shared tail at the end of the method
        ' runs.
        If btn_iso_Option.Tag.Trim = "Make ISO" Then ''Create ISO
            ' oscdimg is handed this file as the boot sector, so the build is refused up front if
            ' it is missing, rather than failing inside the external tool.
            If File.Exists(OSFolder & "\boot\etfsboot.com") = False Then
                MessageBox.Show(rm.GetString("etfsboot.com not present in the OS directory"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                btn_iso_Option.Enabled = True
                btn_iso_finish.Enabled = True
                cbo_iso_Browse.Enabled = True
                chk_ISO_oc.Enabled = True
                Exit Sub
            End If
            ' FileName is cleared so the dialog never offers the name from a previous save, and
            ' RestoreDirectory puts the process working directory back after the dialog closes.
            SaveFileDialog1.Filter = "ISO Image (*.ISO) |*.iso"
            SaveFileDialog1.RestoreDirectory = True
            SaveFileDialog1.FileName = ""
            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                iso_filename = SaveFileDialog1.FileName
                ' The volume name is checked only after a target file has been chosen, so
                ' cancelling the save dialog skips this prompt.
                If txt_iso_VolumeName.Text.Trim = "" Then
                    MessageBox.Show(rm.GetString("Please enter the volume name"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    btn_iso_Option.Enabled = True
                    btn_iso_finish.Enabled = True
                    cbo_iso_Browse.Enabled = True
                    chk_ISO_oc.Enabled = True
                    Exit Sub
                End If
                ' The label is appended right after -l with no quotes in the oscdimg arguments, so
                ' a space would split it into a separate argument; underscores keep it a single
                ' token.
                If txt_iso_VolumeName.Text.Contains(" ") Then txt_iso_VolumeName.Text = Trim(txt_iso_VolumeName.Text.Replace(" ", "_"))    '' change space with " _ "
                txt_iso_VolumeName.Enabled = False
                Try
                    pb_iso_burn.Visible = True
                    lbl_ISO_Percentage.Visible = True
                    lbl_ISO_Timing.Visible = True
                    procinfo = New Process
                    increment = 1
                    With procinfo.StartInfo
                        .FileName = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Tools\oscdimg.EXE"
                        ' Paths are wrapped in doubled quotes so that folders containing spaces
                        ' reach oscdimg as one argument each. -u2 asks for a UDF file system, -b
                        ' names the boot sector file, -l sets the label, -o stores duplicate files
                        ' once and -m lifts the size limit.
                        .Arguments = "-u2 -b""" & OSFolder & "\boot\etfsboot.com"" """ & OSFolder & """ """ & iso_filename & """ -l" & txt_iso_VolumeName.Text & " -o -m"
                        .CreateNoWindow = True
                        .RedirectStandardOutput = False
                        .UseShellExecute = False
                    End With
                    procinfo.Start()
                    process_priority()

                    sw_ProgressBar.Reset()
                    sw_ProgressBar.Start()

                    ' WaitForExit(100) returns False on each 100 ms timeout, so this loop runs
                    ' about ten times a second until oscdimg exits, keeping the window responsive
                    ' without a worker thread.
                    Do
                        Application.DoEvents()
                        ' increment holds the elapsed seconds, rounded. The label switches between
                        ' one and four dots: it shows one dot when the rounded second is a
                        ' multiple of 4 and four dots otherwise.
                        increment = CInt(sw_ProgressBar.Elapsed.TotalSeconds)
                        If increment Mod 4 = 0 Then
                            lbl_ISO_des.Text = rm.GetString("Creating image .")
                        Else
                            lbl_ISO_des.Text = rm.GetString("Creating image ....")
                        End If
                        If sw_ProgressBar.Elapsed.Minutes < 3 Then
                            lbl_ISO_des.Visible = True
                            ' The bar shows elapsed time against an assumed 180 seconds, not real
                            ' progress. At 90 s it shows ceil(50) = 50%, and at 179 s ceil(99.44)
                            ' = 100 is held at 99, so 100% appears only in the branch reached
                            ' after three minutes.
                            pb_iso_burn.Value = IIf(CInt(Math.Ceiling((increment / 180) * 100)) < 100, CInt(Math.Ceiling((increment / 180) * 100)), 99)
                            lbl_ISO_Percentage.Text = pb_iso_burn.Value.ToString & "%"
                            If sw_ProgressBar.Elapsed.Minutes < 2 Then
                                ' During minutes 0 and 1 this shows 3 and then 2 minutes left.
                                ' During minute 2 the next branch counts seconds instead; at 2:15,
                                ' for example, it shows 60 - 15 = 45 seconds.
                                lbl_ISO_Timing.Text = "Remaining Time " & (3 - sw_ProgressBar.Elapsed.Minutes).ToString & " Minutes..."
                            Else
                                lbl_ISO_Timing.Text = "Remaining Time " & (60 - sw_ProgressBar.Elapsed.Seconds).ToString & " Seconds..."
                            End If
                        Else
                            ' After three minutes the bar stays full and the text asks the user to
                            ' wait, because the tool may keep running well past the estimate.
                            pb_iso_burn.Value = 100
                            lbl_ISO_Percentage.Text = pb_iso_burn.Value.ToString & "%"
                            lbl_ISO_Timing.Text = rm.GetString("Please wait until the current proccess is finished!")
                        End If
                    Loop While procinfo.WaitForExit(100) = False
                    ' A non-zero exit code is turned into an exception so that the Catch below
                    ' reports it and msg stays empty, which means no success box is shown.
                    If procinfo.ExitCode <> 0 Then Throw New Exception("oscdimg exited with code " & procinfo.ExitCode.ToString)
                    lbl_ISO_des.Text = rm.GetString("Completed.")
                    msg = "Image is successfully created"
                    lbl_ISO_Timing.Text = ""
                    completeProgress(pb_iso_burn, lbl_ISO_Percentage)
                    ' The bar is set back to 0 after the completion step, so the next job starts
                    ' from an empty bar.
                    pb_iso_burn.Value = 0
                    sw_ProgressBar.Stop()
                    lbl_ISO_Percentage.Text = "100%"
                    lbl_ISO_Percentage.Visible = False
                    lbl_ISO_Timing.Visible = False
                Catch ex As Exception
                    MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cbo_iso_Browse.Enabled = True
                    btn_iso_Option.Enabled = True
                    txt_iso_VolumeName.Enabled = True
                End Try
                txt_iso_VolumeName.Enabled = True
                btn_iso_Option.Enabled = True
                btn_iso_finish.Enabled = True
                cbo_iso_Browse.Enabled = True
                chk_ISO_oc.Enabled = True
            Else
                btn_iso_Option.Enabled = True
                btn_iso_finish.Enabled = True
                cbo_iso_Browse.Enabled = True
                chk_ISO_oc.Enabled = True
            End If
        ElseIf btn_iso_Option.Tag.Trim = "Direct Burn" Then
            If File.Exists(OSFolder & "\boot\etfsboot.com") = False Then
                MessageBox.Show(rm.GetString("etfsboot.com not present in the OS directory"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                btn_iso_Option.Enabled = True
                btn_iso_finish.Enabled = True
                cbo_iso_Browse.Enabled = True
                chk_ISO_oc.Enabled = True
                Exit Sub
            End If
            ' temp is joined to the folder name with no separator, so it must already end with a
            ' path separator. The image is always written to the same temp.iso, replacing whatever
            ' is there from an earlier burn.
            If System.IO.Directory.Exists(temp & "RT_Temp") = False Then System.IO.Directory.CreateDirectory(temp & "RT_Temp")
            iso_filename = temp & "RT_Temp\temp.iso"
            If txt_iso_VolumeName.Text.Trim = "" Then
                MessageBox.Show(rm.GetString("Please enter the volume name"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                btn_iso_Option.Enabled = True
                btn_iso_finish.Enabled = True
                cbo_iso_Browse.Enabled = True
                chk_ISO_oc.Enabled = True
                Exit Sub
            End If
            If txt_iso_VolumeName.Text.Contains(" ") Then txt_iso_VolumeName.Text = Trim(txt_iso_VolumeName.Text.Replace(" ", "_"))    '' change space with " _ "
            ' The device and speed are checked here, before any image is built, so a missing
            ' selection does not waste a full oscdimg run.
            If cbo_ISO_Device.SelectedItem Is Nothing Then
                MessageBox.Show(rm.GetString("Please select a device"), Me.ProductName, MessageBoxButtons.OK)
                btn_iso_Option.Enabled = True
                btn_iso_finish.Enabled = True
                cbo_iso_Browse.Enabled = True
                chk_ISO_oc.Enabled = True
                Exit Sub
            End If
            If cbo_ISO_Speed.SelectedItem Is Nothing Then
                MessageBox.Show(rm.GetString("Please select a writing speed"), Me.ProductName, MessageBoxButtons.OK)
                btn_iso_Option.Enabled = True
                btn_iso_finish.Enabled = True
                cbo_iso_Browse.Enabled = True
                chk_ISO_oc.Enabled = True
                Exit Sub
            End If
            ' This flag is the only link between the build step and the burn step: an exception
            ' while building sets it, and the burn is then skipped.
            Dim imageFailed As Boolean = False
            Try
                txt_iso_VolumeName.Enabled = False
                cbo_ISO_Device.Enabled = False
                cbo_ISO_Speed.Enabled = False
                chk_ISO_Eject.Enabled = False
                pb_iso_burn.Visible = True
                lbl_ISO_Percentage.Visible = True
                lbl_ISO_Timing.Visible = True

                procinfo = New Process
                increment = 1
                With procinfo.StartInfo
                    .FileName = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Tools\oscdimg.EXE"
                    .Arguments = "-u2 -b""" & OSFolder & "\boot\etfsboot.com"" """ & OSFolder & """ """ & iso_filename & """ -l" & txt_iso_VolumeName.Text & " -o -m"
                    .CreateNoWindow = True
                    .RedirectStandardOutput = False
                    .RedirectStandardError = False
                    .UseShellExecute = False
                End With
                procinfo.Start()
                process_priority()

                sw_ProgressBar.Reset()
                sw_ProgressBar.Start()

                Do
                    Application.DoEvents()
                    increment = CInt(sw_ProgressBar.Elapsed.TotalSeconds)
                    If increment Mod 4 = 0 Then
                        lbl_ISO_des.Text = rm.GetString("Creating image .")
                    Else
                        lbl_ISO_des.Text = rm.GetString("Creating image ....")
                    End If
                    If sw_ProgressBar.Elapsed.Minutes < 3 Then
                        lbl_ISO_des.Visible = True
                        ' This uses the same 180-second time estimate as the Make ISO branch; see
                        ' the worked values there.
                        pb_iso_burn.Value = IIf(CInt(Math.Ceiling((increment / 180) * 100)) < 100, CInt(Math.Ceiling((increment / 180) * 100)), 99)
                        lbl_ISO_Percentage.Text = pb_iso_burn.Value.ToString & "%"
                        If sw_ProgressBar.Elapsed.Minutes < 2 Then
                            lbl_ISO_Timing.Text = "Remaining Time " & (3 - sw_ProgressBar.Elapsed.Minutes).ToString & " Minutes..."
                        Else
                            lbl_ISO_Timing.Text = "Remaining Time " & (60 - sw_ProgressBar.Elapsed.Seconds).ToString & " Seconds..."
                        End If
                    Else
                        pb_iso_burn.Value = 100
                        lbl_ISO_Percentage.Text = pb_iso_burn.Value.ToString & "%"
                        lbl_ISO_Timing.Text = rm.GetString("Please wait until the current proccess is finished!")
                    End If
                Loop While procinfo.WaitForExit(100) = False
                If procinfo.ExitCode <> 0 Then Throw New Exception("oscdimg exited with code " & procinfo.ExitCode.ToString)
                lbl_ISO_des.Text = rm.GetString("Completed.")
                lbl_ISO_Timing.Text = ""
                completeProgress(pb_iso_burn, lbl_ISO_Percentage)
                sw_ProgressBar.Stop()
                pb_iso_burn.Value = 0
                lbl_ISO_Percentage.Text = ""
                lbl_ISO_Percentage.Visible = False
                lbl_ISO_Timing.Visible = False
            Catch ex As Exception
                MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                cbo_iso_Browse.Enabled = True
                btn_iso_Option.Enabled = True
                imageFailed = True
            End Try

            ' daemon_process is set to Nothing before Write_CD_DVD is called. The first loop waits
            ' until it holds any value, and the second keeps waiting while that value equals
            ' False, so the burn counts as finished only once it changes to something other than
            ' False.
            If Not imageFailed Then
                daemon_process = Nothing
                Write_CD_DVD()
                Do
                    Application.DoEvents()
                Loop While daemon_process Is Nothing
                Do
                    Application.DoEvents()
                Loop While daemon_process = False
                daemon_process = Nothing
            End If

            ' The device, speed and eject controls are re-enabled whether the build failed or the
            ' burn completed.
            cbo_ISO_Device.Enabled = True
            cbo_ISO_Speed.Enabled = True
            chk_ISO_Eject.Enabled = True
            btn_iso_Option.Enabled = True
            btn_iso_finish.Enabled = True
            cbo_iso_Browse.Enabled = True
            chk_ISO_oc.Enabled = True
            txt_iso_VolumeName.Enabled = True
        ElseIf btn_iso_Option.Tag.Trim = "Burn" Then  ''Burn
            ' This accepts the burn only when iso_filename is not blank and the path displayed in
            ' lbl_ISO_image exists; the next line then makes that displayed path the image to
            ' burn.
            If iso_filename.Trim = "" Or Not File.Exists(lbl_ISO_image.Text.Trim) Then
                MessageBox.Show(rm.GetString("Please select a ISO image"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                btn_iso_Option.Enabled = True
                btn_iso_finish.Enabled = True
                cbo_iso_Browse.Enabled = True
                chk_ISO_oc.Enabled = True
                Exit Sub
            End If
            If File.Exists(lbl_ISO_image.Text.Trim) Then iso_filename = lbl_ISO_image.Text.Trim
            If txt_iso_VolumeName.Text.Trim = "" Then
                MessageBox.Show(rm.GetString("Please enter the volume name"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                btn_iso_Option.Enabled = True
                btn_iso_finish.Enabled = True
                cbo_iso_Browse.Enabled = True
                chk_ISO_oc.Enabled = True
                Exit Sub
            End If
            If txt_iso_VolumeName.Text.Contains(" ") Then txt_iso_VolumeName.Text = Trim(txt_iso_VolumeName.Text.Replace(" ", "_"))    '' change space with " _ "
            If cbo_ISO_Device.SelectedItem Is Nothing Then
                MessageBox.Show(rm.GetString("Please select a device"), Me.ProductName, MessageBoxButtons.OK)
                btn_iso_Option.Enabled = True
                btn_iso_finish.Enabled = True
                cbo_iso_Browse.Enabled = True
                chk_ISO_oc.Enabled = True
                Exit Sub
            End If
            If cbo_ISO_Speed.SelectedItem Is Nothing Then
                MessageBox.Show(rm.GetString("Please select a writing speed"), Me.ProductName, MessageBoxButtons.OK)
                btn_iso_Option.Enabled = True
                btn_iso_finish.Enabled = True
                cbo_iso_Browse.Enabled = True
                chk_ISO_oc.Enabled = True
                Exit Sub
            End If

            ' The image picker and its label are also locked, because a new selection during the
            ' DoEvents wait would change what the burn step reads.
            txt_iso_VolumeName.Enabled = False
            cbo_ISO_Device.Enabled = False
            cbo_ISO_Speed.Enabled = False
            chk_ISO_Eject.Enabled = False
            btn_ISO_Select_Image.Enabled = False
            lbl_ISO_image.Enabled = False
            ' This is the same two-stage wait on daemon_process as in Direct Burn: first for any
            ' value, then for a value other than False.
            daemon_process = Nothing
            Write_CD_DVD()
            Do
                Application.DoEvents()
            Loop While daemon_process Is Nothing
            Do
                Application.DoEvents()
            Loop While daemon_process = False
            daemon_process = Nothing
            cbo_ISO_Device.Enabled = True
            cbo_ISO_Speed.Enabled = True
            chk_ISO_Eject.Enabled = True
            btn_ISO_Select_Image.Enabled = True
            lbl_ISO_image.Enabled = True
            btn_iso_Option.Enabled = True
            btn_iso_finish.Enabled = True
            cbo_iso_Browse.Enabled = True
            chk_ISO_oc.Enabled = True
            txt_iso_VolumeName.Enabled = True
        ElseIf btn_iso_Option.Tag.Trim = "Erase" Then
            ' Erasing needs only a device; the speed, image and volume name are not checked.
            If cbo_ISO_Device.SelectedItem Is Nothing Then
                MessageBox.Show(rm.GetString("Please select a device"), Me.ProductName, MessageBoxButtons.OK)
                btn_iso_Option.Enabled = True
                btn_iso_finish.Enabled = True
                cbo_iso_Browse.Enabled = True
                chk_ISO_oc.Enabled = True
                Exit Sub
            End If
            cbo_ISO_Device.Enabled = False
            cbo_ISO_Speed.Enabled = False
            chk_ISO_Quick.Enabled = False
            chk_ISO_Eject.Enabled = False
            cbo_iso_Browse.Enabled = False
            ' Unlike the burn paths, erasing waits only until EraseRW gives daemon_process any
            ' value, with no second wait on False.
            daemon_process = Nothing
            EraseRW()
            Do
                Application.DoEvents()
            Loop While daemon_process Is Nothing
            daemon_process = Nothing
            cbo_ISO_Device.Enabled = True
            cbo_ISO_Speed.Enabled = True
            chk_ISO_Quick.Enabled = True
            chk_ISO_Eject.Enabled = True
            btn_iso_Option.Enabled = True
            btn_iso_finish.Enabled = True
            cbo_iso_Browse.Enabled = True
            chk_ISO_oc.Enabled = True
        ElseIf btn_iso_Option.Tag.Trim = "Split Image" Then
            ' Every split part is later packed with createISO, so the boot sector file is checked
            ' before any splitting starts.
            If File.Exists(OSFolder & "\boot\etfsboot.com") = False Then
                MessageBox.Show(rm.GetString("etfsboot.com not present in the OS directory"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                btn_iso_Option.Enabled = True
                btn_iso_finish.Enabled = True
                cbo_iso_Browse.Enabled = True
                chk_ISO_oc.Enabled = True
                Exit Sub
            End If
            If txt_iso_VolumeName.Text.Trim = "" Then
                MessageBox.Show(rm.GetString("Please enter the volume name"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                btn_iso_Option.Enabled = True
                btn_iso_finish.Enabled = True
                cbo_iso_Browse.Enabled = True
                chk_ISO_oc.Enabled = True
                Exit Sub
            End If
            If txt_iso_VolumeName.Text.Contains(" ") Then txt_iso_VolumeName.Text = Trim(txt_iso_VolumeName.Text.Replace(" ", "_")) '' change space with " _ "
            ' NumericUpDown1 holds the part size in megabytes. For example, 3,758,096,384 bytes
            ' with a setting of 700 gives 3,758,096,384 / 734,003,200 = 5.12, which rounds up to 6
            ' images.
            Dim TotalSize As Int64 = GetFolderSize(OSFolder, True)  ''GetFolder is for install image folder size
            NumericUpDown1.Enabled = False '' numericup down size
            Dim No_Of_CD As Decimal = Math.Ceiling(CDec(TotalSize / (NumericUpDown1.Value * 1024 * 1024)))

            ' The count shown is only an estimate from the folder size. The real number of parts
            ' depends on how IMAGEX divides install.wim.
            If MessageBox.Show(No_Of_CD.ToString & " ISO image will be created", Me.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.OK Then
                SaveFileDialog1.Filter = "ISO Image (*.ISO) |*.iso"
                SaveFileDialog1.RestoreDirectory = True
                If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    iso_filename = SaveFileDialog1.FileName
                    ' The volume name is checked again after the dialogs, so if it is empty at
                    ' this point the job stops after the file was chosen but before anything is
                    ' written.
                    If txt_iso_VolumeName.Text.Trim = "" Then
                        MessageBox.Show(rm.GetString("Please enter the volume name"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        btn_iso_Option.Enabled = True
                        btn_iso_finish.Enabled = True
                        cbo_iso_Browse.Enabled = True
                        chk_ISO_oc.Enabled = True
                        Exit Sub
                    End If
                    If txt_iso_VolumeName.Text.Contains(" ") Then txt_iso_VolumeName.Text = Trim(txt_iso_VolumeName.Text.Replace(" ", "_"))    '' change space with " _ "
                    procinfo = New Process
                    pb_iso_burn.Visible = True
                    lbl_ISO_Percentage.Visible = True
                    lbl_ISO_Timing.Visible = True

                    increment = 1
                    ' RT_ISO receives the .swm pieces from IMAGEX. RT_Split is the staging area
                    ' from which each ISO is built.
                    If Not System.IO.Directory.Exists(temp & "RT_Split") Then System.IO.Directory.CreateDirectory(temp & "RT_Split")
                    If Not System.IO.Directory.Exists(temp & "RT_ISO") Then System.IO.Directory.CreateDirectory(temp & "RT_ISO")
                    With procinfo.StartInfo
                        .FileName = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Tools\IMAGEX.EXE"
                        ' IMAGEX /split writes install.swm and further numbered pieces beside it,
                        ' each no larger than the megabyte size given as the last argument.
                        .Arguments = "/split """ & OSFolder & "\sources\install.wim"" """ & temp & "RT_ISO\install.swm"" " & NumericUpDown1.Value
                        .CreateNoWindow = True
                        .RedirectStandardOutput = False
                        .RedirectStandardError = False
                        .UseShellExecute = False
                    End With
                    procinfo.Start()
                    process_priority()

                    sw_ProgressBar.Reset()
                    sw_ProgressBar.Start()

                    Do
                        Application.DoEvents()
                        increment = CInt(sw_ProgressBar.Elapsed.TotalSeconds)
                        If increment Mod 4 = 0 Then
                            lbl_ISO_des.Text = rm.GetString("Splitting image .")
                        Else
                            lbl_ISO_des.Text = rm.GetString("Splitting image ....")
                        End If
                        If sw_ProgressBar.Elapsed.Minutes < 3 Then
                            lbl_ISO_des.Visible = True
                            pb_iso_burn.Value = IIf(CInt(Math.Ceiling((increment / 180) * 100)) < 100, CInt(Math.Ceiling((increment / 180) * 100)), 99)
                            lbl_ISO_Percentage.Text = pb_iso_burn.Value.ToString & "%"
                            If sw_ProgressBar.Elapsed.Minutes < 2 Then
                                lbl_ISO_Timing.Text = "Remaining Time " & (3 - sw_ProgressBar.Elapsed.Minutes).ToString & " Minutes..."
                            Else
                                lbl_ISO_Timing.Text = "Remaining Time " & (60 - sw_ProgressBar.Elapsed.Seconds).ToString & " Seconds..."
                            End If
                        Else
                            pb_iso_burn.Value = 100
                            lbl_ISO_Percentage.Text = pb_iso_burn.Value.ToString & "%"
                            lbl_ISO_Timing.Text = rm.GetString("Please wait until the current proccess is finished!")
                        End If
                    Loop While procinfo.WaitForExit(100) = False
                    sw_ProgressBar.Stop()
                    lbl_ISO_des.Text = rm.GetString("Completed.")
                    lbl_ISO_Timing.Text = ""
                    completeProgress(pb_iso_burn, lbl_ISO_Percentage)
                    pb_iso_burn.Value = 0
                    lbl_ISO_Percentage.Visible = False
                    lbl_ISO_Timing.Visible = False
                    ' The full copy of the install tree is needed only for the first piece, which
                    ' becomes a complete bootable ISO.
                    Robocopy(OSFolder, temp & "RT_Split\MakeIso", False)  ''making extra copy of install dir to add splited file
                    System.IO.Directory.CreateDirectory(temp & "RT_Split\sources")
                    Dim _itemarray As String()
                    ' Each .swm path is handled by name. install.swm takes one path, and every
                    ' numbered piece takes the other.
                    _itemarray = System.IO.Directory.GetFiles(temp & "RT_ISO", "*.swm")
                    Array.Sort(_itemarray)
                    For i As Integer = 0 To _itemarray.Length - 1
                        Dim itempath As String = _itemarray(i)
                        Dim item As String() = itempath.Split(Path.DirectorySeparatorChar)
                        ' The first piece replaces the sources content of the full copy and is
                        ' built with the True flag. The copy is then deleted, since no later piece
                        ' uses it.
                        If item(item.Length - 1).ToLower.Trim = "install.swm" Then
                            IO.File.Move(itempath, temp & "RT_Split\MakeIso\sources\" & item(item.Length - 1).ToLower.Trim)
                            createISO(temp & "RT_Split\MakeIso", iso_filename, txt_iso_VolumeName.Text, True)
                            System.IO.Directory.Delete(temp & "RT_Split\MakeIso", True)
                        Else
                            ' Each numbered piece goes into the otherwise small RT_Split\sources,
                            ' so its ISO holds just that piece plus whatever createISO adds.
                            IO.File.Move(itempath, temp & "RT_Split\sources\" & item(item.Length - 1).ToLower.Trim)
                            ' The filename is saved in item(0) before the last element is trimmed
                            ' down to its number, because it is still needed to delete the piece
                            ' afterwards.
                            item(0) = item(item.Length - 1) '' first index holds the folder & file &  last index holds numeric value 
                            item(item.Length - 1) = item(item.Length - 1).Trim.Replace("install", "")
                            item(item.Length - 1) = item(item.Length - 1).Trim.Replace("swm", "") ''file name & numeric number
                            Dim dotIndex As Integer = iso_filename.LastIndexOf("."c)
                            Dim partFileName As String = iso_filename
                            ' For install2.swm the trimmed value is "2.", and a chosen name of
                            ' C:\out\win.iso becomes C:\out\win + "2." + "iso" = C:\out\win2.iso.
                            ' If the chosen name has no dot, the part keeps the chosen name as it
                            ' is.
                            If dotIndex >= 0 Then partFileName = iso_filename.Substring(0, dotIndex) & item(item.Length - 1).Trim & iso_filename.Substring(dotIndex + 1)
                            createISO(temp & "RT_Split", partFileName, txt_iso_VolumeName.Text, False)
                            ' Each piece is deleted once its ISO exists, so the next numbered ISO
                            ' does not also contain the pieces before it.
                            System.IO.File.Delete(temp & "RT_Split\sources\" & item(0).ToLower.Trim) ''first index holds the file name
                        End If
                    Next
                    ' Both temp folders are removed only on this successful path; an exception
                    ' during the split leaves them in place.
                    If System.IO.Directory.Exists(temp & "RT_Split") Then IO.Directory.Delete(temp & "RT_Split", True)
                    If System.IO.Directory.Exists(temp & "RT_ISO") Then IO.Directory.Delete(temp & "RT_ISO", True)
                    NumericUpDown1.Enabled = True
                    msg = "Splitting image is completed successfully"
                End If
                ' The bar is reset even when the user cancelled the count prompt or the save
                ' dialog.
                pb_iso_burn.Value = 0
            End If
            NumericUpDown1.Enabled = True
            btn_iso_Option.Enabled = True
            btn_iso_finish.Enabled = True
            cbo_iso_Browse.Enabled = True
            chk_ISO_oc.Enabled = True
        ElseIf btn_iso_Option.Tag.Trim = "USB Bootable" Then
            If File.Exists(OSFolder & "\boot\bootsect.exe") = False Then
                MessageBox.Show(rm.GetString("bootsect.exe not present in the OS directory"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                btn_iso_Option.Enabled = True
                btn_iso_finish.Enabled = True
                cbo_iso_Browse.Enabled = True
                chk_ISO_oc.Enabled = True
                Exit Sub
            End If
            ' A count of 1 means the list holds only its placeholder entry, so no USB volume is
            ' present.
            If cbo_ISO_USB.Items.Count = 1 Then
                MessageBox.Show(rm.GetString("Please insert a USB drive"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                btn_iso_Option.Enabled = True
                btn_iso_finish.Enabled = True
                cbo_iso_Browse.Enabled = True
                chk_ISO_oc.Enabled = True
                Exit Sub
            End If
            If cbo_ISO_USB.SelectedItem.ToString.Trim = "----select a device----" Then
                MessageBox.Show(rm.GetString("Select any one USB volume from the list"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                btn_iso_Option.Enabled = True
                btn_iso_finish.Enabled = True
                cbo_iso_Browse.Enabled = True
                chk_ISO_oc.Enabled = True
                Exit Sub
            End If
            ' The resource text contains the literal sequence quote, plus, vbNewLine, plus, quote,
            ' and this replaces it with a real CR LF so the prompt shows on two lines.
            If MessageBox.Show(rm.GetString("You should format this drive to proceed.").Replace(""" + vbNewLine + """, Chr(13) & Chr(10)), Me.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                cbo_ISO_USB.Enabled = False
                Dim _Input As String
                procinfo = New Process
                ' Standard input is redirected and given an Enter line followed by Exit, so that
                ' format is not left waiting on a console prompt that nobody can see.
                _Input = "{enter}" & Environment.NewLine & "Exit"
                pb_iso_burn.Visible = True
                lbl_ISO_Percentage.Visible = True
                lbl_ISO_Timing.Visible = True

                increment = 1
                With procinfo.StartInfo
                    .FileName = "cmd.exe"
                    ' The first two characters of the selected entry are taken as the drive, so an
                    ' entry such as F:\ USB gives F:. /X forces the volume to dismount first and
                    ' /Q does a quick NTFS format with the volume label Windows_7.
                    .Arguments = "/C Format " & cbo_ISO_USB.SelectedItem.ToString.Substring(0, 2) & " /FS:NTFS /V:Windows_7 /X /Q"
                    .CreateNoWindow = True
                    .RedirectStandardOutput = False
                    .RedirectStandardInput = True
                    .RedirectStandardError = False
                    .UseShellExecute = False
                End With
                procinfo.Start()
                process_priority()
                Dim myStreamWriter As StreamWriter = procinfo.StandardInput
                myStreamWriter.AutoFlush = True
                myStreamWriter.Write(_Input)

                sw_ProgressBar.Reset()
                sw_ProgressBar.Start()
                Do
                    Application.DoEvents()
                    increment = CInt(sw_ProgressBar.Elapsed.TotalSeconds)
                    If increment Mod 4 = 0 Then
                        lbl_ISO_des.Text = rm.GetString("Formating USB..")
                    Else
                        lbl_ISO_des.Text = rm.GetString("Formating USB....")
                    End If
                    If sw_ProgressBar.Elapsed.Minutes < 3 Then
                        lbl_ISO_des.Visible = True
                        pb_iso_burn.Value = IIf(CInt(Math.Ceiling((increment / 180) * 100)) < 100, CInt(Math.Ceiling((increment / 180) * 100)), 99)
                        lbl_ISO_Percentage.Text = pb_iso_burn.Value.ToString & "%"

                        If sw_ProgressBar.Elapsed.Minutes < 2 Then
                            lbl_ISO_Timing.Text = "Remaining Time " & (3 - sw_ProgressBar.Elapsed.Minutes).ToString & " Minutes..."
                        Else
                            lbl_ISO_Timing.Text = "Remaining Time " & (60 - sw_ProgressBar.Elapsed.Seconds).ToString & " Seconds..."
                        End If
                    Else
                        lbl_ISO_Timing.Text = rm.GetString("Please wait until the current proccess is finished!")
                        pb_iso_burn.Value = 100
                        lbl_ISO_Percentage.Text = pb_iso_burn.Value.ToString & "%"
                    End If
                Loop While procinfo.WaitForExit(100) = False
                ' The completion labels are set before the exit code is checked. A failed format
                ' still shows Completed., and the error then appears from the Try below.
                lbl_ISO_des.Text = rm.GetString("Completed.")
                lbl_ISO_Timing.Text = ""
                completeProgress(pb_iso_burn, lbl_ISO_Percentage)
                lbl_ISO_Percentage.Visible = False
                lbl_ISO_Timing.Visible = False
                sw_ProgressBar.Stop()
                ' Format's exit code is checked inside the Try so that a failure skips bootsect
                ' and the copy, and is reported through the general Catch.
                Try
                    'Creating Bootable USB
                    If procinfo.ExitCode <> 0 Then Throw New Exception("Format exited with code " & procinfo.ExitCode.ToString)
                    procinfo = New Process
                    increment = 1
                    With procinfo.StartInfo
                        ' bootsect is run from the OS folder itself, which is why its existence
                        ' was checked at the start of this branch. /nt60 writes boot code that
                        ' loads bootmgr on the formatted drive.
                        .FileName = OSFolder & "\boot\bootsect.exe"
                        .Arguments = "/nt60 " & cbo_ISO_USB.SelectedItem.ToString.Substring(0, 2)
                        .CreateNoWindow = True
                        .RedirectStandardOutput = False
                        .RedirectStandardError = False
                        .UseShellExecute = False
                    End With
                    procinfo.Start()
                    process_priority()
                    ' This wait uses the same 100 ms polling without any progress display, because
                    ' the step is expected to be short.
                    Do
                        Application.DoEvents()
                    Loop While procinfo.WaitForExit(100) = False
                    If procinfo.ExitCode <> 0 Then Throw New Exception("bootsect exited with code " & procinfo.ExitCode.ToString)
                    ' The True flag separates this copy onto the USB root from the False copy used
                    ' when staging the split images.
                    Robocopy(OSFolder, cbo_ISO_USB.SelectedItem.ToString.Substring(0, 2), True)
                    ' Robocopy exit codes of 8 and above mean at least one copy failed.
                    If procinfo.ExitCode >= 8 Then Throw New Exception("robocopy exited with code " & procinfo.ExitCode.ToString)

                    msg = "USB bootable operation completed successfully"
                Catch ex As Win32Exception
                    MessageBox.Show(rm.GetString("64-bit windows cannot be supported on 32-bit host"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                cbo_ISO_USB.Enabled = True
            End If
            btn_iso_Option.Enabled = True
            btn_iso_finish.Enabled = True
            cbo_iso_Browse.Enabled = True
            chk_ISO_oc.Enabled = True
        End If
        ' This tail runs for every job that is not left early through Exit Sub.
        chk_ISO_Split.Enabled = True
        ' The window is returned to its normal size so the final message box appears over a
        ' visible form.
        WindowState = FormWindowState.Normal
        If Not msg.Trim = "" Then
            ' msg holds a resource key, not display text, and is looked up through rm. It is set
            ' only by the Make ISO, Split and USB success paths.
            MessageBox.Show(rm.GetString(msg.Trim), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' msg is cleared again so a later run that ends without setting it shows no stale message.
        msg = ""
    End Sub

End Class
