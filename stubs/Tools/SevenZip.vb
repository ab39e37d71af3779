' Stand-in for 7-Zip's 7z.exe (beside EvbeLia.exe): hands the command line on to Debian's 7z
' (p7zip-full) with Windows paths made Linux ones. For extraction it adds -bb1, so that 7z names each
' extracted file on a line of its own ("- name"), as the code reads it. Output and exit code are 7z's.
Module SevenZipTool

    Function SevenZip(ByVal args() As String) As Integer
        Dim a As New List(Of String)(Array.ConvertAll(args, AddressOf U))
        If a.Count > 0 AndAlso (a(0).ToLower = "x" Or a(0).ToLower = "e") Then a.Insert(1, "-bb1")
        Return Run("7z", a.ToArray)
    End Function

End Module
