' Stand-in for the Microsoft Shell Controls and Automation interop (Shell32): Shell.NameSpace(folder)
' gives a Folder whose CopyHere(item) copies a file, or a folder with everything in it, into that folder.
Imports System.IO

Namespace Global.Shell32

    Public Class Shell
        Public Function [NameSpace](ByVal vDir As Object) As Folder
            If Not Directory.Exists(CStr(vDir)) Then Return Nothing
            Return New Folder(CStr(vDir))
        End Function
    End Class

    Public Class Folder
        Private ReadOnly path As String

        Friend Sub New(ByVal path As String)
            Me.path = path
        End Sub

        ' A folder lands as <this folder>/<its name>; a drive root, which has no name, under its volume label.
        Public Sub CopyHere(ByVal vItem As Object, Optional ByVal vOptions As Object = Nothing)
            Dim src As String = CStr(vItem)
            Dim name As String = src.TrimEnd("\"c, "/"c)
            name = name.Substring(name.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)
            If File.Exists(src) Then
                File.Copy(src, IO.Path.Combine(path, name), True)
            Else
                If name = "" OrElse name.EndsWith(":") Then name = New DriveInfo(src).VolumeLabel
                CopyTree(New DirectoryInfo(src), IO.Path.Combine(path, name))
            End If
        End Sub

        Private Shared Sub CopyTree(ByVal src As DirectoryInfo, ByVal dest As String)
            Directory.CreateDirectory(dest)
            For Each f As FileInfo In src.GetFiles()
                f.CopyTo(IO.Path.Combine(dest, f.Name), True)
            Next
            For Each d As DirectoryInfo In src.GetDirectories()
                CopyTree(d, IO.Path.Combine(dest, d.Name))
            Next
        End Sub
    End Class

End Namespace
