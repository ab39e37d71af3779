' Saves and restores the form's ListView and TreeView state as "key=value" lines of a sectioned
' text file, read until a "[...]" header line or a blank line. It also unpacks a bundled tool
' archive into the ApplicationData folder and maintains the temp and mount folder paths. After an
' image is mounted, it copies backed-up files into that image. The writers and readers must agree
' on the line format: "$" separates subitems, "$$1" and "$$2" mark coloured items, and mediasounds
' lines carry three fields. temp and MountDir are shared with the rest of the class, and
' Copysecurefiles builds every path from temp.
Imports System.IO
Imports System.Management
Imports System.Threading.Thread
Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    ''***************************************************************************** the NormeBex internal commands ****************************************

 
    Private Function getListviewInof_to_inf(ByVal lv As ListView, ByVal isreadfull As Boolean) As String

        ' In full mode each item becomes "text=sub1$sub2$…", skipping column 0 because it is the
        ' item text. For example, an item "C:\a.cab" with subitems "x","y" gives "C:\a.cab=x$y".
        Dim st_temp As String = ""
        For Each lvi As ListViewItem In lv.Items
            If isreadfull Then
                Dim temp As String = ""
                For i As Integer = 1 To lvi.SubItems.Count - 1
                    temp += IIf(i = 1, "", "$") + lvi.SubItems.Item(i).Text
                Next
                ' Peru and Cyan items carry a numeric Tag, which is appended after "$$". For
                ' example, "x$y" with a Cyan item tagged 2 becomes "x$y$$2", which
                ' setListView_from_inf reads back as a Cyan item.
                If lvi.BackColor = Color.Cyan Or lvi.BackColor = Color.Peru Then
                    If Not lvi.Tag Is Nothing Then temp += IIf(temp.Trim = "", "", "$$") + lvi.Tag.ToString
                End If
                st_temp += lvi.Text + "=" + temp + vbNewLine
            Else
                ' The mediasounds list writes columns 0, 2 and 3 as three "="-separated fields,
                ' and each row is written. setListView_from_inf expects exactly three fields for
                ' this list.
                If lv.Name.ToLower.Trim = lv_mediasounds.Name.ToLower.Trim Then

                    st_temp += lvi.SubItems.Item(0).Text.Trim + "=" + lvi.SubItems.Item(2).Text.Trim + "=" + lvi.SubItems.Item(3).Text.Trim + vbNewLine
                Else
                    ' Other lists keep an item's original value in SubItems(1).Tag. A line is
                    ' written only when the shown text differs from that value, so unchanged and
                    ' untagged items produce no output.
                    If Not lvi.SubItems(1).Tag Is Nothing Then
                        If lvi.SubItems(1).Text.Trim <> lvi.SubItems(1).Tag.ToString.Trim Then
                            st_temp += lvi.SubItems.Item(0).Text.Trim + "=" + lvi.SubItems.Item(1).Text.Trim + vbNewLine
                        End If
                    End If
                End If

            End If
        Next
        Return st_temp
    End Function

    ''' <summary>
    ''' Top-level nodes follow the same rules as CheckAllChildNodes: Gray nodes and nodes with no
    ''' Tag are skipped. A Boolean Tag holds the starting state, and the node is written only if
    ''' Checked differs from it. Any other Tag means the node is written only while checked.
    ''' </summary>
    Private Function getTreeviewinfo_to_inf(ByVal tv As TreeView) As String
        Dim st_temp As String = ""
        For Each tn As TreeNode In tv.Nodes
            If tn.Nodes.Count > 0 Then

                If tn.ForeColor <> Color.Gray Then
                    If Not tn.Tag Is Nothing Then
                        If TypeOf (tn.Tag) Is Boolean Then
                            If tn.Checked <> CBool(tn.Tag) Then
                                st_temp += tn.Name.Trim + "=" + tn.Checked.ToString + vbNewLine
                            End If
                        Else
                            If tn.Checked Then
                                st_temp += tn.Name.Trim + "=" + tn.Checked.ToString + vbNewLine
                            End If

                        End If
                    End If
                End If
                ' A top-level parent's children are always visited, even when the parent itself is
                ' Gray and was not written.
                st_temp += CheckAllChildNodes(tn)
            Else
                If tn.ForeColor <> Color.Gray Then
                    If Not tn.Tag Is Nothing Then
                        If TypeOf (tn.Tag) Is Boolean Then
                            If tn.Checked <> CBool(tn.Tag) Then
                                st_temp += tn.Name.Trim + "=" + tn.Checked.ToString + vbNewLine
                            End If
                        Else
                            If tn.Checked Then
                                st_temp += tn.Name.Trim + "=" + tn.Checked.ToString + vbNewLine
                            End If

                        End If
                    End If
                End If
            End If
        Next
        Return st_temp
    End Function
    ''' <summary>
    ''' a recurseve function to get all the checked treeview instaces
    ''' </summary>
    Private Function CheckAllChildNodes(ByVal treeNode As TreeNode) As String
        Dim st_temp As String = ""
        ' Recursion happens inside the Gray test, so a Gray child's whole subtree is left out.
        ' Output is depth-first, with each parent's line coming before its children's lines.
        For Each tn As TreeNode In treeNode.Nodes
            If tn.ForeColor <> Color.Gray Then
                If Not tn.Tag Is Nothing Then
                    If TypeOf (tn.Tag) Is Boolean Then
                        If tn.Checked <> CBool(tn.Tag) Then
                            st_temp += tn.Name.Trim + "=" + tn.Checked.ToString + vbNewLine
                        End If
                    Else
                        If tn.Checked Then
                            st_temp += tn.Name.Trim + "=" + tn.Checked.ToString + vbNewLine
                        End If

                    End If
                End If
                If tn.Nodes.Count > 0 Then st_temp += CheckAllChildNodes(tn)
            End If
        Next
        Return st_temp
    End Function
    Private Function setTreeView_from_inf(ByRef stream_temp As StreamReader, ByRef tv As TreeView)
        ' Reading consumes lines up to end of file, a blank line, or a line holding both "[" and
        ' "]". That ending line is read from the stream here, so the caller does not get it back.
        Dim st As String = stream_temp.ReadLine
        ' ismounted stays False while node colours and check states are changed and is set again
        ' at the end. Any code that tests it sees False during loading.
        ismounted = False
        While st IsNot Nothing AndAlso st.Trim <> "" AndAlso Not (st.Contains("[") And st.Contains("]"))
            Dim x() As String = st.Split("=")
            If x.Length = 2 Then
                ' Find searches the whole tree, and the first node with that name is used. Keys
                ' with no matching node are ignored.
                If tv.Nodes.Find(x(0), True).Length > 0 Then
                    Dim tn As TreeNode = tv.Nodes.Find(x(0), True)(0)
                    ' CBool accepts the "True"/"False" text that the writers produce. True shows
                    ' the node in Black and False in Gray, so a node loaded as unchecked is then
                    ' skipped by the writers.
                    If CBool(x(1)) Then
                        tn.ForeColor = Color.Black
                    Else
                        tn.ForeColor = Color.Gray
                    End If
                    tn.Checked = CBool(x(1))
                End If
            End If
            st = stream_temp.ReadLine
        End While
        ismounted = True
        Return 0
    End Function

    ''' <summary>
    ''' isfull rebuilds the list from the file. Without it, only existing items are updated.
    ''' Splitting on "=" means a line whose key or value itself contains "=" fails the length test
    ''' and is skipped.
    ''' </summary>
    Private Function setListView_from_inf(ByRef stream_temp As StreamReader, ByRef lv As ListView, Optional ByVal isfull As Boolean = False)
        Dim st As String = stream_temp.ReadLine
        If isfull Then
            lv.Items.Clear()
            While st IsNot Nothing AndAlso st.Trim <> "" AndAlso Not (st.Contains("[") And st.Contains("]"))
                Dim x() As String = st.Split("=")
                If x.Length = 2 Then
                    If lv.Name.ToLower.Trim <> lv_Application.Name.ToLower.Trim Then

                        ' The key, lowercased and with "(already installed)" removed, must exist
                        ' as a file or folder. Otherwise the line is dropped, so entries whose
                        ' paths have gone away are not restored.
                        If System.IO.File.Exists(x(0).ToLower.Replace("(already installed)", "")) Or System.IO.Directory.Exists(x(0).ToLower.Replace("(already installed)", "")) Then
                            Dim lvi As New ListViewItem(x(0))
                            ' "(already installed)" turns the item Green. Otherwise a "$$1" or
                            ' "$$2" marker sets Tag and colour, matching the Peru and Cyan test in
                            ' getListviewInof_to_inf. The marker is removed before the subitems
                            ' are split.
                            If st.ToLower.Contains("(already installed)") Then
                                lvi.ForeColor = Color.Green
                            ElseIf st.ToLower.Contains("$$1") Then
                                lvi.Tag = 1
                                lvi.BackColor = Color.Peru
                                x(1) = x(1).Replace("$$1", "")
                            ElseIf st.ToLower.Contains("$$2") Then
                                lvi.Tag = 2
                                lvi.BackColor = Color.Cyan
                                x(1) = x(1).Replace("$$2", "")
                            End If
                            lvi.SubItems.AddRange(x(1).Split("$"))
                            lv.Items.Add(lvi)
                        End If
                    Else
                        ' Application lines must have an existing file in their second "$" field.
                        ' For example, "App=name$C:\setup.exe" checks "C:\setup.exe". A value with
                        ' no "$" raises an index error here.
                        If System.IO.File.Exists(x(1).Split("$")(1).Trim) Then
                            Dim lvi As New ListViewItem(x(0))
                            lvi.SubItems.AddRange(x(1).Split("$"))
                            lv.Items.Add(lvi)
                        End If
                    End If
                End If
                st = stream_temp.ReadLine
            End While
        Else
            ' For mediasounds, the third field must be an existing file. The matching item's
            ' columns 2 and 3 are then overwritten with the second and third fields.
            If lv.Name.ToLower.Trim = lv_mediasounds.Name.ToLower.Trim Then
                While st IsNot Nothing AndAlso st.Trim <> "" AndAlso Not (st.Contains("[") And st.Contains("]"))
                    Dim x() As String = st.Split("=")
                    If x.Length = 3 Then
                        If System.IO.File.Exists(x(2).ToLower.Replace("(already installed)", "")) Then
                            ' FindItemWithText with one argument is a prefix search, so a key can
                            ' match an item whose text only begins with it. The first such item is
                            ' updated.
                            If Not lv.FindItemWithText(x(0)) Is Nothing Then
                                lv.FindItemWithText(x(0)).SubItems(2).Text = x(1)
                                lv.FindItemWithText(x(0)).SubItems(3).Text = x(2)
                            End If
                        End If
                    End If
                    st = stream_temp.ReadLine
                End While
            Else
                While st IsNot Nothing AndAlso st.Trim <> "" AndAlso Not (st.Contains("[") And st.Contains("]"))
                    Dim x() As String = st.Split("=")
                    If x.Length = 2 Then
                        If Not lv.FindItemWithText(x(0)) Is Nothing Then
                            lv.FindItemWithText(x(0)).SubItems.Item(1).Text = x(1)
                        End If
                    End If
                    st = stream_temp.ReadLine
                End While
            End If
        End If
        Return 0
    End Function


    ''' <summary>
    ''' Any internal.swf left from an earlier run is deleted first, and FileMode.Create then writes
    ''' a fresh copy.
    ''' </summary>
    Private Sub readSWFfile()

        If IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\internal.swf") Then IO.File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\internal.swf")
        
        Dim myAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Dim myBufferedStream As IO.Stream = Nothing
        Dim myFileStream As IO.FileStream = Nothing
        ' myBuffer(ByteBuffer) declares indices 0 to 256, but each Read asks for at most
        ' ByteBuffer (256) bytes.
        Dim ByteBuffer As Integer = 256
        Dim bytesread As Integer = 0

        Dim myBuffer(ByteBuffer) As Byte
        Try
            ' Create a FileStream object to write a stream to a file
            myFileStream = New IO.FileStream(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\internal.swf", IO.FileMode.Create, IO.FileAccess.Write)

            ' Find the embedded resource in this assembly
            myBufferedStream = myAssembly.GetManifestResourceStream(IIf(b64, "EvbeLia.internalx64.swf", "EvbeLia.internalx86.swf"))

            ' b64 chooses which of the two embedded resources is written. If the resource name is
            ' not found, the stream is Nothing and nothing is copied.
            If Not myBufferedStream Is Nothing Then
                ' Iterate through the resource, writing it to the file ByteBuffer bytes at a time
                Do
                    ' The loop ends as soon as a Read returns fewer than 256 bytes, which happens
                    ' at the end of the resource.
                    bytesread = myBufferedStream.Read(myBuffer, 0, ByteBuffer)
                    myFileStream.Write(myBuffer, 0, bytesread)
                Loop While bytesread = ByteBuffer
            End If

            ' ...and clean up.
            myBufferedStream.Dispose()
            myFileStream.Close()
        Catch ex As Exception
        End Try
        ' Extraction runs even if writing the archive threw, because the Catch is empty.
        extractFiles()
    End Sub
    Private Sub extractFiles()
        Dim Proc As New System.Diagnostics.Process

        With Proc.StartInfo
            ' 7z.exe is expected next to the application. "x" extracts with full paths into
            ' ApplicationData\Tools, "-aoa" overwrites existing files and "-y" answers every
            ' prompt.
            .FileName = Application.StartupPath + "\7z.exe"
            .Arguments = "x " + Chr(34) + Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\internal.swf" + Chr(34) + " -aoa -y -o" + Chr(34) + Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\Tools" + Chr(34) + " -pARCHIVE_PASSWORD"
            .CreateNoWindow = True
            .UseShellExecute = False
            .RedirectStandardOutput = False
        End With
        Proc.Start()
        ' Waiting in 100 ms steps while calling DoEvents keeps the form responsive until 7-Zip
        ' exits. Because of this, other UI events can run during extraction.
        Do
            Application.DoEvents()
        Loop While Not Proc.WaitForExit(100)
        Proc.Close()
        ' The archive is removed once extraction has finished, so it is not left in
        ' ApplicationData.
        If IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\internal.swf") Then IO.File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\internal.swf")
    End Sub
    ''' <summary>
    ''' MountDir is built by plain concatenation, so temp must end with "\". Path.GetTempPath always
    ''' does, and typed text gets one appended when missing.
    ''' </summary>
    Private Sub chk_home_changetemp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_home_changetemp.CheckedChanged
        If chk_home_changetemp.Checked Then
            btn_home_changetemp.Enabled = True
            txt_home_changetemp.Enabled = True
            ' An empty text box falls back to the system temp folder, and the typed text is
            ' otherwise used as given. MountDir is recomputed in both branches so it always
            ' follows temp.
            If txt_home_changetemp.Text = "" Then
                temp = Path.GetTempPath()
            Else
                temp = txt_home_changetemp.Text.Trim()
                If Not temp.EndsWith(Path.DirectorySeparatorChar) Then temp += Path.DirectorySeparatorChar
            End If
            MountDir = temp + "RT_Mount"
        Else
            ' Unchecking discards the custom folder and goes back to the system temp path.
            btn_home_changetemp.Enabled = False
            txt_home_changetemp.Enabled = False
            temp = Path.GetTempPath()
            MountDir = temp + "RT_Mount"
        End If
    End Sub

    Private Sub btn_home_changetemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_home_changetemp.Click
        ' Cancelling the dialog resets temp to the system temp folder but leaves the text box
        ' unchanged, so the text can differ from the path in use.
        FolderBrowserDialog1.SelectedPath = ""
        FolderBrowserDialog1.Description = "RT seven lite"
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txt_home_changetemp.Text = FolderBrowserDialog1.SelectedPath
            temp = FolderBrowserDialog1.SelectedPath + "\"
        Else
            temp = Path.GetTempPath()
        End If
        MountDir = temp + "RT_Mount"
    End Sub

    ''' <summary>
    ''' Restores RT_Backup into the mounted image and then deletes RT_Backup, so each backup is
    ''' applied once. Fonts go to Fonts, other files to System32, and the "64" folder goes to
    ''' SysWOW64 for 64-bit images. A file that fails to copy is reported and RT_Backup is kept.
    ''' </summary>
    Private Sub Copysecurefiles()
        ' failed is set only by copies inside a Try. It decides at the end whether RT_Backup is
        ' deleted.
        Dim failed As Boolean = False
        If IO.Directory.Exists(temp + "RT_Backup") Then
            For Each x As String In IO.Directory.GetFiles(temp + "RT_Backup", "*.*")
                ' The last "\" segment is the bare file name, which is placed under the chosen
                ' image folder.
                Dim dirinfo() As String = x.Split("\")
                Try
                    ' The extension test uses the text after the last dot, so "a.b.ttf" is read
                    ' as "ttf". A name with no dot goes to System32.
                    If IO.Path.GetExtension(x).ToLower.Trim = ".ttf" Or IO.Path.GetExtension(x).ToLower.Trim = ".ttc" Then
                        Filex.Exists(temp + "RT_Mount\windows\Fonts\" + dirinfo(dirinfo.Length - 1))
                        System.IO.File.Copy(x, temp + "RT_Mount\windows\Fonts\" + dirinfo(dirinfo.Length - 1), True)
                    Else
                        Filex.Exists(temp + "RT_Mount\windows\system32\" + dirinfo(dirinfo.Length - 1))
                        System.IO.File.Copy(x, temp + "RT_Mount\windows\system32\" + dirinfo(dirinfo.Length - 1), True)
                    End If
                Catch ex As Exception
                    failed = True
                    MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Next
            ' Each subfolder of RT_Backup is copied only when System32 in the image already has a
            ' folder with the same name. These copies are not inside a Try, so an error here
            ' leaves the method before RT_Backup is deleted.
            For Each x As String In IO.Directory.GetDirectories(temp + "RT_Backup", "*.*")
                ' InStrRev gives the 1-based position of the last "\", which as a 0-based
                ' Substring start skips that slash. For example, "C:\T\RT_Backup\drivers" gives 15
                ' and then "drivers".
                Dim t_ As String = x.Substring(InStrRev(x, "\"))
                If IO.Directory.Exists(temp + "RT_Mount\Windows\System32\" + t_) Then
                    For Each b1 As String In IO.Directory.GetFiles(x, "*.*")
                        Filex.Exists(temp + "RT_Mount\Windows\System32\" + t_ + "\" + b1.Substring(InStrRev(b1, "\")))
                        System.IO.File.Copy(b1, temp + "RT_Mount\Windows\System32\" + t_ + "\" + b1.Substring(InStrRev(b1, "\")), True)
                    Next

                End If
            Next

            ' The "64" folder is applied only to 64-bit images, using the same file and subfolder
            ' rules as above but targeting SysWOW64.
            If image_is_64 Then
                If IO.Directory.Exists(temp + "RT_Backup\64") Then
                    For Each x As String In IO.Directory.GetFiles(temp + "RT_Backup\64", "*.*")
                        Dim dirinfo() As String = x.Split("\")
                        Try
                            Filex.Exists(temp + "RT_Mount\windows\syswow64\" + dirinfo(dirinfo.Length - 1))
                            System.IO.File.Copy(x, temp + "RT_Mount\windows\syswow64\" + dirinfo(dirinfo.Length - 1), True)
                        Catch ex As Exception
                            failed = True
                            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Next
              
                    For Each x As String In IO.Directory.GetDirectories(temp + "RT_Backup\64", "*.*")
                        Dim t_ As String = x.Substring(InStrRev(x, "\"))
                        If IO.Directory.Exists(temp + "RT_Mount\Windows\syswow64\" + t_) Then
                            For Each b1 As String In IO.Directory.GetFiles(x, "*.*")
                                Filex.Exists(temp + "RT_Mount\Windows\syswow64\" + t_ + "\" + b1.Substring(InStrRev(b1, "\")))
                                System.IO.File.Copy(b1, temp + "RT_Mount\Windows\syswow64\" + t_ + "\" + b1.Substring(InStrRev(b1, "\")), True)
                            Next

                        End If
                    Next
                End If
            End If

            ' With the reminder option on, backup.txt is rewritten to list the names of
            ' RT_Backup's top-level files. Subfolders are not listed. The list is written before
            ' RT_Backup is deleted, so it names what was just restored. With the option off, any
            ' old list is removed.
            If savefiles.chk_load_reminder.Checked Then
                If Not IO.Directory.Exists(Application.StartupPath + "\backup") Then
                    IO.Directory.CreateDirectory(Application.StartupPath + "\backup")
                End If
                If Filex.Exists(Application.StartupPath + "\backup\backup.txt") Then
                    IO.File.Delete(Application.StartupPath + "\backup\backup.txt")
                End If
                ' The old file was deleted just above, so OpenOrCreate here always starts an empty
                ' file.
                Dim file_temp As System.IO.FileStream = New FileStream(Application.StartupPath + "\backup\backup.txt", FileMode.OpenOrCreate, FileAccess.Write)
                Dim sw As New StreamWriter(file_temp)
                If IO.Directory.Exists(temp + "RT_Backup") Then
                    For Each x As String In IO.Directory.GetFiles(temp + "RT_Backup", "*.*")
                        sw.WriteLine(New IO.FileInfo(x).Name)
                    Next
                End If
                sw.Close()
                file_temp.Close()
            Else
                If Filex.Exists(Application.StartupPath + "\backup\backup.txt") Then
                    IO.File.Delete(Application.StartupPath + "\backup\backup.txt")
                End If
            End If
            ' Runs after every copy above; a failed copy keeps the folder, so that backup is not lost.
            If Not failed Then IO.Directory.Delete(temp + "RT_Backup", True)
        End If
    End Sub

End Class
