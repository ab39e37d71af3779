' Removes folders recursively and strips a language pack from a mounted Windows image, falling
' back to a hidden cmd rmdir whenever Directory.Delete throws. removeLangpack runs Dism from the
' Tools folder under the user's application data against MountDir and keeps the form responsive
' while waiting. It then deletes the folders named by the item's text.
Imports System.IO
Imports System.IO.Path
Imports System.IO.Directory
Imports System.ComponentModel
Imports System.Text
Imports System.Xml.Serialization
Imports Microsoft.Win32
Imports System.Security.AccessControl
Imports System.Security

Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

#Region "Fields"
#End Region

#Region "Changes"
    ''' <summary>
    ''' A failed delete on one path triggers the shell fallback and the loop continues with the
    ''' remaining paths.
    ''' </summary>
    Private Sub deleteAssembly(ByVal str_temp As String())
        For Each folder As String In str_temp
            Try
                If Directoryx.Exists(folder) Then
                    Directory.Delete(folder, True)
                End If
            Catch ex As Exception
                ' Shell does not wait here, so the rmdir may still be running when the next path
                ' is processed.
                Shell("cmd /c rmdir """ & folder & """ /Q /S", AppWinStyle.Hide)
            End Try
        Next
    End Sub
    Private Sub removeLangpack(ByRef lvi As ListViewItem)
        ' The Tag holds the package name passed to Dism; an item without a Tag skips both Dism and
        ' the folder cleanup.
        If Not lvi.Tag Is Nothing Then
            procinfo = New Process()
            procinfo.StartInfo.FileName = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\Tools\Dism.EXE"
            With procinfo.StartInfo
                .CreateNoWindow = True
                .RedirectStandardOutput = False
                .UseShellExecute = False
            End With
            procinfo.StartInfo.Arguments = "/Image:""" & MountDir & """ /Remove-Package /Packagename:""" & lvi.Tag.ToString & """"
            procinfo.Start()
            Do
                Application.DoEvents()
                increment = CType(sw_ProgressBar.Elapsed.TotalSeconds, Int32)
                ' Whole seconds from sw_ProgressBar choose the label text: at 0, 4 or 8 seconds it
                ' shows one dot, and at 5 seconds it shows five.
                If increment Mod 4 = 0 Then
                    lbl_log_processName.Text = rm.GetString("Removing language .")
                Else
                    lbl_log_processName.Text = rm.GetString("Removing language .....")
                End If
            Loop Until procinfo.WaitForExit(100)
            procinfo.Close()

            ' Cleanup starts only after Dism exits, whatever its exit code.
            If Directory.Exists(OSFolder & "\sources\license\" & lvi.Text) Then
                Try
                    Directory.Delete(OSFolder & "\sources\license\" & lvi.Text, True)
                Catch ex As Exception
                    Shell("cmd /c rmdir """ & OSFolder & "\sources\license\" & lvi.Text & """ /Q /S", AppWinStyle.Hide)
                End Try
            End If

            If Directory.Exists(OSFolder & "\sources\" & lvi.Text) Then
                Try
                    Directory.Delete(OSFolder & "\sources\" & lvi.Text, True)
                Catch ex As Exception
                    Shell("cmd /c rmdir """ & OSFolder & "\sources\" & lvi.Text & """ /Q /S", AppWinStyle.Hide)
                End Try
            End If

            If Directory.Exists(temp & "RT_Mount_Boot\sources\" & lvi.Text) Then
                Try
                    Directory.Delete(temp & "RT_Mount_Boot\sources\" & lvi.Text, True)
                Catch ex As Exception
                    Shell("cmd /c rmdir """ & temp & "RT_Mount_Boot\sources\" & lvi.Text & """ /Q /S", AppWinStyle.Hide)
                End Try
            End If
        End If
    End Sub
#End Region

End Class
