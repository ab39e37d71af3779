Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

Public Class HivesTests
    ' Through the program's own code: load the image's hives, read the services list, change a service's start
    ' type, the Menu Show Delay tweak, the desktop's context menus, the Start menu's recent programs, Internet Explorer's
    ' update check and the OEM manufacturer, write them as Commit
    ' does, unload, and find them in the hive files, the rest of each hive kept.
    <Fact>
    Public Sub ServiceAndTweakReachTheImageHives()
        ' Each run gets its own folder under the temp path, so hive files from an earlier or
        ' parallel run are never reused.
        Dim image = Path.Combine(Path.GetTempPath(), "hives_" & Guid.NewGuid().ToString("N"))
        WriteTestHives(image)
        ' The test's stubs folder is put first on PATH (":" as the separator), so any tool the
        ' steps start by name is found there before a system copy.
        Environment.SetEnvironmentVariable("PATH", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "stubs") & ":" & Environment.GetEnvironmentVariable("PATH"))
        ' The form is built without its designer part (which needs the .resx resources), with only what these steps use.
        Dim form = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(EvbeLia.NormeBexHome)), EvbeLia.NormeBexHome)
        ' GetUninitializedObject skips every constructor, so the finalizer is suppressed to keep
        ' it from running on a form that was never set up.
        GC.SuppressFinalize(form)
        form.MountDir = image
        ' Without a constructor, fields start as Nothing, so the services table has to be created
        ' here before rows are added.
        form.ht_RegServices = New Hashtable
        Dim run = Sub(name As String) GetType(EvbeLia.NormeBexHome).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, Nothing)
        Dim list = Function(name As String) CType(GetType(EvbeLia.NormeBexHome).GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), ListView)
        ' These are the only controls the steps read or write; each is made with its type's
        ' parameterless constructor.
        For Each name In {"lv_Services", "lv_Desktop", "lv_Desktop_Taskbar", "lv_InternetExplorer", "txt_custombat_browse", "pic_general_Logo", "txt_General_Manufacturer",
                          "txt_General_SupportURL", "txt_General_Model", "txt_General_SupportsPhone", "txt_General_SupportsHour"}
            Dim control = GetType(EvbeLia.NormeBexHome).GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic)
            control.SetValue(form, Activator.CreateInstance(control.PropertyType))
        Next
        ' Three services are named but only two rows are expected below: AxInstSV gets no row in
        ' lv_Services.
        form.ht_RegServices.Add("BITS", {"0", "Background Intelligent Transfer Service", "", "Lag_008"})
        form.ht_RegServices.Add("Dhcp", {"0", "DHCP Client", "", "Lag_023"})
        form.ht_RegServices.Add("AxInstSV", {"0", "ActiveX Installer", "", "Lag_001"})
        Try
            run("regMount")
            run("getRegServiceStatus")
            Dim services = list("lv_Services")
            Assert.Equal(2, services.Items.Count)
            ' A row's second column shows the current start type in Text and keeps the value read
            ' from the hive in Tag.
            Assert.Equal("Manual", services.Items("BITS").SubItems(1).Text)
            Assert.Equal("Automatic", services.Items("Dhcp").SubItems(1).Tag)
            ' "Disable" becomes Start=4 in SYSTEM. Dhcp is left untouched and stays at 2
            ' (Automatic).
            services.Items("BITS").SubItems(1).Text = "Disable"
            Dim delay = list("lv_Desktop").Items.Add("Menu Show Delay")
            ' Tweak rows follow the same pattern: Text is the new choice and Tag the old one. Here
            ' 100 replaces 400 and reaches MenuShowDelay.
            delay.SubItems.Add("100").Tag = "400"
            ' "Remove" deletes the Display key under DesktopBackground\Shell but keeps Shell
            ' itself.
            list("lv_Desktop").Items.Add("Remove Default Context Menus").SubItems.Add("Remove").Tag = "Keep"
            ' "Disable" is written as Start_TrackProgs=0 in both the Default and Administrator
            ' hives.
            list("lv_Desktop_Taskbar").Items.Add("Display Recently opened programs in the start menu").SubItems.Add("Disable").Tag = "Enable"
            list("lv_InternetExplorer").Items.Add("No Update Checking").SubItems.Add("Enable").Tag = "Disable"
            ' Non-ASCII characters check that the text reaches the SOFTWARE hive unchanged.
            GetType(EvbeLia.NormeBexHome).GetProperty("txt_General_Manufacturer", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form).Text = "Contoso Ünïcode ✓"
            run("Change_reg_services")
            run("Add_Reg_Desktop")
            run("Add_reg_InternetExplorer")
            run("Add_reg_UnAttented")
        Finally
            ' Unmounting in Finally unloads the hives even when a step throws, so the NormeBex1
            ' keys don't stay loaded into later tests.
            run("regUnMount")
        End Try
        Dim system = ReadHive(Path.Combine(image, "Windows", "System32", "config", "SYSTEM"))
        Assert.Contains("ControlSet001\services\BITS\Start=int32:4", system)
        ' ImagePath, CurrentTheme and the Shell key are left alone by these steps; they are
        ' checked so a rewritten hive is shown to keep its other values.
        Assert.Contains("ControlSet001\services\BITS\ImagePath=expand:%SystemRoot%\System32\svchost.exe -k netsvcs", system)
        Assert.Contains("ControlSet001\services\Dhcp\Start=int32:2", system)
        For Each user In {"Default", "Administrator"}
            Dim ntuser = ReadHive(Path.Combine(image, "Users", user, "NTUSER.DAT"))
            Assert.Contains("Control Panel\Desktop\MenuShowDelay=string:100", ntuser)
            Assert.Contains("Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced\Start_TrackProgs=int32:0", ntuser, StringComparer.OrdinalIgnoreCase)
        Next
        ' Update checking is turned off for new users.
        Assert.Contains("Software\Microsoft\Internet Explorer\Main\NoUpdateCheck=int32:1", ReadHive(Path.Combine(image, "Users", "Default", "NTUSER.DAT")), StringComparer.OrdinalIgnoreCase)
        Dim software = ReadHive(Path.Combine(image, "Windows", "System32", "config", "SOFTWARE"))
        Assert.Contains("Microsoft\Windows\CurrentVersion\OEMInformation\Manufacturer=string:Contoso Ünïcode ✓", software, StringComparer.OrdinalIgnoreCase)
        Assert.DoesNotContain("Classes\DesktopBackground\Shell\Display", software)
        Assert.Contains("Classes\DesktopBackground\Shell", software)
        Assert.Contains("Microsoft\Windows\CurrentVersion\Themes\CurrentTheme=string:C:\Windows\resources\Themes\aero.theme", software)
        ' The hives are loaded under HKLM with the name in lowercase; its absence shows regUnMount
        ' unloaded them.
        Assert.False(Microsoft.Win32.Registry.LocalMachine.GetSubKeyNames().Contains("normebex1"), "the hives stay loaded")
        Directory.Delete(image, True)
    End Sub
End Class
