Imports System.IO
Imports System.Security.AccessControl
Imports System.Security.Principal

''' <summary>
''' Takes ownership of a file or folder for an account before the code overwrites or deletes it.
''' </summary>
Public Class ChgOwner
    Public Shared Sub ChangeOwner(ByVal path As String, ByVal userName As String)
        Try
            If Directory.Exists(path) Then
                Dim security As DirectorySecurity = Directory.GetAccessControl(path)
                security.SetOwner(New NTAccount(userName))
                Directory.SetAccessControl(path, security)
            Else
                Dim security As FileSecurity = File.GetAccessControl(path)
                security.SetOwner(New NTAccount(userName))
                File.SetAccessControl(path, security)
            End If
        Catch ex As Exception
            ' Where there is no access-control API (Mono) the path stays as it is and the caller goes on.
        End Try
    End Sub
End Class
