Imports System.IO

' Writes a small Windows image's registry hives in the reg.exe stand-in's text format (see stubs/Reg/Reg.vb).
Public Module TestHives
    Public Sub WriteTestHives(ByVal imageRoot As String)
        Dim config = Path.Combine(imageRoot, "Windows", "System32", "config")
        Directory.CreateDirectory(config)
        File.WriteAllLines(Path.Combine(config, "SYSTEM"), {"[]", "[ControlSet001]", "[ControlSet001\services]",
            "[ControlSet001\services\BITS]", """Start""=DWord:3", """ImagePath""=ExpandString:%SystemRoot%\System32\svchost.exe -k netsvcs",
            "[ControlSet001\services\Dhcp]", """Start""=DWord:2", "[ControlSet001\services\defragsvc]", """Start""=DWord:3"})
        File.WriteAllLines(Path.Combine(config, "SOFTWARE"), {"[]", "[Microsoft]", "[Microsoft\Windows]", "[Microsoft\Windows\CurrentVersion]",
            "[Microsoft\Windows\CurrentVersion\Themes]", """CurrentTheme""=String:C:\Windows\resources\Themes\aero.theme",
            "[Microsoft\Windows\CurrentVersion\Run]", """Sidebar""=ExpandString:%ProgramFiles%\Windows Sidebar\sidebar.exe /autoRun"})
        For Each hive In {Path.Combine(config, "DEFAULT"), Path.Combine(imageRoot, "Users", "Default", "NTUSER.DAT"), Path.Combine(imageRoot, "Users", "Administrator", "NTUSER.DAT")}
            Directory.CreateDirectory(Path.GetDirectoryName(hive))
            File.WriteAllLines(hive, {"[]", "[Control Panel]", "[Control Panel\Desktop]", """MenuShowDelay""=String:400"})
        Next
    End Sub
End Module
