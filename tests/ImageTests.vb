Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' Loading an image and saving it back: NormeBexHome's own members on TestImage's setup folder.
' The form is built without Load (its startup checks end the process). Paths use "\" as the program does, so run
' with MONO_IOMAP=all (.ci/run).
Public Class ImageTests

    ''' <summary>
    ''' Invokes a private instance method of the form by name. If no such method exists, GetMethod
    ''' gives Nothing and the call throws. An exception inside the method arrives wrapped in a
    ''' TargetInvocationException.
    ''' </summary>
    Private Shared Function [Call](f As Object, name As String, ParamArray args() As Object) As Object
        Return f.GetType.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
    End Function

    ''' <summary>
    ''' Lists one image of a wim with wimlib-imagex and returns the whole listing as one string,
    ''' which the tests search with Contains.
    ''' </summary>
    Private Shared Function WimDir(wim As String, index As Integer) As String
        Dim psi As New ProcessStartInfo("wimlib-imagex", "dir """ & wim & """ " & index) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p = Process.Start(psi)
            Return p.StandardOutput.ReadToEnd()
        End Using
    End Function

    <Fact>
    Public Sub ListsDetailsMountsAndCommitsTheChosenImage()
        ' The temp folder is a sibling named folder & "_temp/", not a folder inside it, so the
        ' Finally deletes both.
        Dim folder = TestImage.MakeSetupFolder()
        Dim f As New EvbeLia.NormeBexHome()
        f.temp = folder & "_temp/"
        f.rm = New Resources.ResourceManager("EvbeLia.resource", GetType(EvbeLia.NormeBexHome).Assembly)
        ' The backslash path is kept as the program builds it and relies on MONO_IOMAP to resolve
        ' it.
        Dim wim = folder & "\sources\install.wim"
        Try
            ' The list SelectOSIndex shows: one radio per image, named by its index.
            f.OSDetails = [Call](f, "getImageName", wim)
            ' Entries follow image order: index 1 is HOMEPREMIUM and index 2 is ULTIMATE.
            Assert.Equal({"Windows 7 HOMEPREMIUM", "Windows 7 ULTIMATE"}, f.OSDetails)
            Using dialog As New EvbeLia.SelectOSIndex(f.OSDetails)
                ' The radio named "2" carries the second entry's text, so radios are named by
                ' 1-based image index.
                Assert.Equal("Windows 7 ULTIMATE", dialog.Controls.Find("2", True)(0).Text)
            End Using
            ' The index is passed as the string "2". The result is one line per detail, joined by
            ' line feeds, so splitting gives these five.
            Dim details As String = [Call](f, "getImageDetails", wim, "2")
            Assert.Equal({"OS Name: Windows 7 ULTIMATE", "OS Description: Windows 7 ULTIMATE", "Architecture: x86", "Default Language: en-US", "Edition: Ultimate"}, details.Split(vbLf))
            ' The same call also fills form fields: the default language, the 64-bit flag (False
            ' for x86) and OSFlag from the Edition line.
            Assert.Equal("en-US", f.m_Image_defult)
            Assert.False(f.image_is_64)
            Assert.Equal("Ultimate", f.OSFlag)

            ' Mounting goes through bgw_Mount (wimgapi); Commit's UnMountImage writes the change back into image 2 only.
            Directory.CreateDirectory(f.temp & "RT_Mount")
            ' Here the index is passed as the Integer 2.
            [Call](f, "mountImage", f.temp & "RT_Mount", wim, 2)
            Assert.True(f.check_wimgapi)
            Assert.True(File.Exists(f.temp & "RT_Mount/Windows/System32/calc.exe"))
            ' One file is added and one removed, so that the commit check covers both kinds of
            ' change.
            File.WriteAllText(f.temp & "RT_Mount/Windows/System32/added.txt", "added")
            File.Delete(f.temp & "RT_Mount/Windows/notepad.exe")
            ' The last argument True commits the changes; the Finally of the Windows 7 test passes
            ' False to discard them.
            [Call](f, "UnMountImage", f.temp & "RT_Mount", wim, 2, True)
            ' The mount folder itself stays after unmounting but must be left empty.
            Assert.Empty(Directory.GetFileSystemEntries(f.temp & "RT_Mount"))
            ' wimlib-imagex runs as its own process, outside Mono's path mapping, so it gets a "/"
            ' path.
            Dim image2 = WimDir(folder & "/sources/install.wim", 2)
            Assert.Contains("/Windows/System32/added.txt", image2)
            Assert.DoesNotContain("/Windows/notepad.exe", image2)
            ' Image 1 still holds notepad.exe, which shows that the commit changed image 2 only.
            Assert.Contains("/Windows/notepad.exe", WimDir(folder & "/sources/install.wim", 1))
        Finally
            Directory.Delete(folder, True)
            ' The temp folder is checked first because an assertion failing before it was created
            ' leaves nothing to delete.
            If Directory.Exists(f.temp) Then Directory.Delete(f.temp, True)
        End Try
    End Sub

    ' Closing the window (Yes to "Are you sure...") with both images still mounted: Cleaning unmounts them without
    ' commit through the Tools folder's Dism.exe (the tools stand-in under that name) before their folders go.
    <Fact>
    Public Sub ClosingWithAnImageLoadedUnmountsIt()
        Dim folder = TestImage.MakeSetupFolder()
        Dim f As New EvbeLia.NormeBexHome()
        f.temp = folder & "_temp/"
        f.rm = New Resources.ResourceManager("EvbeLia.resource", GetType(EvbeLia.NormeBexHome).Assembly)
        ' This is the program's build output, four levels up from the test folder. The trailing
        ' "/" lets the lines below append names directly.
        Dim bin = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../002_EvbeLia/src/bin/Debug/net48/"))
        ' The stubs folder goes first on PATH, with ":" as the Unix separator, so its commands are
        ' found before any others.
        Environment.SetEnvironmentVariable("PATH", bin & "stubs:" & Environment.GetEnvironmentVariable("PATH"))
        Dim tools = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Tools")
        Directory.CreateDirectory(tools)
        ' Overwriting is allowed so that a rerun finds the copy already there.
        File.Copy(bin & "7z.exe", Path.Combine(tools, "Dism.exe"), True)
        ' A Windows Forms timer only ticks while a message loop runs, and the modal box runs one,
        ' so every 100 ms it answers any box that is open.
        Dim yes As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler yes.Tick, Sub()
                                 ' ToArray copies the list first, because clicking closes the box
                                 ' and changes OpenForms during the loop.
                                 For Each box In Application.OpenForms.Cast(Of Form).Where(Function(d) d.GetType.Name = "MessageBoxForm").ToArray
                                     ' buttons is a private field of Mono's MessageBoxForm;
                                     ' element 0 is its first button.
                                     CType(box.GetType.GetField("buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box), Button())(0).PerformClick()
                                 Next
                             End Sub
        Try
            ' Each entry is "folder=wim", split on "=" into the mount folder and the wim, and
            ' image 2 of each is mounted.
            For Each mount In {"RT_Mount=install.wim", "RT_Mount_Boot=boot.wim"}
                Directory.CreateDirectory(f.temp & mount.Split("="c)(0))
                [Call](f, "mountImage", f.temp & mount.Split("="c)(0), folder & "\sources\" & mount.Split("="c)(1), 2)
            Next
            ' The closing handler is called directly with UserClosing and Cancel False, as if the
            ' user had closed the window.
            [Call](f, "NormeBexHome_FormClosing", f, New FormClosingEventArgs(CloseReason.UserClosing, False))
            ' An empty temp folder shows that both mount folders were removed along with their
            ' contents.
            Assert.Empty(Directory.GetFileSystemEntries(f.temp))
        Finally
            ' The timer is disposed first so that it stops clicking before the form goes.
            yes.Dispose()
            f.Dispose()
            Directory.Delete(folder, True)
            If Directory.Exists(f.temp) Then Directory.Delete(f.temp, True)
        End Try
    End Sub

    ' Home > Browse on Windows 7's own names: MountingImage loads image 2 with its installed driver listed, and a file
    ' the program writes under another spelling of a folder (copyIcon's "windows\system32") is committed under the image's own.
    <Fact>
    Public Sub ImageWithWindows7NamesLoadsWithItsDriversAndCommitsUnderItsOwnNames()
        Dim folder = TestImage.MakeSetupFolder()
        ' There is no trailing separator here, so the paths below are built with Path.Combine.
        Dim bin = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../002_EvbeLia/src/bin/Debug/net48"))
        Dim tools = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Tools")
        Directory.CreateDirectory(tools)
        File.Copy(Path.Combine(bin, "7z.exe"), Path.Combine(tools, "Dism.EXE"), True)
        Environment.SetEnvironmentVariable("PATH", Path.Combine(bin, "stubs") & ":" & Environment.GetEnvironmentVariable("PATH"))
        ' The form's default instance, to which SelectOSIndex gives the chosen index; the dialog is answered with image 2,
        ' a message box is noted and closed.
        Dim forms = Type.GetType("EvbeLia.My.MyProject, EvbeLia").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        ' The default instance is fetched through My.Forms rather than with New.
        Dim f As EvbeLia.NormeBexHome = forms.GetType.GetProperty("NormeBexHome").GetValue(forms)
        f.temp = folder & "_temp/"
        f.rm = New Resources.ResourceManager("EvbeLia.resource", GetType(EvbeLia.NormeBexHome).Assembly)
        Dim messages As New List(Of String)
        ' Application.Idle fires each time the message queue empties, including inside the loops
        ' of modal dialogs, so this handler also reaches dialogs opened during the load.
        Dim answer As EventHandler = Sub()
                                         ' Only visible forms are handled, and ToList copies them
                                         ' before any of them closes.
                                         For Each w As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible).ToList
                                             If TypeOf w Is EvbeLia.SelectOSIndex Then
                                                 CType(w.Controls.Find("2", True)(0), RadioButton).Checked = True
                                                 CType(w.Controls.Find("btn_OK", True)(0), Button).PerformClick()
                                             ElseIf w.GetType.Name = "MessageBoxForm" Then
                                                 messages.Add(w.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(w))
                                                 ' Setting DialogResult closes the modal box; its
                                                 ' text is recorded first so that the test can assert
                                                 ' that none appeared.
                                                 w.DialogResult = DialogResult.Cancel
                                             End If
                                         Next
                                     End Sub
        ' The handler is attached before selecting a folder, because the selection opens the
        ' dialogs at once.
        AddHandler Application.Idle, answer
        Try
            ' Controls are read as properties, since that is how the form exposes them. Setting
            ' SelectedIndex below raises the form's own change handler, which starts the load.
            Dim browse As ComboBox = f.GetType.GetProperty("cbo_Browse", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
            browse.Items.Add(folder)
            browse.SelectedIndex = 0
            Assert.Empty(messages)
            Assert.True(f.ismounted)
            Dim drivers As ListView = f.GetType.GetProperty("lv_OldDriver", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
            ' Assert.Single requires exactly one installed driver and returns it.
            Assert.Equal("Net", Assert.Single(drivers.Items.Cast(Of ListViewItem)).Text)

            ' The file is written where copyIcon will read it from, through the custom-icon text
            ' box.
            File.WriteAllText(folder & "/icons.dll", "icons")
            f.GetType.GetProperty("txt_CustomIcon", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f).Text = folder & "/icons.dll"
            [Call](f, "copyIcon")
            [Call](f, "UnMountImage", f.temp & "RT_Mount", folder & "\sources\install.wim", 2, True)
            Dim image2 = WimDir(folder & "/sources/install.wim", 2)
            Assert.Contains("/Windows/System32/imageres.dll", image2)
            ' The match is case-sensitive, so the image's own "/Windows" entries do not count, and
            ' any lower-case folder created by the copy would fail the test.
            Assert.DoesNotContain("/windows", image2)
        Finally
            RemoveHandler Application.Idle, answer
            ' Both mount folders are unmounted without commit, so nothing stays mounted when an
            ' assertion fails. RT_Mount_Boot is never mounted by this test's own calls.
            [Call](f, "UnMountImage", f.temp & "RT_Mount", folder & "\sources\install.wim", 2, False)
            [Call](f, "UnMountImage", f.temp & "RT_Mount_Boot", folder & "\sources\boot.wim", 2, False)
            f.Dispose()
            Directory.Delete(folder, True)
            Directory.Delete(f.temp, True)
        End Try
    End Sub

    ' A folder without sources\install.wim: no image list (MountingImage reports "OS image is bad") and no details.
    <Fact>
    Public Sub FolderWithoutInstallWimGivesNoImages()
        ' A random name under the temp folder keeps runs apart. Only sources is created, so
        ' install.wim is missing.
        Dim folder = Path.Combine(Path.GetTempPath(), "NoWim_" & Path.GetRandomFileName())
        Directory.CreateDirectory(folder & "/sources")
        Dim f As New EvbeLia.NormeBexHome()
        Try
            ' A missing wim gives Nothing for the name list and an empty string for the details.
            Assert.Null([Call](f, "getImageName", folder & "\sources\install.wim"))
            Assert.Equal("", [Call](f, "getImageDetails", folder & "\sources\install.wim", "1"))
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub
End Class
