' Stand-in for the Windows AIK's imagex.exe (in the embedded tools archive): "/split <wim> <swm> <MB>"
' and "/export <wim> <index> <wim> [name] [/boot] [/compress <type>] [/check]" are handed on to
' wimlib-imagex split and export, which take the same arguments in the same order.
Module ImageXTool

    Function ImageX(ByVal args() As String) As Integer
        Dim a As New List(Of String)({args(0).TrimStart("/"c).ToLower})
        For i = 1 To args.Length - 1
            Select Case args(i).ToLower
                Case "/boot" : a.Add("--boot")
                Case "/check" : a.Add("--check")
                Case "/compress"
                    i += 1
                    a.Add("--compress=" & args(i))
                Case Else : a.Add(U(args(i)))
            End Select
        Next
        Return Run("wimlib-imagex", a.ToArray)
    End Function

End Module
