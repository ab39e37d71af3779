' Stand-in for Windows' cmd.exe (on PATH as cmd and cmd.exe): "/c rmdir <folder> /Q /S",
' "/c del <file> /F /Q", "/C Format X: ..." (empties the removable-drive stand-in folder named by
' STANDIN_USB_DRIVE and drops its boot marker) and "/c <program> <arguments>" for any other program
' (e.g. Explorer), which is started from PATH and waited for.
Imports System.IO

Module CmdTool

    Function Cmd(ByVal args() As String) As Integer
        Try
            Select Case args(1).ToLower
                Case "rmdir", "rd"
                    Directory.Delete(U(args(2)), args.Skip(3).Any(Function(s) s.ToUpper = "/S"))
                Case "del", "erase"
                    File.Delete(U(args(2)))
                Case "format"
                    Dim d = Drive(args(2))
                    For Each f In Directory.GetFiles(d)
                        File.Delete(f)
                    Next
                    For Each f In Directory.GetDirectories(d)
                        Directory.Delete(f, True)
                    Next
                    File.Delete(d & ".bootsect")
                    Console.WriteLine("Format complete.")
                Case Else
                    Return Run(args(1), args.Skip(2).ToArray)
            End Select
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Return 1
        End Try
    End Function

End Module
