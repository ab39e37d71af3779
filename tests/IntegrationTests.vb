Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' Integration tab and its part of Commit, through NormeBexHome's own handlers: an .msu update, an .inf
' driver, a .cab language pack (made here with gcab) and an installer are queued from their file dialogs, answered as a
' user types a path and presses Open, then Commit integrates them into TestImage's setup folder. The form is built
' without Load (its startup checks end the process). Paths use "\" as the program does, so run with MONO_IOMAP=all.
Public Class IntegrationTests
    Private Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance
    Private Shared ReadOnly bin As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "002_EvbeLia", "src", "bin", "Debug", "net48"))
    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), "integration_" & Guid.NewGuid.ToString("N")) & "/"
    Private Const LangPack As String = "Microsoft-Windows-Client-LanguagePack-Package~31bf3856ad364e35~x86~de-DE~6.1.7601.17514"
    Private ReadOnly messages As New List(Of String)

    ' The program runs 7z.exe and copies NormeBexPIlaunch.exe from beside its exe (Application.StartupPath, here the test
    ' host's folder); robocopy.exe, cmd and reg.exe come from PATH.
    Shared Sub New()
        For Each f In {"7z.exe", "NormeBexPIlaunch.exe"}
            File.Copy(Path.Combine(bin, f), Path.Combine(Application.StartupPath, f), True)
        Next
        Environment.SetEnvironmentVariable("PATH", Path.Combine(bin, "stubs") & ":" & AppDomain.CurrentDomain.BaseDirectory & "stubs:" & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    Private Shared Function [Call](f As Object, name As String, ParamArray args() As Object) As Object
        Return f.GetType.GetMethod(name, Flags).Invoke(f, If(args.Length = 0, Nothing, args))
    End Function

    Private Shared Function Ctl(f As Object, name As String) As Object
        Return f.GetType.GetProperty(name, Flags).GetValue(f)
    End Function

    Private Function NewForm() As EvbeLia.NormeBexHome
        Dim f As New EvbeLia.NormeBexHome()
        f.temp = work
        f.MountDir = work & "RT_Mount"
        f.m_Image_defult = "en-US"
        f.rm = New Resources.ResourceManager("EvbeLia.resource", GetType(EvbeLia.NormeBexHome).Assembly)
        ' The tools archive into %APPDATA%\Tools, as the program's start does.
        [Call](f, "readSWFfile")
        ' The choices the start selects in the combo boxes, which the preset that a commit writes reads.
        For Each combo In {"cbo_Security_AntiSpyware", "cbo_Security_UAC", "cbo_Security_WindowsFirewall", "cbo_ControlPanel_View", "cbo_OOBE_NL", "cbo_OOBE_PYPC", "cbo_services_preset", "cbo_Wallpaper_position"}
            Ctl(f, combo).SelectedIndex = 0
        Next
        AddHandler Application.Idle, AddressOf CloseMessageBoxes
        Return f
    End Function

    ' A message box the program shows (an error, a refusal) is noted and closed, so that the test fails instead of waiting.
    Private Sub CloseMessageBoxes(sender As Object, e As EventArgs)
        For Each open As Form In Application.OpenForms
            If open.GetType.Name = "MessageBoxForm" AndAlso open.Visible Then
                messages.Add(open.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(open))
                open.DialogResult = DialogResult.Cancel
                Exit For
            End If
        Next
    End Sub

    Private Sub Done(f As Form)
        RemoveHandler Application.Idle, AddressOf CloseMessageBoxes
        f.Dispose()
    End Sub

    ' Runs once the dialog shows, from its own message loop.
    Private Shared Sub WhenShown(dialog As Form, answer As Action)
        Dim h As EventHandler = Nothing
        h = Sub()
                If Not dialog.Visible Then Return
                RemoveHandler Application.Idle, h
                answer()
            End Sub
        AddHandler Application.Idle, h
    End Sub

    ' Clicks the handler's button with the program's file dialog answered by typing file in its name box and pressing Open.
    Private Shared Sub Pick(f As Object, handler As String, file As String)
        Dim dialog = Ctl(f, "OpenFileDialog1")
        dialog.InitialDirectory = Path.GetDirectoryName(file)
        Dim field = Function(name As String) GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)
        WhenShown(GetType(CommonDialog).GetField("form", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog),
                  Sub()
                      field("fileNameComboBox").Text = file
                      field("openSaveButton").PerformClick()
                  End Sub)
        [Call](f, handler, f, EventArgs.Empty)
    End Sub

    Private Shared Sub Write(file As String, text As String)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        IO.File.WriteAllText(file, text)
    End Sub

    Private Shared Function Mum(name As String, language As String, version As String) As String
        Return "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbCrLf & "<assembly xmlns=""urn:schemas-microsoft-com:asm.v3"" manifestVersion=""1.0"">" & vbCrLf &
            "  <assemblyIdentity name=""" & name & """ language=""" & language & """ processorArchitecture=""x86"" publicKeyToken=""31bf3856ad364e35"" version=""" & version & """/>" & vbCrLf & "</assembly>" & vbCrLf
    End Function

    ' A cabinet of the named files of folder, with their paths below it.
    Private Shared Function Cab(archive As String, folder As String, ParamArray names() As String) As String
        Dim p = Process.Start(New ProcessStartInfo("gcab", "-c -z """ & archive & """ " & String.Join(" ", names)) With {.UseShellExecute = False, .WorkingDirectory = folder})
        p.WaitForExit()
        Assert.Equal(0, p.ExitCode)
        Return archive
    End Function

    ' An update as Windows Update ships it: the package .cab (holding update.mum), its properties .txt and WSUSSCAN.cab.
    Private Function Msu(kb As String) As String
        Dim dir = work & "KB" & kb & "/", name = "Windows6.1-KB" & kb & "-x86"
        Write(dir & "update.mum", Mum("Package_for_KB" & kb, "neutral", "6.1.1.17514"))
        Write(dir & name & "-pkgProperties.txt", "ApplicabilityInfo=""Windows 7.0 Client""" & vbCrLf & "KB Article Number=""" & kb & """" & vbCrLf &
              "Package Type=""Hotfix""" & vbCrLf & "Processor Architecture=""x86""" & vbCrLf & "Support Link=""http://support.microsoft.com?kbid=" & kb & """" & vbCrLf)
        Cab(dir & name & ".cab", dir, "update.mum")
        Cab(dir & "WSUSSCAN.cab", dir, "update.mum")
        Return Cab(work & "updates/" & name & ".msu", dir, name & ".cab", name & "-pkgProperties.txt", "WSUSSCAN.cab")
    End Function

    ' Queues one of each kind through the Integration tab's Add buttons.
    Private Sub Queue(f As Object)
        Directory.CreateDirectory(work & "updates")
        Pick(f, "btn_Add_Click", Msu("976932"))
        Write(work & "driver/display.inf", "[Version]" & vbCrLf & "Signature=""$Windows NT$""" & vbCrLf & "Class=Display" & vbCrLf & "ClassGuid={4d36e968-e325-11ce-bfc1-08002be10318}" & vbCrLf &
              "Provider=%Contoso%" & vbCrLf & "DriverVer=06/21/2010,8.15.10.2189" & vbCrLf & vbCrLf & "[Manufacturer]" & vbCrLf & "%Contoso%=Contoso,NTx86" & vbCrLf)
        Pick(f, "btn_Driver_Add_Click", work & "driver/display.inf")
        Write(work & "lp/update.mum", Mum("Microsoft-Windows-Client-LanguagePack-Package", "de-DE", "6.1.7601.17514"))
        Write(work & "lp/setup/sources/de-DE/setup.exe.mui", "mui")
        Write(work & "lp/sources/license/de-DE/_Default/EULA.rtf", "eula")
        Pick(f, "btn_Language_Add_Click", Cab(work & "lp.cab", work & "lp", "update.mum", "setup/sources/de-DE/setup.exe.mui", "sources/license/de-DE/_Default/EULA.rtf"))
        Write(work & "apps/setup.exe", "installer")
        Dim forms = Type.GetType("EvbeLia.My.MyProject, EvbeLia").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Dim details As Form = forms.GetType.GetProperty("ApplicationDetails").GetValue(forms)
        WhenShown(details, Sub()
                               Ctl(details, "txt_Appname").Text = "Contoso Tools"
                               Ctl(details, "txt_switch").Text = "/S"
                               Ctl(details, "OK_Button").PerformClick()
                           End Sub)
        Pick(f, "btn_Application_Add_Click", work & "apps/setup.exe")
    End Sub

    Private Shared Function Row(lv As ListView, i As Integer) As String()
        Return lv.Items(i).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray
    End Function

    <Fact>
    Public Sub AddReadsEachFilesOwnDataAndRefusesADuplicateUpdate()
        Dim f = NewForm()
        Try
            Queue(f)
            Dim updates As ListView = Ctl(f, "lv_NewUpdates")
            Assert.Equal({work & "updates/Windows6.1-KB976932-x86.msu", "Windows 7.0 Client", "976932", "Hotfix", "x86", "Un-known"}, Row(updates, 0))
            Assert.Empty(Directory.GetFiles(work, "*.txt"))
            ' The Multiple Updates way in: the same KB again is refused, another one is queued.
            [Call](f, "getUpdateDetails", work & "updates/Windows6.1-KB976932-x86.msu")
            [Call](f, "getUpdateDetails", Msu("2533552"))
            Assert.Equal(2, updates.Items.Count)
            Assert.Equal("2533552", updates.Items(1).SubItems(2).Text)

            Assert.Equal({work & "driver/display.inf", "Display", "06/21/2010", "8.15.10.2189", "Contoso,NTx86"}, Row(Ctl(f, "lv_NewDriver"), 0))
            Assert.NotEqual(Drawing.Color.RosyBrown, Ctl(f, "lv_NewDriver").Items(0).BackColor)
            ' An INF whose [Manufacturer] section holds nothing up to its end is read to its end.
            Write(work & "driver/class.inf", "[Version]" & vbCrLf & "Class=Display" & vbCrLf & "[Manufacturer]" & vbCrLf & vbCrLf)
            Dim reading = Threading.Tasks.Task.Run(Function() [Call](f, "getDriverInfo", work & "driver/class.inf"))
            Assert.True(reading.Wait(10000), "the INF is read to its end")
            Assert.Equal("Display", reading.Result(0))
            Assert.Equal({work & "lp.cab", "de-DE", "x86", "6.1.7601.17514"}, Row(Ctl(f, "lv_LanguagePacks"), 0))
            Assert.True(Ctl(f, "cbo_Regional_UILanguage").Items.Contains("de-DE"))
            Assert.False(File.Exists(work & "update.mum"))
            Assert.Equal({"Contoso Tools", "/S", work & "apps/setup.exe", "setup.exe", "0 MB"}, Row(Ctl(f, "lv_Application"), 0))
            Assert.Empty(messages)
        Finally
            Done(f)
            Directory.Delete(work, True)
        End Try
    End Sub

    <Fact>
    Public Sub RemoveTakesInstalledItemsOutAndCommitInstallsTheQueue()
        Dim folder = TestImage.MakeSetupFolder()
        Dim f = NewForm()
        f.OSFolder = folder
        f.OSno = "2"
        f.Boot_Image = 2
        ' wimlib-imagex dir or extract (to standard output) on image 2 of the setup folder's wim.
        Dim image2 = Function(command As String, wim As String, paths As String)
                         Dim p = Process.Start(New ProcessStartInfo("wimlib-imagex", command & " """ & folder & "/sources/" & wim & """ 2 " & paths) With {.UseShellExecute = False, .RedirectStandardOutput = True})
                         Return p.StandardOutput.ReadToEnd()
                     End Function
        Try
            Directory.CreateDirectory(work & "RT_Mount")
            Directory.CreateDirectory(work & "RT_Mount_Boot")
            [Call](f, "mountImage", work & "RT_Mount", folder & "\sources\install.wim", 2)
            [Call](f, "mountImage", work & "RT_Mount_Boot", folder & "\sources\boot.wim", 2)

            ' Installed items as loading lists them: the image's oem1.inf and a French pack (with its setup files).
            Write(work & "RT_Mount/Windows/servicing/Packages/" & LangPack.Replace("de-DE", "fr-FR") & ".mum", Mum("Microsoft-Windows-Client-LanguagePack-Package", "fr-FR", "6.1.7601.17514"))
            Directory.CreateDirectory(folder & "/sources/fr-FR")
            Ctl(f, "lv_OldDriver").Items.Add("Net").Tag = work & "RT_Mount\Windows\inf\oem1.inf"
            Ctl(f, "lv_Languagepacks_Old").Items.Add("fr-FR").Tag = LangPack.Replace("de-DE", "fr-FR")
            For Each installed As ListView In {Ctl(f, "lv_OldDriver"), Ctl(f, "lv_Languagepacks_Old")}
                Assert.NotEqual(IntPtr.Zero, installed.Handle)
                installed.Items(0).Selected = True
            Next
            [Call](f, "btn_olddriver_remove_Click", f, EventArgs.Empty)
            [Call](f, "btn_Language_Old_Remove_Click", f, EventArgs.Empty)
            Assert.False(File.Exists(work & "RT_Mount/Windows/inf/oem1.inf"))
            Assert.Empty(Directory.GetFiles(work & "RT_Mount/Windows/servicing/Packages"))
            Assert.False(Directory.Exists(folder & "/sources/fr-FR"))

            Queue(f)
            Ctl(f, "chk_Integration").Checked = True
            Ctl(f, "chk_ISOBootable").Checked = True
            [Call](f, "btn_log_Commit_Click", f, EventArgs.Empty)

            Dim install = image2("dir", "install.wim", "")
            For Each installed In {"/Windows/servicing/Packages/" & LangPack & ".mum", "/Windows/servicing/Packages/Package_for_KB976932~31bf3856ad364e35~x86~~6.1.1.17514.mum",
                                   "/Windows/Setup/scripts/setup.exe", "/Windows/Setup/scripts/NormeBexPIlaunch.exe"}
                Assert.Contains(installed, install)
            Next
            Dim boot = image2("dir", "boot.wim", "")
            For Each installed In {"/Windows/inf/oem1.inf", "/sources/lang.ini", "/sources/de-DE/setup.exe.mui"}
                Assert.Contains(installed, boot)
            Next
            Assert.DoesNotContain("/sources/de-DE/sources", boot)
            Assert.Equal({"[Available UI Languages]", "en-US = 3", "de-DE = 2", "", "[Fallback Languages]", "en-US = en-US"}, File.ReadAllLines(folder & "/sources/lang.ini"))
            Assert.True(File.Exists(folder & "/sources/de-DE/setup.exe.mui"))
            Assert.True(File.Exists(folder & "/sources/license/de-DE/_Default/EULA.rtf"))
            ' The new driver took the freed oem1.inf; the post-install wizard has its list of installers and its RunOnceEx
            ' entry in the image's SOFTWARE hive.
            Dim files = image2("extract", "install.wim", "/Windows/inf/oem1.inf /Windows/Setup/scripts/NormeBexPI.log --to-stdout")
            Assert.Contains("Class=Display", files)
            Assert.Contains("Contoso Tools=C:\Windows\setup\scripts\setup.exe$/S", files)
            image2("extract", "install.wim", "/Windows/System32/config/SOFTWARE --dest-dir=""" & work & """")
            Assert.Contains("Microsoft\Windows\CurrentVersion\RunOnceEx\0001\RunMyApp=string:C:\Windows\Setup\scripts\NormeBexPIlaunch.exe", ReadHive(work & "SOFTWARE"), StringComparer.OrdinalIgnoreCase)
            Assert.Empty(messages)
        Finally
            Done(f)
            Directory.Delete(folder, True)
            Directory.Delete(work, True)
        End Try
    End Sub
End Class
