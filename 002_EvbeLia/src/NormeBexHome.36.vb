' Burns an ISO image to CD/DVD through IMAPI2 COM interop and handles several other controls of
' the main form. getMediaInfo fills the device list with supported recorders, and selecting one
' runs getWrittingSpeed, which reads the loaded media, asks for an empty disc unless it is blank
' or rewritable, and fills the speed list. Burning and erasing run on BackgroundWorkers that take
' the recorder from e.Argument and report progress to the bar and labels. They use the shared msg
' field to tell their completion handlers whether DoWork failed. The form fields disc_Recorder and
' disc_formatdata are reused across methods, and format objects are released with
' FinalReleaseComObject after each use.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Resources

Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

#Region "Burning"

    ''' <summary>
    ''' Rebuilds the device list from scratch, adding only recorders whose format object reports
    ''' them as supported; a failure on one drive shows a message and the loop moves on to the next
    ''' index.
    ''' </summary>
    Private Sub getMediaInfo()
        Try
            disc_master = New IMAPI2.Interop.MsftDiscMaster2Class
            cbo_ISO_Device.Items.Clear()
            For i As Integer = 0 To disc_master.Count - 1
                Try

                    disc_Recorder = New IMAPI2.Interop.MsftDiscRecorder2Class
                    disc_formatdata = New IMAPI2.Interop.MsftDiscFormat2DataClass
                    ' disc_master(i) yields the unique recorder ID string that
                    ' InitializeDiscRecorder binds this new recorder object to.
                    disc_Recorder.InitializeDiscRecorder(disc_master(i).ToString)
                    Dim isrecodersupport As Boolean = disc_formatdata.IsRecorderSupported(disc_Recorder)

                    If isrecodersupport = True Then
                        cbo_ISO_Device.Items.Add(New ComboRecorderWrapper(disc_Recorder))
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cbo_iso_Browse.Enabled = True
                    btn_iso_Option.Enabled = True
                Finally
                    ' Each iteration creates its own format object, so it is released here on both
                    ' the success and failure paths before the next drive is probed.
                    If Marshal.IsComObject(disc_formatdata) Then Marshal.FinalReleaseComObject(disc_formatdata)
                End Try

            Next
            If cbo_ISO_Device.Items.Count > 0 Then
                cbo_ISO_Device.SelectedIndex = 0
            End If
        Catch ex As Exception
            If Marshal.IsComObject(disc_master) Then Marshal.FinalReleaseComObject(disc_master)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the media in the selected drive and fills cbo_ISO_Speed so that each item index
    ''' matches the raw speed stored at the same index of imapi_speed.
    ''' </summary>
    Private Sub getWrittingSpeed()
        If Not cbo_ISO_Device.SelectedIndex = -1 Then
            ' Clearing both the array and the list stops speeds of a previously selected drive
            ' from remaining when the new media is rejected.
            imapi_speed = Nothing
            cbo_ISO_Speed.Items.Clear()
            disc_formatdata = New IMAPI2.Interop.MsftDiscFormat2DataClass
            Try

                ' When the media is not supported, the Else branch uses CurrentProfiles to tell a
                ' loaded but unusable disc (one or more profiles) from an empty drive (zero
                ' profiles); both cases show a message and eject.
                If disc_formatdata.IsCurrentMediaSupported(CType(CType(cbo_ISO_Device.SelectedItem, ComboRecorderWrapper).recorder, IMAPI2.Interop.IDiscRecorder2)) Then
                    disc_formatdata.Recorder = CType(CType(cbo_ISO_Device.SelectedItem, ComboRecorderWrapper).recorder, IMAPI2.Interop.IDiscRecorder2)
                    txt_ISO_Media.Text = disc_formatdata.CurrentPhysicalMediaType.ToString.Replace("IMAPI_MEDIA_TYPE_", "")
                    ' Blank media of any type is accepted, and so are CD-RW, DVD-RW, DVD+RW and
                    ' DVD+RW dual layer even when written; any other written disc gets the
                    ' empty-disk prompt and is ejected.
                    If disc_formatdata.MediaPhysicallyBlank Or disc_formatdata.CurrentPhysicalMediaType = IMAPI2.Interop.IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_CDRW Or disc_formatdata.CurrentPhysicalMediaType = IMAPI2.Interop.IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_DVDDASHRW Or disc_formatdata.CurrentPhysicalMediaType = IMAPI2.Interop.IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_DVDPLUSRW Or disc_formatdata.CurrentPhysicalMediaType = IMAPI2.Interop.IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_DVDPLUSRW_DUALLAYER Then
                        If disc_formatdata.IsRecorderSupported(CType(CType(cbo_ISO_Device.SelectedItem, ComboRecorderWrapper).recorder, IMAPI2.Interop.IDiscRecorder2)) Then
                            ' i counts descriptors in order, keeping imapi_speed(i) paired with
                            ' the i-th label added to cbo_ISO_Speed.
                            ReDim imapi_speed(disc_formatdata.SupportedWriteSpeedDescriptors.Length)
                            Dim i As Integer = 0
                            For Each wsd As IMAPI2.Interop.IWriteSpeedDescriptor In disc_formatdata.SupportedWriteSpeedDescriptors
                                ' The family test reads the text set above with its prefix
                                ' removed, so a type such as DVDPLUSRW takes the DVD divisor and
                                ' CDR takes the CD one.
                                If txt_ISO_Media.Text.ToUpper.Contains("DVD") Then
                                    ' The same raw value is labelled by media family. The raw
                                    ' value is sectors per second, and each sector is 2 KB. For
                                    ' example, 5540 on DVD media shows "8X", and 1200 on CD media
                                    ' shows "16X". CInt rounds halves to even, so close speeds can
                                    ' share a label.
                                    cbo_ISO_Speed.Items.Add(CInt(wsd.WriteSpeed * 2 / 1385).ToString & "X")
                                Else
                                    cbo_ISO_Speed.Items.Add(CInt(wsd.WriteSpeed * 2 / 150).ToString & "X")
                                End If
                                imapi_speed(i) = wsd.WriteSpeed
                                i += 1
                            Next
                        End If
                        If cbo_ISO_Speed.Items.Count > 0 Then
                            cbo_ISO_Speed.SelectedIndex = 0
                        End If
                    Else
                        MessageBox.Show(rm.GetString("Please insert an empty disk.."), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        CType(cbo_ISO_Device.SelectedItem, ComboRecorderWrapper).DiscRecorder.EjectMedia()
                    End If

                Else
                    If CType(cbo_ISO_Device.SelectedItem, ComboRecorderWrapper).recorder.CurrentProfiles.Length > 0 Then
                        disc_formatdata.Recorder = CType(CType(cbo_ISO_Device.SelectedItem, ComboRecorderWrapper).recorder, IMAPI2.Interop.IDiscRecorder2)
                        txt_ISO_Media.Text = disc_formatdata.CurrentPhysicalMediaType.ToString.Replace("IMAPI_MEDIA_TYPE_", "")
                        MessageBox.Show(rm.GetString("Please insert an empty disk.."), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        CType(cbo_ISO_Device.SelectedItem, ComboRecorderWrapper).DiscRecorder.EjectMedia()
                    Else
                        txt_ISO_Media.Text = "UNKNOWN MEDIA"
                        If MessageBox.Show(rm.GetString("No disk in the drive"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information) = Windows.Forms.DialogResult.OK Then
                            CType(cbo_ISO_Device.SelectedItem, ComboRecorderWrapper).DiscRecorder.EjectMedia()
                        End If
                    End If
                End If
                If cbo_ISO_Speed.Items.Count > 0 Then
                    cbo_ISO_Speed.SelectedIndex = 0
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                cbo_iso_Browse.Enabled = True
                btn_iso_Option.Enabled = True
            Finally
                If Marshal.IsComObject(disc_formatdata) Then Marshal.FinalReleaseComObject(disc_formatdata)
            End Try
        End If

    End Sub


    ''' <summary>
    ''' An index of -1 means no drive is selected and nothing is refreshed.
    ''' </summary>
    Private Sub cbo_ISO_Device_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_ISO_Device.SelectedIndexChanged
        Try
            If Not cbo_ISO_Device.SelectedIndex = -1 Then
                getWrittingSpeed()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            cbo_iso_Browse.Enabled = True
            btn_iso_Option.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' The checked state maps to the tray action: checked closes the tray, unchecked ejects. The
    ''' caption is switched to name the opposite action.
    ''' </summary>
    Private Sub chk_ISO_oc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_ISO_oc.CheckedChanged
        If Not cbo_ISO_Device.SelectedItem Is Nothing Then
            disc_Recorder = CType(cbo_ISO_Device.SelectedItem, ComboRecorderWrapper).recorder
            If chk_ISO_oc.Checked = True Then
                chk_ISO_oc.Text = rm.GetString("Eject CD/DVD Drive")
                disc_Recorder.CloseTray()
            Else
                chk_ISO_oc.Text = rm.GetString("Close CD/DVD Drive")
                disc_Recorder.EjectMedia()
            End If
        Else
            MessageBox.Show(rm.GetString("Please select a cd/dvd driver"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Checking split selects the first browse entry and enables the option button and size
    ''' control. The button's Tag holds the fixed key "Split Image" while its Text holds the
    ''' translated string.
    ''' </summary>
    Private Sub chk_ISO_Split_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_ISO_Split.CheckedChanged
        If chk_ISO_Split.Checked = True Then
            cbo_iso_Browse.SelectedIndex = 0
            btn_iso_Option.Enabled = True
            btn_iso_Option.Tag = "Split Image"
            btn_iso_Option.Text = rm.GetString("Split Image")
            NumericUpDown1.Enabled = True
        Else
            NumericUpDown1.Enabled = False
            btn_iso_Option.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' e.Argument(0) must be the recorder and e.Argument(1) the block size. Whatever
    ''' BurnHelper.WriteStream returns becomes e.Result for the completion handler.
    ''' </summary>
    Private Sub bgw_Imapi_Write_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgw_Imapi_Write.DoWork
        Try
            disc_Recorder = New IMAPI2.Interop.MsftDiscRecorder2Class
            disc_Recorder = CType(e.Argument(0), IMAPI2.Interop.MsftDiscRecorder2)
            disc_formatdata = New IMAPI2.Interop.MsftDiscFormat2DataClass
            disc_formatdata.Recorder = disc_Recorder
            Dim fileStream As System.Runtime.InteropServices.ComTypes.IStream = Nothing
            ' The ISO chosen in btn_ISO_Select_Image_Click is opened as a COM IStream, so
            ' iso_filename must be set before this worker starts.
            fileStream = FileImage.ImageRepository.LoadCOMStream(Me.iso_filename)
            Dim burn As New FileImage.BurnHelper(Me.bgw_Imapi_Write)
            Dim blockSize As Integer = Convert.ToInt32(e.Argument(1))
            ' The recorder is passed by its ActiveDiscRecorder ID, and the eject checkbox is read
            ' at this point, when the burn starts.
            e.Result = burn.WriteStream(fileStream, disc_Recorder.ActiveDiscRecorder, "RT_7", False, blockSize, chk_ISO_Eject.Checked)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            cbo_iso_Browse.Enabled = True
            btn_iso_Option.Enabled = True
            ' A non-empty msg is how bgw_Imapi_Write_RunWorkerCompleted knows not to report
            ' success.
            msg = "Error"
            bgw_Imapi_Write.CancelAsync()
        Finally
            If Marshal.IsComObject(disc_formatdata) Then Marshal.FinalReleaseComObject(disc_formatdata)
            ' Runs on success and failure alike, after the format object is released.
            daemon_process = True
        End Try

    End Sub

    ''' <summary>
    ''' The label alternates between one and four dots: a value divisible by 4 shows one dot, for
    ''' example 40 gives "Burning ." and 41 gives "Burning ....".
    ''' </summary>
    Private Sub bgw_Imapi_Write_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgw_Imapi_Write.ProgressChanged
        pb_iso_burn.Value = e.ProgressPercentage
        lbl_ISO_des.Visible = True
        lbl_ISO_Percentage.Visible = True
        lbl_ISO_Percentage.Text = pb_iso_burn.Value.ToString & "%"
        If pb_iso_burn.Value Mod 4 = 0 Then
            lbl_ISO_des.Text = rm.GetString("Burning .")
        Else
            lbl_ISO_des.Text = rm.GetString("Burning ....")
        End If

    End Sub

    ''' <summary>
    ''' e.Argument(0) is the recorder, and arguments 1 and 2 are converted to Booleans and passed to
    ''' FormatMedia in that order. A result of 0 marks a completed erase.
    ''' </summary>
    Private Sub bgw_Imapi2_Erase_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgw_Imapi2_Erase.DoWork
        Try
            Dim burn As New FileImage.BurnHelper(Me.bgw_Imapi2_Erase)
            disc_Recorder = New IMAPI2.Interop.MsftDiscRecorder2Class
            disc_Recorder = CType(e.Argument(0), IMAPI2.Interop.MsftDiscRecorder2)
            burn.FormatMedia(disc_Recorder.ActiveDiscRecorder, "RT_7", Convert.ToBoolean(e.Argument(1)), Convert.ToBoolean(e.Argument(2)))
            e.Result = 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            cbo_iso_Browse.Enabled = True
            btn_iso_Option.Enabled = True
            bgw_Imapi2_Erase.CancelAsync()
            msg = "Error"
        Finally
            ' Cleared in every case, whether the erase succeeded or threw.
            daemon_process = False
        End Try
    End Sub

    ''' <summary>
    ''' In this handler ProgressPercentage carries an elapsed count and UserState the total, both
    ''' treated as seconds by the time label.
    ''' </summary>
    Private Sub bgw_Imapi2_Erase_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgw_Imapi2_Erase.ProgressChanged
        Dim percent As Integer = e.ProgressPercentage
        lbl_ISO_des.Visible = True
        lbl_ISO_Timing.Visible = True
        Try
            Dim block As Integer = Convert.ToInt32(e.UserState)
            ' The bar is scaled from the two counts. For example, 30 of 120 gives 25. If block is
            ' 0, CInt of the infinite quotient throws, and the empty catch leaves the bar and
            ' timing label unchanged.
            pb_iso_burn.Value = CInt(percent * 100 / block)
            Dim available As Integer = block - percent
            ' With available = 3725, this shows 1:2:5. The "##" format prints nothing for a part
            ' of zero, such as zero hours.
            lbl_ISO_Timing.Text = String.Format("Formatted {0}% time left: {1:##}:{2:##}:{3:##}", pb_iso_burn.Value, (available \ 3600), (available \ 60 Mod 60), available Mod 60)
        Catch ex As Exception

        End Try
        If pb_iso_burn.Value Mod 4 = 0 Then
            lbl_ISO_des.Text = rm.GetString("Erasing .")
        Else
            lbl_ISO_des.Text = rm.GetString("Erasing ....")
        End If

    End Sub
    ''' <summary>
    ''' Resets the bar and hides the timing and percentage labels after an erase.
    ''' </summary>
    Private Sub bgw_Imapi2_Erase_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgw_Imapi2_Erase.RunWorkerCompleted
        pb_iso_burn.Value = 0
        lbl_ISO_des.Text = rm.GetString("Completed .")
        lbl_ISO_Timing.Visible = False
        lbl_ISO_Percentage.Visible = False
        ' An empty msg means DoWork recorded no error, so it becomes the success text. A non-empty
        ' one such as "Error" is cleared instead, ready for the next run.
        If msg.Trim = "" Then
            msg = "Successfully disk has been erased"
        Else
            msg = ""
        End If

    End Sub
    ''' <summary>
    ''' Mirrors the erase completion handler: the bar is reset and msg is either set to the success
    ''' text or cleared.
    ''' </summary>
    Private Sub bgw_Imapi_Write_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgw_Imapi_Write.RunWorkerCompleted
        pb_iso_burn.Value = 0
        lbl_ISO_des.Text = rm.GetString("Completed .")
        If msg.Trim = "" Then
            msg = "Burning process successfully completed"
        Else
            msg = ""
        End If

        lbl_ISO_Timing.Visible = False
        lbl_ISO_Percentage.Visible = False


    End Sub

    ''' <summary>
    ''' Only one .iso file can be picked. Its full path is kept in iso_filename for the write worker
    ''' and shown in lbl_ISO_image.
    ''' </summary>
    Private Sub btn_ISO_Select_Image_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ISO_Select_Image.Click
        OpenFileDialog1.Filter = "ISO Image (*.ISO) |*.iso"
        OpenFileDialog1.Multiselect = False
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            iso_filename = OpenFileDialog1.FileName
            lbl_ISO_image.Text = iso_filename
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The first list entry is skipped. Any other item must begin with a drive root such as "E:\",
    ''' because its first three characters build the DriveInfo.
    ''' </summary>
    Private Sub cbo_ISO_USB_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_ISO_USB.SelectedIndexChanged
        If Not cbo_ISO_USB.SelectedIndex = 0 Then
            Dim drive As New IO.DriveInfo(cbo_ISO_USB.SelectedItem.ToString.Substring(0, 3))
            Dim osfoldersize As Long = GetFolderSize(OSFolder, True)
            If drive.IsReady = True Then
                ' Total capacity, not free space, must exceed the folder size plus a fixed
                ' 209715200 bytes. For example, a 3,000,000,000-byte folder needs at least
                ' 3,209,715,200 bytes. A drive that is not ready leaves the button state
                ' unchanged.
                If drive.TotalSize < osfoldersize + 209715200L Then
                    MessageBox.Show(rm.GetString("Insufficient space on disk"), Me.ProductName, MessageBoxButtons.OK)
                    btn_iso_Option.Enabled = False
                    Exit Sub
                End If
                btn_iso_Option.Enabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' All five apply buttons share logDesign, so they behave identically apart from which tab they
    ''' sit on.
    ''' </summary>
    Private Sub btn_customization_apply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_customization_apply.Click
        logDesign()
    End Sub
    Private Sub btn_unattended_apply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_unattended_apply.Click
        logDesign()
    End Sub
    Private Sub btn_tweaks_apply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_tweaks_apply.Click
        logDesign()
    End Sub
    Private Sub btn_components_apply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_components_apply.Click
        logDesign()
    End Sub
    Private Sub btn_integration_apply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_integration_apply.Click
        logDesign()
    End Sub
    ''' <summary>
    ''' Sets isapply, locks the Home and Task tabs, and enables each log label only if its step's
    ''' checkbox is checked, then shows the Log tab.
    ''' </summary>
    Private Sub logDesign()
        isapply = True
        tbp_Home.Enabled = False
        tbp_Task.Enabled = False
        tbp_Log.Enabled = True
        ' Repaints the tab control right away so the disabled tabs show before the remaining label
        ' updates.
        tbc_NormeBex.Refresh()
        picb_log_processingimage.Visible = True
        If chk_Integration.Checked = False Then
            lbl_log_Integration.Enabled = False
        Else
            lbl_log_Integration.Enabled = True
        End If

        If chk_Components.Checked = False Then
            lbl_log_Components.Enabled = False
        Else
            lbl_log_Components.Enabled = True
        End If

        If chk_Tweaks.Checked = False Then
            lbl_log_Tweaks.Enabled = False
        Else
            lbl_log_Tweaks.Enabled = True
        End If

        If chk_UnAttended.Checked = False Then
            lbl_log_UnAttented.Enabled = False
        Else
            lbl_log_UnAttented.Enabled = True
        End If


        If chk_Customization.Checked = False Then
            lbl_log_Customization.Enabled = False
        Else
            lbl_log_Customization.Enabled = True
        End If

        ' The processing image moves to the row of the first checked step, in the order
        ' Integration, Components, Tweaks, UnAttended, Customization. With none checked, its
        ' position stays unchanged.
        If chk_Integration.Checked = True Then
            picb_log_processingimage.Location = New System.Drawing.Point(10, 26)
        ElseIf chk_Components.Checked = True Then
            picb_log_processingimage.Location = New System.Drawing.Point(10, 85)
        ElseIf chk_Tweaks.Checked = True Then
            picb_log_processingimage.Location = New System.Drawing.Point(10, 151)
        ElseIf chk_UnAttended.Checked = True Then
            picb_log_processingimage.Location = New System.Drawing.Point(10, 201)
        ElseIf chk_Customization.Checked = True Then
            picb_log_processingimage.Location = New System.Drawing.Point(10, 255)
        End If

        tbc_NormeBex.SelectedTab = tbp_Log

    End Sub
End Class
