' Stand-ins for the Windows programs that EvbeLia starts: one console program, copied under each
' program's name, that acts by the name it was started under and hands the real work to Debian's
' tools. Each program's behaviour is in its own file.
Imports System.IO

Module Tools

    Function Main(ByVal args() As String) As Integer
        Select Case Path.GetFileNameWithoutExtension(Reflection.Assembly.GetEntryAssembly().Location).ToLower
            Case "7z" : Return SevenZip(args)
            Case "dism" : Return Dism(args)
            Case "imagex" : Return ImageX(args)
            Case "expand" : Return Expand(args)
            Case "oscdimg" : Return Oscdimg(args)
            Case "subinacl" : Return Subinacl(args)
            Case "robocopy" : Return Robocopy(args)
            Case "cmd" : Return Cmd(args)
            Case "bootsect" : Return Bootsect(args)
            Case "explorer", "xdg-open" : Return Explorer(args)
        End Select
        Console.Error.WriteLine("No stand-in has this name.")
        Return 1
    End Function

    ' A Windows path as Debian's tools take it: "\" becomes "/", and each part of a full path that does not
    ' exist as written is the entry whose name differs from it only in case, as Windows matches names.
    Function U(ByVal p As String) As String
        p = p.Replace("\", "/")
        If Not p.StartsWith("/") OrElse File.Exists(p) OrElse Directory.Exists(p) Then Return p
        Dim r = ""
        For Each part In p.Substring(1).Split("/"c)
            If part <> "" AndAlso Not File.Exists(r & "/" & part) AndAlso Not Directory.Exists(r & "/" & part) AndAlso Directory.Exists(r & "/") Then
                part = If(Directory.GetFileSystemEntries(r & "/").Select(AddressOf Path.GetFileName).FirstOrDefault(Function(n) String.Equals(n, part, StringComparison.OrdinalIgnoreCase)), part)
            End If
            r &= "/" & part
        Next
        Return r
    End Function

    ' A drive such as "E:" is the removable-drive stand-in: the folder named by STANDIN_USB_DRIVE.
    Function Drive(ByVal d As String) As String
        If d.TrimEnd("\"c, "/"c).Length = 2 AndAlso d(1) = ":" Then Return Environment.GetEnvironmentVariable("STANDIN_USB_DRIVE").TrimEnd("/"c)
        Return U(d).TrimEnd("/"c)
    End Function

    ' Runs a program and returns its exit code. Its output goes where ours goes, or with quiet to
    ' our standard error.
    Function Run(ByVal file As String, ByVal args() As String, Optional ByVal quiet As Boolean = False) As Integer
        Dim p As New Process
        p.StartInfo.FileName = file
        p.StartInfo.Arguments = String.Join(" ", Array.ConvertAll(args, Function(a) """" & a.Replace("\", "\\").Replace("""", "\""") & """"))
        p.StartInfo.UseShellExecute = False
        p.StartInfo.RedirectStandardOutput = quiet
        p.Start()
        If quiet Then Console.Error.Write(p.StandardOutput.ReadToEnd)
        p.WaitForExit()
        Return p.ExitCode
    End Function

End Module
