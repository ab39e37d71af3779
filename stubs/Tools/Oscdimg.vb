' Stand-in for the Windows AIK's oscdimg.exe (in the embedded tools archive):
' "-u2 [-b<boot file>] <folder> <iso> -l<label> -o -m" is made by "xorriso -as mkisofs", with Joliet
' and Rock Ridge names in place of UDF, the volume label from -l and, with -b, an El Torito
' no-emulation boot image (the boot file lies inside the folder, as boot\etfsboot.com does).
Module OscdimgTool

    Function Oscdimg(ByVal args() As String) As Integer
        Dim boot = "", files As New List(Of String)
        Dim a As New List(Of String)({"-as", "mkisofs", "-iso-level", "3", "-J", "-joliet-long", "-r"})
        For Each s In args
            If s.StartsWith("-b") Then
                boot = U(s.Substring(2))
            ElseIf s.StartsWith("-l") Then
                a.AddRange({"-V", s.Substring(2)})
            ElseIf Not s.StartsWith("-") Then
                files.Add(U(s).TrimEnd("/"c))
            End If
        Next
        If boot <> "" Then a.AddRange({"-b", boot.Substring(files(0).Length + 1), "-no-emul-boot", "-boot-load-size", "8", "--boot-catalog-hide"})
        a.AddRange({"-o", files(1), files(0)})
        Return Run("xorriso", a.ToArray)
    End Function

End Module
