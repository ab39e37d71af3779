' Wraps the Windows command-line tools takeown, icacls and attrib to take ownership of paths and
' give the Administrators group full control. It does this through two parallel nested classes:
' Filex for single files and Directoryx for folder trees. Each Exists call checks the path and,
' only when it exists, hands it to ChgOwner.ChangeOwner with the current user name before
' returning True. The private helpers launch a hidden console process with no shell and pump the
' Windows Forms message loop in 100 ms steps until it exits. This keeps the form responsive while
' the caller stays blocked. Most helpers reuse the shared procinfox Process, starting and closing
' it once per argument set.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports OpticalImage
Imports System.Security.AccessControl
Imports System.Management

Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    Partial Public Class Filex

        ''' <summary>
        ''' Returns False for a missing file without touching it, so ownership is changed only as a
        ''' side effect of a successful check.
        ''' </summary>
        Public Shared Function Exists(ByRef FileName As String) As Boolean
            If System.IO.File.Exists(FileName) Then
                ChgOwner.ChangeOwner(FileName, My.User.Name)
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Runs takeown once per entry in strp. A failed run does not stop the loop, since exit
        ''' codes are never read.
        ''' </summary>
        Private Shared Sub TakeOwn1(ByVal file1 As String)
            procinfox = New System.Diagnostics.Process
            ' The /d answer to takeown's recursion prompt is a language-dependent letter, so the
            ' same command is repeated once with each letter in this list.
            Dim strp() As String = {"/r /d y", "/r /d s", "/r /d o", "/r /d a", "/r /d j", "/r /d k", "/r /d i"}
            For Each str1 As String In strp
                With procinfox.StartInfo
                    .FileName = "takeown.exe"
                    ' LSet keeps the path up to and including its last dot, so "C:\a\b.dll" (dot
                    ' at position 7) becomes "C:\a\b.*". Every file with that base name is
                    ' affected. With no dot after the last backslash, the path is used as given.
                    .Arguments = "/F " & Chr(34) & If(InStrRev(file1, ".") > InStrRev(file1, "\"), LSet(file1, InStrRev(file1, ".")) & "*", file1) & Chr(34) & " " & str1
                    .CreateNoWindow = True
                    .UseShellExecute = False
                    .RedirectStandardOutput = False
                End With
                procinfox.Start()
                ' WaitForExit(100) returns False until the process ends, and DoEvents keeps the
                ' form painting in between; there is no overall timeout.
                Do
                    System.Windows.Forms.Application.DoEvents()
                Loop Until procinfox.WaitForExit(100)
                ' Close frees the process handle, so the same Process object can be started again
                ' with the next arguments.
                procinfox.Close()
            Next
        End Sub
        ''' <summary>
        ''' Grants full control to each localized spelling of the Administrators group. Names that
        ''' do not exist on this system make only that icacls run fail, and the loop continues.
        ''' </summary>
        Private Shared Sub Icacls(ByVal file1 As String)
            procinfox = New System.Diagnostics.Process
            Dim strp() As String = {"/grant administrators:F /t", "/grant administradores:F /t", "/grant administrateurs:F /t", "/grant Rendszergazdák:F /t", "/grant المسؤولين:F /t", _
            "/grant Администраторите:F /t", "/grant 管理员:F /t", "/grant 管理員:F /t", "/grant Správci:F /t", "/grant Administratorer:F /t", "/grant beheerders:F /t", _
            "/grant Järjestelmänvalvojat:F /t", "/grant Administratoren:F /t", "/grant מנהלים:F /t", "/grant amministratori:F /t", "/grant 管理者:F /t", "/grant 관리자:F /t", _
            "/grant administratoriai:F /t", "/grant Administratorzy:F /t", "/grant Administratorii:F /t", "/grant Администраторы:F /t", "/grant Správcovia:F /t", _
            "/grant Skrbniki:F /t", "/grant Administratörer:F /t", "/grant ผู้ดูแล:F /t", "/grant Yöneticiler:F /t", "/grant Адміністратори:F /t"}
            For Each str1 As String In strp
                With procinfox.StartInfo
                    .FileName = "icacls.exe"
                    ' The path is quoted so spaces survive. For example, "C:\My Files\a.txt"
                    ' becomes "C:\My Files\a.txt" /grant administrators:F /t.
                    .Arguments = Chr(34) & file1 & Chr(34) & " " & str1
                    .CreateNoWindow = True
                    .UseShellExecute = False
                    .RedirectStandardOutput = False
                End With
                procinfox.Start()
                Do
                    System.Windows.Forms.Application.DoEvents()
                Loop Until procinfox.WaitForExit(100)
                procinfox.Close()
            Next
        End Sub
        ''' <summary>
        ''' Does both steps in one cmd.exe run. Because of &amp;&amp;, icacls runs only when takeown
        ''' exits with code 0.
        ''' </summary>
        Private Shared Sub TakeOwn(ByVal file1 As String)
            ' S-1-5-32-544 is the well-known SID of the built-in Administrators group, so this
            ' single grant works whatever the display language.
            Dim str1 As String = "/c takeown /f " & Chr(34) & file1 & Chr(34) & " && icacls " & Chr(34) & _
            file1 & Chr(34) & " /grant *S-1-5-32-544:F"
            Dim procinfo1 As New System.Diagnostics.Process
            With procinfo1.StartInfo
                .FileName = "cmd.exe"
                .Arguments = str1
                .CreateNoWindow = True
                .UseShellExecute = False
                .RedirectStandardOutput = False
            End With
            procinfo1.Start()
            ' The process may already have exited between HasExited and the assignment, which
            ' throws. The empty Catch ignores that and leaves the normal priority.
            Try
                If Not procinfo1.HasExited Then
                    procinfo1.PriorityClass = ProcessPriorityClass.High
                End If
            Catch ex As Exception
            End Try
            Do
                System.Windows.Forms.Application.DoEvents()
            Loop Until procinfo1.WaitForExit(100)
            ' procinfo1 is created with New above, so the IsNot Nothing test always passes here.
            If procinfo1 IsNot Nothing Then procinfo1.Close()
        End Sub
        ''' <summary>
        ''' Only acts when the read-only bit is set. A path without it is left unchanged, even if it
        ''' is hidden or system.
        ''' </summary>
        Private Shared Sub Attribute(ByVal file1 As String)
            Dim f1 As New System.IO.DirectoryInfo(file1)
            ' DirectoryInfo is used only to read the attribute bits of the given path, so the test
            ' also works for a file path.
            If (f1.Attributes And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly Then

                procinfox = New System.Diagnostics.Process
                With procinfox.StartInfo
                    .FileName = "attrib.exe"
                    ' Clears archive, read-only and system in one attrib run; /S repeats the match
                    ' in subfolders.
                    .Arguments = "-A -R -S " & Chr(34) & file1 & Chr(34) & " /S"
                    .CreateNoWindow = True
                    .UseShellExecute = False
                    .RedirectStandardOutput = False
                End With
                procinfox.Start()
                Try
                    If Not procinfox.HasExited Then
                        procinfox.PriorityClass = ProcessPriorityClass.High
                    End If
                Catch ex As Exception
                End Try
                Do
                    System.Windows.Forms.Application.DoEvents()
                Loop Until procinfox.WaitForExit(100)
                procinfox.Close()
            End If
        End Sub
    End Class
    Public Class Directoryx

        ''' <summary>
        ''' Shared by the Directoryx helpers. Each helper reassigns it with New before use, so no
        ''' state carries over between calls.
        ''' </summary>
        Shared procinfox As System.Diagnostics.Process
        ''' <summary>
        ''' Same contract as Filex.Exists, but it tests for a directory, so a file path returns
        ''' False.
        ''' </summary>
        Public Shared Function Exists(ByRef DirectoryName As String) As Boolean
            If System.IO.Directory.Exists(DirectoryName) Then
                ChgOwner.ChangeOwner(DirectoryName, My.User.Name)
                Return True
            Else
                Return False
            End If
        End Function
        Private Shared Sub TakeOwn1(ByVal dir1 As String)
            procinfox = New System.Diagnostics.Process
            Dim strp() As String = {"/r /d y", "/r /d s", "/r /d o", "/r /d a", "/r /d j", "/r /d k", "/r /d i"}
            For Each str1 As String In strp
                With procinfox.StartInfo
                    .FileName = "takeown.exe"
                    ' Unlike the Filex version, the path is passed unchanged with no base-name
                    ' wildcard, and /r applies takeown to the whole tree.
                    .Arguments = "/F " & Chr(34) & dir1 & Chr(34) & " " & str1
                    .CreateNoWindow = True
                    .UseShellExecute = False
                    .RedirectStandardOutput = False
                End With
                procinfox.Start()
                Do
                    System.Windows.Forms.Application.DoEvents()
                Loop Until procinfox.WaitForExit(100)
                procinfox.Close()
            Next
        End Sub
        ''' <summary>
        ''' Same language list as Filex.Icacls. Here /t carries each grant down to every file and
        ''' subfolder of dir1.
        ''' </summary>
        Private Shared Sub Icacls(ByVal dir1 As String)
            procinfox = New System.Diagnostics.Process
            Dim strp() As String = {"/grant administrators:F /t", "/grant administradores:F /t", "/grant administrateurs:F /t", "/grant Rendszergazdák:F /t", "/grant المسؤولين:F /t", _
            "/grant Администраторите:F /t", "/grant 管理员:F /t", "/grant 管理員:F /t", "/grant Správci:F /t", "/grant Administratorer:F /t", "/grant beheerders:F /t", _
            "/grant Järjestelmänvalvojat:F /t", "/grant Administratoren:F /t", "/grant מנהלים:F /t", "/grant amministratori:F /t", "/grant 管理者:F /t", "/grant 관리자:F /t", _
            "/grant administratoriai:F /t", "/grant Administratorzy:F /t", "/grant Administratorii:F /t", "/grant Администраторы:F /t", "/grant Správcovia:F /t", _
            "/grant Skrbniki:F /t", "/grant Administratörer:F /t", "/grant ผู้ดูแล:F /t", "/grant Yöneticiler:F /t", "/grant Адміністратори:F /t"}
            For Each str1 As String In strp
                With procinfox.StartInfo
                    .FileName = "icacls.exe"
                    .Arguments = Chr(34) & dir1 & Chr(34) & " " & str1
                    .CreateNoWindow = True
                    .UseShellExecute = False
                    .RedirectStandardOutput = False
                End With
                procinfox.Start()
                Do
                    System.Windows.Forms.Application.DoEvents()
                Loop Until procinfox.WaitForExit(100)
                procinfox.Close()
            Next
        End Sub
        Private Shared Sub TakeOwn(ByVal file1 As String)
            ' takeown.exe is run from the system folder.
            ' The /r /d y and /t switches apply the ownership and the grant to the whole tree.
            Dim str1 As String = "/c  " & Chr(34) & System.IO.Path.Combine(Environment.SystemDirectory, "takeown.exe") & Chr(34) & " /f " & Chr(34) & file1 & Chr(34) & " /r /d y && icacls " & Chr(34) & _
            file1 & Chr(34) & " /grant *S-1-5-32-544:F /t"
            Dim procinfo1 As New System.Diagnostics.Process
            With procinfo1.StartInfo
                .FileName = "cmd.exe"
                .Arguments = str1
                .CreateNoWindow = True
                .UseShellExecute = False
                .RedirectStandardOutput = False
            End With
            procinfo1.Start()
            Try
                If Not procinfo1.HasExited Then
                    procinfo1.PriorityClass = ProcessPriorityClass.High
                End If
            Catch ex As Exception
            End Try
            ' The single cmd.exe run covers both takeown and icacls, so this wait lasts until the
            ' whole recursive tree walk ends.
            Do
                System.Windows.Forms.Application.DoEvents()
            Loop Until procinfo1.WaitForExit(100)
            If procinfo1 IsNot Nothing Then procinfo1.Close()
        End Sub
        Private Shared Sub Attribute(ByVal dir1 As String)
            Dim dir2 As New System.IO.DirectoryInfo(dir1)
            ' The read-only bit is read from the folder itself. A read-only file inside a folder
            ' without that bit is therefore not reached.
            If (dir2.Attributes And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly Then

                procinfox = New System.Diagnostics.Process
                With procinfox.StartInfo
                    .FileName = "attrib.exe"
                    ' Appending \*.* targets the folder's contents rather than the folder, so with
                    ' /S every file in the tree loses the three attributes. For example, C:\Data
                    ' becomes "C:\Data\*.*" /S.
                    .Arguments = "-A -R -S " & Chr(34) & dir1 & "\*.*" & Chr(34) & " /S"
                    .CreateNoWindow = True
                    .UseShellExecute = False
                    .RedirectStandardOutput = False
                End With
                procinfox.Start()
                Try
                    If Not procinfox.HasExited Then
                        procinfox.PriorityClass = ProcessPriorityClass.High
                    End If
                Catch ex As Exception
                End Try
                Do
                    System.Windows.Forms.Application.DoEvents()
                Loop Until procinfox.WaitForExit(100)
                procinfox.Close()
            End If
        End Sub
    End Class
End Class
