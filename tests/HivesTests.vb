Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

Public Class HivesTests
    ' Through the program's own code: load the image's hives, read the services list, change a service's start
    ' type and the Menu Show Delay tweak, write them as Commit does, unload, and find both in the hive files.
    <Fact>
    Public Sub ServiceAndTweakReachTheImageHives()
        Dim image = Path.Combine(Path.GetTempPath(), "hives_" & Guid.NewGuid().ToString("N"))
        WriteTestHives(image)
        Environment.SetEnvironmentVariable("PATH", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "stubs") & ":" & Environment.GetEnvironmentVariable("PATH"))
        ' The form is built without its designer part (which needs the .resx resources), with only what these steps use.
        Dim form = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(EvbeLia.NormeBexHome)), EvbeLia.NormeBexHome)
        GC.SuppressFinalize(form)
        form.MountDir = image
        form.ht_RegServices = New Hashtable
        Dim run = Sub(name As String) GetType(EvbeLia.NormeBexHome).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, Nothing)
        Dim list = Function(name As String) CType(GetType(EvbeLia.NormeBexHome).GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), ListView)
        For Each name In {"lv_Services", "lv_Desktop", "lv_Desktop_Taskbar"}
            Dim control = GetType(EvbeLia.NormeBexHome).GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic)
            control.SetValue(form, Activator.CreateInstance(control.PropertyType))
        Next
        form.ht_RegServices.Add("BITS", {"0", "Background Intelligent Transfer Service", "", "Lag_008"})
        form.ht_RegServices.Add("Dhcp", {"0", "DHCP Client", "", "Lag_023"})
        form.ht_RegServices.Add("AxInstSV", {"0", "ActiveX Installer", "", "Lag_001"})
        Try
            run("regMount")
            run("getRegServiceStatus")
            Dim services = list("lv_Services")
            Assert.Equal(2, services.Items.Count)
            Assert.Equal("Manual", services.Items("BITS").SubItems(1).Text)
            Assert.Equal("Automatic", services.Items("Dhcp").SubItems(1).Tag)
            services.Items("BITS").SubItems(1).Text = "Disable"
            Dim delay = list("lv_Desktop").Items.Add("Menu Show Delay")
            delay.SubItems.Add("100").Tag = "400"
            run("Change_reg_services")
            run("Add_Reg_Desktop")
        Finally
            run("regUnMount")
        End Try
        Dim system = File.ReadAllLines(Path.Combine(image, "Windows", "System32", "config", "SYSTEM"))
        Assert.Contains("""Start""=DWord:4", system.SkipWhile(Function(l) l <> "[ControlSet001\services\BITS]").Skip(1).TakeWhile(Function(l) Not l.StartsWith("[")))
        Assert.Contains("""Start""=DWord:2", system.SkipWhile(Function(l) l <> "[ControlSet001\services\Dhcp]").Skip(1).TakeWhile(Function(l) Not l.StartsWith("[")))
        For Each user In {"Default", "Administrator"}
            Assert.Contains("""MenuShowDelay""=String:100", File.ReadAllLines(Path.Combine(image, "Users", user, "NTUSER.DAT")))
        Next
        Assert.Contains("[Microsoft\Windows\CurrentVersion\Themes]", File.ReadAllLines(Path.Combine(image, "Windows", "System32", "config", "SOFTWARE")))
        Assert.False(Microsoft.Win32.Registry.LocalMachine.GetSubKeyNames().Contains("normebex1"), "the hives stay loaded")
        Directory.Delete(image, True)
    End Sub
End Class
