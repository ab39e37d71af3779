Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Xunit

' Features Removal tab: the two trees, the removal at Commit, Secure files and the greyed tweak rows.
' The form is built without Load (its startup checks end the process); the tables Load fills are given a few rows.
' Paths use "\" as the program does, so run with MONO_IOMAP=all (.ci/run).
Public Class FeaturesTests
    Implements IDisposable
    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "features_" & Guid.NewGuid.ToString("N")) & "/"

    Private Function NewForm() As EvbeLia.NormeBexHome
        Dim f As New EvbeLia.NormeBexHome()
        f.temp = root
        f.MountDir = root & "RT_Mount"
        f.OSFolder = root & "DVD"
        f.m_Image_defult = "en-US"
        f.ht_Features.Add("InboxGames", "Games")
        f.ht_Features.Add("Chess", "Chess Titans")
        f.ht_Features.Add("TelnetClient", "Telnet Client")
        f.ht_RegServices.Add("Fax", {"0", "Fax", "Enables you to send and receive faxes", "Lag_033"})
        f.ht_RegServices.Add("Spooler", {"0", "Print Spooler", "Loads files to memory for later printing", "Lag_076"})
        Return f
    End Function

    ' The image: these files (a name ending in "/" a folder) in Windows 7's own folders, made into a .wim and mounted at
    ' RT_Mount as the program mounts one (wimgapi).
    Private Sub Image(ParamArray files() As String)
        For Each f As String In {"Windows/winsxs/", "Windows/System32/"}.Concat(files)
            If f.EndsWith("/") Then
                Directory.CreateDirectory(root & "stage/" & f)
            Else
                Directory.CreateDirectory(Path.GetDirectoryName(root & "stage/" & f))
                File.WriteAllText(root & "stage/" & f, "x")
            End If
        Next
        Process.Start(New ProcessStartInfo("wimlib-imagex", "capture """ & root & "stage"" """ & root & "image.wim""") With {.UseShellExecute = False, .RedirectStandardOutput = True}).WaitForExit()
        Assert.True(Holders.WimApi.WIMMountImage(root & "RT_Mount", root & "image.wim", 1, Path.GetTempPath()))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Holders.WimApi.WIMUnmountImage(root & "RT_Mount", Nothing, 1, False)
        Directory.Delete(root, True)
    End Sub

    Private Shared Function [Call](f As Object, name As String, ParamArray args() As Object) As Object
        Return f.GetType.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
    End Function

    Private Shared Function Ctl(f As Object, name As String) As Object
        Return f.GetType.GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    Private Shared Function Node(tv As TreeView, name As String) As TreeNode
        Dim found = tv.Nodes.Find(name, True)
        Return If(found.Length > 0, found(0), Nothing)
    End Function

    <Fact>
    Public Sub TreesAreFilledPrunedByTheImageAndTickingGreysDependentRows()
        Image("Windows/System32/calc.exe", "Windows/notepad.exe", "Windows/System32/wusa.exe", "Windows/System32/gameux.dll",
              "Windows/winsxs/x86_microsoft-windows-s..iuminboxgames-chess_31bf3856ad364e35_6.1.7600.16385_none/", "Windows/inf/1394.inf")
        Dim f = NewForm()
        Try
            [Call](f, "add_Features")
            ' tv_Features: one node per ht_Features key, games grouped under InboxGames.
            Assert.Equal("Games", Node(Ctl(f, "tv_Features"), "InboxGames").Text)
            Assert.Same(Node(Ctl(f, "tv_Features"), "InboxGames"), Node(Ctl(f, "tv_Features"), "Chess").Parent)
            ' tv_PermanentlyRemove: categories, labels, prefixed vendors, and the services of ht_RegServices.
            Assert.Equal("Accessories", Node(Ctl(f, "tv_PermanentlyRemove"), "Calculator").Parent.Name)
            Assert.Contains("calc.exe", CStr(Node(Ctl(f, "tv_PermanentlyRemove"), "Calculator").Tag(1)))
            Assert.Equal("NVIDIA", Node(Ctl(f, "tv_PermanentlyRemove"), "D_NVIDIA").Text)
            Assert.Equal("Print Spooler", Node(Ctl(f, "tv_PermanentlyRemove"), "Spooler").Text)
            Assert.Equal("Services", Node(Ctl(f, "tv_PermanentlyRemove"), "Spooler").Parent.Name)

            ' Every name checkPermanentlyremove looks up is there; it keeps only what the image holds.
            Ctl(f, "lv_Explorer_Context").Items.Add(New ListViewItem({"Open With Notepad", "Default"}))
            Ctl(f, "lv_Services").Items.Add(New ListViewItem({"Windows Update", "Manual"}))
            [Call](f, "checkPermanentlyremove")
            For Each kept In {"Calculator", "Notepad", "wuauserv", "InboxGames", "Chess", "1394 Driver", "Accessories", "Drivers"}
                Assert.NotNull(Node(Ctl(f, "tv_PermanentlyRemove"), kept))
            Next
            For Each gone In {"Paint", "Hearts", "Language Packs", "Services", "Modem"}
                Assert.Null(Node(Ctl(f, "tv_PermanentlyRemove"), gone))
            Next

            ' Ticking a component greys the tweak rows that depend on it; unticking restores them.
            Node(Ctl(f, "tv_PermanentlyRemove"), "Notepad").Checked = True
            Node(Ctl(f, "tv_PermanentlyRemove"), "wuauserv").Checked = True
            Assert.Equal(Drawing.Color.Gray, Ctl(f, "lv_Explorer_Context").FindItemWithText("Open With Notepad").ForeColor)
            Assert.Equal(Drawing.Color.Gray, Ctl(f, "lv_Services").FindItemWithText("Windows Update").ForeColor)
            Node(Ctl(f, "tv_PermanentlyRemove"), "Notepad").Checked = False
            Assert.Equal(Drawing.Color.Black, Ctl(f, "lv_Explorer_Context").FindItemWithText("Open With Notepad").ForeColor)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub CommitRemovesTickedComponentsAndServicesButKeepsSecureFiles()
        Image("Windows/System32/calc.exe", "Windows/System32/en-US/calc.exe.mui", "Windows/System32/mspaint.exe", "Windows/notepad.exe",
              "Windows/winsxs/x86_microsoft-windows-s..iuminboxgames-chess_31bf3856ad364e35_6.1.7600.16385_none/",
              "Program Files/Microsoft Games/Chess/Chess.exe", "Windows/inf/1394.inf", "Windows/System32/DriverStore/FileRepository/1394.inf_x86_neutral_1/")
        For Each svc In {"Fax", "Spooler"}
            Registry.LocalMachine.CreateSubKey("NormeBex1\ControlSet001\services\" & svc).Close()
        Next
        Dim f = NewForm()
        Try
            [Call](f, "add_Features")
            For Each ticked In {"Calculator", "Paint", "Chess", "1394 Driver", "Fax"}
                Node(Ctl(f, "tv_PermanentlyRemove"), ticked).Checked = True
            Next

            ' Secure files: when the dialog shows, mspaint.exe is added by its name, found in the image mounted under the
            ' program's temp folder (a "File not found" box is closed), and it is answered OK.
            Dim forms = Type.GetType("EvbeLia.My.MyProject, EvbeLia").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
            Dim sf As Form = forms.GetType.GetProperty("savefiles").GetValue(forms)
            Dim home As EvbeLia.NormeBexHome = forms.GetType.GetProperty("NormeBexHome").GetValue(forms)
            home.temp = root
            home.rm = New Resources.ResourceManager("EvbeLia.resource", GetType(EvbeLia.NormeBexHome).Assembly)
            Dim notFound As EventHandler = Sub() Application.OpenForms.Cast(Of Form).Where(Function(w) w.GetType.Name = "MessageBoxForm").ToList.ForEach(Sub(w) w.DialogResult = DialogResult.OK)
            AddHandler Application.Idle, notFound
            AddHandler sf.Shown, Sub()
                                     CType(Ctl(sf, "txt_securefiles_name"), TextBox).Text = "mspaint.exe"
                                     CType(Ctl(sf, "btn_securefiles_add"), Button).PerformClick()
                                     sf.DialogResult = DialogResult.OK
                                 End Sub
            [Call](f, "btn_components_securefiles_Click", f, EventArgs.Empty)
            RemoveHandler Application.Idle, notFound

            ' The Commit steps of the Components task (14.vb); the removal runs on bgw_Deletion as permanentlyRemove1 starts it.
            f.check_wimgapi = Nothing
            CType(Ctl(f, "bgw_Deletion"), System.ComponentModel.BackgroundWorker).RunWorkerAsync()
            Dim waited = Stopwatch.StartNew()
            Do While f.check_wimgapi Is Nothing And waited.Elapsed.TotalSeconds < 60
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            Loop
            Assert.NotNull(f.check_wimgapi)
            [Call](f, "permanentlyremove_services")
            ' A backup that cannot be put back (this image has no Fonts folder) is reported and RT_Backup is kept.
            File.WriteAllText(root & "RT_Backup/arial.ttf", "x")
            AddHandler Application.Idle, notFound
            [Call](f, "Copysecurefiles")
            RemoveHandler Application.Idle, notFound
            Assert.True(File.Exists(root & "RT_Backup/arial.ttf"))

            For Each gone In {"Windows/System32/calc.exe", "Windows/System32/en-US/calc.exe.mui", "Program Files/Microsoft Games/Chess", "Windows/inf/1394.inf",
                              "Windows/System32/DriverStore/FileRepository/1394.inf_x86_neutral_1", "Windows/winsxs/x86_microsoft-windows-s..iuminboxgames-chess_31bf3856ad364e35_6.1.7600.16385_none"}
                Assert.False(File.Exists(root & "RT_Mount/" & gone) Or Directory.Exists(root & "RT_Mount/" & gone), gone)
            Next
            Assert.True(File.Exists(root & "RT_Mount/Windows/System32/mspaint.exe"), "a Secure file stays")
            Assert.True(File.Exists(root & "RT_Mount/Windows/notepad.exe"), "an unticked component stays")
            Assert.Null(Registry.LocalMachine.OpenSubKey("NormeBex1\ControlSet001\services\Fax"))
            Assert.NotNull(Registry.LocalMachine.OpenSubKey("NormeBex1\ControlSet001\services\Spooler"))
        Finally
            f.Dispose()
            Registry.LocalMachine.DeleteSubKeyTree("NormeBex1", False)
        End Try
    End Sub

    <Fact>
    Public Sub FeatureTicksComeFromTheImageAndAnUntickedOneIsDisabledAtCommit()
        Image("Windows/servicing/")
        File.WriteAllLines(root & "RT_Mount/Windows/servicing/Features.txt", {"InboxGames=Enabled", "Chess=Enabled=InboxGames", "TelnetClient=Disabled"})
        ' The Dism stand-in under the spellings the program runs, as IsoTests puts the tools there.
        Dim bin = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "002_EvbeLia", "src", "bin", "Debug", "net48"))
        Dim tools = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Tools")
        Directory.CreateDirectory(tools)
        For Each tool In {"Dism.exe", "DISM.EXE"}
            File.Copy(Path.Combine(bin, "7z.exe"), Path.Combine(tools, tool), True)
        Next
        Dim f = NewForm()
        f.rm = New Resources.ResourceManager("EvbeLia.resource", GetType(EvbeLia.NormeBexHome).Assembly)
        Try
            [Call](f, "add_Features")
            [Call](f, "getFeatures")
            Assert.True(Node(Ctl(f, "tv_Features"), "InboxGames").Checked)
            Assert.True(Node(Ctl(f, "tv_Features"), "Chess").Checked)
            Assert.False(Node(Ctl(f, "tv_Features"), "TelnetClient").Checked)

            ' Unticking Games unticks Chess too; Commit's feature step disables the child first, then Games.
            Node(Ctl(f, "tv_Features"), "InboxGames").Checked = False
            [Call](f, "DisableFeatures")
            Assert.Equal({"InboxGames=Disabled", "Chess=Disabled=InboxGames", "TelnetClient=Disabled"}, File.ReadAllLines(root & "RT_Mount/Windows/servicing/Features.txt"))
        Finally
            f.Dispose()
        End Try
    End Sub
End Class
