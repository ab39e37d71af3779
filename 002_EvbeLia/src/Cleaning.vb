Imports System.IO
Public Class Cleaning

    Private tempDir As String

    ''' <summary>tempDir is NormeBexHome.temp and ends with "\".</summary>
    Public Sub New(ByVal tempDir As String)
        InitializeComponent()
        Me.tempDir = tempDir
    End Sub

    Private Sub Cleaning_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim appData As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        Dim items() As String = {tempDir & "RT_Mount", tempDir & "RT_Mount_Boot", tempDir & "RT_Temp", tempDir & "RT_Backup", _
                                 appData & "\internal.swf", Path.GetTempPath() & "en-us", appData & "\Tools"}
        pb_Cleaning.Maximum = items.Length
        For i As Integer = 0 To items.Length - 1
            lbl_Cleaning.Text = items(i)
            pb_Cleaning.Value = i
            Application.DoEvents()
            ' An image still mounted in one of the two mount folders is unmounted without commit
            ' first, with the Tools folder's Dism.exe as the main form starts its tools; a mount folder goes only when empty, so a still-mounted image is never deleted.
            If i < 2 AndAlso Directory.Exists(items(i)) AndAlso Directory.GetFileSystemEntries(items(i)).Length > 0 Then
                NormeBexHome.runTool("Dism.exe", "/Unmount-Wim /MountDir:""" & items(i) & """ /Discard")
            End If
            If Not (i < 2 AndAlso Directory.Exists(items(i)) AndAlso Directory.GetFileSystemEntries(items(i)).Length > 0) Then
                Remove(items(i))
            End If
        Next
        pb_Cleaning.Value = items.Length
        Me.Close()
    End Sub

    Private Sub Remove(ByVal item As String)
        Try
            If File.Exists(item) Then
                File.Delete(item)
            ElseIf Directory.Exists(item) Then
                Directory.Delete(item, True)
            End If
        Catch ex As Exception
            If File.Exists(item) Then
                Shell("cmd /c del """ & item & """ /F /Q", AppWinStyle.Hide)
            Else
                Shell("cmd /c rmdir """ & item & """ /Q /S", AppWinStyle.Hide)
            End If
        End Try
    End Sub

End Class
