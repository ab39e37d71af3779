' Stand-in for Windows' robocopy.exe (on PATH): '"<source>" "<destination>" /MIR [/XF <file> ...]' is
' handed on to rsync -a (--delete for /MIR), each /XF file left out, matched without regard to case
' as Windows does. A destination drive "X:" is the removable-drive stand-in folder.
Imports System.Text.RegularExpressions

Module RobocopyTool

    Function Robocopy(ByVal args() As String) As Integer
        Dim src = U(args(0)).TrimEnd("/"c), xf = False
        Dim a As New List(Of String)({"-a"})
        For Each s In args.Skip(2)
            If s.ToUpper = "/MIR" Then
                a.Add("--delete")
            ElseIf s.ToUpper = "/XF" Then
                xf = True
            ElseIf xf And Not Regex.IsMatch(s, "^/\w+$") Then
                Dim f = U(s)
                If f.StartsWith(src & "/") Then f = f.Substring(src.Length)
                a.Add("--exclude=" & Regex.Replace(f, "[A-Za-z]", Function(m) "[" & m.Value.ToLower & m.Value.ToUpper & "]"))
            Else
                xf = False
            End If
        Next
        a.AddRange({src & "/", Drive(args(1)) & "/"})
        IO.Directory.CreateDirectory(Drive(args(1)))
        Return If(Run("rsync", a.ToArray) = 0, 0, 16)
    End Function

End Module
