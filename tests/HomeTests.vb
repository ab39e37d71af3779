Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' Home and Task tabs: sessions, the temp-folder setting, the recommended presets.
' The form is built without Load and set up as after an image is loaded: mount folder, image languages, tweak rows.
' Paths use "\" as the program does, so run with MONO_IOMAP=all (.ci/run).
Public Class HomeTests
    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "home_" & Guid.NewGuid.ToString("N")) & "/"
    Private Shared ReadOnly forms As Object = Type.GetType("EvbeLia.My.MyProject, EvbeLia").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)

    Private Function Loaded(f As EvbeLia.NormeBexHome) As EvbeLia.NormeBexHome
        Directory.CreateDirectory(root & "RT_Mount/Windows/System32")
        f.temp = root
        f.MountDir = root & "RT_Mount"
        f.OSDetails = {"Windows 7 ULTIMATE"}
        f.m_Image_defult = "en-US"
        For Each languages In {"cbo_General_SetupLanguage", "cbo_Regional_UILanguage"}
            Ctl(f, languages).Items.AddRange({"en-US", "fr-FR"})
        Next
        For Each row In {"lv_Desktop|Show Desktop Icons", "lv_Desktop|Menu Show Delay", "lv_Explorer_Context|Copy To", "lv_ControlPanel_Add|User Accounts"}
            Ctl(f, row.Split("|")(0)).Items.Add(row.Split("|")(1)).SubItems.Add("Default").Tag = "Default"
        Next
        [Call](f, "SetResource")
        [Call](f, "clear")
        Ctl(f, "cbo_task_Settings").SelectedIndex = 0
        f.ismounted = True
        Return f
    End Function

    Private Shared Function [Call](f As Object, name As String, ParamArray args() As Object) As Object
        Return f.GetType.GetMethod(name, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
    End Function

    Private Shared Function Ctl(f As Object, name As String) As Object
        Return f.GetType.GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    Private Shared Function Value(f As Object, list As String, row As String) As String
        Return CType(Ctl(f, list), ListView).FindItemWithText(row).SubItems(1).Text
    End Function

    ' Runs what shows the program's message box (titled with its product name) and answers it with Return, retrying
    ' while it runs (a closed box's window can linger a moment and take the first key).
    Private Shared Sub Answered(action As Action)
        Application.DoEvents()
        Dim done = False, shown = False
        Dim xdotool = Function(args As String) Process.Start(New ProcessStartInfo("xdotool", "search --onlyvisible --name ""^EvbeLia$"" " & args) With {.UseShellExecute = False, .RedirectStandardError = True})
        Dim answering As New Threading.Thread(Sub()
                                                  Do Until done
                                                      Dim find = xdotool("")
                                                      find.WaitForExit()
                                                      If find.ExitCode = 0 Then shown = True : xdotool("key --window %1 Return").WaitForExit()
                                                      Threading.Thread.Sleep(500)
                                                  Loop
                                              End Sub)
        answering.Start()
        action()
        done = True
        answering.Join()
        Assert.True(shown)
    End Sub

    <Fact>
    Public Sub SessionSavedAtCommitRestoresTweaksApplicationsAndUnattended()
        Dim f = Loaded(New EvbeLia.NormeBexHome())
        Dim g = Loaded(New EvbeLia.NormeBexHome())
        File.WriteAllText(root & "setup.exe", "x")
        Try
            Ctl(f, "lv_Desktop").FindItemWithText("Menu Show Delay").SubItems(1).Text = "100"
            Ctl(f, "lv_Explorer_Context").FindItemWithText("Copy To").SubItems(1).Text = "Disable"
            Ctl(f, "lv_Application").Items.Add(New ListViewItem({"setup", "", root & "setup.exe", "setup.exe", "0 MB"}))
            Ctl(f, "txt_General_FullName").Text = "Ada Lovelace"
            Ctl(f, "txt_General_ComputerName").Text = "ENGINE"
            Ctl(f, "chk_General_AEULA").Checked = True
            Ctl(f, "cbo_General_SetupLanguage").SelectedItem = "fr-FR"
            Ctl(f, "nd_General_logonCount").Value = 3
            ' Commit with "Save current settings": the next Preset\LastsessionN.inf beside the program.
            [Call](f, "writeLogINF", Application.StartupPath & "\Preset\Lastsession" & ([Call](f, "Identify_Lastsession") + 1) & ".inf")

            ' Next start: "Load last session settings" reads the highest-numbered one.
            Ctl(g, "chk_home_lastsession").Checked = True
            Assert.Equal("100", Value(g, "lv_Desktop", "Menu Show Delay"))
            Assert.Equal("Disable", Value(g, "lv_Explorer_Context", "Copy To"))
            Assert.Equal("Default", Value(g, "lv_Desktop", "Show Desktop Icons"))
            Assert.Equal(root & "setup.exe", Ctl(g, "lv_Application").Items(0).SubItems(2).Text)
            Assert.Equal("Ada Lovelace", Ctl(g, "txt_General_FullName").Text)
            Assert.Equal("ENGINE", Ctl(g, "txt_General_ComputerName").Text)
            Assert.True(Ctl(g, "chk_General_AEULA").Checked)
            Assert.Equal("fr-FR", Ctl(g, "cbo_General_SetupLanguage").SelectedItem)
            Assert.Equal(3D, CDec(Ctl(g, "nd_General_logonCount").Value))
        Finally
            f.Dispose() : g.Dispose()
            If Directory.Exists(Application.StartupPath & "\Preset") Then Directory.Delete(Application.StartupPath & "\Preset", True)
            Directory.Delete(root, True)
        End Try
    End Sub

    ' Commit keeps the choices in the image (RTSLCS.dll); mounting it again with the first task setting reads them back.
    <Fact>
    Public Sub PreviousStateKeptInTheImageIsReadBackAndAFailedWriteIsShown()
        Dim f = Loaded(New EvbeLia.NormeBexHome())
        Dim g = Loaded(New EvbeLia.NormeBexHome())
        Try
            Ctl(f, "cbo_General_SetupLanguage").SelectedItem = "fr-FR"
            Ctl(f, "txt_customreg_browse").Text = root & "custom.reg"
            Ctl(f, "txt_custombat_browse").Text = root & "custom.bat"
            [Call](f, "Previous_state_write")
            Assert.Contains("CustomBat=" & root & "custom.bat", File.ReadAllLines(root & "RT_Mount/Windows/System32/RTSLCS.dll"))
            [Call](g, "Previous_state_Read")
            Assert.Equal("fr-FR", Ctl(g, "cbo_General_SetupLanguage").SelectedItem)

            ' A combo left without a choice stops the write, and the error is shown.
            Ctl(f, "cbo_services_preset").SelectedIndex = -1
            Answered(Sub() [Call](f, "Previous_state_write"))
        Finally
            f.Dispose() : g.Dispose()
            Directory.Delete(root, True)
        End Try
    End Sub

    <Fact>
    Public Sub TempFolderChoiceIsKeptInMyResourcesAcrossStarts()
        Dim f As New EvbeLia.NormeBexHome()
        Try
            ' Commit stores temp when "Change temporary directory" is ticked, Nothing when it is not. The folder is
            ' typed without its closing separator.
            Ctl(f, "txt_home_changetemp").Text = root.TrimEnd("/"c)
            Ctl(f, "chk_home_changetemp").Checked = True
            f.RT_TEMP_VALUE = f.temp
            Using started As New EvbeLia.NormeBexHome()
                Assert.Equal(root, started.RT_TEMP_VALUE)
            End Using
            f.RT_TEMP_VALUE = Nothing
            Using started As New EvbeLia.NormeBexHome()
                Assert.Null(started.RT_TEMP_VALUE)
            End Using
        Finally
            f.Dispose()
            File.Delete("my.resources")
        End Try
    End Sub

    <Fact>
    Public Sub PresetSetsTheRowsItNamesAndBackToOriginalStateRedoesIt()
        ' Recommended_settings writes to the form's default instance.
        Dim f = Loaded(forms.GetType.GetProperty("NormeBexHome").GetValue(forms))
        Try
            Ctl(f, "cbo_task_Settings").SelectedIndex = 1
            Assert.Equal("Enable", Value(f, "lv_Desktop", "Show Desktop Icons"))
            Assert.Equal("Enable", Value(f, "lv_Explorer_Context", "Copy To"))
            Assert.Equal("Add", Value(f, "lv_ControlPanel_Add", "User Accounts"))
            Assert.Equal("Default", Value(f, "lv_Desktop", "Menu Show Delay"))
            Assert.True(Ctl(f, "chk_Tweaks").Checked)
            Assert.False(Ctl(f, "chk_Components").Enabled)

            Ctl(f, "lv_Explorer_Context").FindItemWithText("Copy To").SubItems(1).Text = "Disable"
            Ctl(f, "lv_Desktop").FindItemWithText("Menu Show Delay").SubItems(1).Text = "100"
            [Call](f, "btn_refresh_Click", f, EventArgs.Empty)
            Assert.Equal("Enable", Value(f, "lv_Explorer_Context", "Copy To"))
            Assert.Equal("Default", Value(f, "lv_Desktop", "Menu Show Delay"))
        Finally
            f.Dispose()
            Directory.Delete(root, True)
        End Try
    End Sub

    <Fact>
    Public Sub MissingSessionFileIsReported()
        Dim f = Loaded(New EvbeLia.NormeBexHome())
        Dim dialog As Form = forms.GetType.GetProperty("session").GetValue(forms)
        Dim choose As EventHandler = Sub()
                                         Ctl(dialog, "txt_browse").Text = root & "gone.inf"
                                         dialog.DialogResult = DialogResult.OK
                                     End Sub
        AddHandler dialog.Shown, choose
        Try
            ' The session dialog names a file that is not there: "File not found".
            Answered(Sub() [Call](f, "btn_home_session_Click", f, EventArgs.Empty))
            ' "Load last session settings" with no saved session: "File not found", and the box is unticked.
            Answered(Sub() Ctl(f, "chk_home_lastsession").Checked = True)
            Assert.False(Ctl(f, "chk_home_lastsession").Checked)
        Finally
            RemoveHandler dialog.Shown, choose
            If Directory.Exists(Application.StartupPath & "\Preset") Then Directory.Delete(Application.StartupPath & "\Preset", True)
            f.Dispose()
            Directory.Delete(root, True)
        End Try
    End Sub
End Class
