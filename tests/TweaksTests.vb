Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' Tweaks and Un-Attended, through the program's own writers on the default NormeBexHome (the one
''' Recommended_settings, AddUser and NotePad_Font talk to), built but never shown so that Load's
''' startup checks do not run. The image hives are HKLM\NormeBex* keys, created here as the hive
''' stand-in loads them, in a registry store of this test run's own.
''' </summary>
Public Class TweaksTests
    ''' <summary>
    ''' Public, NonPublic, Instance and Static together let the helpers below reach the forms'
    ''' controls, handlers and writers whatever their access.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static
    ''' <summary>
    ''' These keys stand for the image hives. The asserts read software keys under NormeBex, control
    ''' sets under NormeBex1, and Control Panel and Software keys under NormeBex01 and NormeBex02.
    ''' </summary>
    Private Shared ReadOnly Hives() As String = {"NormeBex", "NormeBex1", "NormeBex01", "NormeBex02"}
    ''' <summary>
    ''' Every element lookup in autounattend.xml goes through this namespace; a bare local name
    ''' would match nothing in the namespaced document.
    ''' </summary>
    Private Shared ReadOnly Unattend As XNamespace = "urn:schemas-microsoft-com:unattend"

    ''' <summary>
    ''' Reads My.Forms through reflection, so the test gets the same default instance the program's
    ''' own code reaches by the form's name, not a second copy.
    ''' </summary>
    Private Shared Function DefaultForm(name As String) As Object
        Dim forms = GetType(EvbeLia.NormeBexHome).Assembly.GetType("EvbeLia.My.MyProject").GetProperty("Forms", Flags).GetValue(Nothing)
        Return forms.GetType().GetProperty(name, Flags).GetValue(forms)
    End Function

    ''' <summary>
    ''' Controls declared WithEvents compile to properties, hence GetProperty. The result is Object,
    ''' so calls on it such as .Nodes.Add are late-bound.
    ''' </summary>
    Private Shared Function Ctl(owner As Object, name As String) As Object
        Return owner.GetType().GetProperty(name, Flags).GetValue(owner)
    End Function

    ''' <summary>
    ''' Handlers get their sender and EventArgs passed explicitly; a parameterless writer is invoked
    ''' with Nothing, which Invoke takes as no arguments.
    ''' </summary>
    Private Shared Sub Run(owner As Object, name As String, ParamArray args() As Object)
        owner.GetType().GetMethod(name, Flags).Invoke(owner, If(args.Length = 0, Nothing, args))
    End Sub

    ''' <summary>
    ''' Gives Nothing when either the key or the value is missing, which is how an unwritten value
    ''' such as HibernateEnabled is checked.
    ''' </summary>
    Private Shared Function Value(key As String, name As String) As Object
        Using k = Registry.LocalMachine.OpenSubKey(key)
            Return If(k Is Nothing, Nothing, k.GetValue(name))
        End Using
    End Function

    <Fact>
    Public Sub PresetAndChoicesReachTheirHives()
        Dim f As EvbeLia.NormeBexHome = DefaultForm("NormeBexHome")
        ' Each hive key must exist before the writers run; it is closed at once because only its
        ' presence matters.
        For Each hive In Hives
            Registry.LocalMachine.CreateSubKey(hive).Close()
        Next
        Try
            ' Each row name is put into ht_System as its own value before loadSystem runs; the
            ' FindItemWithText calls below then find these rows in lv_System.
            For Each row In {"Beep Sound", "Auto Restart in the event of BSOD", "Full Information During Shutting Down", "Hibernation", "Notepad settings"}
                f.ht_System(row) = row
            Next
            Run(f, "loadSystem")
            For Each row In {"Aero snap", "Minimize and Maximize Animation", "Hibernate Thumbnails"}
                f.ht_Explorer_VE(row) = row
            Next
            Run(f, "loadVisualEffects")
            ' The Task tab's "Tweaked" preset sets UAC, anti-spyware and the rows and components it names.
            Dim pictures = Ctl(f, "tv_PermanentlyRemove").Nodes.Add("Sample Pictures", "Sample Pictures")
            ' Constructing the preset with 2 applies it to the default form at once; the object
            ' itself is not used again.
            Dim preset As New EvbeLia.Recommended_settings(2)
            pictures.Remove()
            Assert.True(pictures.Checked)
            ' The preset's "Disable" on this row is what later shows up as Beep="no" under
            ' NormeBex02.
            Assert.Equal("Disable", Ctl(f, "lv_System").FindItemWithText("Beep Sound").SubItems(1).Text)
            ' "Disable" here becomes EnableFirewall=0 in controlset002's public profile.
            Ctl(f, "cbo_Security_WindowsFirewall").SelectedItem = "Disable"
            ' The NotePad_Font dialog's choice, as left by OK and "Save settings".
            Dim np = DefaultForm("NotePad_Font")
            ' The dialog is never shown, so its Load handler is called by hand to fill the font,
            ' style and size controls.
            Run(np, "NotePad_Font_Load", Nothing, EventArgs.Empty)
            Ctl(np, "lb_Notepad_font").SelectedItem = "Courier New"
            Ctl(np, "lb_Notepad_fontstyle").SelectedItem = "Bold"
            ' The size is stored in tenths of a point: 12 becomes iPointSize 120. Bold becomes
            ' lfWeight 700, and the underline box becomes lfUnderline 1.
            Ctl(np, "txt_Notepad_size").Text = "12"
            Ctl(np, "chk_Notepad_underline").Checked = True
            ' Only with "Save settings" in this row's second column does the System writer write
            ' the Notepad values.
            Ctl(f, "lv_System").FindItemWithText("Notepad settings").SubItems(1).Text = "Save settings"

            ' The three writers run one after another. The asserts below check what all three
            ' together left in the hives.
            Run(f, "Add_Reg_Security")
            Run(f, "Add_Reg_System")
            Run(f, "Add_Reg_VisualEffects")

            ' EnableLUA=0 and DisableAntiSpyware=1 come from the preset's UAC and anti-spyware
            ' settings, not from any row set above.
            Assert.Equal(0, Value("NormeBex\Microsoft\Windows\CurrentVersion\Policies\System", "EnableLUA"))
            Assert.Equal(1, Value("NormeBex\Policies\Microsoft\Windows Defender", "DisableAntiSpyware"))
            Assert.Equal(0, Value("NormeBex1\controlset002\services\SharedAccess\Parameters\FirewallPolicy\PublicProfile", "EnableFirewall"))
            Assert.Equal(1, Value("NormeBex\Microsoft\Windows\CurrentVersion\Policies\System", "VerboseStatus"))
            Assert.Equal(0, Value("NormeBex1\controlset001\Control\CrashControl", "AutoReboot"))
            Assert.Null(Value("NormeBex1\controlset001\Control\Power", "HibernateEnabled"))
            Assert.Equal("no", Value("NormeBex02\Control Panel\Sound", "Beep"))
            Assert.Equal("Courier New", Value("NormeBex01\Software\Microsoft\Notepad", "lfFaceName"))
            Assert.Equal(700, Value("NormeBex01\Software\Microsoft\Notepad", "lfWeight"))
            Assert.Equal(120, Value("NormeBex02\Software\Microsoft\Notepad", "iPointSize"))
            Assert.Equal(1, Value("NormeBex02\Software\Microsoft\Notepad", "lfUnderline"))
            ' Aero snap and the minimize animation are written as the string "0", but
            ' AlwaysHibernateThumbnails is written as a DWORD 0, so the asserts compare different
            ' types.
            Assert.Equal("0", Value("NormeBex01\Control Panel\Desktop", "WindowArrangementActive"))
            Assert.Equal("0", Value("NormeBex02\Control Panel\Desktop\WindowMetrics", "MinAnimate"))
            Assert.Equal(0, Value("NormeBex01\Software\Microsoft\Windows\DWM", "AlwaysHibernateThumbnails"))
        Finally
            ' Passing False lets cleanup skip a key that was never created. The registry store
            ' outlives each test, so leftover keys would leak into later ones.
            For Each hive In Hives
                Registry.LocalMachine.DeleteSubKeyTree(hive, False)
            Next
        End Try
    End Sub

    ' Tweaks > Services: the row's combo set to its first choice, delayed start, is written as Start=1 at Commit.
    <Fact>
    Public Sub DelayedStartChoiceGivesStartOne()
        Dim f As EvbeLia.NormeBexHome = DefaultForm("NormeBexHome")
        ' Only the control-set hive is needed here; Start is expected under both controlset001 and
        ' controlset002.
        Registry.LocalMachine.CreateSubKey("NormeBex1").Close()
        Dim services As ListView = Ctl(f, "lv_Services")
        ' The default form is shared across tests, so the list is emptied before and after to hold
        ' just the Spooler row.
        services.Items.Clear()
        Dim spooler = services.Items.Add("Spooler", "Print Spooler", 0)
        ' The second column holds the current start type, both as text and as its Tag.
        spooler.SubItems.Add("Automatic").Tag = "Automatic"
        Try
            ' Reading Handle creates the list's window; without it, sub-item Bounds give no usable
            ' coordinates for the click below.
            services.Handle.ToString()
            Dim at = spooler.SubItems(1).Bounds
            ' The click lands 2 pixels inside the start-type cell, so the handler sees a hit on
            ' sub-item 1 rather than on its border.
            Run(f, "lv_Services_MouseUp", services, New MouseEventArgs(MouseButtons.Left, 1, at.X + 2, at.Y + 2, 0))
            Ctl(f, "cbo_Service").SelectedIndex = 0
            ' Validated is raised by hand, since no focus change happens in a test; the chosen
            ' index 0 (delayed start) is then what Change_reg_services writes as Start=1.
            Run(f, "cbo_Service_Validated", Nothing, EventArgs.Empty)
            Run(f, "Change_reg_services")
            Assert.Equal(1, Value("NormeBex1\controlset001\services\Spooler", "Start"))
            Assert.Equal(1, Value("NormeBex1\controlset002\services\Spooler", "Start"))
        Finally
            services.Items.Clear()
            Registry.LocalMachine.DeleteSubKeyTree("NormeBex1", False)
        End Try
    End Sub

    ' Un-Attended > OEM logo: the dialog gives a "/" path; Commit names the logo by its file name and copies it there.
    ' The RunOnce batch goes to Windows\Setup\scripts, which the image does not have yet.
    <Fact>
    Public Sub PickedLogoIsNamedAndCopiedUnderOobe()
        Dim f As EvbeLia.NormeBexHome = DefaultForm("NormeBexHome")
        f.OSFolder = MakeSetupFolder()
        ' The program builds paths as temp & "RT_Mount", so temp needs its trailing "/".
        f.temp = f.OSFolder & "/"
        ' Mounts image 2 of the test install.wim at RT_Mount, where the program's writers find the
        ' image's files.
        Assert.True(Holders.WimApi.WIMMountImage(f.temp & "RT_Mount", f.OSFolder & "/sources/install.wim", 2, Path.GetTempPath()))
        ' The staged test tree has no oobe folder, so it is made here for the logo to be copied
        ' into.
        Directory.CreateDirectory(f.temp & "RT_Mount/Windows/System32/oobe")
        Dim logo = f.OSFolder & "/oem.bmp"
        Using bmp As New Drawing.Bitmap(4, 4)
            bmp.Save(logo, Drawing.Imaging.ImageFormat.Bmp)
        End Using
        File.WriteAllText(f.OSFolder & "/first.bat", "echo first start")
        Ctl(f, "txt_custombat_browse").Text = f.OSFolder & "/first.bat"
        Registry.LocalMachine.CreateSubKey("NormeBex").Close()
        Dim dialog As OpenFileDialog = Ctl(f, "OpenFileDialog1")
        dialog.InitialDirectory = f.OSFolder
        ' Private fields declared on a base class are not found by GetField on the derived type,
        ' so the declaring type (CommonDialog or FileDialog) is named each time.
        Dim field = Function(t As Type, name As String) t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)
        ' The browse handler shows the dialog modally. The timer still ticks inside that modal
        ' loop and answers it once the dialog's form is visible, typing the logo path and pressing
        ' Open.
        Dim answer As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler answer.Tick, Sub()
                                    If Not CType(field(GetType(CommonDialog), "form"), Form).Visible Then Return
                                    ' The timer is stopped first so the dialog is answered only
                                    ' once.
                                    answer.Stop()
                                    field(GetType(FileDialog), "fileNameComboBox").Text = logo
                                    field(GetType(FileDialog), "openSaveButton").PerformClick()
                                End Sub
        Try
            ' Returns only after the timer has pressed Open, with the picked path left on the
            ' form.
            Run(f, "btn_General_Browse_Click", Nothing, EventArgs.Empty)
            Ctl(f, "chk_UnAttended").Checked = True
            ' Add_reg_UnAttented writes the Logo registry value, and MakeXML writes the answer
            ' file into OSFolder; both name the logo by its file name under
            ' C:\Windows\System32\oobe.
            Run(f, "Add_reg_UnAttented")
            Run(f, "MakeXML")
            Assert.Equal("C:\Windows\System32\oobe\oem.bmp", Value("NormeBex\Microsoft\Windows\CurrentVersion\OEMInformation", "Logo"))
            Assert.True(File.Exists(f.temp & "RT_Mount/Windows/System32/oobe/oem.bmp"))
            Assert.Equal("echo first start", File.ReadAllText(f.temp & "RT_Mount/Windows/Setup/scripts/runonce.bat"))
            Assert.Equal("C:\Windows\System32\oobe\oem.bmp", XDocument.Load(f.OSFolder & "/autounattend.xml").Descendants(Unattend + "Logo").Single().Value)
        Finally
            answer.Dispose()
            ' The picked logo path is kept in this Tag, so it is cleared before another test uses
            ' the shared form.
            Ctl(f, "pic_general_Logo").Tag = Nothing
            Ctl(f, "txt_custombat_browse").Text = ""
            Registry.LocalMachine.DeleteSubKeyTree("NormeBex", False)
            ' The image is unmounted before its folder, which holds the WIM, is deleted.
            Holders.WimApi.WIMUnmountImage(f.temp & "RT_Mount", Nothing, 2, False)
            Directory.Delete(f.OSFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub ExportWritesWhatWasTyped()
        Dim f As EvbeLia.NormeBexHome = DefaultForm("NormeBexHome")
        ' AddUser's default instance is the one MakeXML reads the first account from.
        Dim u = DefaultForm("AddUser")
        f.OSFolder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "TweaksTests_" & Path.GetRandomFileName())).FullName
        Try
            Ctl(f, "chk_UnAttended").Checked = True
            ' With this box cleared, the typed key parts are used.
            Ctl(f, "chk_General_SPK").Checked = False
            For Each part In {"1", "2", "3", "4", "5"}
                ' Part n gets the nth letter five times ("1" gives "AAAAA"), and the parts are
                ' joined with hyphens into the Key element.
                Ctl(f, "txt_General_Split" & part).Text = StrDup(5, "ABCDE"(CInt(part) - 1))
            Next
            ' The space becomes an underscore in ComputerName, giving "Lab_PC".
            Ctl(f, "txt_General_ComputerName").Text = "Lab PC"
            Ctl(f, "txt_General_FullName").Text = "Ann Lee"
            Ctl(f, "txt_General_Manufacturer").Text = "Contoso & Co"
            ' Only the file name is kept: C:\art\oem.bmp becomes C:\Windows\System32\oobe\oem.bmp.
            Ctl(f, "pic_general_Logo").Tag = "C:\art\oem.bmp"
            ' The password is written as Base64 of UTF-16 text, with "AdministratorPassword"
            ' appended to "pw".
            Ctl(f, "txt_general_Administrator_P").Text = "pw"
            Ctl(f, "chk_General_ECVN").Checked = True
            Ctl(f, "rb_log_rebuild").Checked = True
            f.OSno = "2"
            Ctl(u, "txt_username1").Text = "alice"
            Ctl(u, "txt_password1").Text = "secret"
            Ctl(u, "rb_Administrator1").Checked = True
            ' Choosing an auto logon user gives Username alice, and SkipMachineOOBE is set to
            ' true.
            Ctl(u, "rb_autologonuser1").Checked = True
            Ctl(f, "cbo_OOBE_NL").SelectedItem = "Work"
            Ctl(f, "rb_Regional_Specify").Checked = True
            ' The keyboard's layout id gives InputLocale: here 00000409 becomes 0409:00000409.
            f.ht_KeyBoard("United States") = "00000409"
            Run(f, "loadKeyBoard")
            Ctl(f, "cbo_Regional_KeyboardLang").SelectedItem = "United States"
            f.ht_TimeZone("(UTC+01:00) West Central Africa") = "W. Central Africa Standard Time"
            Ctl(f, "cbo_Regional_TimeZone").SelectedItem = "(UTC+01:00) West Central Africa"
            Dim bat = Path.Combine(f.OSFolder, "first.bat")
            File.WriteAllText(bat, "")
            Ctl(f, "txt_custombat_browse").Text = bat
            ' Each non-blank line becomes a "cmd /c" CommandLine; the blank line between them
            ' yields no command, so two commands are expected.
            Ctl(f, "rtxt_custombat_content").Text = "echo one" & vbLf & vbLf & "net user guest /active:no"
            ' Disk 0 and partition 2 in this entry become InstallTo's DiskID and PartitionID.
            f.ht_PartitionDetails(1) = New Object() {0, 2, "Data", "D:", 1L, 1L, "Primary"}
            Dim disks As ListView = Ctl(f, "lv_HDD_Config")
            ' Reading Handle creates the list's window before an item is selected in it.
            Assert.NotEqual(IntPtr.Zero, disks.Handle)
            disks.Items.Add(New ListViewItem()).Selected = True
            Ctl(f, "chk_HDD_NTFS").Checked = True

            Run(f, "MakeXML")

            Dim doc = XDocument.Load(Path.Combine(f.OSFolder, "autounattend.xml"))
            Dim el = Function(name As String) doc.Descendants(Unattend + name).First().Value
            Assert.Equal("AAAAA-BBBBB-CCCCC-DDDDD-EEEEE", doc.Descendants(Unattend + "ProductKey").Single().Element(Unattend + "Key").Value)
            Assert.Equal("Lab_PC", el("ComputerName"))
            Assert.Equal("Ann Lee", el("FullName"))
            Assert.Equal("Contoso & Co", el("Manufacturer"))
            Assert.Equal("C:\Windows\System32\oobe\oem.bmp", el("Logo"))
            Assert.Equal("2", doc.Descendants(Unattend + "MetaData").First().Element(Unattend + "Value").Value)
            Assert.Equal(Convert.ToBase64String(Text.Encoding.Unicode.GetBytes("pwAdministratorPassword")), doc.Descendants(Unattend + "AdministratorPassword").First().Element(Unattend + "Value").Value)
            Dim account = doc.Descendants(Unattend + "LocalAccount").Single()
            Assert.Equal({"alice", "Administrators"}, {account.Element(Unattend + "Name").Value, account.Element(Unattend + "Group").Value})
            Assert.Equal("alice", el("Username"))
            ' Choosing an auto logon user in AddUser ticks "Skip machine OOBE".
            Assert.Equal("true", el("SkipMachineOOBE"))
            Assert.Equal("Work", el("NetworkLocation"))
            Assert.Equal("0409:00000409", el("InputLocale"))
            Assert.Equal("W. Central Africa Standard Time", el("TimeZone"))
            Assert.Equal({"cmd /c echo one", "cmd /c net user guest /active:no"}, doc.Descendants(Unattend + "CommandLine").Select(Function(c) c.Value).ToArray())
            Dim install = doc.Descendants(Unattend + "InstallTo").Single()
            Assert.Equal({"0", "2"}, {install.Element(Unattend + "DiskID").Value, install.Element(Unattend + "PartitionID").Value})
            Assert.Equal("NTFS", el("Format"))
        Finally
            Directory.Delete(f.OSFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub IncompleteAnswersAreLeftForSetup()
        Dim f As EvbeLia.NormeBexHome = DefaultForm("NormeBexHome")
        f.OSFolder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "TweaksTests_" & Path.GetRandomFileName())).FullName
        Dim answers = Path.Combine(f.OSFolder, "autounattend.xml")
        Try
            Ctl(f, "chk_General_SPK").Checked = False
            Ctl(f, "txt_General_Split1").Text = "AAAAA"
            ' The key is incomplete, with a two-letter part and three empty ones, so no Key
            ' element is written and WillShowUI is OnError instead.
            Ctl(f, "txt_General_Split2").Text = "BB"
            For Each part In {"3", "4", "5"}
                Ctl(f, "txt_General_Split" & part).Text = ""
            Next
            Ctl(f, "txt_General_ComputerName").Text = ""
            ' Without the Un-Attended task there is no answer file.
            Ctl(f, "chk_UnAttended").Checked = False
            ' With the Un-Attended box unticked, MakeXML writes no autounattend.xml at all.
            Run(f, "MakeXML")
            Assert.False(File.Exists(answers))

            Ctl(f, "chk_UnAttended").Checked = True
            Run(f, "MakeXML")
            Dim doc = XDocument.Load(answers)
            Dim key = doc.Descendants(Unattend + "ProductKey").Single()
            Assert.Null(key.Element(Unattend + "Key"))
            Assert.Equal("OnError", key.Element(Unattend + "WillShowUI").Value)
            ' An empty computer name leaves out the ComputerName element rather than writing it
            ' empty.
            Assert.Empty(doc.Descendants(Unattend + "ComputerName"))
        Finally
            Directory.Delete(f.OSFolder, True)
        End Try
    End Sub
End Class
