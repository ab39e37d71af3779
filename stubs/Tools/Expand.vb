' Stand-in for Windows' expand.exe (in the embedded tools archive): "<cab> -F:<name> <folder>" is
' handed on to Debian's cabextract as "-F <name> -d <folder> <cab>".
Module ExpandTool

    Function Expand(ByVal args() As String) As Integer
        Dim a As New List(Of String), files As New List(Of String)
        For Each s In args
            If s.ToUpper.StartsWith("-F:") Then a.AddRange({"-F", s.Substring(3)}) Else files.Add(U(s))
        Next
        a.AddRange({"-d", files(1), files(0)})
        Return Run("cabextract", a.ToArray)
    End Function

End Module
