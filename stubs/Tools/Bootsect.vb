' Stand-in for Windows' bootsect.exe (for a setup folder's boot\bootsect.exe): "/nt60 X:" writes the
' boot code marker "<drive folder>.bootsect" (holding "nt60") beside the removable-drive stand-in
' folder named by STANDIN_USB_DRIVE, not inside it, so that a later robocopy /MIR keeps it as it keeps
' a real boot sector.
Imports System.IO

Module BootsectTool

    Function Bootsect(ByVal args() As String) As Integer
        File.WriteAllText(Drive(args(1)) & ".bootsect", args(0).TrimStart("/"c).ToLower & vbLf)
        Console.WriteLine("Successfully updated " & args(0).TrimStart("/"c).ToUpper & " bootcode on " & args(1))
        Return 0
    End Function

End Module
