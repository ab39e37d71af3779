Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' ISO-Bootable tab through the program's own handler btn_iso_Browse_Click on a setup folder: make an ISO,
' split install.wim across ISOs, burn to a stand-in recorder and erase it, and make a USB stick of the stand-in drive.
' The program's dialogs are answered in-process (Answer). Paths use "\" as the program does: run with MONO_IOMAP=all.
Public Class IsoTests
    Implements IDisposable
    Private ReadOnly bin As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "002_EvbeLia", "src", "bin", "Debug", "net48"))
    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), "iso_" & Guid.NewGuid.ToString("N")) & "/"
    Private ReadOnly setup As String = MakeSetupFolder()
    Private ReadOnly f As New EvbeLia.NormeBexHome()
    Private ReadOnly answers As New Timer With {.Interval = 100, .Enabled = True}
    Private ReadOnly shown As New List(Of String)
    Private fileAnswer As String

    Sub New()
        Environment.SetEnvironmentVariable("PATH", Path.Combine(bin, "stubs") & ":" & Environment.GetEnvironmentVariable("PATH"))
        ' The tools the program extracts at start (StartupTests): the one stand-in under each name.
        Dim tools = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Tools")
        Directory.CreateDirectory(tools)
        For Each tool In {"oscdimg.EXE", "IMAGEX.EXE"}
            File.Copy(Path.Combine(bin, "7z.exe"), Path.Combine(tools, tool), True)
        Next
        Directory.CreateDirectory(work)
        f.temp = work
        f.OSFolder = setup
        [Call]("SetResource")
        ' The file dialogs open in the work folder (Mono's would start in a missing ~/Desktop).
        Ctl("SaveFileDialog1").InitialDirectory = work
        Ctl("OpenFileDialog1").InitialDirectory = work
        AddHandler answers.Tick, AddressOf Answer
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        answers.Dispose()
        f.Dispose()
        Directory.Delete(work, True)
        Directory.Delete(setup, True)
    End Sub

    ' A message box is recorded and answered with its first button (OK or Yes); a file dialog is given fileAnswer.
    Private Sub Answer(sender As Object, e As EventArgs)
        For Each box In Application.OpenForms.Cast(Of Form).Where(Function(d) d.GetType.Name = "MessageBoxForm" And d.Visible).ToArray
            shown.Add(Field(box, box.GetType, "msgbox_text"))
            Field(box, box.GetType, "buttons")(0).PerformClick()
        Next
        For Each dialog In {Ctl("SaveFileDialog1"), Ctl("OpenFileDialog1")}
            Dim form As Form = Field(dialog, GetType(CommonDialog), "form")
            If form IsNot Nothing AndAlso form.Visible Then
                Field(dialog, GetType(FileDialog), "fileNameComboBox").Text = fileAnswer
                Dim b As Button = Field(dialog, GetType(FileDialog), "openSaveButton")
                form.BeginInvoke(Sub() b.PerformClick())
            End If
        Next
    End Sub

    Private Function [Call](name As String, ParamArray args() As Object) As Object
        Return GetType(EvbeLia.NormeBexHome).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
    End Function

    Private Function Ctl(name As String) As Object
        Return GetType(EvbeLia.NormeBexHome).GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    Private Shared Function Field(o As Object, type As Type, name As String) As Object
        Return type.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o)
    End Function

    ' Picks a mode as the user does and presses the option button.
    Private Sub Run(mode As String)
        If mode <> "" Then Ctl("cbo_iso_Browse").SelectedItem = mode
        [Call]("btn_iso_Browse_Click", f, EventArgs.Empty)
    End Sub

    Private Shared Function Xorriso(iso As String, command As String) As String
        Dim p = Process.Start(New ProcessStartInfo("xorriso", "-indev """ & iso & """ " & command) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        Dim text = p.StandardOutput.ReadToEnd() & p.StandardError.ReadToEnd()
        p.WaitForExit()
        Return text
    End Function

    ' The files in an ISO as "/dir/name", sorted.
    Private Shared Function IsoFiles(iso As String) As String()
        Return Xorriso(iso, "-find / -type f").Split({vbLf}, StringSplitOptions.None).Where(Function(x) x.StartsWith("'")).Select(Function(x) x.Trim("'"c)).OrderBy(Function(x) x).ToArray
    End Function

    Private Shared Function Files(folder As String) As String()
        Return Directory.GetFiles(folder, "*", SearchOption.AllDirectories).Select(Function(x) x.Substring(folder.Length).Replace("\", "/")).OrderBy(Function(x) x).ToArray
    End Function

    <Fact>
    Public Sub MakeIsoHoldsTheSetupFolderWithItsLabelAndNeedsEtfsboot()
        fileAnswer = work & "Win7.iso"
        Ctl("txt_iso_VolumeName").Text = "My Win7"
        Run("Create Image")
        Assert.Equal(Files(setup), IsoFiles(fileAnswer))
        Assert.Contains("Volume Id    : My_Win7", Xorriso(fileAnswer, "-pvd_info"))
        Assert.Contains("/boot/etfsboot.com", Xorriso(fileAnswer, "-report_el_torito plain"))
        Assert.Equal("Image is successfully created", shown.Last)

        File.Delete(Path.Combine(setup, "boot", "etfsboot.com"))
        Run("")
        Assert.Equal("etfsboot.com not present in the OS directory", shown.Last)
    End Sub

    <Fact>
    Public Sub SplitGivesABootableIsoWithInstallSwmAndAnIsoForEachFurtherPart()
        ' Two incompressible files make install.wim span two parts of 1 MB (below the control's lowest setting, 500 MB).
        Dim stage = work & "big"
        Directory.CreateDirectory(stage)
        Dim data(786431) As Byte
        For i = 1 To 2
            Call New Random(i).NextBytes(data)
            File.WriteAllBytes(Path.Combine(stage, i & ".bin"), data)
        Next
        Process.Start(New ProcessStartInfo("wimlib-imagex", "append """ & stage & """ """ & setup & "/sources/install.wim"" Big") With {.UseShellExecute = False}).WaitForExit()
        Ctl("NumericUpDown1").Minimum = 1
        Ctl("NumericUpDown1").Value = 1
        fileAnswer = work & "Win7.iso"
        Ctl("chk_ISO_Split").Checked = True
        Run("")
        Dim first = IsoFiles(work & "Win7.iso")
        Assert.Contains("/sources/install.swm", first)
        Assert.Contains("/sources/boot.wim", first)
        Assert.DoesNotContain("/sources/install.wim", first)
        Assert.Contains("/boot/etfsboot.com", Xorriso(work & "Win7.iso", "-report_el_torito plain"))
        Assert.Equal({"/sources/install2.swm"}, IsoFiles(work & "Win72.iso"))
        Assert.False(Directory.Exists(work & "RT_Split") Or Directory.Exists(work & "RT_ISO"))
        Assert.Equal("Splitting image is completed successfully", shown.Last)
    End Sub

    ' Direct Burn of the setup folder to a blank DVD+RW in a stand-in recorder, Erase RW, then Burn Image of that ISO.
    <Fact>
    Public Sub BurnLeavesTheIsoOnTheDiscAndEraseEmptiesIt()
        Dim recorder = work & "recorder"
        Directory.CreateDirectory(recorder)
        Dim disc = Path.Combine(recorder, "disc.DVDPLUSRW")
        File.WriteAllBytes(disc, {})
        Environment.SetEnvironmentVariable("EVBELIA_RECORDERS", recorder)
        Dim iso = work & "RT_Temp/temp.iso"
        Ctl("chk_ISO_Eject").Checked = True
        Run("Direct Burn")
        Await("bgw_Imapi_Write")
        Assert.Equal(File.ReadAllBytes(iso), File.ReadAllBytes(disc))
        Assert.Equal("open", File.ReadAllText(Path.Combine(recorder, "tray")))
        Run("Erase RW")
        Await("bgw_Imapi2_Erase")
        Assert.Equal(0, New FileInfo(disc).Length)
        Ctl("cbo_iso_Browse").SelectedItem = "Burn Image"
        fileAnswer = iso
        [Call]("btn_ISO_Select_Image_Click", f, EventArgs.Empty)
        Run("")
        Await("bgw_Imapi_Write")
        Assert.Equal(File.ReadAllBytes(iso), File.ReadAllBytes(disc))
    End Sub

    ' Mono lists no removable drive (its DriveInfo shows "/" alone), so the entry the listing would add for the stand-in
    ' drive X: is put in the list; Mono's DriveInfo knows no X:, so the size check on selecting it throws.
    <Fact>
    Public Sub UsbBootableFormatsTheDriveWritesItsBootCodeAndMirrorsTheSetupFolder()
        Dim usb = work & "usb"
        Directory.CreateDirectory(usb)
        File.WriteAllText(usb & "/old.txt", "")
        Environment.SetEnvironmentVariable("STANDIN_USB_DRIVE", usb)
        File.Copy(Path.Combine(bin, "stubs", "bootsect.exe"), Path.Combine(setup, "boot", "bootsect.exe"), True)
        Ctl("cbo_iso_Browse").SelectedItem = "USB Bootable"
        Assert.Equal("USB Drive Not Found", shown.Last)
        Dim drives As ComboBox = Ctl("cbo_ISO_USB")
        drives.Items.Add("X:\USB [Free Space:1000 MB]")
        Assert.Throws(Of ArgumentException)(Sub() drives.SelectedIndex = 1)
        Run("")
        Assert.Equal(Files(setup), Files(usb))
        Assert.Equal("nt60", File.ReadAllText(usb & ".bootsect").Trim)
        Assert.Equal("USB bootable operation completed successfully", shown.Last)
    End Sub

    Private Sub Await(worker As String)
        Do While Ctl(worker).IsBusy
            Application.DoEvents()
        Loop
    End Sub
End Class
