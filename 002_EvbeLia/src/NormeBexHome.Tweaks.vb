Imports System.IO
Imports Microsoft.Win32
Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one value under the same key path in each of the given hives loaded under HKLM, for
    ''' example {"NormeBex01", "NormeBex02"} for the two user hives.
    ''' </summary>
    Private Sub setTweakValue(ByVal hives() As String, ByVal key As String, ByVal name As String, ByVal value As Object, ByVal kind As RegistryValueKind)
        For Each hive As String In hives
            ' Each hive is one loaded under HKLM, so hive "NormeBex01" with key "Control
            ' Panel\Mouse" opens HKLM\NormeBex01\Control Panel\Mouse, and CreateSubKey makes any
            ' missing keys on the way. The key goes in the shared field registrykey1, which the
            ' callers' Finally blocks close again when an exception leaves it open.
            registrykey1 = Registry.LocalMachine.CreateSubKey(hive & "\" & key)
            registrykey1.SetValue(name, value, kind)
            ' The key is closed before the next hive is opened, so at most one key is open at a
            ' time.
            registrykey1.Close()
        Next
    End Sub

    ''' <summary>
    ''' The chosen text of a tweak row whose SubItems(1).Text differs from its Tag, or "" when the
    ''' row is missing or unchanged.
    ''' </summary>
    Private Function getChangedTweak(ByVal lv As ListView, ByVal row As String) As String
        ' FindItemWithText returns the first row whose text begins with row, so a row name must
        ' not be the start of an earlier row's text.
        If lv.FindItemWithText(row) Is Nothing Then Return ""
        ' The value cell's Tag holds the text the row started with. A row whose trimmed text still
        ' equals it counts as unchanged and gives "", the same as a missing row.
        If lv.FindItemWithText(row).SubItems(1).Text.Trim = lv.FindItemWithText(row).SubItems(1).Tag Then Return ""
        Return lv.FindItemWithText(row).SubItems(1).Text.Trim
    End Function

    ''' <summary>
    ''' Firewall, UAC and anti-spyware choices. "Default" writes nothing. The firewall goes to all
    ''' three profiles of both control sets of the SYSTEM hive, UAC and Windows Defender to the
    ''' SOFTWARE hive.
    ''' </summary>
    Private Sub Add_Reg_Security()
        Dim val As String
        Try
            ' SelectedItem must be set. With no selection, ToString throws, and the Catch then
            ' skips this and every later choice in the method.
            val = getSecurityVal(cbo_Security_WindowsFirewall.SelectedItem.ToString)
            If val <> "" Then
                ' The same EnableFirewall value goes to three profiles in each of two control
                ' sets, six writes in all.
                For Each profile As String In New String() {"DomainProfile", "StandardProfile", "PublicProfile"}
                    setTweakValue(New String() {"NormeBex1\controlset001", "NormeBex1\controlset002"}, "services\SharedAccess\Parameters\FirewallPolicy\" & profile, "EnableFirewall", CInt(val), RegistryValueKind.DWord)
                Next
            End If
            ' Disable turns UAC off; Enable restores the Windows 7 defaults (prompt for consent).
            val = getSecurityVal(cbo_Security_UAC.SelectedItem.ToString)
            If val <> "" Then
                ' The two UAC values move together: "1" writes EnableLUA 1 and
                ' ConsentPromptBehaviorAdmin 1 * 5 = 5, and "0" writes 0 to both.
                setTweakValue(New String() {"NormeBex"}, "Microsoft\Windows\CurrentVersion\Policies\System", "EnableLUA", CInt(val), RegistryValueKind.DWord)
                setTweakValue(New String() {"NormeBex"}, "Microsoft\Windows\CurrentVersion\Policies\System", "ConsentPromptBehaviorAdmin", CInt(val) * 5, RegistryValueKind.DWord)
            End If
            val = getSecurityVal(cbo_Security_AntiSpyware.SelectedItem.ToString)
            If val <> "" Then
                ' DisableAntiSpyware is the inverse of the chosen value: "1" writes 0 and "0"
                ' writes 1.
                setTweakValue(New String() {"NormeBex"}, "Policies\Microsoft\Windows Defender", "DisableAntiSpyware", 1 - CInt(val), RegistryValueKind.DWord)
            End If
        Catch ex As Exception
            ' Any exception stops the remaining writes of this method. Values already written stay
            ' in the hives.
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' This closes the key when an exception in setTweakValue came between CreateSubKey and
            ' Close.
            If Not registrykey1 Is Nothing Then registrykey1.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The changed rows of lv_System. "Default" writes nothing. "UXTheme patch" replaces a system
    ''' file rather than a registry value and is not written here.
    ''' </summary>
    Private Sub Add_Reg_System()
        ' Each tweak below writes to the two user hives, to both control sets of the SYSTEM hive,
        ' or to the SOFTWARE hive "NormeBex".
        Dim users() As String = {"NormeBex01", "NormeBex02"}
        Dim sets() As String = {"NormeBex1\controlset001", "NormeBex1\controlset002"}
        Dim val As String
        Try
            ' A row writes only when it was changed to the one choice tested here. Moving it back
            ' to its starting text, or to any other choice, writes nothing.
            If getChangedTweak(lv_System, "System Prefetcher") = "Disable" Then setTweakValue(sets, "Control\Session Manager\Memory Management\PrefetchParameters", "EnablePrefetcher", 0, RegistryValueKind.DWord)
            If getChangedTweak(lv_System, "Full Information During Shutting Down") = "Enable" Then setTweakValue(New String() {"NormeBex"}, "Microsoft\Windows\CurrentVersion\Policies\System", "VerboseStatus", 1, RegistryValueKind.DWord)
            If getChangedTweak(lv_System, "Get rid of splash windows mail") = "Enable" Then setTweakValue(New String() {"NormeBex"}, "Microsoft\Windows Mail", "NoSplash", 1, RegistryValueKind.DWord)
            If getChangedTweak(lv_System, "Hibernation") = "Disable" Then setTweakValue(sets, "Control\Power", "HibernateEnabled", 0, RegistryValueKind.DWord)
            ' PowerdownAfterShutdown is stored as the string "1", unlike the DWORD values around
            ' it.
            If getChangedTweak(lv_System, "PowerDown After Shutdown") = "Enable" Then setTweakValue(New String() {"NormeBex"}, "Microsoft\Windows NT\CurrentVersion\Winlogon", "PowerdownAfterShutdown", "1", RegistryValueKind.String)
            ' AUOptions 1 is "Never check for updates".
            If getChangedTweak(lv_System, "Windows Update") = "Disable" Then setTweakValue(New String() {"NormeBex"}, "Microsoft\Windows\CurrentVersion\WindowsUpdate\Auto Update", "AUOptions", 1, RegistryValueKind.DWord)
            If getChangedTweak(lv_System, "Set Mouse Pointer Speed Maximum") = "Enable" Then setTweakValue(users, "Control Panel\Mouse", "MouseSensitivity", "20", RegistryValueKind.String)
            ' An unchanged row passes "" to getSecurityVal, and AutoReboot is written only when a
            ' non-empty value comes back.
            val = getSecurityVal(getChangedTweak(lv_System, "Auto Restart in the event of BSOD"))
            If val <> "" Then setTweakValue(sets, "Control\CrashControl", "AutoReboot", CInt(val), RegistryValueKind.DWord)
            If getChangedTweak(lv_System, "Faster Browsing With Internet Explorer") = "Enable" Then
                ' Both connection limits, for HTTP 1.1 and HTTP 1.0 servers, are raised to 10 in
                ' both user hives.
                setTweakValue(users, "Software\Microsoft\Windows\CurrentVersion\Internet Settings", "MaxConnectionsPerServer", 10, RegistryValueKind.DWord)
                setTweakValue(users, "Software\Microsoft\Windows\CurrentVersion\Internet Settings", "MaxConnectionsPer1_0Server", 10, RegistryValueKind.DWord)
            End If
            ' DefaultColor is background * 16 + text, using the bright console colours (Blue 9,
            ' Green A, Red C, Pink D, Yellow E, White F). "Default" keeps grey text on black.
            If getChangedTweak(lv_System, "Command Window Text Colour") <> "" Or getChangedTweak(lv_System, "Command Window Background Colour") <> "" Then
                ' The list index plus 8 gives the colour code. Index 3 is empty so that Red (4)
                ' lands on C. Text not in the list gives -1 and is handled like Default.
                Dim colours As New ArrayList(New String() {"Default", "Blue", "Green", "", "Red", "Pink", "Yellow", "White"})
                ' Both rows are read directly, not through getChangedTweak, so changing one colour
                ' keeps the other row's current choice.
                Dim fore As Integer = colours.IndexOf(lv_System.FindItemWithText("Command Window Text Colour").SubItems(1).Text.Trim)
                Dim back As Integer = colours.IndexOf(lv_System.FindItemWithText("Command Window Background Colour").SubItems(1).Text.Trim)
                ' For example, text White (7 + 8 = F) on background Blue (1 + 8 = 9) writes 9 * 16
                ' + 15 = 159 (0x9F). Both Default write 0 * 16 + 7 = 7.
                setTweakValue(users, "Software\Microsoft\Command Processor", "DefaultColor", IIf(back > 0, back + 8, 0) * 16 + IIf(fore > 0, fore + 8, 7), RegistryValueKind.DWord)
            End If
            If getChangedTweak(lv_System, "Low disk space warning") = "Disable" Then setTweakValue(users, "Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoLowDiskSpaceChecks", 1, RegistryValueKind.DWord)
            If getChangedTweak(lv_System, "Show start menu search") = "Enable" Then
                setTweakValue(users, "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "Start_SearchPrograms", 1, RegistryValueKind.DWord)
                setTweakValue(users, "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "Start_SearchFiles", 2, RegistryValueKind.DWord)
            End If
            val = getChangedTweak(lv_System, "Number of recent items to display in jump list")
            ' The chosen text is the item count itself and goes through CInt. "Default" and an
            ' unchanged row write nothing.
            If val <> "" And val <> "Default" Then setTweakValue(users, "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "Start_JumpListItems", CInt(val), RegistryValueKind.DWord)
            ' Beep is a string value, so "no" is written rather than a number.
            If getChangedTweak(lv_System, "Beep Sound") = "Disable" Then setTweakValue(users, "Control Panel\Sound", "Beep", "no", RegistryValueKind.String)
            ' The font, style and size chosen in the NotePad_Font dialog. ht_NPF_reg holds
            ' {lfItalic, lfPitchAndFamily, lfWeight} per style, in the order of the style list.
            If getChangedTweak(lv_System, "Notepad settings") = "Save settings" And NotePad_Font.lb_Notepad_font.SelectedIndex <> -1 And NotePad_Font.lb_Notepad_fontstyle.SelectedIndex <> -1 Then
                ' ht_NPF_reg is keyed by face name, and the style's list index picks one array
                ' from it. Both list boxes are known to have a selection here, so neither index is
                ' -1.
                Dim font() As Integer = NotePad_Font.ht_NPF_reg(NotePad_Font.lb_Notepad_font.SelectedItem.ToString)(NotePad_Font.lb_Notepad_fontstyle.SelectedIndex)
                setTweakValue(users, "Software\Microsoft\Notepad", "lfFaceName", NotePad_Font.lb_Notepad_font.SelectedItem.ToString, RegistryValueKind.String)
                setTweakValue(users, "Software\Microsoft\Notepad", "lfItalic", font(0), RegistryValueKind.DWord)
                setTweakValue(users, "Software\Microsoft\Notepad", "lfPitchAndFamily", font(1), RegistryValueKind.DWord)
                setTweakValue(users, "Software\Microsoft\Notepad", "lfWeight", font(2), RegistryValueKind.DWord)
                ' Underline and strikeout come straight from the dialog's check boxes as 1 or 0.
                setTweakValue(users, "Software\Microsoft\Notepad", "lfUnderline", IIf(NotePad_Font.chk_Notepad_underline.Checked, 1, 0), RegistryValueKind.DWord)
                ' After these values are written, a size of "12" becomes 120 tenths. Size text
                ' that is not a number throws in CInt, and the Catch reports it after the other
                ' Notepad values are already in the hives.
                setTweakValue(users, "Software\Microsoft\Notepad", "lfStrikeOut", IIf(NotePad_Font.chk_Notepad_Strikeout.Checked, 1, 0), RegistryValueKind.DWord)
                ' iPointSize is in tenths of a point.
                setTweakValue(users, "Software\Microsoft\Notepad", "iPointSize", CInt(NotePad_Font.txt_Notepad_size.Text) * 10, RegistryValueKind.DWord)
            End If
        Catch ex As Exception
            ' An exception here skips the remaining rows of lv_System. Rows already written stay.
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Not registrykey1 Is Nothing Then registrykey1.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The changed rows of lv_VisualEffects, written to both user hives. getVisualVal gives 1 for
    ''' Enable, 0 for Disable and -1 for Default, which writes nothing. "Windows Dreamscenes" needs
    ''' the DreamScene files in the image and is not written here.
    ''' </summary>
    Private Sub Add_Reg_VisualEffects()
        ' Every visual effect goes to both user hives; none touches SOFTWARE or SYSTEM.
        Dim users() As String = {"NormeBex01", "NormeBex02"}
        Dim val As Integer
        Try
            ' When val is -1 the write is skipped. These Desktop values are strings, so 1 is
            ' written as "1".
            val = getVisualVal(getChangedTweak(lv_VisualEffects, "Drag From Maximize"))
            If val <> -1 Then setTweakValue(users, "Control Panel\Desktop", "DragFromMaximize", val.ToString, RegistryValueKind.String)
            val = getVisualVal(getChangedTweak(lv_VisualEffects, "Drag From Full Windows"))
            If val <> -1 Then setTweakValue(users, "Control Panel\Desktop", "DragFullWindows", val.ToString, RegistryValueKind.String)
            val = getVisualVal(getChangedTweak(lv_VisualEffects, "Minimize and Maximize Animation"))
            If val <> -1 Then setTweakValue(users, "Control Panel\Desktop\WindowMetrics", "MinAnimate", val.ToString, RegistryValueKind.String)
            ' Holding Shift while minimizing or switching plays the animation slowly.
            If getVisualVal(getChangedTweak(lv_VisualEffects, "Slow Motion Windows Effects")) = 1 Then setTweakValue(users, "Software\Microsoft\Windows\DWM", "AnimationsShiftKey", 1, RegistryValueKind.DWord)
            ' ColorizationOpaqueBlend is a DWORD and is written for both 1 and 0.
            val = getVisualVal(getChangedTweak(lv_VisualEffects, "Colorization Opaque Blend"))
            If val <> -1 Then setTweakValue(users, "Software\Microsoft\Windows\DWM", "ColorizationOpaqueBlend", val, RegistryValueKind.DWord)
            ' Aero snap and Aero shake write only when turned off (0). Choosing Enable writes
            ' nothing.
            If getVisualVal(getChangedTweak(lv_VisualEffects, "Aero snap")) = 0 Then setTweakValue(users, "Control Panel\Desktop", "WindowArrangementActive", "0", RegistryValueKind.String)
            If getVisualVal(getChangedTweak(lv_VisualEffects, "Aero shake")) = 0 Then setTweakValue(users, "Software\Policies\Microsoft\Windows\Explorer", "NoWindowMinimizingShortcuts", 1, RegistryValueKind.DWord)
            ' Turns desktop composition (the glass frames) on.
            If getVisualVal(getChangedTweak(lv_VisualEffects, "Transparent Glass")) = 1 Then
                ' Composition 1 and CompositionPolicy 2 are written together.
                setTweakValue(users, "Software\Microsoft\Windows\DWM", "Composition", 1, RegistryValueKind.DWord)
                setTweakValue(users, "Software\Microsoft\Windows\DWM", "CompositionPolicy", 2, RegistryValueKind.DWord)
            End If
            val = getVisualVal(getChangedTweak(lv_VisualEffects, "Hibernate Thumbnails"))
            ' AlwaysHibernateThumbnails takes the chosen 1 or 0 as a DWORD.
            If val <> -1 Then setTweakValue(users, "Software\Microsoft\Windows\DWM", "AlwaysHibernateThumbnails", val, RegistryValueKind.DWord)
            ' The padding added to sizing borders, in twips (-15 per pixel); Windows 7 uses -60.
            If getVisualVal(getChangedTweak(lv_VisualEffects, "Thick Window frame")) = 1 Then setTweakValue(users, "Control Panel\Desktop\WindowMetrics", "PaddedBorderWidth", "-120", RegistryValueKind.String)
            ' Hardware rendering for WPF (Avalon) effects.
            If getVisualVal(getChangedTweak(lv_VisualEffects, "Avalon effects")) = 1 Then setTweakValue(users, "Software\Microsoft\Avalon.Graphics", "DisableHWAcceleration", 0, RegistryValueKind.DWord)
        Catch ex As Exception
            ' An exception here skips the remaining effects. Those already written stay.
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' This closes the key when an exception came between CreateSubKey and Close.
            If Not registrykey1 Is Nothing Then registrykey1.Close()
        End Try
    End Sub

    ''' <summary>
    ''' fppset.inf for a run with Tweaks ticked: Add_reg_Cusomization then leaves the file to this
    ''' method, so the Customization choices it would have written (wallpaper position and the
    ''' sidebar start) are written here, with the same RunOnce entry. Without Customization there
    ''' is nothing to write and no file is made.
    ''' </summary>
    Private Sub Create_INF()
        ' sw starts as Nothing, so the Finally can tell whether the file was ever opened.
        Dim sw As StreamWriter = Nothing
        ' AddReg sections are numbered from 1, and inf_Count_Addreg advances this counter by
        ' reference.
        Dim inf_count As Integer = 1
        ' Every line written below comes from Customization controls, so nothing is made unless
        ' that task is ticked.
        If chk_Customization.Checked = False Then Exit Sub
        Try
            ' Passing False overwrites any fppset.inf already in system32 of the mounted image.
            sw = New StreamWriter(temp + "RT_Mount\Windows\system32\fppset.inf", False)
            sw.WriteLine("; Fppset.INF  -- This file contains descriptions of")
            sw.WriteLine(";              all supported RT seven Lite application")
            sw.WriteLine(";")
            sw.WriteLine("; Copyright (c) 2007 - 2010 Contoso Labs.  All rights reserved." + vbCrLf)
            sw.WriteLine("[Version]")
            ' The provider %RTT% is resolved from the [Strings] section written at the end of the
            ' file.
            sw.WriteLine("Signature = ""$CHICAGO$""")
            sw.WriteLine("Provider=%RTT%" + vbCrLf)
            ' The first section, AddReg1, holds the wallpaper lines.
            sw.WriteLine(inf_Count_Addreg(inf_count))
            ' Each INF AddReg line reads root, subkey, value name, flags, value, and flag 0x00000
            ' stores a string. A position not listed here leaves AddReg1 empty.
            Select Case cbo_Wallpaper_position.SelectedItem.ToString.ToLower()
                Case "fill" : sw.WriteLine("HKCU,Control Panel\Desktop,WallpaperStyle,0x00000,10")
                Case "fit" : sw.WriteLine("HKCU,Control Panel\Desktop,WallpaperStyle,0x00000,6")
                Case "center" : sw.WriteLine("HKCU,Control Panel\Desktop,WallpaperStyle,0x00000,0")
                ' Tile uses style 0, as center does, plus TileWallpaper 1.
                Case "tile"
                    sw.WriteLine("HKCU,Control Panel\Desktop,WallpaperStyle,0x00000,0")
                    sw.WriteLine("HKCU,Control Panel\Desktop,TileWallpaper,0x00000,1")
                Case "stretch" : sw.WriteLine("HKCU,Control Panel\Desktop,WallpaperStyle,0x00000,2")
            End Select
            ' With the sidebar ticked, two more sections follow: AddReg2 for the Run entry and
            ' AddReg3 for the HKLM value, whose flag 0x10001 stores a DWORD.
            If (chk_Gadgets_ASWS.Checked) Then
                sw.WriteLine(inf_Count_Addreg(inf_count))
                sw.WriteLine("HKCU,Software\Microsoft\Windows\CurrentVersion\Run,Sidebar,0x00000,C:\Program Files\Windows Sidebar\sidebar.exe /autoRun")
                sw.WriteLine(inf_Count_Addreg(inf_count))
                sw.WriteLine("HKLM,Software\Microsoft\Windows\CurrentVersion\Sidebar\Settings,AllowElevatedProcess,0x10001,0x00000001")
            End If
            sw.WriteLine("[Strings]")
            sw.WriteLine("RTT         = ""Contoso Labs""")
            ' The file is closed before RunOnce is set. When writing fails, the Catch runs instead
            ' and no RunOnce entry is made.
            sw.Close()
            ' The entry goes in the image's SOFTWARE hive, so the installed system runs the INF's
            ' DefaultInstall section once through setupapi.
            registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Microsoft\Windows\CurrentVersion\RunOnce")
            registrykey1.SetValue("Fppsetup", "RunDll32.exe setupapi,InstallHinfSection DefaultInstall 132 Fppset.inf", RegistryValueKind.String)
            registrykey1.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Closing a writer that is already closed has no effect. This call matters when an
            ' exception came before the file was closed.
            If Not sw Is Nothing Then sw.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Opens AddReg section number count and adds it to [DefaultInstall], the section that
    ''' "InstallHinfSection DefaultInstall" runs; SetupAPI merges the repeated [DefaultInstall]
    ''' headers into one section. count then holds the next number, so the lines written after
    ''' each call land in their own section: 1 gives "[DefaultInstall]", "AddReg=AddReg1", "",
    ''' "[AddReg1]".
    ''' </summary>
    Private Function inf_Count_Addreg(ByRef count As Integer) As String
        ' For example, a count of 2 gives "[DefaultInstall]", "AddReg=AddReg2", "", "[AddReg2]".
        inf_Count_Addreg = "[DefaultInstall]" & vbCrLf & "AddReg=AddReg" & count & vbCrLf & vbCrLf & "[AddReg" & count & "]"
        ' count is ByRef, so the caller's counter advances and the next call opens the next
        ' section.
        count = count + 1
    End Function

    ''' <summary>
    ''' Writes the Un-Attended answers to autounattend.xml at the root of the setup folder, where
    ''' Windows Setup looks for it. Only filled boxes and ticked options are written, so Setup asks
    ''' for the rest: an empty computer name writes no ComputerName (spaces become "_", as in the
    ''' session files) and a product key that is not five full groups writes no Key. Nothing is
    ''' written when the Un-Attended task is not chosen.
    ''' </summary>
    Private Sub MakeXML()
        ' The file is written only when the Un-Attended task is ticked. When it is not, any
        ' autounattend.xml already in the setup folder is left as it is.
        If chk_UnAttended.Checked = False Then Exit Sub
        ' This namespace is declared once on the root element and used for every action attribute.
        Dim wcm As String = "http://schemas.microsoft.com/WMIConfig/2002/State"
        ' key is later kept only when it is 29 characters long: five groups of five plus four
        ' dashes.
        Dim key As String = getproductkey(chk_General_SPK.Checked)
        ' partition stays Nothing when no row of lv_HDD_Config is selected. Then neither
        ' DiskConfiguration nor InstallTo is written, and Setup asks where to install.
        Dim partition() As Object = Nothing
        ' autologon holds the user name and the password, in that order.
        Dim autologon() As String = Nothing
        Dim users As New ArrayList
        ' The writer is created before the Try, so a failure to create the file goes to the caller
        ' and not to the MessageBox.
        Dim xw As New System.Xml.XmlTextWriter(OSFolder & "\autounattend.xml", System.Text.Encoding.UTF8)
        ' component opens a component element for the image's architecture and leaves it open.
        ' Each caller closes it with WriteEndElement after writing its settings.
        Dim component = Sub(name As String)
                            xw.WriteStartElement("component")
                            xw.WriteAttributeString("name", name)
                            xw.WriteAttributeString("processorArchitecture", IIf(image_is_64, "amd64", "x86"))
                            xw.WriteAttributeString("publicKeyToken", "31bf3856ad364e35")
                            xw.WriteAttributeString("language", "neutral")
                            xw.WriteAttributeString("versionScope", "nonSxS")
                        End Sub
        ' field writes trimmed text and skips blank values, which is how empty boxes leave the
        ' question to Setup.
        Dim field = Sub(name As String, value As String) If value.Trim <> "" Then xw.WriteElementString(name, value.Trim)
        ' A hidden password is Base64 of the UTF-16 text followed by the element name.
        Dim password = Sub(name As String, value As String, plain As Boolean)
                           ' With plain True, the value is written as is with PlainText "true".
                           ' Otherwise value "x" for name "Password" is written as Base64 of the
                           ' UTF-16 text "xPassword".
                           xw.WriteStartElement(name)
                           xw.WriteElementString("Value", IIf(plain, value, Convert.ToBase64String(System.Text.Encoding.Unicode.GetBytes(value & name))))
                           xw.WriteElementString("PlainText", plain.ToString.ToLower)
                           xw.WriteEndElement()
                       End Sub

        ' ht_PartitionDetails is keyed from 1 by list position, so the first row is key 1. Its
        ' value holds the disk number and then the partition number.
        If lv_HDD_Config.SelectedItems.Count > 0 Then partition = ht_PartitionDetails(lv_HDD_Config.SelectedIndices(0) + 1)
        ' Each entry groups one AddUser row's name box, password box, administrator option and
        ' auto logon option, read by late binding through Object.
        For Each u As Object() In New Object()() {New Object() {AddUser.txt_username1, AddUser.txt_password1, AddUser.rb_Administrator1, AddUser.rb_autologonuser1}, _
                                                    New Object() {AddUser.txt_username2, AddUser.txt_password2, AddUser.rb_Administrator2, AddUser.rb_autologonuser2}, _
                                                    New Object() {AddUser.txt_username3, AddUser.txt_password3, AddUser.rb_Administrator3, AddUser.rb_autologonuser3}, _
                                                    New Object() {AddUser.txt_username4, AddUser.txt_password4, AddUser.rb_Administrator4, AddUser.rb_autologonuser4}, _
                                                    New Object() {AddUser.txt_username5, AddUser.txt_password5, AddUser.rb_Administrator5, AddUser.rb_autologonuser5}}
            ' A row with a blank user name is skipped, even when its other controls are set.
            If u(0).Text.Trim <> "" Then
                ' The administrator option puts the user in Administrators, and any other choice
                ' puts the user in Guests.
                users.Add(New String() {u(0).Text.Trim, u(1).Text.Trim, IIf(u(2).Checked, "Administrators", "Guests")})
                ' When several rows are marked for auto logon, the last marked row wins.
                If u(3).Checked Then autologon = New String() {u(0).Text.Trim, u(1).Text.Trim}
            End If
        Next
        Try
            xw.Formatting = System.Xml.Formatting.Indented
            xw.WriteStartDocument()
            xw.WriteStartElement("unattend", "urn:schemas-microsoft-com:unattend")
            ' Declaring the wcm prefix on the root makes every WriteAttributeString with wcm write
            ' a wcm:action attribute.
            xw.WriteAttributeString("xmlns", "wcm", Nothing, wcm)

            xw.WriteStartElement("settings")
            xw.WriteAttributeString("pass", "windowsPE")
            ' The windowsPE language component is written only when a setup language is chosen.
            ' The same language goes into SetupUILanguage and into the component's own UILanguage.
            If cbo_General_SetupLanguage.SelectedIndex <> -1 Then
                component("Microsoft-Windows-International-Core-WinPE")
                xw.WriteStartElement("SetupUILanguage")
                xw.WriteElementString("UILanguage", cbo_General_SetupLanguage.SelectedItem.ToString)
                xw.WriteEndElement()
                xw.WriteElementString("UILanguage", cbo_General_SetupLanguage.SelectedItem.ToString)
                ' This closes the International-Core-WinPE component.
                xw.WriteEndElement()
            End If
            ' Microsoft-Windows-Setup is always written because it carries ImageInstall and
            ' UserData. It stays open until those are written.
            component("Microsoft-Windows-Setup")
            ' The chosen partition, found from the saved disk number (from 0) and partition
            ' number (from 1). Wiping the disk leaves one primary partition that fills it.
            If Not partition Is Nothing Then
                xw.WriteStartElement("DiskConfiguration")
                xw.WriteElementString("WillShowUI", "OnError")
                xw.WriteStartElement("Disk")
                ' "add" is used for a wiped disk, and "modify" keeps the disk's existing
                ' partitions.
                xw.WriteAttributeString("action", wcm, IIf(chk_HDD_WipeDisk.Checked, "add", "modify"))
                xw.WriteElementString("DiskID", partition(0).ToString)
                xw.WriteElementString("WillWipeDisk", chk_HDD_WipeDisk.Checked.ToString.ToLower)
                If chk_HDD_WipeDisk.Checked Then
                    xw.WriteStartElement("CreatePartitions")
                    xw.WriteStartElement("CreatePartition")
                    xw.WriteAttributeString("action", wcm, "add")
                    xw.WriteElementString("Order", "1")
                    xw.WriteElementString("Type", "Primary")
                    xw.WriteElementString("Extend", "true")
                    xw.WriteEndElement()
                    xw.WriteEndElement()
                    ' After a wipe, the new partition is number 1 on the same disk, so
                    ' ModifyPartition and InstallTo point at it.
                    partition = New Object() {partition(0), 1}
                End If
                xw.WriteStartElement("ModifyPartitions")
                xw.WriteStartElement("ModifyPartition")
                xw.WriteAttributeString("action", wcm, "add")
                xw.WriteElementString("Order", "1")
                xw.WriteElementString("PartitionID", partition(1).ToString)
                ' Only the partition made by the wipe is marked active. It is always formatted
                ' NTFS, and a kept partition is formatted only when chk_HDD_NTFS is ticked.
                If chk_HDD_WipeDisk.Checked Then xw.WriteElementString("Active", "true")
                If chk_HDD_NTFS.Checked Or chk_HDD_WipeDisk.Checked Then xw.WriteElementString("Format", "NTFS")
                field("Label", txt_HDD_label.Text)
                xw.WriteEndElement()
                xw.WriteEndElement()
                xw.WriteEndElement()
                xw.WriteEndElement()
            End If
            xw.WriteStartElement("ImageInstall")
            xw.WriteStartElement("OSImage")
            ' "Select this version on install" picks the edition: the image keeps its index unless
            ' the commit rebuilds install.wim from the current image alone.
            If chk_General_ECVN.Checked Then
                xw.WriteStartElement("InstallFrom")
                xw.WriteStartElement("MetaData")
                xw.WriteAttributeString("action", wcm, "add")
                xw.WriteElementString("Key", "/IMAGE/INDEX")
                ' The index is 1 after a commit with rb_log_currentimage or rb_log_Optimize, and
                ' otherwise OSno.
                xw.WriteElementString("Value", IIf(rb_log_currentimage.Checked Or rb_log_Optimize.Checked, "1", OSno))
                xw.WriteEndElement()
                xw.WriteEndElement()
            End If
            If Not partition Is Nothing Then
                xw.WriteStartElement("InstallTo")
                xw.WriteElementString("DiskID", partition(0).ToString)
                xw.WriteElementString("PartitionID", partition(1).ToString)
                xw.WriteEndElement()
            End If
            xw.WriteElementString("WillShowUI", "OnError")
            xw.WriteEndElement()
            xw.WriteEndElement()
            xw.WriteStartElement("UserData")
            If chk_General_AEULA.Checked Then xw.WriteElementString("AcceptEula", "true")
            field("FullName", txt_General_FullName.Text)
            field("Organization", txt_General_OrganizationName.Text)
            xw.WriteStartElement("ProductKey")
            ' The ProductKey element is always written, with Key only for a 29-character key.
            ' WillShowUI OnError lets Setup ask when no key is given.
            If key.Length = 29 Then xw.WriteElementString("Key", key)
            xw.WriteElementString("WillShowUI", "OnError")
            xw.WriteEndElement()
            xw.WriteEndElement()
            ' This closes the Microsoft-Windows-Setup component. The next end closes the windowsPE
            ' settings.
            xw.WriteEndElement()
            xw.WriteEndElement()

            xw.WriteStartElement("settings")
            xw.WriteAttributeString("pass", "specialize")
            component("Microsoft-Windows-Shell-Setup")
            ' Spaces become "_": "My PC" is written as "My_PC". A blank name writes nothing.
            field("ComputerName", txt_General_ComputerName.Text.Replace(" ", "_"))
            ' The logo goes where Add_reg_UnAttented copies it.
            If Not pic_general_Logo.Tag Is Nothing Or (txt_General_Manufacturer.Text & txt_General_Model.Text & txt_General_SupportsHour.Text & txt_General_SupportsPhone.Text & txt_General_SupportURL.Text).Trim <> "" Then
                ' OEMInformation is written when a logo is set or any of the five support boxes is
                ' non-blank.
                xw.WriteStartElement("OEMInformation")
                ' Mid counts from 1 and LastIndexOfAny from 0, so adding 2 starts just past the
                ' last separator. "D:\img\logo.bmp" gives 6 + 2 = 8 and "logo.bmp".
                If Not pic_general_Logo.Tag Is Nothing Then xw.WriteElementString("Logo", "C:\Windows\System32\oobe\" & Mid(pic_general_Logo.Tag.ToString, pic_general_Logo.Tag.ToString.LastIndexOfAny({"\"c, "/"c}) + 2))
                field("Manufacturer", txt_General_Manufacturer.Text)
                field("Model", txt_General_Model.Text)
                field("SupportHours", txt_General_SupportsHour.Text)
                field("SupportPhone", txt_General_SupportsPhone.Text)
                field("SupportURL", txt_General_SupportURL.Text)
                xw.WriteEndElement()
            End If
            ' This closes the specialize Shell-Setup component.
            xw.WriteEndElement()
            If chk_General_SAA.Checked Then
                component("Microsoft-Windows-Security-SPP-UX")
                xw.WriteElementString("SkipAutoActivation", "true")
                xw.WriteEndElement()
            End If
            xw.WriteEndElement()

            xw.WriteStartElement("settings")
            xw.WriteAttributeString("pass", "oobeSystem")
            ' The regional component is written only when rb_Regional_Specify is chosen, and each
            ' locale only when its combo has a selection.
            If rb_Regional_Specify.Checked Then
                component("Microsoft-Windows-International-Core")
                ' A keyboard value v is written as Right(v, 4) & ":" & v. For example, "00000409"
                ' gives "0409:00000409".
                If cbo_Regional_KeyboardLang.SelectedIndex <> -1 Then field("InputLocale", Microsoft.VisualBasic.Right(ht_KeyBoard(cbo_Regional_KeyboardLang.SelectedItem).ToString, 4) & ":" & ht_KeyBoard(cbo_Regional_KeyboardLang.SelectedItem).ToString)
                ' SystemLocale and UserLocale both come from the one user locale choice.
                If cbo_Regional_UserLocale.SelectedIndex <> -1 Then field("SystemLocale", ht_UserLocale(cbo_Regional_UserLocale.SelectedItem).ToString)
                If cbo_Regional_UILanguage.SelectedIndex <> -1 Then field("UILanguage", cbo_Regional_UILanguage.SelectedItem.ToString)
                If cbo_Regional_UserLocale.SelectedIndex <> -1 Then field("UserLocale", ht_UserLocale(cbo_Regional_UserLocale.SelectedItem).ToString)
                xw.WriteEndElement()
            End If
            ' This Shell-Setup component holds AutoLogon, Display, FirstLogonCommands, OOBE,
            ' TimeZone and UserAccounts, and it stays open until UserAccounts ends.
            component("Microsoft-Windows-Shell-Setup")
            ' Skipping user creation logs on as the built-in Administrator; otherwise the user
            ' marked for auto logon in AddUser.
            If chk_General_Skipusercreation.Checked Then autologon = New String() {"Administrator", txt_general_Administrator_P.Text}
            If Not autologon Is Nothing Then
                xw.WriteStartElement("AutoLogon")
                ' The password is plain text when chk_General_Mask is ticked or when the user
                ' comes from AddUser. It is Base64 only for the built-in Administrator with
                ' chk_General_Mask unticked.
                password("Password", autologon(1), chk_General_Mask.Checked Or Not chk_General_Skipusercreation.Checked)
                xw.WriteElementString("Enabled", "true")
                ' LogonCount is the number of automatic logons, taken from nd_General_logonCount.
                xw.WriteElementString("LogonCount", nd_General_logonCount.Value.ToString)
                xw.WriteElementString("Username", autologon(0))
                xw.WriteEndElement()
            End If
            If chk_OOBE_DisableAutoDaylightTimeSet.Checked Then xw.WriteElementString("DisableAutoDaylightTimeSet", "true")
            ' Display is written when any of its four boxes is non-blank, and each blank box
            ' inside it is skipped.
            If (txt_General_ColorDepth.Text & txt_General_HorizaontalResolution.Text & txt_General_RefreshRate.Text & txt_General_VerticalResolution.Text).Trim <> "" Then
                xw.WriteStartElement("Display")
                field("ColorDepth", txt_General_ColorDepth.Text)
                field("HorizontalResolution", txt_General_HorizaontalResolution.Text)
                field("RefreshRate", txt_General_RefreshRate.Text)
                field("VerticalResolution", txt_General_VerticalResolution.Text)
                xw.WriteEndElement()
            End If
            ' The RunOnce batch, one first-logon command per line.
            If File.Exists(txt_custombat_browse.Text.Trim) Then
                ' The batch file only has to exist, because the commands are taken from the lines
                ' of rtxt_custombat_content. Blank lines are skipped without a gap, so lines "a",
                ' "", "b" get Order 1 and 2.
                xw.WriteStartElement("FirstLogonCommands")
                Dim order As Integer = 0
                For Each line As String In rtxt_custombat_content.Lines
                    If line.Trim <> "" Then
                        order = order + 1
                        xw.WriteStartElement("SynchronousCommand")
                        xw.WriteAttributeString("action", wcm, "add")
                        ' Each line runs through "cmd /c", so batch syntax such as built-in
                        ' commands works on its own.
                        xw.WriteElementString("CommandLine", "cmd /c " & line.Trim)
                        xw.WriteElementString("Order", order.ToString)
                        xw.WriteEndElement()
                    End If
                Next
                xw.WriteEndElement()
            End If
            ' OOBE is always written, even when none of its options is chosen.
            xw.WriteStartElement("OOBE")
            If chk_OOBE_HideEULAPage.Checked Then xw.WriteElementString("HideEULAPage", "true")
            If chk_OOBE_HideWirelessSetupInOOBE.Checked Then xw.WriteElementString("HideWirelessSetupInOOBE", "true")
            ' NetworkLocation takes the combo's text as it stands.
            If cbo_OOBE_NL.SelectedIndex <> -1 Then xw.WriteElementString("NetworkLocation", cbo_OOBE_NL.SelectedItem.ToString)
            ' Recommended Settings 1, Install Selective Updates 2, Do not Install 3.
            If cbo_OOBE_PYPC.SelectedIndex > 0 Then xw.WriteElementString("ProtectYourPC", cbo_OOBE_PYPC.SelectedIndex.ToString)
            If chk_OOBE_SkipMachineOOBE.Checked Then xw.WriteElementString("SkipMachineOOBE", "true")
            If chk_OOBE_SkipUserOOBE.Checked Then xw.WriteElementString("SkipUserOOBE", "true")
            xw.WriteEndElement()
            ' TimeZone is written only for a specified regional setup, and the combo text is
            ' mapped through ht_TimeZone.
            If rb_Regional_Specify.Checked And cbo_Regional_TimeZone.SelectedIndex <> -1 Then xw.WriteElementString("TimeZone", ht_TimeZone(cbo_Regional_TimeZone.SelectedItem).ToString)
            ' UserAccounts is always written and may be empty.
            xw.WriteStartElement("UserAccounts")
            ' The Administrator password is written only when non-blank, and as plain text only
            ' when chk_General_Mask is ticked.
            If txt_general_Administrator_P.Text.Trim <> "" Then password("AdministratorPassword", txt_general_Administrator_P.Text, chk_General_Mask.Checked)
            If users.Count > 0 Then
                xw.WriteStartElement("LocalAccounts")
                For Each u As String() In users
                    xw.WriteStartElement("LocalAccount")
                    xw.WriteAttributeString("action", wcm, "add")
                    ' Local account passwords are always written as plain text.
                    password("Password", u(1), True)
                    ' The user name serves as both DisplayName and Name.
                    xw.WriteElementString("DisplayName", u(0))
                    xw.WriteElementString("Group", u(2))
                    xw.WriteElementString("Name", u(0))
                    xw.WriteEndElement()
                Next
                xw.WriteEndElement()
            End If
            ' These ends close UserAccounts, the Shell-Setup component, the oobeSystem settings
            ' and the unattend root, in that order.
            xw.WriteEndElement()
            xw.WriteEndElement()
            xw.WriteEndElement()
            xw.WriteEndElement()
            xw.WriteEndDocument()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The writer is closed even after an exception, leaving whatever had been written by
            ' then.
            xw.Close()
        End Try
    End Sub
End Class
