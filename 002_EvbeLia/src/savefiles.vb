' Builds a list of file names that must exist in the mounted image's System32 or fonts folder
' under the program's temp path, and returns OK or Cancel through DialogResult. Removing an entry
' also deletes that entry's backup files under RT_Backup, recursing through subfolders and pruning
' any left empty. deleteFiles relies on ownsBackup to keep backups belonging to other listed
' names.
Imports System.Resources
Public Class savefiles

    Private Sub btn_securefiles_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_securefiles_add.Click
        If txt_securefiles_name.Text.Trim = "" Then
            MessageBox.Show("Please enter file name", Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Contains compares the untrimmed text exactly and case-sensitively, so "Kbd.dll" and
        ' "kbd.dll" can both be added.
        If lb_securefiles_list.Items.Contains(txt_securefiles_name.Text) = False Then
            ' A name is accepted if it exists under System32 or fonts in the mount folder under the
            ' program's temp folder, with System32 checked first.
            If IO.File.Exists(NormeBexHome.temp + "RT_Mount\Windows\System32\" + txt_securefiles_name.Text) = True Then
                lb_securefiles_list.Items.Add(txt_securefiles_name.Text)
                txt_securefiles_name.Text = ""
            ElseIf IO.File.Exists(NormeBexHome.temp + "RT_Mount\Windows\fonts\" + txt_securefiles_name.Text) = True Then
                lb_securefiles_list.Items.Add(txt_securefiles_name.Text)
                txt_securefiles_name.Text = ""
            Else
                MessageBox.Show(NormeBexHome.rm.GetString("File not found"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Else
            MessageBox.Show("This file already in list", Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub btn_securefiles_remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_securefiles_remove.Click
        ' With nothing selected, no backups are touched and nothing is removed.
        If lb_securefiles_list.SelectedIndex = -1 Then
            Exit Sub
        End If
        If IO.Directory.Exists(NormeBexHome.temp & "RT_Backup") Then
            deleteFiles(NormeBexHome.temp & "RT_Backup", lb_securefiles_list.SelectedItem.ToString)
            ' RT_Backup itself is deleted only once it holds no subfolders and no files.
            If IO.Directory.GetDirectories(NormeBexHome.temp & "RT_Backup", "*.*").Length < 1 And IO.Directory.GetFiles(NormeBexHome.temp & "RT_Backup", "*.*").Length < 1 Then
                IO.Directory.Delete(NormeBexHome.temp & "RT_Backup", True)
            End If
        End If
        ' Removal comes after the cleanup because the cleanup reads SelectedItem as its key;
        ' removing first would shift or clear the selection.
        lb_securefiles_list.Items.RemoveAt(lb_securefiles_list.SelectedIndex)

    End Sub

    Private Sub btn_securefile_clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_securefile_clear.Click
        lb_securefiles_list.Items.Clear()
        txt_securefiles_name.Text = ""
    End Sub

    Private Sub btn_securefiles_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_securefiles_ok.Click
        txt_securefiles_name.Text = ""
        ' The list is left intact; only the text box is reset before a modal dialog closes.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btn_securefiles_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_securefiles_cancel.Click
        txt_securefiles_name.Text = ""
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    Private Sub deleteFiles(ByVal folder As String, ByVal key As String)
        ' The pattern matches any name containing key, so "kbd.dll" also matches "xkbd.dll.bak";
        ' only names that begin with key and no longer listed entry are deleted.
        Dim folders() As String = IO.Directory.GetFiles(folder, "*" + key + "*")
        For Each dir As String In folders
            ' Only matches that ownsBackup accepts are deleted; other files are left in place.
            If ownsBackup(IO.Path.GetFileName(dir), key) Then
                IO.File.Delete(dir)
            End If
        Next

        Dim rootfolder As String() = IO.Directory.GetDirectories(folder, "*.*")
        For Each fold As String In rootfolder
            deleteFiles(fold, key)
            ' Each subfolder is pruned after its own recursive cleanup, so folders emptied from
            ' the bottom up disappear too.
            If IO.Directory.GetDirectories(fold, "*.*").Length < 1 And IO.Directory.GetFiles(fold, "*.*").Length < 1 Then
                IO.Directory.Delete(fold, True)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Case is ignored. Example: with "kbd.dll" and "kbd.dll.mui" listed and key "kbd.dll",
    ''' "kbd.dll.bak" returns True, while "kbd.dll.mui.bak" returns False because it starts with the
    ''' longer listed name.
    ''' </summary>
    Private Function ownsBackup(ByVal name As String, ByVal key As String) As Boolean
        If Not name.StartsWith(key, StringComparison.OrdinalIgnoreCase) Then Return False
        For Each item As Object In lb_securefiles_list.Items
            Dim other As String = item.ToString
            ' Only longer entries can veto, so the removed entry, still listed at this point, does
            ' not veto its own backups.
            If other.Length > key.Length AndAlso name.StartsWith(other, StringComparison.OrdinalIgnoreCase) Then Return False
        Next
        Return True
    End Function

End Class
