' Stand-in for Windows' subinacl.exe (in the embedded tools archive): Mono keeps no ACLs on registry
' keys, so each object named on the command line is left as it is and reported done.
Module SubinaclTool

    Function Subinacl(ByVal args() As String) As Integer
        Dim n = 0
        For Each s In args
            If Not s.StartsWith("/") Then
                Console.WriteLine(s & " : no ACL to change under Mono")
                n += 1
            End If
        Next
        Console.WriteLine("Done: " & n & ", Modified 0, Failed 0, Syntax errors 0")
        Return 0
    End Function

End Module
