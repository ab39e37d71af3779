Imports Microsoft.Win32

Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hive name under HKLM and hive file under MountDir, in the order regMount loads them.
    ''' </summary>
    Private Shared ReadOnly hiveFiles(,) As String = {{"NormeBex", "\Windows\System32\config\SOFTWARE"}, {"NormeBex1", "\Windows\System32\config\SYSTEM"},
        {"NormeBex2", "\Windows\System32\config\DEFAULT"}, {"NormeBex01", "\Users\Default\NTUSER.DAT"}, {"NormeBex02", "\Users\Administrator\NTUSER.DAT"}}

    ''' <summary>
    ''' Loads the mounted image's hives under HKLM with reg.exe, one at a time, waiting for each as the
    ''' single SOFTWARE load at Commit does. NormeBex is Windows\System32\config\SOFTWARE and NormeBex1
    ''' SYSTEM (ControlSet001\services). NormeBex2 is DEFAULT, the .DEFAULT user of the logon screen
    ''' and the system accounts. NormeBex01 is Users\Default\NTUSER.DAT, the profile every new user is
    ''' copied from, so it gets nearly every per-user tweak. NormeBex02 is
    ''' Users\Administrator\NTUSER.DAT, the built-in Administrator's own profile, which gets the same
    ''' Explorer, desktop, Internet Explorer and Environment values when the image has that profile
    ''' already; an image without it fails that one load, as reg.exe does, and the rest still load.
    ''' The key and the path are quoted, so the backslashes survive Mono's splitting of the command
    ''' line too.
    ''' </summary>
    Private Sub regMount()
        For i As Integer = 0 To hiveFiles.GetUpperBound(0)
            runWait("reg.exe", "Load ""HKLM\" & hiveFiles(i, 0) & """ """ & MountDir & hiveFiles(i, 1) & """")
        Next
    End Sub

    ''' <summary>
    ''' Unloads every hive regMount loaded, which writes it back into its file in the image. A name
    ''' that is not loaded just fails in reg.exe, so this is safe to call again on close.
    ''' </summary>
    Private Sub regUnMount()
        For i As Integer = 0 To hiveFiles.GetUpperBound(0)
            flushKey(Microsoft.Win32.Registry.LocalMachine.OpenSubKey(hiveFiles(i, 0)))
            runWait("reg.exe", "Unload ""HKLM\" & hiveFiles(i, 0) & """")
            ' An unloaded hive is gone; this also drops what the registry still holds of it in this process.
            Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree(hiveFiles(i, 0), False)
        Next
    End Sub

    ' Writes the key and all below it to the store before reg.exe, another process, unloads the hive.
    Private Sub flushKey(ByVal key As Microsoft.Win32.RegistryKey)
        If key Is Nothing Then Exit Sub
        For Each name As String In key.GetSubKeyNames
            flushKey(key.OpenSubKey(name))
        Next
        key.Flush()
        key.Close()
    End Sub

    ''' <summary>
    ''' Gives the administrators full control of the loaded hives: subinacl.exe from the Tools folder
    ''' runs once for each ht_TakeOwnReg fragment, in key order, with /grant=administrators=f.
    ''' </summary>
    Private Sub takeOwnerShipReg()
        For i As Integer = 1 To ht_TakeOwnReg.Count
            runWait(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Tools\subinacl.exe", ht_TakeOwnReg(i).ToString & " /grant=administrators=f")
        Next
    End Sub

    ''' <summary>
    ''' Fills lv_Services from the loaded SYSTEM hive: one row for each ht_RegServices entry whose
    ''' NormeBex1\ControlSet001\services key has a Start value. The row's Name is the service key and
    ''' its text the display name; the second column shows the start mode (getRegSerText) and keeps
    ''' the same text in its Tag, which Change_reg_services and the presets compare against.
    ''' </summary>
    Private Sub getRegServiceStatus()
        lv_Services.Items.Clear()
        For Each de As DictionaryEntry In ht_RegServices
            registrykey1 = Registry.LocalMachine.OpenSubKey("NormeBex1\ControlSet001\services\" & de.Key.ToString)
            If registrykey1 IsNot Nothing Then
                If registrykey1.GetValue("Start") IsNot Nothing Then
                    Dim lvi As New ListViewItem(CStr(de.Value(1)))
                    lvi.Name = de.Key.ToString
                    lvi.SubItems.Add(getRegSerText(registrykey1.GetValue("Start").ToString))
                    lvi.SubItems(1).Tag = lvi.SubItems(1).Text
                    lv_Services.Items.Add(lvi)
                End If
                registrykey1.Close()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs a tool hidden and polls every 100 ms until it exits.
    ''' </summary>
    Private Sub runWait(ByVal fileName As String, ByVal arguments As String)
        procinfo = New Process
        With procinfo.StartInfo
            .FileName = fileName
            .Arguments = arguments
            .CreateNoWindow = True
            .UseShellExecute = False
            .RedirectStandardOutput = False
        End With
        procinfo.Start()
        process_priority()
        While Not procinfo.WaitForExit(100)

        End While
        procinfo.Close()
    End Sub
End Class
