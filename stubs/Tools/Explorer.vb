' Stand-in for Windows Explorer (on PATH as Explorer, explorer and explorer.exe) and for the desktop's
' opener xdg-open (a browser for Process.Start(url)): records what it was asked to open, one line per
' call, in the file named by STANDIN_OPEN_LOG, or prints it when that is not set.
Imports System.IO

Module ExplorerTool

    Function Explorer(ByVal args() As String) As Integer
        Dim log = Environment.GetEnvironmentVariable("STANDIN_OPEN_LOG")
        If String.IsNullOrEmpty(log) Then Console.WriteLine(String.Join(" ", args)) Else File.AppendAllText(log, String.Join(" ", args) & vbLf)
        Return 0
    End Function

End Module
