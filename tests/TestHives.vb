Imports System.Diagnostics
Imports System.IO
Imports System.Xml.Linq

' Writes a small Windows image's registry hives as real regf files (each made empty here, then filled by hivexsh),
' and reads a hive file back with hivexml.
Public Module TestHives
    Public Sub WriteTestHives(ByVal imageRoot As String)
        Dim config = Path.Combine(imageRoot, "Windows", "System32", "config")
        WriteHive(Path.Combine(config, "SYSTEM"), "add ControlSet001", "cd ControlSet001", "add services", "cd services",
            "add BITS", "cd BITS", "setval 2", "Start", "dword:3", "ImagePath", "expandstring:%SystemRoot%\System32\svchost.exe -k netsvcs",
            "cd ..", "add Dhcp", "cd Dhcp", "setval 1", "Start", "dword:2", "cd ..", "add defragsvc", "cd defragsvc", "setval 1", "Start", "dword:3")
        WriteHive(Path.Combine(config, "SOFTWARE"), "add Classes", "cd Classes", "add DesktopBackground", "cd DesktopBackground", "add Shell", "cd Shell",
            "add Display", "add Personalize", "cd \", "add Microsoft", "cd Microsoft", "add Windows", "cd Windows", "add CurrentVersion", "cd CurrentVersion",
            "add Themes", "cd Themes", "setval 1", "CurrentTheme", "string:C:\Windows\resources\Themes\aero.theme",
            "cd ..", "add Run", "cd Run", "setval 1", "Sidebar", "expandstring:%ProgramFiles%\Windows Sidebar\sidebar.exe /autoRun")
        For Each hive In {Path.Combine(config, "DEFAULT"), Path.Combine(imageRoot, "Users", "Default", "NTUSER.DAT"), Path.Combine(imageRoot, "Users", "Administrator", "NTUSER.DAT")}
            WriteHive(hive, "add Control Panel", "cd Control Panel", "add Desktop", "cd Desktop", "setval 1", "MenuShowDelay", "string:400")
        Next
    End Sub

    ''' <summary>
    ''' Writes an empty hive: the regf base block (sequence numbers 1 and 1, version 1.3, type 0, format 1, root
    ''' key at 0x20, 4096 bytes of bins, clustering 1, checksum at 0x1FC), then one bin holding the root key "ROOT"
    ''' (nk, flags 0x2C, no parent, subkeys, values or class, its security cell at 0x78), that security cell (sk,
    ''' linked to itself, one reference, an empty self-relative descriptor) and a free cell; then hivexsh runs the
    ''' commands on it.
    ''' </summary>
    Public Sub WriteHive(file As String, ParamArray commands() As String)
        Dim hive(8191) As Byte
        Dim fields() As Object = {0, "regf", 4, 1, 8, 1, &H14, 1, &H18, 3, &H20, 1, &H24, &H20, &H28, 4096, &H2C, 1, 4096, "hbin", 4104, 4096,
            4128, -88, 4132, "nk", 4134, &H2C, 4160, -1, 4164, -1, 4172, -1, 4176, &H78, 4180, -1, 4204, 4, 4208, "ROOT",
            4216, -48, 4220, "sk", 4224, &H78, 4228, &H78, 4232, 1, 4236, 20, 4240, 1, 4242, &H8000, 4264, 4096 - &HA8}
        For i = 0 To fields.Length - 1 Step 2
            Dim bytes = If(TypeOf fields(i + 1) Is String, Text.Encoding.ASCII.GetBytes(fields(i + 1)), BitConverter.GetBytes(CInt(fields(i + 1))))
            bytes.CopyTo(hive, fields(i))
        Next
        BitConverter.GetBytes(Enumerable.Range(0, 127).Aggregate(0, Function(x, n) x Xor BitConverter.ToInt32(hive, n * 4))).CopyTo(hive, &H1FC)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        IO.File.WriteAllBytes(file, hive)
        If commands.Length = 0 Then Return
        Using p = Process.Start(New ProcessStartInfo("hivexsh", "-w """ & file & """") With {.UseShellExecute = False, .RedirectStandardInput = True})
            p.StandardInput.Write(String.Join(vbLf, commands) & vbLf & "commit" & vbLf)
            p.StandardInput.Close()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New Exception("hivexsh failed on " & file)
        End Using
    End Sub

    ''' <summary>
    ''' What hivexml reads in a hive file, a line each: every key as its path below the root ("Control Panel\Desktop")
    ''' and every value as "key path\name=type:value" with hivexml's type names (a string list's items joined by ",").
    ''' </summary>
    Public Function ReadHive(file As String) As List(Of String)
        Dim lines As New List(Of String)
        Using p = Process.Start(New ProcessStartInfo("hivexml", """" & file & """") With {.UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8})
            AddLines(XElement.Parse(p.StandardOutput.ReadToEnd()).Element("node"), "", lines)
        End Using
        Return lines
    End Function

    Private Sub AddLines(node As XElement, path As String, lines As List(Of String))
        For Each value In node.Elements("value")
            lines.Add(path & "\" & value.@key & "=" & value.@type & ":" & If(value.@value, String.Join(",", value.Elements("string").Select(Function(s) s.Value))))
        Next
        For Each subNode In node.Elements("node")
            lines.Add(If(path = "", "", path & "\") & subNode.@name)
            AddLines(subNode, lines.Last(), lines)
        Next
    End Sub
End Module
