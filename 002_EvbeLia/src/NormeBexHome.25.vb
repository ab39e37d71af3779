' Event handlers for the customization part of the form: they let the user pick a logon image,
' queue gadget folders, documents and music files, assign custom wav files to media sound events,
' and load a .reg file for viewing or editing. Each queue lives in ListView rows, and a row whose
' text carries "(Already installed)" is treated as an existing path, with the marker stripped
' before any file check or delete. OpenFileDialog1 is shared, so every handler that opens it first
' sets its own filter and multiselect. The field myServiceitem is shared by the gadget list and
' the media sound list: it holds the row being edited, and the floating combo cbo_Mediasounds is
' placed over column 2 of that row and writes its choice back there.
Imports Microsoft.Win32
Imports System.IO
Imports System.Management
Imports System.Drawing.Text
Imports System.Text
Imports System.Security.AccessControl
Imports System.Drawing
Imports Microsoft.VisualBasic.FileSystem
Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

#Region "Tab Home"

#Region "tab Customization"

#Region "Wallpaper Logon screen startup sound"

    ''' <summary>
    ''' Matches the lowercased item text against five names and swaps in the matching preview image;
    ''' any other text leaves the previous preview in place.
    ''' </summary>
    Private Sub cbo_Wallpaper_position_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_Wallpaper_position.SelectedIndexChanged
        If cbo_Wallpaper_position.SelectedItem.ToString.ToLower = "fill" Then picb_wallpaper_position.Image = My.Resources.Fill
        If cbo_Wallpaper_position.SelectedItem.ToString.ToLower = "fit" Then picb_wallpaper_position.Image = My.Resources.Fit
        If cbo_Wallpaper_position.SelectedItem.ToString.ToLower = "center" Then picb_wallpaper_position.Image = My.Resources.Center
        If cbo_Wallpaper_position.SelectedItem.ToString.ToLower = "tile" Then picb_wallpaper_position.Image = My.Resources.Tile
        If cbo_Wallpaper_position.SelectedItem.ToString.ToLower = "stretch" Then picb_wallpaper_position.Image = My.Resources.Stretch
    End Sub

    ''' <summary>
    ''' Accepts only a single JPEG file and shows it in the preview box, with its path in the text
    ''' box.
    ''' </summary>
    Private Sub btn_LogonScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_LogonScreen.Click
        Dim vInfo As FileInfo
        OpenFileDialog1.Filter = "Image Files (*.jpeg, *.jpg)|*.jpeg;*.jpg"
        OpenFileDialog1.Multiselect = False
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            vInfo = New FileInfo(OpenFileDialog1.FileName)
            ' 256000 bytes is 250 × 1024, the same 250KB limit the warning names; a file at
            ' exactly 256000 bytes is still accepted.
            If vInfo.Length <= 256000 Then
                Dim vbg As Image
                vbg = Image.FromFile(OpenFileDialog1.FileName)
                ' The thumbnail is always 400 × 300, whatever the source aspect ratio, so wide or
                ' tall images are stretched in the preview.
                picb_LogonScreen.Image = vbg.GetThumbnailImage(400, 300, Nothing, Nothing)
                txt_customization_logonscreen.Text = OpenFileDialog1.FileName
            Else
                MessageBox.Show(rm.GetString("Image size must be less than 250KB"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
        OpenFileDialog1.Dispose()

    End Sub

#End Region
#Region "Sidebar Gadgets"
    ''' <summary>
    ''' The five tsmi_Default_N handlers share one pattern: they toggle menu item N, and when
    ''' checking it they store the selected gadget's text in the item's Tag and write N into the
    ''' row's second column; when unchecking they clear both. They read SelectedItems(0), so a
    ''' selected row must exist, which the right-click handler below ensures before attaching the
    ''' menu.
    ''' </summary>
    Private Sub tsmi_Default_1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmi_Default_1.Click
        If tsmi_Default_1.Checked Then
            tsmi_Default_1.Tag = Nothing
            lv_Gadgets.SelectedItems(0).SubItems(1).Text = Nothing
            tsmi_Default_1.Checked = False
        Else
            tsmi_Default_1.Tag = lv_Gadgets.SelectedItems(0).Text
            ' The integer 1 is converted implicitly to the text "1"; the other handlers write 2 to
            ' 5 the same way.
            lv_Gadgets.SelectedItems(0).SubItems(1).Text = 1
            tsmi_Default_1.Checked = True
        End If
    End Sub
    Private Sub tsmi_Default_2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmi_Default_2.Click
        If tsmi_Default_2.Checked Then
            tsmi_Default_2.Tag = Nothing
            lv_Gadgets.SelectedItems(0).SubItems(1).Text = Nothing
            tsmi_Default_2.Checked = False
        Else
            tsmi_Default_2.Tag = lv_Gadgets.SelectedItems(0).Text
            lv_Gadgets.SelectedItems(0).SubItems(1).Text = 2
            tsmi_Default_2.Checked = True
        End If
    End Sub
    Private Sub tsmi_Default_3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmi_Default_3.Click
        If tsmi_Default_3.Checked Then
            tsmi_Default_3.Tag = Nothing
            lv_Gadgets.SelectedItems(0).SubItems(1).Text = Nothing
            tsmi_Default_3.Checked = False
        Else
            tsmi_Default_3.Tag = lv_Gadgets.SelectedItems(0).Text
            lv_Gadgets.SelectedItems(0).SubItems(1).Text = 3
            tsmi_Default_3.Checked = True
        End If
    End Sub
    Private Sub tsmi_Default_4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmi_Default_4.Click
        If tsmi_Default_4.Checked Then
            tsmi_Default_4.Tag = Nothing
            lv_Gadgets.SelectedItems(0).SubItems(1).Text = Nothing
            tsmi_Default_4.Checked = False
        Else
            tsmi_Default_4.Tag = lv_Gadgets.SelectedItems(0).Text
            lv_Gadgets.SelectedItems(0).SubItems(1).Text = 4
            tsmi_Default_4.Checked = True
        End If
    End Sub
    Private Sub tsmi_Default_5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmi_Default_5.Click
        If tsmi_Default_5.Checked Then
            tsmi_Default_5.Tag = Nothing
            lv_Gadgets.SelectedItems(0).SubItems(1).Text = Nothing
            tsmi_Default_5.Checked = False
        Else
            tsmi_Default_5.Tag = lv_Gadgets.SelectedItems(0).Text
            lv_Gadgets.SelectedItems(0).SubItems(1).Text = 5
            tsmi_Default_5.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Adds a folder to the gadget queue only if its last path segment contains ".GADGET", in any
    ''' case, and no queued row ends in the same segment.
    ''' </summary>
    Private Sub btn_Gadgets_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Gadgets_Add.Click
        Dim vrow As ListViewItem
        Dim lvt As ListViewItem
        FolderBrowserDialog1.Description = "RT seven lite"
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' InStrRev gives the 1-based position of the last backslash, which equals the 0-based
            ' index of the next character, so Substring returns the final segment: for
            ' "C:\G\Clock.gadget" the backslash is at 5 and Substring(5) is "Clock.gadget". With
            ' no backslash InStrRev returns 0 and the whole string is used.
            If FolderBrowserDialog1.SelectedPath.Substring(InStrRev(FolderBrowserDialog1.SelectedPath, "\")).ToUpper.Contains(".GADGET") Then
                For Each vrow In lv_Gadgets.Items
                    ' The comparison uses only the folder names, trimmed and uppercased, so the
                    ' same gadget name taken from a different parent folder is also rejected as a
                    ' duplicate.
                    If vrow.SubItems(0).Text.Substring(InStrRev(vrow.SubItems(0).Text, "\")).ToUpper.Trim = FolderBrowserDialog1.SelectedPath.Substring(InStrRev(FolderBrowserDialog1.SelectedPath, "\")).ToUpper.Trim Then
                        MessageBox.Show(rm.GetString("This gadget already in queue"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ' Reset clears the dialog's selected path and description before the early
                        ' exit, just as the normal path does at the end.
                        FolderBrowserDialog1.Reset()
                        Exit Sub
                    End If
                Next
                If lv_Gadgets.FindItemWithText(FolderBrowserDialog1.SelectedPath.Trim) Is Nothing Then
                    lvt = New ListViewItem(FolderBrowserDialog1.SelectedPath.ToString)
                    lv_Gadgets.Items.Add(lvt)
                    ' Adds an empty second column; the tsmi_Default_N handlers later write a slot
                    ' number into it.
                    lvt.SubItems.Add("")
                    ' Preview sources are tried in a fixed order, icon.png, then drag.png,
                    ' logo.png and bg.png, and the first one present is shown as a 102 × 90
                    ' thumbnail; with none of them, the built-in placeholder is used.
                    If File.Exists(FolderBrowserDialog1.SelectedPath + "\icon.png") Then
                        picb_Gadgets_Preview.Image = Image.FromFile(Path.GetFullPath(FolderBrowserDialog1.SelectedPath + "\icon.png")).GetThumbnailImage(102, 90, Nothing, Nothing)
                        lbl_Gadgets_Preview.Text = rm.GetString("Preview")
                    ElseIf File.Exists(FolderBrowserDialog1.SelectedPath + "\drag.png") Then
                        picb_Gadgets_Preview.Image = Image.FromFile(Path.GetFullPath(FolderBrowserDialog1.SelectedPath + "\drag.png")).GetThumbnailImage(102, 90, Nothing, Nothing)
                        lbl_Gadgets_Preview.Text = rm.GetString("Preview")
                    ElseIf File.Exists(FolderBrowserDialog1.SelectedPath + "\logo.png") Then
                        picb_Gadgets_Preview.Image = Image.FromFile(Path.GetFullPath(FolderBrowserDialog1.SelectedPath + "\logo.png")).GetThumbnailImage(102, 90, Nothing, Nothing)
                        lbl_Gadgets_Preview.Text = rm.GetString("Preview")
                    ElseIf File.Exists(FolderBrowserDialog1.SelectedPath + "\bg.png") Then
                        picb_Gadgets_Preview.Image = Image.FromFile(Path.GetFullPath(FolderBrowserDialog1.SelectedPath + "\bg.png")).GetThumbnailImage(102, 90, Nothing, Nothing)
                        lbl_Gadgets_Preview.Text = rm.GetString("Preview")
                    Else
                        lbl_Gadgets_Preview.Text = rm.GetString("Preview Not Available")
                        picb_Gadgets_Preview.Image = My.Resources.preview.GetThumbnailImage(102, 90, Nothing, Nothing)
                    End If
                End If
            Else
                MessageBox.Show(FolderBrowserDialog1.SelectedPath + "Please check the folder ", Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            FolderBrowserDialog1.Reset()
        End If
    End Sub

    Private Sub btn_Gadgets_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Gadgets_Remove.Click
        ' The quoted path is temp followed by the Gadgets subfolder, so temp must end with a
        ' backslash; style 3 is AppWinStyle.MaximizedFocus, so Explorer opens maximized on that
        ' folder.
        Shell("Explorer " & Chr(34) & temp & "RT_Mount\Program Files\Windows Sidebar\Gadgets" & Chr(34), 3)
    End Sub

    ''' <summary>
    ''' Shows a preview for the row under the mouse, using the same fallback order as when adding,
    ''' after stripping the "(Already installed)" marker from the row text to get the folder.
    ''' </summary>
    Private Sub lv_Gadgets_ItemMouseHover(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemMouseHoverEventArgs) Handles lv_Gadgets.ItemMouseHover
        If Not e.Item Is Nothing Then
            If File.Exists(e.Item.SubItems(0).Text.Replace("(Already installed)", "").Trim + "\icon.png") Then
                picb_Gadgets_Preview.Image = Image.FromFile(Path.GetFullPath(e.Item.SubItems(0).Text.Replace("(Already installed)", "").Trim & "\icon.png")).GetThumbnailImage(102, 90, Nothing, Nothing)
                lbl_Gadgets_Preview.Text = rm.GetString("Preview")
            ElseIf File.Exists(e.Item.SubItems(0).Text.Replace("(Already installed)", "").Trim & "\drag.png") Then
                picb_Gadgets_Preview.Image = Image.FromFile(Path.GetFullPath(e.Item.SubItems(0).Text.Replace("(Already installed)", "").Trim & "\drag.png")).GetThumbnailImage(102, 90, Nothing, Nothing)
                lbl_Gadgets_Preview.Text = rm.GetString("Preview")
            ElseIf File.Exists(e.Item.SubItems(0).Text.Replace("(Already installed)", "").Trim + "\logo.png") Then
                picb_Gadgets_Preview.Image = Image.FromFile(Path.GetFullPath(e.Item.SubItems(0).Text.Replace("(Already installed)", "").Trim & "\logo.png")).GetThumbnailImage(102, 90, Nothing, Nothing)
                lbl_Gadgets_Preview.Text = rm.GetString("Preview")
            ElseIf File.Exists(e.Item.SubItems(0).Text.Replace("(Already installed)", "").Trim + "\bg.png") Then
                picb_Gadgets_Preview.Image = Image.FromFile(Path.GetFullPath(e.Item.SubItems(0).Text.Replace("(Already installed)", "").Trim & "\bg.png")).GetThumbnailImage(102, 90, Nothing, Nothing)
                lbl_Gadgets_Preview.Text = rm.GetString("Preview")
            Else
                lbl_Gadgets_Preview.Text = rm.GetString("Preview Not Available")
                picb_Gadgets_Preview.Image = My.Resources.preview.GetThumbnailImage(102, 90, Nothing, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The context menu is attached only on a right click with exactly one selected row, and that
    ''' row is stored in myServiceitem; the VisibleChanged handler detaches it again when the menu
    ''' closes, so no other path shows it.
    ''' </summary>
    Private Sub lv_Gadgets_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv_Gadgets.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If lv_Gadgets.SelectedItems.Count = 1 Then
                myServiceitem = lv_Gadgets.SelectedItems(0)
                If Not myServiceitem Is Nothing Then lv_Gadgets.ContextMenuStrip = cms_Gadgets
            End If
        End If
    End Sub
    Private Sub cms_Gadgets_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cms_Gadgets.VisibleChanged
        If Not cms_Gadgets.Visible Then lv_Gadgets.ContextMenuStrip = Nothing
    End Sub

    Private Sub llbl_gadgets_click_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbl_gadgets_here.LinkClicked
        ' Same folder as the Remove button, but opened through cmd /c with style 2,
        ' AppWinStyle.MinimizedFocus.
        Shell("cmd /c Explorer " & Chr(34) & temp & "RT_Mount\Program Files\Windows Sidebar\Gadgets" & Chr(34), 2)
    End Sub

    ''' <summary>
    ''' Drops rows marked "(Already installed)" whose folder no longer exists on disk; unmarked rows
    ''' are left alone.
    ''' </summary>
    Private Sub pic_Gadgets_refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pic_Gadgets_refresh.Click
        For Each item As ListViewItem In lv_Gadgets.Items
            If item.Text.Contains("(Already installed)") Then
                If Not System.IO.Directory.Exists(item.Text.Replace("(Already installed)", "").Trim) Then
                    item.Remove()
                End If
            End If
        Next
    End Sub

#End Region

#Region "Document"
    ''' <summary>
    ''' Queues any number of files, skipping those already listed, and then reports all the skipped
    ''' ones in a single warning.
    ''' </summary>
    Private Sub btn_Documents_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Documents_Add.Click
        Dim vFile As String
        Dim vFileError As String
        Dim varrlvi As ListViewItem
        OpenFileDialog1.RestoreDirectory = True
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "All files(*.*)|*.*"
        OpenFileDialog1.Multiselect = True
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            vFileError = ""
            For Each vFile In OpenFileDialog1.FileNames
                ' FindItemWithText matches the start of an item's text, so a file whose full path
                ' is a prefix of a queued entry is also counted as queued.
                If lv_Customization_Documents.FindItemWithText(vFile) Is Nothing Then
                    varrlvi = New ListViewItem(vFile)
                    ' The size is shown in KB to two decimals, for example 1536 bytes / 1024 =
                    ' 1.5, giving "1.5KB".
                    varrlvi.SubItems.Add(Math.Round(New FileInfo(vFile).Length / 1024, 2).ToString & "KB")
                    lv_Customization_Documents.Items.Add(varrlvi)
                Else
                    ' Builds a comma-and-newline separated list: the first name is added bare, and
                    ' each later one is prefixed with "," and a line break.
                    vFileError = vFileError + (IIf(vFileError = "", "", "," & vbCrLf) + vFile)
                End If
            Next
            If vFileError.Trim <> "" Then
                MessageBox.Show("This " & vFileError & " documents already in queue", Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes each selected row from the list. For rows marked "(Already installed)" it also tries
    ''' to delete the file once Filex.Exists accepts the stripped path; a failed delete is ignored,
    ''' so the row is removed either way.
    ''' </summary>
    Private Sub btn_Documents_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Documents_Remove.Click
        For Each itemLsv As ListViewItem In lv_Customization_Documents.SelectedItems
            If itemLsv.Text.Contains("(Already installed)") Then
                Dim vtempfile As String = itemLsv.Text.Replace("(Already installed)", "").Trim
                If Filex.Exists(vtempfile) Then
                    Try
                        File.Delete(itemLsv.Text.Replace("(Already installed)", "").Trim)

                    Catch ex As Exception

                    End Try
                End If
            End If
            itemLsv.Remove()
        Next
    End Sub
#End Region

#Region "Music"

    ''' <summary>
    ''' Same removal rule as for documents: marked rows also try a file delete, and delete errors
    ''' are swallowed before the row goes.
    ''' </summary>
    Private Sub btn_Music_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Music_Remove.Click
        For Each itemLsv As ListViewItem In lv_Customization_SampleMus.SelectedItems
            If itemLsv.Text.Contains("(Already installed)") Then
                Dim vtempfile As String = itemLsv.Text.Replace("(Already installed)", "").Trim
                If Filex.Exists(vtempfile) Then
                    Try
                        File.Delete(itemLsv.Text.Replace("(Already installed)", "").Trim)

                    Catch ex As Exception

                    End Try
                End If
            End If
            itemLsv.Remove()
        Next
    End Sub

    ''' <summary>
    ''' Like the document Add handler, but limited to MP3 and WMA files.
    ''' </summary>
    Private Sub btn_Music_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Music_Add.Click
        Dim vFile As String
        Dim vFileError As String
        Dim varrlvi As ListViewItem
        OpenFileDialog1.RestoreDirectory = True
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "Music files(*.MP3,*.WMA)|*.mp3;*.wma"
        OpenFileDialog1.FilterIndex = 0
        OpenFileDialog1.Multiselect = True
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            vFileError = ""
            For Each vFile In OpenFileDialog1.FileNames
                If lv_Customization_SampleMus.FindItemWithText(vFile) Is Nothing Then
                    varrlvi = New ListViewItem(vFile)
                    ' The size is shown in MB to two decimals, for example 3145728 bytes / 1048576
                    ' = 3, giving "3MB".
                    varrlvi.SubItems.Add(Math.Round(New FileInfo(vFile).Length / 1048576, 2).ToString & "MB")
                    lv_Customization_SampleMus.Items.Add(varrlvi)
                Else
                    vFileError = vFileError + (IIf(vFileError = "", "", "," & vbCrLf) + vFile)
                End If
            Next
            If vFileError.Trim <> "" Then
                MessageBox.Show("This " & vFileError & " Musics already in queue", Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds one row per entry of ht_MediaSounds; each entry is cast to DictionaryEntry, so the
    ''' collection has to yield those.
    ''' </summary>
    Private Sub loadMediaSounds()

        For Each m In ht_MediaSounds
            Dim de = CType(m, DictionaryEntry)
            ' Columns are key, value, the current choice (starting at "Default") and the duration
            ' (starting empty). The value text is later split on "-" as a min-max range of seconds
            ' by the Custom handler.
            Dim it As New ListViewItem(de.Key.ToString)
            it.SubItems.Add(de.Value.ToString)
            it.SubItems.Add("Default")
            it.SubItems.Add("")
            ' Tags keep the initial values of columns 1 to 3 alongside their displayed text.
            it.SubItems(1).Tag = de.Value.ToString
            it.SubItems(2).Tag = "Default"
            it.SubItems(3).Tag = ""
            lv_mediasounds.Items.Add(it)
        Next
    End Sub
    ''' <summary>
    ''' Keeps the floating combo over column 2 of the edited row while a column is resized. The
    ''' ListView check is needed because the gadget list's right-click handler can also store its
    ''' row in myServiceitem.
    ''' </summary>
    Private Sub lv_mediasounds_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles lv_mediasounds.ColumnWidthChanging
        If Not myServiceitem Is Nothing AndAlso myServiceitem.ListView Is lv_mediasounds Then
            Dim r As Rectangle = myServiceitem.SubItems(2).Bounds
            ' Sub-item bounds are relative to the list, so adding the list's Left and Top converts
            ' them to the coordinates of the parent the combo is placed in.
            r.X += lv_mediasounds.Left
            r.Y += lv_mediasounds.Top
            cbo_Mediasounds.Bounds = r
        End If
    End Sub


    ''' <summary>
    ''' Escape in the list only hides the combo and leaves the row's text unchanged.
    ''' </summary>
    Private Sub lv_mediasounds_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lv_mediasounds.KeyUp
        If e.KeyCode = Keys.Escape Then cbo_Mediasounds.Visible = False
    End Sub

    ''' <summary>
    ''' Hides the combo when mouse capture changes while the cursor is outside the list's client
    ''' area.
    ''' </summary>
    Private Sub lv_mediasounds_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv_mediasounds.MouseCaptureChanged
        If Not lv_mediasounds.ClientRectangle.Contains(lv_mediasounds.PointToClient(Cursor.Position)) Then
            cbo_Mediasounds.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Resets the four column widths to fixed values, with owner draw switched off during the
    ''' change, then opens the combo editor on the row under the cursor.
    ''' </summary>
    Private Sub lv_mediasounds_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv_mediasounds.MouseUp
        lv_mediasounds.OwnerDraw = False
        lv_mediasounds.Columns(0).Width = 250
        lv_mediasounds.Columns(1).Width = 160
        lv_mediasounds.Columns(2).Width = 320
        lv_mediasounds.Columns(3).Width = 115
        lv_mediasounds.OwnerDraw = True
        myServiceitem = lv_mediasounds.GetItemAt(e.X, e.Y)
        If Not myServiceitem Is Nothing Then

            ' The combo is shown only when isEnableList returns False for the row; otherwise it is
            ' hidden.
            If Not isEnableList(myServiceitem) Then
                Dim myServiceitemRect1 As Rectangle = myServiceitem.SubItems(2).Bounds
                myServiceitemRect1.X += lv_mediasounds.Left
                myServiceitemRect1.Y += lv_mediasounds.Top
                cbo_Mediasounds.Bounds = myServiceitemRect1
                cbo_Mediasounds.Items.Clear()
                cbo_Mediasounds.Items.AddRange(New Object() {"Default", "Custom..."})
                ' Setting SelectedItem raises SelectedIndexChanged, which acts only on
                ' "Custom...", so restoring the row's current value here does not open the file
                ' dialog. If the text is not in the list, the selection stays unchanged.
                cbo_Mediasounds.SelectedItem = myServiceitem.SubItems(2).Text.Trim
                ' A custom path already stored in the row is added as a third entry and selected,
                ' so the combo shows the current choice.
                If Not myServiceitem.SubItems(2).Text.Contains("Default") And myServiceitem.SubItems(2).Text.Trim <> "" Then
                    cbo_Mediasounds.Items.Add(myServiceitem.SubItems(2).Text.Trim)
                    cbo_Mediasounds.SelectedItem = myServiceitem.SubItems(2).Text.Trim
                End If
                cbo_Mediasounds.Visible = True 'Displays "ComboBox on TOP of the correct Cell"
                cbo_Mediasounds.BringToFront()
                cbo_Mediasounds.Focus()
            Else
                cbo_Mediasounds.Visible = False
            End If
        End If
    End Sub
    Private Sub cbo_Mediasounds_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbo_Mediasounds.KeyUp
        ' Escape, Enter and Tab all commit the combo text into column 2; unlike Escape in the
        ' list, Escape here keeps the edit.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            myServiceitem.SubItems(2).Text = cbo_Mediasounds.Text
            cbo_Mediasounds.Visible = False
            myServiceitem.Focused = True
        End If
    End Sub

    ''' <summary>
    ''' On "Custom..." the user picks a wav file, and it is accepted only if its length falls within
    ''' the row's min-max range in column 1.
    ''' </summary>
    Private Sub cbo_Mediasounds_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_Mediasounds.SelectedIndexChanged
        If cbo_Mediasounds.SelectedItem = "Custom..." Then
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Filter = "Sound (*.wav)|*.WAV"
            OpenFileDialog1.Multiselect = False
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Late bound: the method then also compiles where WPF (PresentationCore) is missing, as under
                ' Mono, so the other entries of the combo still work; there this line throws instead.
                Dim wmp As Object = Activator.CreateInstance(System.Type.GetType("System.Windows.Media.MediaPlayer, PresentationCore, Version=4.0.0.0, Culture=neutral, PublicKeyToken=31bf3856ad364e35", True))
                Dim FileNameURL = New System.Uri(OpenFileDialog1.FileName)
                wmp.Open(FileNameURL)
                ' MediaPlayer.Open returns before the file is loaded, and NaturalDuration has no
                ' TimeSpan until it is. This loop keeps pumping the UI message queue until a
                ' duration is known, so the range check below can read it. A file the player cannot
                ' open never gets one, so the wait ends after 10 seconds and the row is left as it was.
                Dim opened As Date = Now
                Do : Application.DoEvents() : Loop While Not wmp.NaturalDuration.HasTimeSpan And Now < opened.AddSeconds(10)
                If Not wmp.NaturalDuration.HasTimeSpan Then
                    wmp.Close()
                    MessageBox.Show("The wav file could not be opened.", Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                ' For a range of "1-5", s(0) is "1" and s(1) is "5". A 3.4-second file passes,
                ' since 1 ≤ 3.4 ≤ 5, while a 7-second file resets the row to "Default". Text that
                ' does not split into exactly two parts changes nothing, and CInt throws on
                ' non-numeric parts.
                Dim s() As String = myServiceitem.SubItems(1).Text.Split("-")
                If s.Length = 2 Then
                    ' The range check uses TotalSeconds, including fractions, while the displayed
                    ' duration below uses the whole-seconds part, so 3.4 s is checked as 3.4 and
                    ' shown as 3.
                    If CInt(s(0)) <= wmp.NaturalDuration.TimeSpan.TotalSeconds And CInt(s(1)) >= wmp.NaturalDuration.TimeSpan.TotalSeconds Then
                        myServiceitem.SubItems(2).Text = OpenFileDialog1.FileName
                        myServiceitem.SubItems(3).Text = "00:00:0" & Math.Round(wmp.NaturalDuration.TimeSpan.Seconds).ToString
                        cbo_Mediasounds.Visible = False
                    Else
                        myServiceitem.SubItems(2).Text = "Default"
                        myServiceitem.SubItems(3).Text = ""
                        MessageBox.Show("Please select a wav file with maximum duration of " + myServiceitem.SubItems(1).Text + vbCrLf + "The time duration for this wav file : " + wmp.NaturalDuration.TimeSpan.Seconds.ToString + " Seconds", Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If
                ' The player is closed on both the accept and the reject branch, and also when the
                ' range text did not split into two parts.
                wmp.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes back only the "Default" choice, clearing the duration; any other choice was already
    ''' stored by SelectedIndexChanged or KeyUp. The combo is hidden in every case.
    ''' </summary>
    Private Sub cbo_Mediasounds_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_Mediasounds.Validated
        If cbo_Mediasounds.SelectedItem = "Default" Then
            myServiceitem.SubItems(2).Text = cbo_Mediasounds.Text
            myServiceitem.SubItems(3).Text = ""
        End If
        cbo_Mediasounds.Visible = False
    End Sub

#End Region

#Region "Custom Registry"

    ''' <summary>
    ''' Loads the whole .reg file into the read-only text box and enables Clear and Edit; Save stays
    ''' disabled until Edit is pressed.
    ''' </summary>
    Private Sub btn_customreg_browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_customreg_browse.Click
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "Registry File (*.reg)|*.REG"
        OpenFileDialog1.Multiselect = False
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txt_customreg_browse.Text = OpenFileDialog1.FileName
            ' StreamReader detects a byte-order mark, so .reg files saved as UTF-16 with a BOM
            ' load as well as UTF-8 ones.
            Dim vsr As New StreamReader(txt_customreg_browse.Text)
            rtxt_Customreg.Text = vsr.ReadToEnd
            vsr.Close()
            btn_customreg_clear.Enabled = True
            btn_customreg_Edit.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Acts only while the browsed path still exists: it makes the text writable, switches to the
    ''' normal window background, enables Save and disables Edit, so editing cannot be started
    ''' twice.
    ''' </summary>
    Private Sub btn_customreg_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_customreg_Edit.Click
        If File.Exists(txt_customreg_browse.Text) Then
            rtxt_Customreg.ReadOnly = False
            rtxt_Customreg.BackColor = SystemColors.Window
            btn_Customreg_save.Enabled = True
            btn_customreg_Edit.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Also acts only while the browsed path exists, returning the panel to its unloaded state:
    ''' empty, read-only, control-colored, with Save, Clear and Edit all disabled.
    ''' </summary>
    Private Sub btn_customreg_clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_customreg_clear.Click
        If File.Exists(txt_customreg_browse.Text) Then
            txt_customreg_browse.Text = ""
            rtxt_Customreg.Text = ""
            btn_Customreg_save.Enabled = False
            rtxt_Customreg.ReadOnly = True
            rtxt_Customreg.BackColor = SystemColors.Control
            btn_customreg_clear.Enabled = False
            btn_customreg_Edit.Enabled = False
        End If
    End Sub

#End Region

#End Region

#End Region

End Class
