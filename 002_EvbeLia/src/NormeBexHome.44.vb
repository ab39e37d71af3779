' Drives part of a Windows form that customizes an install image built under the temp folder. A
' background worker runs the removal step while the UI thread polls a shared flag to animate
' progress. Driver list items are tagged through a context menu. File pickers collect replacement
' DLLs and bitmaps, and MoreOptions copies them into the RT_Mount and RT_Mount_Boot folders and
' writes TEMP/TMP values under HKLM. Other handlers validate the temp path, edit a custom batch
' file and list disk partitions. A nested wrapper gives IMAPI2 disc recorders a readable display
' string.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading
Imports IMAPI2.Interop
Imports System.Text
Imports System.Management
Imports System.Runtime.Serialization.Formatters.Binary
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Security.Cryptography
Imports VB = Microsoft.VisualBasic
Imports System.Drawing
Imports System.Resources


Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form



#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42106 ' Function doesn't return a value on all code paths



    ''' <summary>
    ''' Starts the deletion worker, then blocks the UI thread in a polling loop until the worker's
    ''' DoWork sets check_wimgapi, so callers resume only after permanentlyRemove has finished.
    ''' </summary>
    Private Sub permanentlyRemove1()

        ' Clearing the flag before starting the worker matters: the loop below ends as soon as
        ' check_wimgapi is not Nothing, so a value left over from an earlier run would end it at
        ' once.
        check_wimgapi = Nothing

        bgw_Deletion.RunWorkerAsync()
        Dim X As Integer = 0
        lbl_log_timing.Text = rm.GetString("Please wait until the current proccess is finished!")
        Do
            ' DoEvents keeps the form repainting and handling input while this method loops on the
            ' UI thread.
            Application.DoEvents()

            ' The percentage is capped at 99 so the bar never reads complete until the worker is
            ' done. For example, increment 198 gives Ceiling(198/396*100) = 50, and any increment
            ' of 396 or more shows 99.
            pb_log_Commit.Value = IIf(Math.Ceiling(increment / 396 * 100) < 100, Math.Ceiling(increment / 396 * 100), 99)

            lbl_Log_Percent.Text = pb_log_Commit.Value.ToString & "%"
            Threading.Thread.Sleep(50)
            ' The label alternates every 25 ticks, about 1.25 s at 50 ms each. At X = 0 it shows
            ' one dot and resets, at X = 25 it shows five dots, and at X = 50 it shows one dot
            ' again and resets.
            If X Mod 50 = 0 Then
                lbl_log_processName.Text = rm.GetString("Removing components .")
                X = 0
            ElseIf X Mod 25 = 0 Then
                lbl_log_processName.Text = rm.GetString("Removing components .....")
            End If
            X = X + 1

        Loop While check_wimgapi Is Nothing
    End Sub
    ''' <summary>
    ''' Runs on the worker thread. Setting check_wimgapi at the end is what releases the polling
    ''' loop in permanentlyRemove1.
    ''' </summary>
    Private Sub bgw_Deletion_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgw_Deletion.DoWork
        bgw_Deletion.ReportProgress(0)
        permanentlyRemove()

        bgw_Deletion.ReportProgress(100)
        check_wimgapi = True
    End Sub
    ''' <summary>
    ''' Persists a single RT_Temp string in a resource file named "my.resources", resolved against
    ''' the process's current directory.
    ''' </summary>
    Public Property RT_TEMP_VALUE() As String
        Get

            Dim RT_TEMP As String = Nothing


            Try


                ' The key is matched after trimming and lower-casing, so "RT_Temp" written by the
                ' setter is found. If the file is missing or unreadable, the exception is
                ' swallowed and Nothing is returned.
                Dim reader As New ResourceReader("my.resources")
                Dim enumerator As IDictionaryEnumerator = reader.GetEnumerator

                While enumerator.MoveNext
                    If enumerator.Key.ToString.ToLower.Trim = "rt_temp" Then
                        RT_TEMP = enumerator.Value.ToString
                        Exit While
                    End If
                End While


                reader.Close()
            Catch ex As Exception
            End Try

            Return RT_TEMP


        End Get
        Set(ByVal value As String)




            ' The writer recreates the whole file, so each set replaces every earlier entry. A
            ' Nothing value writes one entry with an empty name and an empty value, which the
            ' getter then does not match.
            Try
                Dim writer As New System.Resources.ResourceWriter("my.resources")
                If IsNothing(value) Then
                    writer.AddResource("", "")
                Else
                    writer.AddResource("RT_Temp", value)
                End If

                ' Generate writes the resources to the file. Close then releases the handle, so
                ' the getter can open it afterwards.
                writer.Generate()
                writer.Close()

            Catch ex As Exception

            End Try
        End Set
    End Property
    ''' <summary>
    ''' Loads the chosen image as a 545x85 thumbnail, the same size the hover handler enlarges the
    ''' box to. The full path is kept in Tag for later use.
    ''' </summary>
    Private Sub btn_App_inst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_App_inst.Click
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "Image Files (*.jpeg, *.jpg, *.gif, *.bmp, *.png)|*.jpeg;*.jpg;*.gif;*.bmp;*.png"
        OpenFileDialog1.Multiselect = False
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim pic As Drawing.Image = Drawing.Image.FromFile(OpenFileDialog1.FileName)

            Dim thumb As Drawing.Image = pic.GetThumbnailImage(545, 85, Nothing, Nothing)
            ' Image.FromFile keeps the source file locked until the image is disposed. Disposing
            ' the original after taking the thumbnail releases the file.
            pic.Dispose()
            pic = thumb

            pic_App_inst.Image = pic
            pic_App_inst.Tag = OpenFileDialog1.FileName
        Else
            ' On cancel only Tag is cleared. Any thumbnail already shown stays in the box.
            pic_App_inst.Tag = Nothing
        End If
        OpenFileDialog1.Dispose()
    End Sub
    ''' <summary>
    ''' Enlarges the preview on hover. Both layouts share the bottom-right corner at (859, 477):
    ''' 314+545 = 586+273 = 859 and 392+85 = 434+43 = 477, so the box grows up and to the left.
    ''' </summary>
    Private Sub pic_App_inst_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pic_App_inst.MouseEnter
        If Not pic_App_inst.Image Is Nothing Then

            pic_App_inst.BringToFront()
            pic_App_inst.Location = New Point(314, 392)
            pic_App_inst.Size = New Point(545, 85)

        End If
    End Sub

    Private Sub pic_App_inst_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pic_App_inst.MouseLeave

        If Not pic_App_inst.Image Is Nothing Then

            pic_App_inst.BringToFront()
            pic_App_inst.Location = New Point(586, 434)
            pic_App_inst.Size = New Point(273, 43)

        End If
    End Sub

    ''' <summary>
    ''' The context menu is attached only on a right-click with a selection, and VisibleChanged
    ''' detaches it again. This stops it from appearing over empty space.
    ''' </summary>
    Private Sub lv_NewDriver_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv_NewDriver.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If lv_NewDriver.SelectedItems.Count > 0 Then

                lv_NewDriver.ContextMenuStrip = cms_Driver

                Dim allowed As Boolean = True
                Dim _tag As Integer = Nothing

                ' Works out whether all tagged items in the selection share one tag, and skips
                ' untagged items. Selecting items tagged 1 and 2 sets allowed to False, so no
                ' option is checked. Selecting only untagged items leaves _tag at 0, so Clear is
                ' checked.
                For Each ss As ListViewItem In lv_NewDriver.SelectedItems
                    If ss.Tag IsNot Nothing Then
                        If _tag = Nothing Then
                            _tag = ss.Tag
                        End If

                        If _tag <> ss.Tag Then
                            allowed = False
                            Exit For
                        End If
                    End If
                Next

                If allowed Then
                    ' A tag of 1 is the boot-image marking and 2 is the install-image marking,
                    ' matching what the menu handlers below assign.
                    If _tag = 1 Then
                        BootImageToolStripMenuItem.Checked = True
                        InstallImageToolStripMenuItem.Checked = False
                        ClearToolStripMenuItem.Checked = False
                    ElseIf _tag = 2 Then
                        BootImageToolStripMenuItem.Checked = False
                        InstallImageToolStripMenuItem.Checked = True
                        ClearToolStripMenuItem.Checked = False
                    Else
                        BootImageToolStripMenuItem.Checked = False
                        InstallImageToolStripMenuItem.Checked = False
                        ClearToolStripMenuItem.Checked = True
                    End If
                Else
                    BootImageToolStripMenuItem.Checked = False
                    InstallImageToolStripMenuItem.Checked = False
                    ClearToolStripMenuItem.Checked = False
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Detaching the strip once it closes means the next plain right-click does not open it unless
    ''' the MouseClick handler reattaches it.
    ''' </summary>
    Private Sub cms_Driver_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cms_Driver.VisibleChanged
        If Not cms_Driver.Visible Then
            lv_NewDriver.ContextMenuStrip = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Items colored RosyBrown are left untouched by all three marking handlers. Tag and color are
    ''' set together, so the color shows the tag: Peru for 1, Cyan for 2, White for none.
    ''' </summary>
    Private Sub BootImageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BootImageToolStripMenuItem.Click
        For Each ss As ListViewItem In lv_NewDriver.SelectedItems

            If Not ss.BackColor = Drawing.Color.RosyBrown Then
                ss.Tag = 1
                ss.BackColor = Drawing.Color.Peru

            End If
        Next
    End Sub

    Private Sub InstallImageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InstallImageToolStripMenuItem.Click
        For Each ss As ListViewItem In lv_NewDriver.SelectedItems
            If Not ss.BackColor = Drawing.Color.RosyBrown Then
                ss.Tag = 2
                ss.BackColor = Drawing.Color.Cyan

            End If
        Next
    End Sub

    Private Sub ClearToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearToolStripMenuItem.Click

        For Each ss As ListViewItem In lv_NewDriver.SelectedItems
            If Not ss.BackColor = Drawing.Color.RosyBrown Then
                ss.Tag = Nothing
                ss.BackColor = Drawing.Color.White
            End If
        Next
    End Sub

    ''' <summary>
    ''' The filter admits only a file with this exact name, so the chosen path always ends in the
    ''' name MoreOptions copies over. The three handlers that follow apply the same pattern to their
    ''' own DLLs.
    ''' </summary>
    Private Sub btn_more_setup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_more_setup.Click
        OpenFileDialog1.Filter = "Dll file|spwizimg.dll"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Multiselect = False
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txt_more_setup.Text = OpenFileDialog1.FileName
        End If
        OpenFileDialog1.Dispose()
    End Sub

    Private Sub btn_more_explorer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_more_explorer.Click
        OpenFileDialog1.Filter = "Dll file|explorerframe.dll"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Multiselect = False
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txt_more_explorer.Text = OpenFileDialog1.FileName
        End If
        OpenFileDialog1.Dispose()
    End Sub

    Private Sub btn_more_mediaplayer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_more_mediaplayer.Click
        OpenFileDialog1.Filter = "Dll file|wmploc.dll"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Multiselect = False
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txt_more_mediaplayer.Text = OpenFileDialog1.FileName
        End If
        OpenFileDialog1.Dispose()
    End Sub

    Private Sub btn_more_mediacenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_more_mediacenter.Click
        OpenFileDialog1.Filter = "Dll file|ehres.dll"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Multiselect = False
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txt_more_mediacenter.Text = OpenFileDialog1.FileName
        End If
        OpenFileDialog1.Dispose()
    End Sub
    ''' <summary>
    ''' Applies the "more options" tab. Each step has its own Try, so a failure in one (a missing
    ''' destination folder, a locked file) does not stop the remaining copies.
    ''' </summary>
    Private Sub MoreOptions()
        Try

            If Not txt_more_temp.Text.Trim = "" Then
                ' Substring(0, 3) throws for entries shorter than three characters, and the Catch
                ' then skips all the registry writes. txt_more_temp_Validating already rejects
                ' such entries.
                Dim ss() As Char = txt_more_temp.Text.Trim.Substring(0, 3)

                registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Environment")

                ' ExpandString is used so entries such as %systemroot%\Temp are stored unexpanded
                ' and resolved when read. The same TEMP and TMP pair is written to each of the
                ' three HKLM keys below.
                registrykey1.SetValue("TEMP", txt_more_temp.Text.Trim, Microsoft.Win32.RegistryValueKind.ExpandString)
                registrykey1.SetValue("TMP", txt_more_temp.Text.Trim, Microsoft.Win32.RegistryValueKind.ExpandString)
                registrykey1.Close()

                registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Environment")

                registrykey1.SetValue("TEMP", txt_more_temp.Text.Trim, Microsoft.Win32.RegistryValueKind.ExpandString)
                registrykey1.SetValue("TMP", txt_more_temp.Text.Trim, Microsoft.Win32.RegistryValueKind.ExpandString)
                registrykey1.Close()


                registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex2\Environment")

                registrykey1.SetValue("TEMP", txt_more_temp.Text.Trim, Microsoft.Win32.RegistryValueKind.ExpandString)
                registrykey1.SetValue("TMP", txt_more_temp.Text.Trim, Microsoft.Win32.RegistryValueKind.ExpandString)
                registrykey1.Close()

            End If

        Catch ex As Exception
        End Try
        Try
            ' An empty or nonexistent path in the text box makes File.Exists false, so an unset
            ' option is simply skipped. The copy's True argument overwrites any existing file at
            ' the destination.
            If File.Exists(txt_more_explorer.Text.Trim) Then
                Filex.Exists(temp & "RT_Mount\windows\system32\explorerframe.dll")
                File.Copy(txt_more_explorer.Text.Trim, temp & "RT_Mount\windows\system32\explorerframe.dll", True)
            End If
        Catch ex As Exception

        End Try
        Try
            If File.Exists(txt_more_mediaplayer.Text.Trim) Then
                Filex.Exists(temp & "RT_Mount\windows\system32\wmploc.dll")
                File.Copy(txt_more_mediaplayer.Text.Trim, temp & "RT_Mount\windows\system32\wmploc.dll", True)
            End If
        Catch ex As Exception

        End Try
        Try
            ' The setup DLL goes to three places: the RT_Mount system32 folder, the RT_Mount_Boot
            ' sources folder and the sources folder under OSFolder.
            If File.Exists(txt_more_setup.Text.Trim) Then
                Filex.Exists(temp & "RT_Mount\windows\system32\spwizimg.dll")
                File.Copy(txt_more_setup.Text.Trim, temp & "RT_Mount\windows\system32\spwizimg.dll", True)
                Filex.Exists(temp & "RT_Mount_Boot\sources\spwizimg.dll")
                File.Copy(txt_more_setup.Text.Trim, temp & "RT_Mount_Boot\sources\spwizimg.dll", True)
                Filex.Exists(OSFolder & "\sources\spwizimg.dll")
                File.Copy(txt_more_setup.Text.Trim, OSFolder & "\sources\spwizimg.dll", True)

            End If
        Catch ex As Exception
        End Try
        Try
            ' One bitmap is copied under five names: background.bmp in RT_Mount OOBE,
            ' background_cli.bmp in OSFolder\sources, and background.bmp, winpe.bmp and setup.bmp
            ' under RT_Mount_Boot.
            If File.Exists(txt_more_bmp.Text.Trim) Then

                Filex.Exists(temp & "RT_Mount\windows\system32\OOBE\background.bmp")
                File.Copy(txt_more_bmp.Text.Trim, temp & "RT_Mount\windows\system32\OOBE\background.bmp", True)
                Filex.Exists(OSFolder & "\sources\background_cli.bmp")
                File.Copy(txt_more_bmp.Text.Trim, OSFolder & "\sources\background_cli.bmp", True)
                Filex.Exists(temp & "RT_Mount_Boot\sources\background.bmp")
                File.Copy(txt_more_bmp.Text.Trim, temp & "RT_Mount_Boot\sources\background.bmp", True)
                Filex.Exists(temp & "RT_Mount_Boot\windows\system32\winpe.bmp")
                File.Copy(txt_more_bmp.Text.Trim, temp & "RT_Mount_Boot\windows\system32\winpe.bmp", True)
                Filex.Exists(temp & "RT_Mount_Boot\windows\system32\setup.bmp")
                File.Copy(txt_more_bmp.Text.Trim, temp & "RT_Mount_Boot\windows\system32\setup.bmp", True)

            End If
        Catch ex As Exception
        End Try
        Try
            If File.Exists(txt_more_mediacenter.Text.Trim) Then

                Filex.Exists(temp & "RT_Mount\windows\oobe\ehres.dll")
                File.Copy(txt_more_mediacenter.Text.Trim, temp & "RT_Mount\windows\oobe\ehres.dll", True)
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub btn_general_adduser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_general_adduser.Click
        AddUser.ShowDialog()
    End Sub

    Private Sub btn_General_Browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_General_Browse.Click
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "Bitmap (*.bmp)|*.BMP"
        OpenFileDialog1.Multiselect = False
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Tag is the logo path that Add_reg_UnAttented and MakeXML read at Commit.
            Dim logo As Drawing.Image = Drawing.Image.FromFile(OpenFileDialog1.FileName)
            ' The preview is a 102x90 thumbnail. Disposing the loaded original releases the lock
            ' Image.FromFile holds on the bitmap file.
            pic_general_Logo.Image = logo.GetThumbnailImage(102, 90, Nothing, IntPtr.Zero)
            logo.Dispose()
            pic_general_Logo.Tag = OpenFileDialog1.FileName
        End If
    End Sub

    ''' <summary>
    ''' Typing hides any error balloon left from a failed validation and restores the hover hint
    ''' text.
    ''' </summary>
    Private Sub txt_more_temp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_more_temp.TextChanged
        txt_more_tooltip.Hide(txt_more_temp)
        txt_more_tooltip.SetToolTip(txt_more_temp, "Please enter a valid directory" + vbCrLf + "Example: C:\Temp ,%systemroot%\Temp")
    End Sub


#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42106 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' Wraps an IMAPI2 recorder so that a list or combo box shows a readable line through ToString
    ''' instead of the COM type name.
    ''' </summary>
    Public Class ComboRecorderWrapper

        Public ReadOnly recorder As MsftDiscRecorder2

        Public Sub New(ByRef recorderParam As MsftDiscRecorder2)
            recorder = recorderParam
        End Sub

        Public ReadOnly Property DiscRecorder() As MsftDiscRecorder2
            Get
                Return recorder
            End Get
        End Property

        Public Overrides Function ToString() As String
            Dim paths As Object() = recorder.VolumePathNames
            ' Shows the first volume path, or an empty string when the drive reports none,
            ' followed by vendor, product and revision, for example "E:\ (Vendor Model Rev)".
            Return String.Format("{0} ({1} {2} {3})", If(paths IsNot Nothing AndAlso paths.Length > 0, paths(0), String.Empty), recorder.VendorId, recorder.ProductId, recorder.ProductRevision)
        End Function
    End Class
    ''' <summary>
    ''' Accepts an empty box, a path starting with a drive letter, colon and backslash, or one whose
    ''' first backslash-separated segment is a listed environment token. Anything else shows the
    ''' hint and sets e.Cancel, which keeps focus in the box.
    ''' </summary>
    Private Sub txt_more_temp_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_more_temp.Validating
        txt_more_tooltip.SetToolTip(txt_more_temp, "Please enter a valid directory" + vbCrLf + "Example: C:\Temp ,%systemroot%\Temp")
        If Not txt_more_temp.Text.Trim = "" Then
            If txt_more_temp.Text.Trim.Length > 2 Then
                Dim tempParts() As String = txt_more_temp.Text.Split("\")
                Dim ss() As Char = txt_more_temp.Text.Trim.Substring(0, 3).ToCharArray
                ' ASCII 65-90 and 97-122 are letters, 58 is ':' and 92 is '\'. VB's And binds
                ' tighter than Or, so "D:\Temp" passes through the drive test alone. Only
                ' %systemroot% is compared case-insensitively; the other tokens must be lowercase
                ' to match.
                If ((Asc(ss(0)) >= 65 And Asc(ss(0)) <= 90) Or (Asc(ss(0)) >= 97 And Asc(ss(0)) <= 122)) And Asc(ss(1)) = 58 And Asc(ss(2)) = 92 Or (tempParts(0).ToLower = "%systemroot%" Or tempParts(0) = "%userprofile%" Or tempParts(0) = "%programfiles%" Or tempParts(0) = "%appdata%" Or tempParts(0) = "%windir%") Or tempParts(0) = "%temp%" Then
                    txt_more_tooltip.Hide(txt_more_temp)
                Else
                    txt_more_tooltip.Show("Please enter a valid directory" + vbCrLf + "Example: C:\Temp ,%systemroot%\Temp", txt_more_temp)
                    e.Cancel = True
                End If
            Else
                txt_more_tooltip.Show("Please enter a valid directory" + vbCrLf + "Example: C:\Temp ,%systemroot%\Temp", txt_more_temp)
                e.Cancel = True

            End If

        End If
    End Sub
    ''' <summary>
    ''' Any load failure is swallowed before txt_more_bmp is set. The text box then keeps its
    ''' earlier value, and MoreOptions copies only what File.Exists accepts.
    ''' </summary>
    Private Sub btn_more_bmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_more_bmp.Click
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "Bitmap (*.bmp)|*.BMP"
        OpenFileDialog1.Multiselect = False
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim pic As Drawing.Image = Drawing.Image.FromFile(OpenFileDialog1.FileName)
                pic_more_bmp.Image = pic.GetThumbnailImage(104, 90, Nothing, Nothing)
                pic.Dispose()
                txt_more_bmp.Text = OpenFileDialog1.FileName
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' FilterIndex is 1-based, so 3 is the Rich text entry. Only that choice loads the file as RTF;
    ''' bat, txt and cmd files load as plain text.
    ''' </summary>
    Private Sub btn_custombat_browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_custombat_browse.Click
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "Batch File (*.bat)|*.BAT|Text file(*.txt) |*.TXT|Rich text format(*.rtf)|*.RTF|Command file(*.cmd)|*.CMD"
        OpenFileDialog1.FilterIndex = 0
        OpenFileDialog1.Multiselect = False
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txt_custombat_browse.Text = OpenFileDialog1.FileName
            rtxt_custombat_content.LoadFile(txt_custombat_browse.Text, IIf(OpenFileDialog1.FilterIndex = 3, RichTextBoxStreamType.RichText, RichTextBoxStreamType.PlainText))
            btn_custombat_Clear.Enabled = True
            btn_custombat_Edit.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Resets the editor to its empty, read-only state. It does nothing unless the path in the box
    ''' exists on disk.
    ''' </summary>
    Private Sub btn_custombat_Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_custombat_Clear.Click
        If File.Exists(txt_custombat_browse.Text) Then
            txt_custombat_browse.Text = ""
            rtxt_custombat_content.Text = ""
            btn_custombat_Save.Enabled = False
            rtxt_custombat_content.ReadOnly = True
            rtxt_custombat_content.BackColor = Drawing.SystemColors.Control
            btn_custombat_Clear.Enabled = False
            btn_custombat_Edit.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Unlocks the loaded file for editing. Save and Edit swap their enabled states so that only
    ''' one of the two is available at a time.
    ''' </summary>
    Private Sub btn_custombat_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_custombat_Edit.Click
        If File.Exists(txt_custombat_browse.Text) Then
            rtxt_custombat_content.ReadOnly = False
            rtxt_custombat_content.BackColor = Drawing.SystemColors.Window
            btn_custombat_Save.Enabled = True
            btn_custombat_Edit.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Picks the save format by extension, RichText only for .rtf, so an RTF file keeps its
    ''' formatting and scripts stay plain text. Afterwards the editor returns to read-only.
    ''' </summary>
    Private Sub btn_custombat_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_custombat_Save.Click

        If txt_custombat_browse.Text.Split(".").Length > 0 Then
            If Path.GetExtension(txt_custombat_browse.Text).ToLower = ".rtf" Then
                rtxt_custombat_content.SaveFile(txt_custombat_browse.Text, RichTextBoxStreamType.RichText)
            Else
                rtxt_custombat_content.SaveFile(txt_custombat_browse.Text, RichTextBoxStreamType.PlainText)
            End If
        End If
        rtxt_custombat_content.ReadOnly = True
        rtxt_custombat_content.BackColor = Drawing.SystemColors.Control
        btn_custombat_Edit.Enabled = True
        btn_custombat_Save.Enabled = False
    End Sub
    ''' <summary>
    ''' Rebuilds the partition list from the hashtable returned by DriverDetails.getHDDinfo, which
    ''' the loop reads with keys 1 to Count. Each entry is indexed 0 to 6.
    ''' </summary>
    Private Sub getPartitionDetails()
        ht_PartitionDetails = DriverDetails.getHDDinfo()
        lv_HDD_Config.Items.Clear()
        If Not ht_PartitionDetails Is Nothing Then
            For x As Integer = 1 To ht_PartitionDetails.Count

                ' A new item's own text is empty, so the added subitems fill the second column
                ' onward and the first column stays blank.
                Dim lv As New ListViewItem
                lv.SubItems.Add("Disk " & ht_PartitionDetails(x)(0).ToString & " Partition " & ht_PartitionDetails(x)(1).ToString & " " & ht_PartitionDetails(x)(2).ToString & " (" & ht_PartitionDetails(x)(3).ToString & ")")
                ' Byte counts are divided by 1024^3 and rounded to two decimals. For example,
                ' 536870912000 bytes becomes 500 GB.
                lv.SubItems.Add(Math.Round(CLng(ht_PartitionDetails(x)(4)) / (1024 * 1024 * 1024), 2).ToString & " GB")
                lv.SubItems.Add(Math.Round(CLng(ht_PartitionDetails(x)(5)) / (1024 * 1024 * 1024), 2).ToString & " GB")
                lv.SubItems.Add(ht_PartitionDetails(x)(6))
                lv_HDD_Config.Items.Add(lv)
            Next
        End If


    End Sub
    ''' <summary>
    ''' The refresh picture and the refresh label both rerun the same partition query.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pic_HDD_refresh.Click
        getPartitionDetails()
    End Sub

    Private Sub Label11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_HDD_refresh.Click
        getPartitionDetails()
    End Sub

    ''' <summary>
    ''' Starts a new script at temp &amp; "custombat.temp". Its extension is not .rtf, so Save
    ''' writes it as plain text.
    ''' </summary>
    Private Sub btn_custombat_new_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_custombat_new.Click
        txt_custombat_browse.Text = temp & "custombat.temp"
        rtxt_custombat_content.ReadOnly = False
        rtxt_custombat_content.BackColor = Drawing.SystemColors.Window

        btn_custombat_Save.Enabled = True
        btn_custombat_Clear.Enabled = True
        rtxt_custombat_content.Text = ""
    End Sub

    Partial Public Class Filex
        Private Shared procinfox As Process
    End Class

End Class
