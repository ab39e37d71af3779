' Stand-in for the Windows Script Host Object Model interop (IWshRuntimeLibrary): WshShell.CreateShortcut
' gives a shortcut whose Save() writes its target, working folder, window style and description to the
' shortcut file as plain "Name=value" lines.
Imports System.IO

Namespace Global.IWshRuntimeLibrary

    Public Class WshShell
        Public Function CreateShortcut(ByVal PathLink As String) As Object
            Return New IWshShortcut(PathLink)
        End Function
    End Class

    Public Class WshShellClass
        Inherits WshShell
    End Class

    Public Class IWshShortcut
        Private ReadOnly pathLink As String
        Public Property TargetPath As String = ""
        Public Property WindowStyle As Integer = 1
        Public Property WorkingDirectory As String = ""
        Public Property Description As String = ""

        Friend Sub New(ByVal pathLink As String)
            Me.pathLink = pathLink
        End Sub

        Public Sub Save()
            File.WriteAllLines(pathLink, New String() {"TargetPath=" & TargetPath, "WorkingDirectory=" & WorkingDirectory, _
                                                       "WindowStyle=" & WindowStyle, "Description=" & Description})
        End Sub
    End Class

End Namespace
