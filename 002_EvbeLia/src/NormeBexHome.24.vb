' Handles the customize tab. It picks replacement system files, queues screensavers, themes and
' wallpapers in list views, and draws small previews. Each queue works the same way: an Add
' handler fills the list through OpenFileDialog1, and a marking handler paints one row SkyBlue and
' copies that row's path into its button's Tag. A Remove handler clears that Tag when the painted
' row goes, and deletes from disk the file of any row marked "(Already installed)". The chosen dll
' paths stay in text boxes until copyIcon copies them below the folder in temp, so copyIcon must
' run after that folder exists.
Imports System.IO

Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

#Region "Feature"
#Region "Customize"

#Region "CustomIcon"
    ''' <summary>
    ''' Only a file named imageres.dll passes the filter. The chosen path waits in txt_CustomIcon
    ''' until copyIcon reads it.
    ''' </summary>
    Private Sub btn_Customicon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Customicon.Click
        OpenFileDialog1.Filter = "Imageres Files|imageres.dll"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Multiselect = False
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txt_CustomIcon.Text = OpenFileDialog1.FileName
        End If
        OpenFileDialog1.Dispose()
    End Sub
    ''' <summary>
    ''' Copies each chosen dll over its namesake in RT_Mount\windows\system32 under temp,
    ''' overwriting what is there. A box that is empty or names a missing file is skipped, so either
    ''' copy can happen alone. temp is joined to "RT_Mount" by plain concatenation, so it has to end
    ''' with a path separator.
    ''' </summary>
    Private Sub copyIcon()
        Dim str As String
        If File.Exists(txt_CustomIcon.Text.Trim) = True Then
            str = temp & "RT_Mount\windows\system32\imageres.dll"
            Filex.Exists(str)
            File.Copy(txt_CustomIcon.Text.Trim, temp & "RT_Mount\windows\system32\imageres.dll", True)
        End If
        ' This path comes from txt_screensaver_sidepane, which btn_screensaver_sidepane_Click
        ' fills.
        If File.Exists(txt_screensaver_sidepane.Text.Trim) = True Then
            str = temp & "RT_Mount\windows\system32\shell32.dll"
            Filex.Exists(str)
            File.Copy(txt_screensaver_sidepane.Text.Trim, temp & "RT_Mount\windows\system32\shell32.dll", True)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Needs exactly one selected row. Every row is reset to WhiteSmoke first, so at most one row
    ''' is SkyBlue. The Remove handler checks that colour to know when to clear the Tag.
    ''' </summary>
    Private Sub btn_ScreenSaver_SAD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ScreenSaver_SAD.Click
        If lv_ScreenSaver.SelectedItems.Count <> 1 Then
            MessageBox.Show(rm.GetString("Select any one ScreenSaver"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        For Each i As ListViewItem In lv_ScreenSaver.Items
            i.BackColor = Color.WhiteSmoke
        Next
        lv_ScreenSaver.SelectedItems(0).BackColor = Color.SkyBlue
        ' The Tag holds the first column's text, the screensaver's full path.
        btn_ScreenSaver_SAD.Tag = lv_ScreenSaver.SelectedItems(0).SubItems(0).Text
    End Sub

    ''' <summary>
    ''' Adds each picked .scr file as a row holding its full path and its size in MB. Files that are
    ''' too large or already queued are collected and reported in one message.
    ''' </summary>
    Private Sub btn_ScreenSaver_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ScreenSaver_Add.Click
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "Screensaver Files(*.scr)|*.scr"
        OpenFileDialog1.Multiselect = True
        Dim NotAdded As String = ""
        Dim Already As String = ""
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

            For Each FileName In OpenFileDialog1.FileNames
                ' FindItemWithText matches a row whose text begins with the given string, ignoring
                ' case. A row holding the same path followed by "(Already installed)" therefore
                ' also counts as already queued.
                If lv_ScreenSaver.FindItemWithText(FileName.Trim) Is Nothing Then
                    Dim aFile As New System.IO.FileInfo(FileName)
                    ' &H500000 is 5,242,880 bytes, which is 5 MB. For example, a 6,000,000-byte
                    ' file goes to NotAdded and is not listed.
                    If aFile.Length <= &H500000 Then
                        Dim itm As New ListViewItem(aFile.FullName)
                        ' Converts bytes to MB rounded to two places. For example, 1,572,864 /
                        ' 1,048,576 gives "1.5".
                        itm.SubItems.Add(Math.Round(aFile.Length / 1048576.0, 2).ToString)
                        lv_ScreenSaver.Items.Add(itm)
                    Else
                        NotAdded &= FileName & vbNewLine
                    End If
                Else
                    ' Builds a list separated by a comma and a newline. The first name gets no
                    ' leading separator because Already is still empty then.
                    Already &= IIf(Already = "", "", "," & vbNewLine) & FileName
                End If
            Next
            ' Shows one message for both lists. Each part appears only when its list is not blank,
            ' and nothing is shown when all files were added.
            If Not NotAdded.Trim = "" Or Not Already.Trim = "" Then
                MessageBox.Show(IIf(NotAdded.Trim = "", "", "This files are invalid" & vbNewLine & NotAdded & "please select image less then 5 MB ") & IIf(Already.Trim = "", "", vbNewLine & vbNewLine & "This " & Already & "Screensaver are already in queue"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
        OpenFileDialog1.Dispose()
    End Sub
    ''' <summary>
    ''' Removes every selected row. If the removed row was the marked one, the button Tag is cleared
    ''' so no stale path stays marked.
    ''' </summary>
    Private Sub btn_ScreenSaver_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ScreenSaver_Remove.Click
        For Each l As ListViewItem In lv_ScreenSaver.SelectedItems
            If l.BackColor = Color.SkyBlue Then btn_ScreenSaver_SAD.Tag = Nothing
            ' For an installed row, the path is the row text with the marker removed and trimmed.
            ' That file is deleted from disk.
            If l.Text.Contains("(Already installed)") Then
                Dim Str As String = l.Text.Replace("(Already installed)", "").Trim
                Dim ys As Boolean = Filex.Exists(Str)
                If ys = True Then
                    Try
                        File.Delete(l.Text.Replace("(Already installed)", "").Trim)
                    Catch ex As Exception

                    End Try
                End If
            End If

            ' The row is removed even when the delete failed, because delete errors are swallowed
            ' above.
            l.Remove()
        Next
    End Sub
    ''' <summary>
    ''' Only a file named shell32.dll passes the filter. copyIcon later copies it into the mounted
    ''' system32 folder.
    ''' </summary>
    Private Sub btn_screensaver_sidepane_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_screensaver_sidepane.Click
        OpenFileDialog1.Filter = "dll file|shell32.dll"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Multiselect = False
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txt_screensaver_sidepane.Text = OpenFileDialog1.FileName
        End If
        OpenFileDialog1.Dispose()
    End Sub
    ''' <summary>
    ''' Only a file named explorer.exe passes the filter. The chosen path is kept in
    ''' txt_Screensaver_smORB.
    ''' </summary>
    Private Sub btn_screensaver_smORB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_screensaver_smORB.Click
        OpenFileDialog1.Filter = "Explorer file|explorer.exe"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Multiselect = False
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txt_Screensaver_smORB.Text = OpenFileDialog1.FileName
        End If
        OpenFileDialog1.Dispose()
    End Sub
    ''' <summary>
    ''' Adds .theme files whose visual style folder can be found beside them. The row's first
    ''' subitem Tag gets that folder, and the row's Tag gets the path text from the theme's Path
    ''' line.
    ''' </summary>
    Private Sub btn_Themes_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Themes_Add.Click
        OpenFileDialog1.Filter = "Theme Files (*.Theme)|*.Theme"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Multiselect = True
        Dim NotAdded As String = ""
        Dim Already As String = ""
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim fs As FileStream
            Dim sr As StreamReader
            Dim txt As String
            Dim str As String
            Dim li As ListViewItem
            For Each FileName As String In OpenFileDialog1.FileNames
                ' The duplicate test here uses the untrimmed name, with the same begins-with,
                ' case-insensitive match as the screensaver list.
                If lv_themes.FindItemWithText(FileName) Is Nothing Then
                    fs = New FileStream(FileName, FileMode.Open, FileAccess.Read)
                    sr = New StreamReader(fs)
                    txt = sr.ReadLine
                    ' Reads lines until one contains "[visualstyles]", then tests only the very
                    ' next line for "PATH". If that line lacks it, scanning goes on. A theme with
                    ' no such pair is neither added nor reported.
                    Do
                        If txt IsNot Nothing AndAlso txt.ToLower.Contains("[visualstyles]") Then
                            txt = sr.ReadLine
                            If txt IsNot Nothing AndAlso txt.ToUpper.Contains("PATH") Then
                                Try
                                    Dim t() As String
                                    ' For example, "Path=%ResourceDir%\Themes\Aero\Aero.msstyles"
                                    ' splits into four parts. The second-to-last part, "Aero", is
                                    ' the style folder name.
                                    t = txt.Split("\"c)
                                    str = ""
                                    str = t(t.Length - 2)
                                    ' LSet keeps the theme path up to and including its last
                                    ' backslash. For example, "C:\T\my.theme" gives "C:\T\", so
                                    ' str becomes "C:\T\Aero". Forward slashes are treated as
                                    ' backslashes only when finding that position.
                                    str = LSet(FileName, InStrRev(FileName.Replace("/", "\"), "\")) & str
                                    If Directory.Exists(str) Then
                                        li = New ListViewItem(FileName)
                                        li.SubItems(0).Tag = str
                                        ' Keeps the text between the first and second "=", here
                                        ' "%ResourceDir%\Themes\Aero\Aero.msstyles".
                                        li.Tag = txt.Split("="c)(1)
                                        lv_themes.Items.Add(li)
                                    Else
                                        NotAdded &= FileName & vbNewLine
                                    End If
                                    sr.Close()
                                    fs.Close()
                                Catch ex As Exception
                                    MessageBox.Show(rm.GetString("MSstyle path is not specified in this theme"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Finally
                                    If sr IsNot Nothing Then
                                        sr.Close()
                                    End If
                                    If Not fs Is Nothing Then
                                        fs.Close()
                                    End If
                                End Try
                                ' Stops at the first Path line found, whether the theme was added
                                ' or not.
                                Exit Do
                            End If
                        End If
                        txt = sr.ReadLine
                    Loop Until txt Is Nothing
                    sr.Close()
                    fs.Close()
                Else
                    Already &= IIf(Already = "", "", "," & vbNewLine) & FileName
                End If
            Next
            ' Reports themes whose style folder is missing and themes already queued, in one
            ' message. Each part is shown only when its list is not blank.
            If Not NotAdded.Trim = "" Or Not Already.Trim = "" Then
                MessageBox.Show(IIf(NotAdded.Trim = "", "", "Could not find msstyle for this theme " & vbNewLine & NotAdded & "  Please Check .....") & IIf(Already.Trim = "", "", vbNewLine & vbNewLine & "This " & Already & " already in queue"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
        OpenFileDialog1.Dispose()
    End Sub

    ''' <summary>
    ''' Same as the screensaver removal, but clears btn_Themes_sd.Tag when the marked theme row is
    ''' removed.
    ''' </summary>
    Private Sub btn_Themes_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Themes_Remove.Click
        For Each l As ListViewItem In lv_themes.SelectedItems
            If l.BackColor = Color.SkyBlue Then btn_Themes_sd.Tag = Nothing
            If l.Text.Contains("(Already installed)") Then
                Dim Str As String = l.Text.Replace("(Already installed)", "").Trim
                Dim ys As Boolean = Filex.Exists(Str)
                If ys = True Then
                    Try
                        File.Delete(l.Text.Replace("(Already installed)", "").Trim)
                    Catch ex As Exception

                    End Try
                End If
            End If
            l.Remove()
        Next
    End Sub


    ''' <summary>
    ''' Indexes 0 to 15 map to resources _1 to _16, shown as a 109 x 90 thumbnail. Any other index,
    ''' including -1 when nothing is selected, clears the preview.
    ''' </summary>
    Private Sub cbo_Themes_Frame_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_Themes_Frame.SelectedIndexChanged
        Select Case cbo_Themes_Frame.SelectedIndex
            Case 0
                picb_Themes_Preview.Image = My.Resources._1.GetThumbnailImage(109, 90, Nothing, System.IntPtr.Zero)
            Case 1
                picb_Themes_Preview.Image = My.Resources._2.GetThumbnailImage(109, 90, Nothing, System.IntPtr.Zero)
            Case 2
                picb_Themes_Preview.Image = My.Resources._3.GetThumbnailImage(109, 90, Nothing, System.IntPtr.Zero)
            Case 3
                picb_Themes_Preview.Image = My.Resources._4.GetThumbnailImage(109, 90, Nothing, System.IntPtr.Zero)
            Case 4
                picb_Themes_Preview.Image = My.Resources._5.GetThumbnailImage(109, 90, Nothing, System.IntPtr.Zero)
            Case 5
                picb_Themes_Preview.Image = My.Resources._6.GetThumbnailImage(109, 90, Nothing, System.IntPtr.Zero)
            Case 6
                picb_Themes_Preview.Image = My.Resources._7.GetThumbnailImage(109, 90, Nothing, System.IntPtr.Zero)
            Case 7
                picb_Themes_Preview.Image = My.Resources._8.GetThumbnailImage(109, 90, Nothing, System.IntPtr.Zero)
            Case 8
                picb_Themes_Preview.Image = My.Resources._9.GetThumbnailImage(109, 90, Nothing, System.IntPtr.Zero)
            Case 9
                picb_Themes_Preview.Image = My.Resources._10.GetThumbnailImage(109, 90, Nothing, System.IntPtr.Zero)
            Case 10
                picb_Themes_Preview.Image = My.Resources._11.GetThumbnailImage(109, 90, Nothing, System.IntPtr.Zero)
            Case 11
                picb_Themes_Preview.Image = My.Resources._12.GetThumbnailImage(109, 90, Nothing, System.IntPtr.Zero)
            Case 12
                picb_Themes_Preview.Image = My.Resources._13.GetThumbnailImage(109, 90, Nothing, System.IntPtr.Zero)
            Case 13
                picb_Themes_Preview.Image = My.Resources._14.GetThumbnailImage(109, 90, Nothing, System.IntPtr.Zero)
            Case 14
                picb_Themes_Preview.Image = My.Resources._15.GetThumbnailImage(109, 90, Nothing, System.IntPtr.Zero)
            Case 15
                picb_Themes_Preview.Image = My.Resources._16.GetThumbnailImage(109, 90, Nothing, System.IntPtr.Zero)
            Case Else
                picb_Themes_Preview.Image = Nothing
        End Select
    End Sub

    ''' <summary>
    ''' Marks the single selected theme. Unlike the screensaver list, rows are reset to White, not
    ''' WhiteSmoke.
    ''' </summary>
    Private Sub btn_Themes_sd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Themes_sd.Click
        If lv_themes.SelectedItems.Count <> 1 Then
            MessageBox.Show(rm.GetString("Select any one theme"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        For Each i As ListViewItem In lv_themes.Items
            i.BackColor = Color.White
        Next
        lv_themes.SelectedItems(0).BackColor = Color.SkyBlue
        btn_Themes_sd.Tag = lv_themes.SelectedItems(0).SubItems(0).Text
    End Sub

    ''' <summary>
    ''' Draws each combo item itself. As each item is painted, the preview is switched to that
    ''' item's picture, so the preview follows whichever item was drawn last.
    ''' </summary>
    Private Sub cbo_Themes_Frame_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cbo_Themes_Frame.DrawItem
        Try
            If e.Index <> -1 Then
                ' An item with no state flags, neither selected nor focused, gets a Maroon
                ' background. Every other item gets White.
                If e.State = DrawItemState.None Then
                    e.Graphics.FillRectangle(Brushes.Maroon, e.Bounds)
                    e.DrawFocusRectangle()
                Else
                    e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                    e.DrawFocusRectangle()
                End If
                ' Draw the text on the ComboBox
                e.Graphics.DrawString(CStr(cbo_Themes_Frame.Items(e.Index)), _
                                    e.Font, Brushes.Black, e.Bounds)
                picb_Themes_Preview.Visible = True
                ' The old preview is kept so it can be disposed only after the new image is
                ' assigned. The picture box therefore never holds a disposed image.
                Dim oldPreview As System.Drawing.Image = picb_Themes_Preview.Image
                Select Case e.Index
                    Case 0
                        picb_Themes_Preview.Image = ThemeThumb(My.Resources._1)
                    Case 1
                        picb_Themes_Preview.Image = ThemeThumb(My.Resources._2)
                    Case 2
                        picb_Themes_Preview.Image = ThemeThumb(My.Resources._3)
                    Case 3
                        picb_Themes_Preview.Image = ThemeThumb(My.Resources._4)
                    Case 4
                        picb_Themes_Preview.Image = ThemeThumb(My.Resources._5)
                    Case 5
                        picb_Themes_Preview.Image = ThemeThumb(My.Resources._6)
                    Case 6
                        picb_Themes_Preview.Image = ThemeThumb(My.Resources._7)
                    Case 7
                        picb_Themes_Preview.Image = ThemeThumb(My.Resources._8)
                    Case 8
                        picb_Themes_Preview.Image = ThemeThumb(My.Resources._9)
                    Case 9
                        picb_Themes_Preview.Image = ThemeThumb(My.Resources._10)
                    Case 10
                        picb_Themes_Preview.Image = ThemeThumb(My.Resources._11)
                    Case 11
                        picb_Themes_Preview.Image = ThemeThumb(My.Resources._12)
                    Case 12
                        picb_Themes_Preview.Image = ThemeThumb(My.Resources._13)
                    Case 13
                        picb_Themes_Preview.Image = ThemeThumb(My.Resources._14)
                    Case 14
                        picb_Themes_Preview.Image = ThemeThumb(My.Resources._15)
                    Case 15
                        picb_Themes_Preview.Image = ThemeThumb(My.Resources._16)
                    Case Else
                        picb_Themes_Preview.Image = Nothing
                End Select
                If oldPreview IsNot Nothing Then oldPreview.Dispose()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Makes the 109 x 90 thumbnail and then disposes the source, so the full-size resource bitmap
    ''' is released as soon as the preview exists.
    ''' </summary>
    Private Function ThemeThumb(ByVal src As System.Drawing.Image) As System.Drawing.Image
        Dim thumb As System.Drawing.Image = src.GetThumbnailImage(109, 90, Nothing, System.IntPtr.Zero)
        src.Dispose()
        Return thumb
    End Function

    ''' <summary>
    ''' Adds picked JPEG files with their size in MB. Unlike screensavers, there is no size limit,
    ''' and only duplicates are reported.
    ''' </summary>
    Private Sub btn_WallPaper_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_WallPaper_Add.Click
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "Image Files (*.jpeg, *.jpg)|*.jpeg;*.jpg"
        OpenFileDialog1.Multiselect = True
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim Already As String = ""
            For Each str In OpenFileDialog1.FileNames
                If lv_WallPaper.FindItemWithText(str) Is Nothing Then
                    Dim itm As New ListViewItem(str)
                    Dim aFile As New System.IO.FileInfo(str)
                    lv_WallPaper.Items.Add(itm)

                    ' The size subitem is added after the row is already in the list. It uses the
                    ' same bytes-to-MB rounding as the screensaver rows.
                    itm.SubItems.Add(Math.Round(aFile.Length / 1048576.0, 2).ToString)
                Else
                    Already &= IIf(Already = "", "", "," & vbNewLine) & str
                End If
            Next
            If Not Already.Trim = "" Then
                MessageBox.Show("This " & Already & " Wallpaper already in queue", Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
        OpenFileDialog1.Dispose()
    End Sub

    ''' <summary>
    ''' Besides clearing the Tag, removing the marked wallpaper row also blanks the hover preview.
    ''' </summary>
    Private Sub btn_WallPaper_remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_WallPaper_remove.Click
        For Each l As ListViewItem In lv_WallPaper.SelectedItems
            If l.BackColor = Color.SkyBlue Then
                btn_WallPaper_sd.Tag = Nothing
                picb_WallPaper.Image = Nothing
            End If
            If l.Text.Contains("(Already installed)") Then
                Dim Str As String = l.Text.Replace("(Already installed)", "").Trim
                Dim ys As Boolean = Filex.Exists(Str)
                If ys = True Then
                    Try
                        File.Delete(l.Text.Replace("(Already installed)", "").Trim)
                    Catch ex As Exception

                    End Try
                End If
            End If
            l.Remove()
        Next
    End Sub
    ''' <summary>
    ''' Adds the chosen folder as a row with no duplicate check. Its size column is filled as the
    ''' existing comment below describes.
    ''' </summary>
    Private Sub btn_WallPaper_SelectFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_WallPaper_SelectFolder.Click
        FolderBrowserDialog1.SelectedPath = ""
        FolderBrowserDialog1.Description = "RT seven lite"
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim itm As New ListViewItem(FolderBrowserDialog1.SelectedPath)
            lv_WallPaper.Items.Add(itm)
            Try
                Dim style As New DriveInfo(FolderBrowserDialog1.SelectedPath)
                ' This column gets the total size in bytes of the drive holding the chosen folder, not
                ' a size in MB as for the file rows. A network share has no drive, so it gets no size.
                itm.SubItems.Add(style.TotalSize.ToString)
            Catch ex As ArgumentException
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Marks the single selected wallpaper by colour and stores its path in btn_WallPaper_sd.Tag,
    ''' for the Remove handler to clear.
    ''' </summary>
    Private Sub btn_WallPaper_sd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_WallPaper_sd.Click
        If lv_WallPaper.SelectedItems.Count <> 1 Then
            MessageBox.Show(rm.GetString("Select any one Wallpaper"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        For Each i As ListViewItem In lv_WallPaper.Items
            i.BackColor = Color.White
        Next
        lv_WallPaper.SelectedItems(0).BackColor = Color.SkyBlue
        btn_WallPaper_sd.Tag = lv_WallPaper.SelectedItems(0).SubItems(0).Text
    End Sub

    ''' <summary>
    ''' Shows a thumbnail of the wallpaper under the mouse. A folder row fails File.Exists and
    ''' leaves the preview as it is, while empty list space hides it.
    ''' </summary>
    Private Sub lv_WallPaper_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv_WallPaper.MouseMove
        Dim lvi As ListViewItem = lv_WallPaper.GetItemAt(e.X, e.Y)
        Dim Img As System.Drawing.Image
        If Not lvi Is Nothing Then
            If Not lvi.SubItems(0).Text.Trim = "" Then
                If File.Exists(lvi.SubItems(0).Text.Replace("(Already installed)", "").Trim) Then
                    Img = System.Drawing.Image.FromFile(lvi.SubItems(0).Text.Replace("(Already installed)", "").Trim)
                    If Not Img Is Nothing Then
                        Dim fullImg As System.Drawing.Image = Img
                        Dim oldImg As System.Drawing.Image = picb_WallPaper.Image
                        ' Takes a 102 x 90 thumbnail and then disposes the full image. The
                        ' full-size bitmap and its file handle are not held while hovering.
                        Img = Img.GetThumbnailImage(102, 90, Nothing, System.IntPtr.Zero)
                        fullImg.Dispose()
                        picb_WallPaper.Image = Img
                        ' The previous thumbnail is disposed only after the new one is shown, so
                        ' the picture box never paints a disposed image.
                        If oldImg IsNot Nothing Then oldImg.Dispose()
                        picb_WallPaper.BringToFront()
                        picb_WallPaper.Visible = True
                        ' Places the preview 20 pixels right of and below the cursor. The cursor
                        ' point is in list coordinates, so the list's own location is added to put
                        ' the preview in the list's parent's coordinates.
                        picb_WallPaper.Location = New Point(lv_WallPaper.Location.X + e.X + 20, lv_WallPaper.Location.Y + e.Y + 20)
                    End If
                End If
            End If
        Else
            ' No row is under the mouse, so the preview is hidden.
            picb_WallPaper.Image = Nothing
            picb_WallPaper.Visible = False
        End If
    End Sub

#End Region
#End Region


End Class
