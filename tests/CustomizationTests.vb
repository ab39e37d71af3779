Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' Customization tab and the copy from removable media, through the program's own handlers and the
' customization part of Commit (14.vb: regMount, customization, Add_reg_Cusomization, regUnMount) on the test
' image, extracted as the mounted image. The program's dialogs are answered as a user would answer them.
' Paths use "\" as the program does, so run with MONO_IOMAP=all (.ci/run).
Public Class CustomizationTests
    Private Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance
    Private ReadOnly messages As New List(Of String)

    Private Shared Function Ctl(owner As Object, name As String) As Object
        Return owner.GetType.GetProperty(name, Flags).GetValue(owner)
    End Function

    Private Shared Function Field(owner As Object, type As Type, name As String) As Object
        Return type.GetField(name, Flags).GetValue(owner)
    End Function

    ' Calls a member of the form; an event handler called without arguments gets (Nothing, EventArgs.Empty).
    Private Shared Sub [Call](f As Object, name As String, ParamArray args() As Object)
        Dim m = f.GetType.GetMethod(name, Flags)
        m.Invoke(f, If(args.Length = 0 And m.GetParameters.Length = 2, {Nothing, EventArgs.Empty}, args))
    End Sub

    ''' <summary>
    ''' Runs work while answering the form's dialogs: the open-file or folder dialog gets path and OK, a
    ''' message box is read into messages and answered with its first button.
    ''' </summary>
    Private Sub Answer(f As Object, work As Action, Optional path As String = Nothing)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each w As Form In Application.OpenForms.Cast(Of Form).ToList
                                   If w.GetType.Name = "MessageBoxForm" Then
                                       messages.Add(CStr(Field(w, w.GetType, "msgbox_text")))
                                       CType(Field(w, w.GetType, "buttons"), Button())(0).PerformClick()
                                   End If
                               Next
                               Dim open = Ctl(f, "OpenFileDialog1"), folder = Ctl(f, "FolderBrowserDialog1")
                               If CType(Field(open, GetType(CommonDialog), "form"), Form).Visible Then
                                   CType(Field(open, GetType(FileDialog), "fileNameComboBox"), ComboBox).Text = path
                                   CType(Field(open, GetType(FileDialog), "openSaveButton"), Button).PerformClick()
                               ElseIf CType(Field(folder, GetType(CommonDialog), "form"), Form).Visible Then
                                   CType(Field(folder, GetType(FolderBrowserDialog), "okButton"), Button).PerformClick()
                               End If
                           End Sub
        t.Start()
        Try
            work()
        Finally
            t.Stop()
        End Try
    End Sub

    Private Sub Pick(f As Object, handler As String, path As String)
        Answer(f, Sub() [Call](f, handler), path)
    End Sub

    Private Sub SetDefault(f As Object, list As String, path As String, handler As String)
        Dim lv As ListView = Ctl(f, list)
        lv.Handle.ToString() ' (Mono's list keeps a selection once it has its window)
        lv.FindItemWithText(path).Selected = True
        [Call](f, handler)
    End Sub

    <Fact>
    Public Sub CommitPutsTheChosenFilesIntoTheImage()
        Dim setup = MakeSetupFolder(), src = MakeCustomizationFiles()
        Dim root = setup & "_work/", image = setup & "_work/RT_Mount"
        Directory.CreateDirectory(root)
        Assert.True(Holders.WimApi.WIMMountImage(image, setup & "/sources/install.wim", 1, Path.GetTempPath()))
        WriteTestHives(image)
        Dim stubs = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../002_EvbeLia/src/bin/Debug/net48/stubs"))
        Environment.SetEnvironmentVariable("PATH", stubs & ":" & Environment.GetEnvironmentVariable("PATH"))
        Environment.SetEnvironmentVariable("STANDIN_OPEN_LOG", root & "opened.txt")
        Dim f As New EvbeLia.NormeBexHome()
        f.temp = root
        f.MountDir = image
        f.rm = New Resources.ResourceManager("EvbeLia.resource", f.GetType.Assembly)
        ' Mono's file dialog opens in the folder it remembers across runs and spins when that folder is gone: here
        ' it opens in src, and what it remembered is put back at the end.
        Ctl(f, "OpenFileDialog1").InitialDirectory = src
        Dim config = GetType(Form).Assembly.GetType("System.Windows.Forms.MWFConfig")
        Dim lastFolder = If(config.GetMethod("GetValue").Invoke(Nothing, {"FileDialog", "LastFolder"}), Path.GetTempPath())
        Try
            ' What the user chooses, each through its handler and dialog, then the defaults.
            Pick(f, "btn_ScreenSaver_Add_Click", src & "Bubbles.scr")
            Pick(f, "btn_Themes_Add_Click", src & "Sky.theme")
            Pick(f, "btn_WallPaper_Add_Click", src & "sky.jpg")
            Pick(f, "btn_WallPaper_Add_Click", src & "hill.jpg")
            Pick(f, "btn_LogonScreen_Click", src & "big.jpg")
            Assert.Equal({"Image size must be less than 250KB"}, messages)
            Assert.Equal("", Ctl(f, "txt_customization_logonscreen").Text)
            Pick(f, "btn_LogonScreen_Click", src & "logon.jpg")
            Pick(f, "btn_Documents_Add_Click", src & "notes.txt")
            Pick(f, "btn_Music_Add_Click", src & "song.mp3")
            Pick(f, "btn_Customicon_Click", src & "imageres.dll")
            Pick(f, "btn_more_explorer_Click", src & "explorerframe.dll")
            Ctl(f, "FolderBrowserDialog1").SelectedPath = src & "Weather.gadget"
            Using icon As New Drawing.Bitmap(8, 8)
                Drawing.Graphics.FromImage(icon).Clear(Drawing.Color.Red)
                icon.Save(src & "Weather.gadget/icon.png", Drawing.Imaging.ImageFormat.Png)
            End Using
            Pick(f, "btn_Gadgets_Add_Click", Nothing)
            ' The gadget's icon.png is its preview, on adding it and on pointing at its row.
            Dim preview As PictureBox = Ctl(f, "picb_Gadgets_Preview")
            Assert.Equal(Drawing.Color.Red.ToArgb, CType(preview.Image, Drawing.Bitmap).GetPixel(50, 45).ToArgb)
            preview.Image = Nothing
            [Call](f, "lv_Gadgets_ItemMouseHover", Nothing, New ListViewItemMouseHoverEventArgs(Ctl(f, "lv_Gadgets").Items(0)))
            Assert.Equal(Drawing.Color.Red.ToArgb, CType(preview.Image, Drawing.Bitmap).GetPixel(50, 45).ToArgb)
            SetDefault(f, "lv_Gadgets", src & "Weather.gadget", "tsmi_Default_1_Click")
            SetDefault(f, "lv_ScreenSaver", src & "Bubbles.scr", "btn_ScreenSaver_SAD_Click")
            SetDefault(f, "lv_themes", src & "Sky.theme", "btn_Themes_sd_Click")
            SetDefault(f, "lv_WallPaper", src & "sky.jpg", "btn_WallPaper_sd_Click")
            Ctl(f, "cbo_Wallpaper_position").SelectedItem = "Fill"
            ' Media sounds: a click on a row opens its combo. "Custom..." measures the picked sound with WPF's
            ' MediaPlayer, which Mono lacks, so it fails and leaves the row as it was; "Default" still works.
            ' The custom sound is then set as a passed length check sets it.
            f.ht_MediaSounds.Add("Windows Ding", "0-2")
            [Call](f, "loadMediaSounds")
            Dim sounds As ListView = Ctl(f, "lv_mediasounds"), editor As ComboBox = Ctl(f, "cbo_Mediasounds")
            sounds.Handle.ToString()
            Dim ding = sounds.Items(0), at = ding.SubItems(2).Bounds
            ' A column resized after a right-click on a gadget row (whose menu keeps that row) leaves the combo alone.
            [Call](f, "lv_Gadgets_MouseClick", Nothing, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
            [Call](f, "lv_mediasounds_ColumnWidthChanging", sounds, New ColumnWidthChangingEventArgs(1, 200))
            [Call](f, "lv_mediasounds_MouseUp", sounds, New MouseEventArgs(MouseButtons.Left, 1, at.X + 2, at.Y + 2, 0))
            Assert.Equal("Default", editor.SelectedItem)
            Answer(f, Sub() Assert.Throws(Of TypeLoadException)(Sub() editor.SelectedItem = "Custom..."), src & "ding.wav")
            editor.SelectedItem = "Default"
            [Call](f, "cbo_Mediasounds_Validated")
            Assert.Equal("Default", ding.SubItems(2).Text)
            ding.SubItems(2).Text = src & "ding.wav"

            ' Commit's customization part, with the image's hives loaded.
            messages.Clear()
            Answer(f, Sub()
                          [Call](f, "regMount")
                          [Call](f, "customization")
                          [Call](f, "Add_reg_Cusomization")
                          [Call](f, "regUnMount")
                      End Sub)
            For Each copied In {"System32/Bubbles.scr=Bubbles.scr", "Web/Wallpaper/Windows/img1.jpg=sky.jpg", "Web/Wallpaper/Windows/hill.jpg=hill.jpg",
                                "Resources/Themes/Sky/Sky.msstyles=Sky/Sky.msstyles", "System32/oobe/Info/Backgrounds/backgroundDefault.jpg=logon.jpg",
                                "Media/Windows Ding.wav=ding.wav", "System32/imageres.dll=imageres.dll", "System32/explorerframe.dll=explorerframe.dll",
                                "../Program Files/Windows Sidebar/Gadgets/Weather.gadget/gadget.xml=Weather.gadget/gadget.xml",
                                "../Users/Public/Documents/notes.txt=notes.txt", "../Users/Public/Music/Sample Music/song.mp3=song.mp3"}
                Assert.Equal(File.ReadAllBytes(src & copied.Split("="c)(1)), File.ReadAllBytes(image & "/Windows/" & copied.Split("="c)(0)))
            Next
            Dim theme = File.ReadAllLines(image & "/Windows/Resources/Themes/Sky.theme")
            Assert.Contains("wallpaper=%SystemRoot%\Web\Wallpaper\Windows\img1.jpg", theme)
            Assert.Contains("SCRNSAVE.EXE=%SystemRoot%\system32\Bubbles.scr", theme)
            Assert.Contains("Path=%ResourceDir%\Themes\Sky\Sky.msstyles", theme)
            Assert.Contains("PrivateSetting_GadgetName=%PROGRAMFILES%\windows sidebar\gadgets\Weather.gadget", File.ReadAllLines(image & "/Program Files/Windows Sidebar/settings.ini"))
            Dim software = ReadHive(image & "/Windows/System32/config/SOFTWARE")
            Assert.Contains("Microsoft\Windows\CurrentVersion\Themes\InstallTheme=string:C:\Windows\resources\Themes\Sky.theme", software)
            Assert.Contains("Microsoft\Windows\CurrentVersion\ThemeManager\DllName=expand:%ResourceDir%\Themes\Sky\Sky.msstyles", software, StringComparer.OrdinalIgnoreCase)
            Assert.Contains("Microsoft\Windows\CurrentVersion\Authentication\LogonUI\Background\OEMBackground=int32:1", software, StringComparer.OrdinalIgnoreCase)
            Assert.Contains("Control Panel\Desktop\Wallpaper=string:%windir%\web\wallpaper\windows\img1.jpg", ReadHive(image & "/Users/Default/NTUSER.DAT"))

            ' The gadgets folder opened in Explorer, directly and through cmd.
            Answer(f, Sub() [Call](f, "btn_Gadgets_Remove_Click"))
            Answer(f, Sub() [Call](f, "llbl_gadgets_click_LinkClicked", Nothing, Nothing))
            Dim waited = Stopwatch.StartNew()
            Do Until File.Exists(root & "opened.txt") AndAlso File.ReadAllLines(root & "opened.txt").Length = 2 Or waited.Elapsed.TotalSeconds > 30
                Threading.Thread.Sleep(100)
            Loop
            Assert.Equal({root & "RT_Mount\Program Files\Windows Sidebar\Gadgets", root & "RT_Mount\Program Files\Windows Sidebar\Gadgets"}, File.ReadAllLines(root & "opened.txt"))

            ' A setup folder on removable media is first copied to a local folder through Shell32.
            [Call](f, "CopyDirectory", setup, root)
            Assert.True(File.Exists(root & Path.GetFileName(setup) & "/sources/install.wim"))
        Finally
            config.GetMethod("SetValue").Invoke(Nothing, {"FileDialog", "LastFolder", lastFolder})
            [Call](f, "regUnMount")
            f.Dispose()
            Holders.WimApi.WIMUnmountImage(image, Nothing, 1, False)
            For Each folder In {setup, root, src}
                Directory.Delete(folder, True)
            Next
        End Try
    End Sub
End Class
