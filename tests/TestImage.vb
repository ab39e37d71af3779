Imports System.Diagnostics
Imports System.Drawing
Imports System.IO

' The tests share Mono's registry store and the temp folder, so they run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Makes a small Windows-7-like setup folder with wimlib-imagex: sources/install.wim (two images whose
''' XML carries NAME, DESCRIPTION, FLAGS and WINDOWS ARCH, EDITIONID, LANGUAGES, VERSION),
''' sources/boot.wim (two images), boot/etfsboot.com, boot/bootsect.exe and the image files the
''' program looks for. Names use Windows 7's own case (Windows\System32, Windows\winsxs, Windows\Fonts,
''' Windows\Resources\Themes, sources): a mounted image matches them in any case, as Windows does.
''' </summary>
Public Module TestImage

    Public Function MakeSetupFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "Win7Setup_" & Path.GetRandomFileName())
        Dim stage = folder & "_stage"
        For Each f In {"boot/etfsboot.com", "boot/bootsect.exe"}
            Placeholder(folder, f)
        Next
        Write(folder, "sources/lang.ini", "[Available UI Languages]" & vbLf & "en-US = 3" & vbLf & vbLf & "[Fallback Languages]" & vbLf & "en-US = en-US" & vbLf)

        ' install.wim: the same small Windows tree in both images
        For Each f In {"Windows/System32/config/SOFTWARE", "Windows/System32/config/SYSTEM", "Windows/System32/config/DEFAULT"}
            WriteHive(Path.Combine(stage, f))
        Next
        For Each f In {"Windows/explorer.exe", "Windows/notepad.exe", "Windows/System32/calc.exe", "Windows/System32/en-US/calc.exe.mui", "Windows/winsxs/Manifests/x86_microsoft-windows-calc.manifest", "Windows/Fonts/arial.ttf", "Users/Public/Documents/readme.txt", "Program Files/Windows Sidebar/Gadgets/Clock.Gadget/gadget.xml"}
            Placeholder(stage, f)
        Next
        Write(stage, "Windows/inf/oem1.inf", "[Version]" & vbLf & "Class=Net" & vbLf & "Provider=%Contoso%" & vbLf & "DriverVer=01/01/2010,1.0.0.0" & vbLf & vbLf & "[Manufacturer]" & vbLf & "%Contoso%=Contoso" & vbLf)
        Write(stage, "Windows/Resources/Themes/aero.theme", "[VisualStyles]" & vbLf & "Path=%ResourceDir%\Themes\Aero\Aero.msstyles" & vbLf)
        Directory.CreateDirectory(Path.Combine(stage, "Windows/Web/Wallpaper/Windows"))
        Using jpg As New Bitmap(4, 4)
            jpg.Save(Path.Combine(stage, "Windows/Web/Wallpaper/Windows/img1.jpg"), Imaging.ImageFormat.Jpeg)
        End Using
        Dim wim = Path.Combine(folder, "sources/install.wim")
        AddImage(stage, wim, 1, "Windows 7 HOMEPREMIUM", "HomePremium")
        AddImage(stage, wim, 2, "Windows 7 ULTIMATE", "Ultimate")
        Directory.Delete(stage, True)

        ' boot.wim: Windows PE and Windows Setup
        WriteHive(Path.Combine(stage, "Windows/System32/config/SYSTEM"))
        AddImage(stage, Path.Combine(folder, "sources/boot.wim"), 1, "Microsoft Windows PE (x86)", "WindowsPE")
        Placeholder(stage, "sources/setup.exe")
        File.Copy(Path.Combine(folder, "sources/lang.ini"), Path.Combine(stage, "sources/lang.ini"))
        AddImage(stage, Path.Combine(folder, "sources/boot.wim"), 2, "Microsoft Windows Setup (x86)", "WindowsPE")
        Directory.Delete(stage, True)
        Return folder
    End Function

    ''' <summary>
    ''' Makes the files a user picks on the Customization tab, in a folder of their own (returned with a
    ''' trailing "/"): Sky.theme, whose [VisualStyles] Path names the style folder Sky beside it, the gadget
    ''' folder Weather.gadget, the wallpapers sky.jpg and hill.jpg, logon.jpg and big.jpg (over the logon
    ''' screen's 250 KB), Bubbles.scr, a document, a song, a sound and a replacement imageres.dll and
    ''' explorerframe.dll.
    ''' </summary>
    Public Function MakeCustomizationFiles() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "Custom_" & Path.GetRandomFileName()) & "/"
        Write(folder, "Sky.theme", "[Control Panel\Desktop]" & vbCrLf & "Wallpaper=%SystemRoot%\Web\Wallpaper\Windows\sky.jpg" & vbCrLf & vbCrLf &
              "[VisualStyles]" & vbCrLf & "Path=%ResourceDir%\Themes\Sky\Sky.msstyles" & vbCrLf & vbCrLf & "[boot]" & vbCrLf & "SCRNSAVE.EXE=" & vbCrLf)
        For Each f In {"Sky/Sky.msstyles", "Weather.gadget/gadget.xml", "Bubbles.scr", "notes.txt", "song.mp3", "ding.wav", "imageres.dll", "explorerframe.dll"}
            Placeholder(folder, f)
        Next
        For Each jpg In {"sky.jpg", "hill.jpg", "logon.jpg"}
            Using bmp As New Bitmap(jpg.Length, 4)
                bmp.Save(folder & jpg, Imaging.ImageFormat.Jpeg)
            End Using
        Next
        File.WriteAllBytes(folder & "big.jpg", File.ReadAllBytes(folder & "logon.jpg").Concat(New Byte(256000) {}).ToArray)
        Return folder
    End Function

    Private Sub Placeholder(root As String, name As String)
        Write(root, name, "placeholder for " & name & vbLf)
    End Sub

    Private Sub Write(root As String, name As String, text As String)
        Dim f = Path.Combine(root, name)
        Directory.CreateDirectory(Path.GetDirectoryName(f))
        File.WriteAllText(f, text)
    End Sub

    ''' <summary>Captures (index 1) or appends the stage folder, then writes the image's XML fields.</summary>
    Private Sub AddImage(stage As String, wim As String, index As Integer, name As String, edition As String)
        WimlibImagex(If(index = 1, "capture", "append") & " """ & stage & """ """ & wim & """ """ & name & """ """ & name & """")
        WimlibImagex("info """ & wim & """ " & index & " --image-property FLAGS=" & edition & " --image-property WINDOWS/ARCH=0" &
                     " --image-property WINDOWS/EDITIONID=" & edition & " --image-property WINDOWS/LANGUAGES/LANGUAGE=en-US" &
                     " --image-property WINDOWS/LANGUAGES/DEFAULT=en-US --image-property WINDOWS/VERSION/MAJOR=6" &
                     " --image-property WINDOWS/VERSION/MINOR=1 --image-property WINDOWS/VERSION/BUILD=7601")
    End Sub

    Private Sub WimlibImagex(args As String)
        Dim psi As New ProcessStartInfo("wimlib-imagex", args) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p = Process.Start(psi)
            p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New Exception("wimlib-imagex " & args & " failed (" & p.ExitCode & ")")
        End Using
    End Sub

End Module
