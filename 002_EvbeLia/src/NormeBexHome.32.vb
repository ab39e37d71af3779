' The form's methods carry choices made in its controls into an offline Windows image mounted
' under the RT_Mount folder beneath the temp path. They either write files into that tree or write
' values under HKLM keys whose names start with NormeBex. Copied files and generated INF and INI
' text land in the image's system32, Setup\scripts, oobe and Windows Sidebar folders, while
' desktop and OEM values go straight into the registry. The methods share the form-level temp
' path, the registrykey1 field (each use opens it and closes it before moving on) and the
' isGadgets flag. Because temp is joined to "RT_Mount..." with no separator, it must end with a
' backslash.
Imports System.Management
Imports System
Imports System.ComponentModel
Imports System.IO
Imports System.Drawing
Imports Microsoft.Win32
Imports WIMX


Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the chosen .reg file into the image's system32 folder as Custom_reg.reg, overwriting
    ''' any earlier copy; nothing happens when the text box doesn't name an existing file.
    ''' </summary>
    Private Sub addCustomReg()
        If System.IO.File.Exists(txt_customreg_browse.Text.Trim()) Then
            Filex.Exists(temp + "RT_Mount\Windows\system32\Custom_reg.reg")
            System.IO.File.Copy(txt_customreg_browse.Text.Trim(), (temp + "RT_Mount\Windows\system32\Custom_reg.reg"), True)
        End If
    End Sub

    ''' <summary>
    ''' Builds fppset.inf, an INF whose AddReg lines set the wallpaper style and optional Sidebar
    ''' values, and queues it to run once through setupapi. It then writes the highlighted wallpaper
    ''' and the style straight into the NormeBex01 and NormeBex02 Desktop keys.
    ''' </summary>
    Private Sub Add_reg_Cusomization()

        Dim fs As FileStream
        Dim line As Integer
        Dim sw As StreamWriter
        Dim inf_count As Integer
        Dim ex As Exception
        Dim ImageSubItem As ListViewItem
        ' The INF and its RunOnce entry are made only while the tweaks box is unchecked; the
        ' wallpaper registry writes below run either way.
        If (Chk_Tweaks.Checked = False) Then
            fs = Nothing
            sw = Nothing
            line = 0
            Try
                ' An old fppset.inf is removed first, and FileMode.Create would truncate it
                ' anyway, so no earlier text survives.
                If Filex.Exists(temp + "RT_Mount\Windows\system32\fppset.inf") Then
                    System.IO.File.Delete(temp + "RT_Mount\Windows\system32\fppset.inf")
                End If
                fs = New FileStream(temp + "RT_Mount\Windows\system32\fppset.inf", FileMode.Create, FileAccess.Write)
                sw = New StreamWriter(fs)

                inf_count = 1
                sw.WriteLine("; Fppset.INF  -- This file contains descriptions of")
                sw.WriteLine(";              all supported RT seven Lite application")
                sw.WriteLine(";")
                sw.WriteLine("; Copyright (c) 2007 - 2010 Contoso Labs.  All rights reserved." + vbCrLf)

                ' "$CHICAGO$" is the standard INF signature, and %RTT% in Provider is resolved
                ' from the [Strings] section written at the end.
                sw.WriteLine("[Version]")
                sw.WriteLine("Signature = ""$CHICAGO$""")
                sw.WriteLine("Provider=%RTT%" + vbCrLf)

                ' The text returned by inf_Count_Addreg is written before the wallpaper line and
                ' again before each of the two Sidebar lines.
                sw.WriteLine(inf_Count_Addreg(inf_count))

                ' Each AddReg line reads root, subkey, value name, flags, data, and flag 0x00000
                ' stores a string. Choosing "Fit" (lowercased to "fit") writes WallpaperStyle =
                ' "6". Tile writes style 0 plus TileWallpaper = 1, which is what sets it apart
                ' from center. An unmatched choice writes no style line. SelectedItem must be set,
                ' since ToString is called on it.
                If (cbo_Wallpaper_position.SelectedItem.ToString.ToLower() = "fill") Then
                    sw.WriteLine("HKCU,Control Panel\Desktop,WallpaperStyle,0x00000,10")
                ElseIf (cbo_Wallpaper_position.SelectedItem.ToString.ToLower() = "fit") Then
                    sw.WriteLine("HKCU,Control Panel\Desktop,WallpaperStyle,0x00000,6")
                ElseIf (cbo_Wallpaper_position.SelectedItem.ToString.ToLower() = "center") Then
                    sw.WriteLine("HKCU,Control Panel\Desktop,WallpaperStyle,0x00000,0")
                ElseIf (cbo_Wallpaper_position.SelectedItem.ToString.ToLower() = "tile") Then
                    sw.WriteLine("HKCU,Control Panel\Desktop,WallpaperStyle,0x00000,0")
                    sw.WriteLine("HKCU,Control Panel\Desktop,TileWallpaper,0x00000,1")
                ElseIf (cbo_Wallpaper_position.SelectedItem.ToString.ToLower() = "stretch") Then
                    sw.WriteLine("HKCU,Control Panel\Desktop,WallpaperStyle,0x00000,2")
                End If
                ' Flag 0x10001 makes AllowElevatedProcess a DWORD of 1, while the Run value starts
                ' the Sidebar at logon with /autoRun.
                If (chk_Gadgets_ASWS.Checked) Then
                    sw.WriteLine(inf_Count_Addreg(inf_count))
                    sw.WriteLine("HKCU,Software\Microsoft\Windows\CurrentVersion\Run,Sidebar,0x00000,C:\Program Files\Windows Sidebar\sidebar.exe /autoRun")
                    sw.WriteLine(inf_Count_Addreg(inf_count))
                    sw.WriteLine("HKLM,Software\Microsoft\Windows\CurrentVersion\Sidebar\Settings,AllowElevatedProcess,0x10001,0x00000001")
                End If
                sw.WriteLine("[Strings]")
                sw.WriteLine(";")
                sw.WriteLine("; Localizable Strings")
                sw.WriteLine(";")
                sw.WriteLine("RTT         = ""Contoso Labs""")
                ' Both streams are closed before the registry step so the INF is complete on disk;
                ' the Finally block closes them again, which also covers the failure path.
                sw.Close()
                fs.Close()


                ' The RunOnce entry is written only after the INF has been fully written. A
                ' failure above jumps to Catch and skips it. The path under NormeBex follows the
                ' SOFTWARE hive layout.
                registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Microsoft\Windows\CurrentVersion\RunOnce")
                ' The value is a RunDll32 command that has setupapi process the DefaultInstall
                ' section of Fppset.inf.
                registrykey1.SetValue("Fppsetup", "RunDll32.exe setupapi,InstallHinfSection DefaultInstall 132 Fppset.inf", RegistryValueKind.String)
                registrykey1.Close()

            Catch ex
                ' A failure anywhere in the INF step is shown, and the method then goes on to the
                ' wallpaper writes.
                MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                If Not sw Is Nothing Then sw.Close()
                If Not fs Is Nothing Then fs.Close()
            End Try
        End If
        ' An item painted SkyBlue counts as the chosen wallpaper. Both Desktop keys then get the
        ' fixed img1.jpg path under %windir%, whatever the item shows. Several SkyBlue items just
        ' write the same value again, and with none the Wallpaper value is left as it was.
        If lv_WallPaper.Items.Count > 0 Then
            For Each ImageSubItem In lv_WallPaper.Items
                If ImageSubItem.BackColor = Color.SkyBlue Then
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Control Panel\Desktop")
                    registrykey1.SetValue("Wallpaper", "%windir%\web\wallpaper\windows\img1.jpg", RegistryValueKind.String)
                    registrykey1.Close()
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Control Panel\Desktop")
                    registrykey1.SetValue("Wallpaper", "%windir%\web\wallpaper\windows\img1.jpg", RegistryValueKind.String)
                    registrykey1.Close()
                End If
            Next
        End If

        ' The style goes only into NormeBex01, and only tile sets TileWallpaper. The other modes
        ' leave any existing TileWallpaper value as it is.
        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Control Panel\Desktop")
        If (cbo_Wallpaper_position.SelectedItem.ToString.ToLower() = "fill") Then
            registrykey1.SetValue("WallpaperStyle", "10", RegistryValueKind.String)
        ElseIf (cbo_Wallpaper_position.SelectedItem.ToString.ToLower() = "fit") Then
            registrykey1.SetValue("WallpaperStyle", "6", RegistryValueKind.String)
        ElseIf (cbo_Wallpaper_position.SelectedItem.ToString.ToLower() = "center") Then
            registrykey1.SetValue("WallpaperStyle", "0", RegistryValueKind.String)
        ElseIf (cbo_Wallpaper_position.SelectedItem.ToString.ToLower() = "tile") Then
            registrykey1.SetValue("WallpaperStyle", "0", RegistryValueKind.String)
            registrykey1.SetValue("TileWallpaper", "1", RegistryValueKind.String)
        ElseIf (cbo_Wallpaper_position.SelectedItem.ToString.ToLower() = "stretch") Then
            registrykey1.SetValue("WallpaperStyle", "2", RegistryValueKind.String)
        End If
        registrykey1.Close()
    End Sub

    ''' <summary>
    ''' Copies a chosen batch file into the image as Setup\scripts\runonce.bat, then fills the
    ''' OEMInformation key under NormeBex with the logo and the texts from the form's boxes.
    ''' </summary>
    Private Sub Add_reg_UnAttented()

        Dim ex As Exception
        Dim strLogo() As String
        ' An error copying runonce.bat is reported, and the OEM details below are still written.
        Try
            If System.IO.File.Exists(txt_custombat_browse.Text.Trim()) Then
                Filex.Exists(temp + "RT_Mount\Windows\setup\scripts\runonce.bat")
                ' File.Copy does not create folders, so the scripts folder is made first.
                If Not Directory.Exists(temp & "RT_Mount\Windows\Setup\scripts") Then
                    Directory.CreateDirectory(temp & "RT_Mount\Windows\Setup\scripts")
                End If
                System.IO.File.Copy(txt_custombat_browse.Text.Trim(), (temp + "RT_Mount\Windows\setup\scripts\runonce.bat"), True)
            End If
        Catch ex
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' CreateSubKey opens the key when it already exists, so the values below replace earlier
        ' ones of the same name.
        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Microsoft\Windows\CurrentVersion\OEMInformation")

        If Not pic_general_Logo.Tag Is Nothing Then
            ' Tag holds the logo's full path, and only the file name after the last "\" or "/" is kept.
            ' For example, "D:\art\logo.bmp" gives "logo.bmp", so Logo is set to
            ' "C:\Windows\System32\oobe\logo.bmp" and the file is copied to that folder in the
            ' image.
            strLogo = pic_general_Logo.Tag.ToString().Split(New Char() {"\"c, "/"c})
            registrykey1.SetValue("Logo", "C:\Windows\System32\oobe\" + strLogo(strLogo.Length - 1), RegistryValueKind.String)
            System.IO.File.Copy(pic_general_Logo.Tag, temp + "RT_Mount\Windows\System32\oobe\" + strLogo(strLogo.Length - 1), True)
        End If
        ' Each text is trimmed and written as a string even when empty, so a blank box overwrites
        ' any earlier value with empty text.
        registrykey1.SetValue("Manufacturer", txt_General_Manufacturer.Text.Trim(), RegistryValueKind.String)
        registrykey1.SetValue("SupportURL", txt_General_SupportURL.Text.Trim(), RegistryValueKind.String)
        registrykey1.SetValue("Model", txt_General_Model.Text.Trim(), RegistryValueKind.String)

        registrykey1.SetValue("SupportPhone", txt_General_SupportsPhone.Text.Trim(), RegistryValueKind.String)
        registrykey1.SetValue("SupportHours", txt_General_SupportsHour.Text.Trim(), RegistryValueKind.String)
        registrykey1.Close()
    End Sub

    ''' <summary>
    ''' Writes the Sidebar settings.ini in the image from five menu items. An item counts as chosen
    ''' when its Tag is set, and chosen items are numbered by count, not by their own position, in
    ''' all three passes below.
    ''' </summary>
    Private Sub Create_Gadgets()
        Dim fs As FileStream
        Dim line As Integer
        Dim sw As StreamWriter
        Try
            If Filex.Exists(temp + "RT_Mount\Program Files\Windows Sidebar\settings.ini") Then
                System.IO.File.Delete(temp + "RT_Mount\Program Files\Windows Sidebar\settings.ini")
            End If
            fs = New FileStream(temp + "RT_Mount\Program Files\Windows Sidebar\settings.ini", FileMode.Create, FileAccess.Write)
            sw = New StreamWriter(fs)

            sw.WriteLine("[Root]")
            sw.WriteLine("SettingsVersion=00.00.00.01")
            sw.WriteLine("SidebarShowState=Imploded")
            ' Pass one lists the docked parts. With Tags set on items 1 and 3 only, it writes
            ' "SidebarDockedPartsOrder=0x1,0x2," including the trailing comma. The number is plain
            ' decimal after "0x", and with at most five items it stays one digit.
            sw.Write("SidebarDockedPartsOrder=")
            line = 1
            If Not tsmi_Default_1.Tag Is Nothing Then
                sw.Write("0x" & line & ",")
                line = line + 1
                isGadgets = True
            End If
            If Not tsmi_Default_2.Tag Is Nothing Then
                sw.Write("0x" & line & ",")
                line = line + 1
                isGadgets = True
            End If
            If Not tsmi_Default_3.Tag Is Nothing Then
                sw.Write("0x" & line & ",")
                line = line + 1
                isGadgets = True
            End If
            If Not tsmi_Default_4.Tag Is Nothing Then
                sw.Write("0x" & line & ",")
                line = line + 1
                isGadgets = True
            End If
            If Not tsmi_Default_5.Tag Is Nothing Then
                sw.Write("0x" & line & ",")
                line = line + 1
                isGadgets = True
            End If
            ' Ends the order line; it is written even when no item is chosen.
            sw.WriteLine("")


            ' Pass two maps zero-based Section keys to one-based section numbers; the same example
            ' gives Section0=1 and Section1=2.
            line = 0
            If Not tsmi_Default_1.Tag Is Nothing Then
                sw.WriteLine("Section" & line & "=" & line + 1)
                line = line + 1
            End If
            If Not tsmi_Default_2.Tag Is Nothing Then
                sw.WriteLine("Section" & line & "=" & line + 1)
                line = line + 1
            End If
            If Not tsmi_Default_3.Tag Is Nothing Then
                sw.WriteLine("Section" & line & "=" & line + 1)
                line = line + 1
            End If
            If Not tsmi_Default_4.Tag Is Nothing Then
                sw.WriteLine("Section" & line & "=" & line + 1)
                line = line + 1
            End If
            If Not tsmi_Default_5.Tag Is Nothing Then
                sw.WriteLine("Section" & line & "=" & line + 1)
                line = line + 1
            End If

            Dim default_1 As String()
            Dim default_2 As String()
            Dim default_3 As String()
            Dim default_4 As String()
            Dim default_5 As String()
            ' Pass three writes one [Section n] block per chosen item in the same order, so each
            ' number matches the lines above.
            line = 1
            If Not tsmi_Default_1.Tag Is Nothing Then
                ' The "(Already installed)" marker is removed and only the last path segment is
                ' kept. So "C:\g\Clock.gadget (Already installed)" becomes Clock.gadget under
                ' %PROGRAMFILES%\windows sidebar\gadgets.
                default_1 = tsmi_Default_1.Tag.ToString().Replace("(Already installed)", "").Trim().Split(New Char() {"\"c, "/"c})
                sw.WriteLine("[Section " & line & "]")
                sw.WriteLine("PrivateSetting_GadgetName=%PROGRAMFILES%\windows sidebar\gadgets\" & default_1(default_1.Length - 1))
                sw.WriteLine("PrivateSetting_Enabled=true")
                line = line + 1
            End If
            If Not tsmi_Default_2.Tag Is Nothing Then
                default_2 = tsmi_Default_2.Tag.ToString().Replace("(Already installed)", "").Trim().Split(New Char() {"\"c, "/"c})
                sw.WriteLine("[Section " & line & "]")
                sw.WriteLine("PrivateSetting_GadgetName=%PROGRAMFILES%\windows sidebar\gadgets\" & default_2(default_2.Length - 1))
                sw.WriteLine("PrivateSetting_Enabled=true")
                line = line + 1
            End If
            If Not tsmi_Default_3.Tag Is Nothing Then
                default_3 = tsmi_Default_3.Tag.ToString().Replace("(Already installed)", "").Trim().Split(New Char() {"\"c, "/"c})
                sw.WriteLine("[Section " & line & "]")
                sw.WriteLine("PrivateSetting_GadgetName=%PROGRAMFILES%\windows sidebar\gadgets\" & default_3(default_3.Length - 1))
                sw.WriteLine("PrivateSetting_Enabled=true")
                line = line + 1
            End If
            If Not tsmi_Default_4.Tag Is Nothing Then
                default_4 = tsmi_Default_4.Tag.ToString().Replace("(Already installed)", "").Trim().Split(New Char() {"\"c, "/"c})
                sw.WriteLine("[Section " & line & "]")
                sw.WriteLine("PrivateSetting_GadgetName=%PROGRAMFILES%\windows sidebar\gadgets\" & default_4(default_4.Length - 1))
                sw.WriteLine("PrivateSetting_Enabled=true")
                line = line + 1
            End If
            If Not tsmi_Default_5.Tag Is Nothing Then
                default_5 = tsmi_Default_5.Tag.ToString().Replace("(Already installed)", "").Trim().Split(New Char() {"\"c, "/"c})
                sw.WriteLine("[Section " & line & "]")
                sw.WriteLine("PrivateSetting_GadgetName=%PROGRAMFILES%\windows sidebar\gadgets\" & default_5(default_5.Length - 1))
                sw.WriteLine("PrivateSetting_Enabled=true")
                line = line + 1
            End If
            sw.WriteLine("loadFirstTime=defaultGadget")
            sw.Close()
            fs.Close()
            ' isGadgets is only ever set to True here, never cleared, so the file is deleted only
            ' when no Tag was set now and no earlier call set the flag.
            If Not isGadgets Then
                System.IO.File.Delete(temp + "RT_Mount\Program Files\Windows Sidebar\settings.ini")
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
