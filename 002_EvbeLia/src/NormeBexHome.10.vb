Option Strict Off
Option Explicit On
Imports System.IO
Imports Microsoft.VisualBasic
Imports System
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports SWF = System.Windows.Forms
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports System.Math
Imports System.Collections
Imports System.Collections.ObjectModel
Imports System.Management
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Media
Imports Microsoft.Win32
Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

#Region "Form1_Load"

    ''' <summary>
    ''' Startup runs in a fixed order. The guard checks for a conflicting program, a mounted image,
    ''' a duplicate instance and missing files run first, and End or Kill stops startup before any
    ''' lookup table is filled. The tables and default selections follow.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A rich text box normally uses the window colour, so setting both boxes to
        ' SystemColors.Control gives them the face colour of the surrounding panels and buttons.
        ' Because it is a system colour, it follows the user's display theme rather than staying a
        ' fixed value.
        Me.rtxt_custombat_content.BackColor = SystemColors.Control
        Me.rtxt_Customreg.BackColor = SystemColors.Control

        ' Each dialog gets its own copy of the main form's icon, so disposing a dialog's icon
        ' leaves the main form's icon intact.
        NotePad_Font.Icon = Me.Icon.Clone()
        AddUser.Icon = Me.Icon.Clone()
        ApplicationDetails.Icon = Me.Icon.Clone()
        extract.Icon = Me.Icon.Clone()
        MultipleDrivers.Icon = Me.Icon.Clone()
        MultipleDrivers.Icon = Me.Icon.Clone()
        savefiles.Icon = Me.Icon.Clone()
        ServicePacks.Icon = Me.Icon.Clone()
        session.Icon = Me.Icon.Clone()
        WaikTool.Icon = Me.Icon.Clone()
        XML.Icon = Me.Icon.Clone()

        'Taking running process
        Dim processes As Process()
        ' Any process running under this name counts as a conflict, whichever user started it.
        processes = Process.GetProcessesByName("RTServerCustomizer")
        ' Only the number of matches is used. A count of zero, the usual case, skips both the
        ' prompt and the kill loop.
        Dim count2 As Integer = processes.Length
        If count2 > 0 Then
            ' With only an OK button, closing the box by any means returns OK. result3 is
            ' therefore always True once the box is dismissed, and the kill loop below always
            ' runs.
            Dim result3 As Boolean = MessageBox.Show("Stop RT Server Customizer before running RT Seven Lite", Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error) = DialogResult.OK
            If result3 = True Then
                Dim proc As Process
                ' The list is fetched again, this time for this program's own process name, rather
                ' than reusing processes, which holds the other program's entries. If this
                ' executable runs under a different file name, no entry's Id matches the current
                ' one and nothing is killed. Startup then carries on after the message.
                For Each proc In Diagnostics.Process.GetProcessesByName("EvbeLia")

                    ' Only the entry whose Id equals this process's Id is killed, so this instance
                    ' ends itself and any RT Server Customizer window stays open. Kill ends the
                    ' process at once, without the usual form shutdown.
                    If proc.Id = Process.GetCurrentProcess.Id Then proc.Kill()

                Next
            End If
        End If

        Try
            ' Declared outside the Using block so it stays in scope for the test further down. The
            ' For Each below assigns into this existing variable instead of declaring its own,
            ' which is what lets the name survive the Exit For.
            Dim strSubKeyName As String = ""

            ' OpenSubKey opens the key read-only and returns Nothing when it is absent, so a
            ' missing wimmount key leaves strSubKeyName at its initial "". The handle is released
            ' when the Using block ends. Any exception lands in the empty Catch below and startup
            ' goes on.
            Using mountedImagesKey As RegistryKey = Registry.LocalMachine.OpenSubKey("software\microsoft\wimmount\mounted images", False)
                If mountedImagesKey IsNot Nothing Then
                    For Each strSubKeyName In mountedImagesKey.GetSubKeyNames()
                        ' Leaving at once keeps strSubKeyName set to the first subkey name, so only the
                        ' first mounted image listed is examined. When there are no subkeys the variable
                        ' keeps its initial "".
                        Exit For
                    Next
                End If
            End Using

            ' An empty or blank name means no mounted image is recorded, and the whole check is
            ' skipped.
            If strSubKeyName.Trim <> "" Then

                ' The key is opened read-only (False). registrykey1 is a class-level field, not a
                ' local, so the Finally block below sees whatever it last held.
                registrykey1 = Registry.LocalMachine.OpenSubKey("software\microsoft\wimmount\mounted images\" & strSubKeyName.Trim(), False)

                ' GetValue returns Nothing when the named value is absent. The test below needs
                ' both values to be present.
                Dim value1 As Object = registrykey1.GetValue("Mount path")
                ' "Wim path" appears only in the message text. Whether startup stops depends on
                ' the mount folder alone.
                Dim value2 As Object = registrykey1.GetValue("Wim path")
                ' Both values are read before this Close, so the handle is released before the
                ' directory test, the message box and any End that follows.
                registrykey1.Close()

                ' "And" evaluates both sides, which is harmless here because neither side can
                ' throw.
                If (value1 IsNot Nothing) And (value2 IsNot Nothing) Then
                    ' The outer test has already required value1 to be non-Nothing, so this
                    ' condition is True whenever it is reached.
                    If (value1 IsNot Nothing) = True Then
                        ' Under Option Strict Off the Object is converted to a String late. If the
                        ' recorded mount folder no longer exists, the entry counts as stale and
                        ' startup continues.
                        If (Directory.Exists(value1) = True) Then
                            ' End stops the process immediately, so no later line of this method
                            ' runs and no closing events fire.
                            MessageBox.Show("First unmount following wim" & vbCrLf & vbCrLf & "        Wim Directory: " & value2.ToString & vbCrLf & "        " & "Mounted path: " & value1.ToString, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        Finally
            ' The key may already have been closed above. A second Close on a RegistryKey has no
            ' further effect, so this line only matters when an exception skipped the earlier
            ' Close.
            If Not registrykey1 Is Nothing Then
                registrykey1.Close()
            End If
        End Try

        ' The count includes this process, so a value above 1 means at least one other copy with
        ' the same name is running.
        If Process.GetProcessesByName("EvbeLia").Length > 1 Then
            ' As at the earlier prompt, an OK-only box always returns OK, so the loop that follows
            ' always runs after the message is dismissed.
            Dim result3 As Boolean = MessageBox.Show("Another instance of this process is already running", Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error) = DialogResult.OK
            If result3 = True Then
                Dim proc As Process
                For Each proc In Diagnostics.Process.GetProcessesByName("EvbeLia")

                    ' As above, only the entry matching this process's Id is killed, so the newly
                    ' started copy exits and the copy already running is left alone.
                    If proc.Id = Process.GetCurrentProcess.Id Then proc.Kill()

                Next
            End If
        End If

        ' Without this driver in the system drivers folder, the WaikTool dialog is shown modally
        ' first. Me.Close does not leave this method, so every line below still runs before the
        ' close takes effect.
        If Not File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.System) & "\drivers\wimmount.sys") Then
            ' GetFolderPath returns the system folder without a trailing separator, so the test
            ' looks at a path such as C:\Windows\system32\drivers\wimmount.sys. ShowDialog blocks
            ' until WaikTool closes, and nothing afterwards tests for the driver again.
            WaikTool.ShowDialog()
            Me.Close()
        End If

        ' "And" rather than "AndAlso" means all three File.Exists calls always run. Any one
        ' missing file shows the message and End stops the process.
        If Not (File.Exists(Application.StartupPath & "\7z.exe") And File.Exists(Application.StartupPath & "\7z.dll") And File.Exists(Application.StartupPath & "\NormeBexPIlaunch.exe")) Then
            ' Application.StartupPath has no trailing separator, so each file name starts with a
            ' backslash: a startup folder of C:\App gives C:\App\7z.exe. The message names no
            ' file, so the user cannot tell which of the three was missing.
            MessageBox.Show("Required files are missing. Please reinstall the application", Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End If
        ' Runs only after the startup-folder files above are confirmed present.
        readSWFfile()

        ' Checks 17 files in total: 11 in the Tools folder under ApplicationData, one in the "RT 7
        ' Lite" folder under the System folder, and five in the startup folder. ApplicationData is
        ' the per-user roaming folder, so the Tools files must exist for the user who runs the
        ' program. One missing file is enough to stop the program.
        If Not (File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Tools\Dism.exe") And File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Tools\expand.exe") And File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Tools\imagex.exe") And File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Tools\oscdimg.exe") And File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Tools\patcha.dat") And File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Tools\patchb.dat") And File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Tools\patchc.dat") And File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Tools\subinacl.exe") And File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Tools\patchd.dat") And File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Tools\patche.dat") And File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Tools\patchf.dat") And File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.System) & "\NormeBex\wimgapi.dll") And File.Exists(Application.StartupPath & "\7Litecmd.exe") And File.Exists(Application.StartupPath & "\UpdateA.dat") And File.Exists(Application.StartupPath & "\UpdateB.dat") And File.Exists(Application.StartupPath & "\UpdateC.dat") And File.Exists(Application.StartupPath & "\UpdateD.dat")) Then
            MessageBox.Show("Required files are missing. Please reinstall the application", Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End If

        ' The process list is read afresh and entry (0) gets High priority. The duplicate check
        ' above normally leaves this process as the only one with the name, though no check here
        ' confirms it.
        If Process.GetProcessesByName("EvbeLia").Length > 0 Then Process.GetProcessesByName("EvbeLia")(0).PriorityClass = ProcessPriorityClass.High
        ' Setting SelectedIndex to 0 assumes the list already holds at least one item; an empty
        ' list makes this assignment throw. The same holds for every unguarded "SelectedIndex = 0"
        ' in this method.
        cbo_home_setPriority.SelectedIndex = 0
        cbo_Log_setPriority.SelectedIndex = 0

        setRichtextbox_value(rtxt_Task_des)

        ' Unlike the neighbouring lines, this one is guarded, so an empty language list leaves
        ' nothing selected instead of throwing.
        If cbo_home_lang.Items.Count > 0 Then cbo_home_lang.SelectedIndex = 0

        ' The Task and Log tabs start disabled.
        tbp_Task.Enabled = False
        ' With Enabled = False, every control on a TabPage is disabled. The page can still be
        ' brought to the front, but nothing on it responds until the flag is set back to True.
        tbp_Log.Enabled = False

        ' Maps a culture code to its display name. Every code appears once, since adding a
        ' duplicate key to a keyed collection fails.
        ht_langdes.Add("ar-SA", "Arabic (Saudi Arabia)")
        ' The codes are added in alphabetical order from ar-SA to zh-TW, 35 in all. The display
        ' names do not always match the keys of ht_UserLocale further down. Here zh-CN is "Chinese
        ' (Simplified, PRC)" and nb-NO is "Norwegian, Bokmal (Norway)", while that table uses
        ' "Chinese (PRC)" and "Norwegian (Bokmål, Norway)". A name taken from one table therefore
        ' cannot be looked up in the other.
        ht_langdes.Add("bg-BG", "Bulgarian (Bulgaria)")
        ht_langdes.Add("cs-CZ", "Czech (Czech Republic)")
        ht_langdes.Add("da-DK", "Danish (Denmark)")
        ht_langdes.Add("de-DE", "German (Germany)")
        ht_langdes.Add("el-GR", "Greek (Greece)")
        ' The es-ES label carries "International Sort". ht_UserLocale instead maps plain "Spanish
        ' (Spain)" to es-ES and gives the traditional sort its own code, es-ES_tradnl.
        ht_langdes.Add("es-ES", "Spanish (Spain, International Sort)")
        ht_langdes.Add("et-EE", "Estonian (Estonia)")
        ht_langdes.Add("fi-FI", "Finnish (Finland)")
        ht_langdes.Add("fr-FR", "French (France)")
        ht_langdes.Add("he-IL", "Hebrew (Israel)")
        ht_langdes.Add("hr-HR", "Croatian (Croatia)")
        ht_langdes.Add("hu-HU", "Hungarian (Hungary)")
        ht_langdes.Add("it-IT", "Italian (Italy)")
        ht_langdes.Add("ja-JP", "Japanese (Japan)")
        ht_langdes.Add("ko-KR", "Korean (Korea)")
        ht_langdes.Add("lt-LT", "Lithuanian (Lithuania)")
        ht_langdes.Add("lv-LV", "Latvian (Latvia)")
        ht_langdes.Add("nb-NO", "Norwegian, Bokmal (Norway)")
        ht_langdes.Add("nl-NL", "Dutch (Netherlands)")
        ht_langdes.Add("pl-PL", "Polish (Poland)")
        ht_langdes.Add("pt-BR", "Portuguese (Brazil)")
        ht_langdes.Add("pt-PT", "Portuguese (Portugal)")
        ht_langdes.Add("ro-RO", "Romanian (Romania)")
        ht_langdes.Add("ru-RU", "Russian (Russia)")
        ht_langdes.Add("sk-SK", "Slovak (Slovakia)")
        ht_langdes.Add("sl-SI", "Slovenian (Slovenia)")
        ht_langdes.Add("sr-Latn-CS", "Serbian (Latin, Serbia and Montenegro)")
        ht_langdes.Add("sv-SE", "Swedish (Sweden)")
        ht_langdes.Add("th-TH", "Thai (Thailand)")
        ht_langdes.Add("tr-TR", "Turkish (Turkey)")
        ht_langdes.Add("uk-UA", "Ukrainian (Ukraine)")
        ht_langdes.Add("zh-CN", "Chinese (Simplified, PRC)")
        ht_langdes.Add("zh-HK", "Chinese (Traditional, Hong Kong S.A.R)")
        ht_langdes.Add("zh-TW", "Chinese (Traditional, Taiwan)")

        ' Integer keys 1 to 18 allow the paths to be walked in numeric order. Every path begins
        ' with a backslash. Some end in "\*.*" and some name a single file or folder.
        ht_TakeOwn.Add(1, "\program files\*.*")
        ' Appending an entry to a root folder written without a trailing separator gives a
        ' well-formed path: "C:\mount" plus entry 10 yields "C:\mount\windows\notepad.exe", while
        ' a root ending in "\" would produce a doubled separator. Letter case differs between
        ' entries ("\program files", "\Windows", "\windows"). Windows paths ignore case, but a
        ' plain string comparison does not.
        ht_TakeOwn.Add(2, "\programData\Microsoft\*.*")
        ht_TakeOwn.Add(3, "\Windows\system32\*.*")
        ht_TakeOwn.Add(4, "\windows\digitallocker")
        ht_TakeOwn.Add(5, "\windows\cursors\*.*")
        ht_TakeOwn.Add(6, "\windows\media\*.*")
        ht_TakeOwn.Add(7, "\windows\inf\*.*")
        ht_TakeOwn.Add(8, "\windows\resources\*.*")
        ht_TakeOwn.Add(9, "\windows\winsxs")
        ht_TakeOwn.Add(10, "\windows\notepad.exe")
        ht_TakeOwn.Add(11, "\windows\helppane.exe")
        ht_TakeOwn.Add(12, "\windows\help\*.*")
        ht_TakeOwn.Add(13, "\Users\Public\*.*")
        ht_TakeOwn.Add(14, "\Users\Default\*.*")
        ht_TakeOwn.Add(15, "\Users\Administrator\*.*")
        ' Entries 16 and 17 name folders that exist only on 64-bit Windows, so on a 32-bit image
        ' those two paths point at nothing.
        ht_TakeOwn.Add(16, "\Windows\syswow64\*.*")
        ht_TakeOwn.Add(17, "\Program Files (x86)\*.*")
        ht_TakeOwn.Add(18, "\Windows\BitLockerDiscoveryVolumeContents")

        ' Keys 1 to 17 hold command-line fragments: a "/keyreg" or "/subkeyreg" switch followed by
        ' an HKEY_LOCAL_MACHINE path. ControlSet001 and ControlSet002 each get a /keyreg and
        ' /subkeyreg pair for Control and services. Renumbering changes the order in which they
        ' would be walked.
        ht_TakeOwnReg.Add(1, "/keyreg HKEY_LOCAL_MACHINE\NormeBex1")
        ' NormeBex1 is the only root given a /keyreg entry without a matching /subkeyreg. Below
        ' it, only the Control and services keys of the two control sets get both switches. Each
        ' string holds the switch and the path separated by a single space, and no path contains a
        ' space, so splitting at the first space separates them: entry 2 gives "/keyreg" and
        ' "HKEY_LOCAL_MACHINE\NormeBex1\ControlSet001\Control".
        ht_TakeOwnReg.Add(2, "/keyreg HKEY_LOCAL_MACHINE\NormeBex1\ControlSet001\Control")
        ht_TakeOwnReg.Add(3, "/subkeyreg HKEY_LOCAL_MACHINE\NormeBex1\ControlSet001\Control")
        ht_TakeOwnReg.Add(4, "/keyreg HKEY_LOCAL_MACHINE\NormeBex1\ControlSet001\services")
        ht_TakeOwnReg.Add(5, "/subkeyreg HKEY_LOCAL_MACHINE\NormeBex1\ControlSet001\services")
        ht_TakeOwnReg.Add(6, "/keyreg HKEY_LOCAL_MACHINE\NormeBex1\ControlSet002\Control")
        ht_TakeOwnReg.Add(7, "/subkeyreg HKEY_LOCAL_MACHINE\NormeBex1\ControlSet002\Control")
        ht_TakeOwnReg.Add(8, "/keyreg HKEY_LOCAL_MACHINE\NormeBex1\ControlSet002\services")
        ht_TakeOwnReg.Add(9, "/subkeyreg HKEY_LOCAL_MACHINE\NormeBex1\ControlSet002\services")
        ' The remaining roots, NormeBex, NormeBex2, NormeBex01 and NormeBex02, each get a /keyreg
        ' entry immediately followed by a /subkeyreg entry for the same path, on consecutive keys
        ' 10 to 17.
        ht_TakeOwnReg.Add(10, "/keyreg HKEY_LOCAL_MACHINE\NormeBex")
        ht_TakeOwnReg.Add(11, "/subkeyreg HKEY_LOCAL_MACHINE\NormeBex")
        ht_TakeOwnReg.Add(12, "/keyreg HKEY_LOCAL_MACHINE\NormeBex2")
        ht_TakeOwnReg.Add(13, "/subkeyreg HKEY_LOCAL_MACHINE\NormeBex2")
        ht_TakeOwnReg.Add(14, "/keyreg HKEY_LOCAL_MACHINE\NormeBex01")
        ht_TakeOwnReg.Add(15, "/subkeyreg HKEY_LOCAL_MACHINE\NormeBex01")
        ht_TakeOwnReg.Add(16, "/keyreg HKEY_LOCAL_MACHINE\NormeBex02")
        ht_TakeOwnReg.Add(17, "/subkeyreg HKEY_LOCAL_MACHINE\NormeBex02")
        ' Each value is a four-element String array: "0", display name, description, then a "Lag_"
        ' tag. The tags run from Lag_001 to Lag_148 in the order the entries are added.
        ht_RegServices.Add("AxInstSV", {"0", "ActiveX Installer", "Provides User Account Control validation for the installation of ActiveX controls from the Internet and enables management of ActiveX control installation based on Group Policy settings. This service is started on demand and if disabled the installation of ActiveX controls will behave according to default browser settings.", "Lag_001"})
        ' In every entry, element 0 is the text "0", not the number 0. Under Option Strict Off a
        ' comparison with an Integer converts it late, while a String comparison needs "0". The
        ' keys are service names, and ht_BlackViper further down is keyed the same way, though the
        ' two tables do not hold exactly the same set of names.
        ht_RegServices.Add("SensrSvc", {"0", "Adaptive Brightness", "Monitors ambient light sensors to detect changes in ambient light and adjust the display brightness.  If this service is stopped or disabled, the display brightness will not adapt to lighting conditions.", "Lag_002"})
        ht_RegServices.Add("AeLookupSvc", {"0", "Application Experience", "Processes application compatibility cache requests for applications as they are launched", "Lag_003"})
        ht_RegServices.Add("AppIDSvc", {"0", "Application Identity", "Determines and verifies the identity of an application. Disabling this service will prevent AppLocker from being enforced", "Lag_004"})
        ht_RegServices.Add("Appinfo", {"0", "Application Information", "Facilitates the running of interactive applications with additional administrative privileges.  If this service is stopped, users will be unable to launch applications with the additional administrative privileges they may require to perform desired user tasks", "Lag_005"})
        ht_RegServices.Add("ALG", {"0", "Application Layer Gateway Service", "Provides support for 3rd party protocol plug-ins for Internet Connection Sharing", "Lag_006"})
        ht_RegServices.Add("AppMgmt", {"0", "Application Management", "Processes installation, removal, and enumeration requests for software deployed through Group Policy. If the service is disabled, users will be unable to install, remove, or enumerate software deployed through Group Policy. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_007"})
        ht_RegServices.Add("BITS", {"0", "Background Intelligent Transfer Service", "Transfers files in the background using idle network bandwidth. If the service is disabled, then any applications that depend on BITS, such as Windows Update or MSN Explorer, will be unable to automatically download programs and other information", "Lag_008"})
        ht_RegServices.Add("BFE", {"0", "Base Filtering Engine", "The Base Filtering Engine (BFE) is a service that manages firewall and Internet Protocol security (IPsec) policies and implements user mode filtering. Stopping or disabling the BFE service will significantly reduce the security of the system. It will also result in unpredictable behavior in IPsec management and firewall applications", "Lag_009"})
        ht_RegServices.Add("BDESVC", {"0", "BitLocker Drive Encryption Service", "BDESVC hosts the BitLocker Drive Encryption service. BitLocker Drive Encryption provides secure startup for the operating system, as well as full volume encryption for OS, fixed or removable volumes. This service allows BitLocker to prompt users for various actions related to their volumes when mounted, and unlocks volumes automatically without user interaction. Additionally, it stores recovery information to Active Directory, if available, and, if necessary, ensures the most recent recovery certificates are used.  Stopping or disabling the service would prevent users from leveraging this functionality", "Lag_010"})
        ht_RegServices.Add("wbengine", {"0", "Block Level Backup Engine Service", "The WBENGINE service is used by Windows Backup to perform backup and recovery operations. If this service is stopped by a user, it may cause the currently running backup or recovery operation to fail. Disabling this service may disable backup and recovery operations using Windows Backup on this computer", "Lag_011"})
        ht_RegServices.Add("bthserv", {"0", "Bluetooth Support Service", "The Bluetooth service supports discovery and association of remote Bluetooth devices.  Stopping or disabling this service may cause already installed Bluetooth devices to fail to operate properly and prevent new devices from being discovered or associated", "Lag_012"})
        ht_RegServices.Add("PeerDistSvc", {"0", "BranchCache", "This service caches network content from peers on the local subnet", "Lag_013"})
        ht_RegServices.Add("CertPropSvc", {"0", "Certificate Propagation", "Copies user certificates and root certificates from smart cards into the current user's certificate store, detects when a smart card is inserted into a smart card reader, and, if needed, installs the smart card Plug and Play minidriver", "Lag_014"})
        ht_RegServices.Add("KeyIso", {"0", "CNG Key Isolation", "The CNG key isolation service is hosted in the LSA process. The service provides key process isolation to private keys and associated cryptographic operations as required by the Common Criteria. The service stores and uses long-lived keys in a secure process complying with Common Criteria requirements", "Lag_015"})
        ht_RegServices.Add("EventSystem", {"0", "COM+ Event System", "Supports System Event Notification Service (SENS), which provides automatic distribution of events to subscribing Component Object Model (COM) components. If the service is stopped, SENS will close and will not be able to provide logon and logoff notifications. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_016"})
        ht_RegServices.Add("COMSysApp", {"0", "COM+ System Application", "Manages the configuration and tracking of Component Object Model (COM)+-based components. If the service is stopped, most COM+-based components will not function properly. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_017"})
        ht_RegServices.Add("Browser", {"0", "Computer Browser", "Maintains an updated list of computers on the network and supplies this list to computers designated as browsers. If this service is stopped, this list will not be updated or maintained. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_018"})
        ' Some display names, like this one, end with a trailing space, which is kept as part of
        ' the string.
        ht_RegServices.Add("VaultSvc", {"0", "Credential Manager ", "Provides secure storage and retrieval of credentials to users, applications and security service packages", "Lag_019"})
        ht_RegServices.Add("CryptSvc", {"0", "Cryptographic Services", "Provides four management services: Catalog Database Service, which confirms the signatures of Windows files and allows new programs to be installed; Protected Root Service, which adds and removes Trusted Root Certification Authority certificates from this computer; Automatic Root Certificate Update Service, which retrieves root certificates from Windows Update and enable scenarios such as SSL; and Key Service, which helps enroll this computer for certificates. If this service is stopped, these management services will not function properly. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_020"})
        ht_RegServices.Add("DcomLaunch", {"0", "DCOM Server Process Launcher", "The DCOMLAUNCH service launches COM and DCOM servers in response to object activation requests. If this service is stopped or disabled, programs using COM or DCOM will not function properly. It is strongly recommended that you have the DCOMLAUNCH service running", "Lag_021"})
        ht_RegServices.Add("UxSms", {"0", "Desktop Window Manager Session Manager", "Provides Desktop Window Manager startup and maintenance services", "Lag_022"})
        ht_RegServices.Add("Dhcp", {"0", "DHCP Client", "Registers and updates IP addresses and DNS records for this computer. If this service is stopped, this computer will not receive dynamic IP addresses and DNS updates. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_023"})
        ht_RegServices.Add("DPS", {"0", "Diagnostic Policy Service", "The Diagnostic Policy Service enables problem detection, troubleshooting and resolution for Windows components.  If this service is stopped, diagnostics will no longer function", "Lag_024"})
        ht_RegServices.Add("WdiServiceHost", {"0", "Diagnostic Service Host", "The Diagnostic Service Host is used by the Diagnostic Policy Service to host diagnostics that need to run in a Local Service context.  If this service is stopped, any diagnostics that depend on it will no longer function", "Lag_025"})
        ht_RegServices.Add("WdiSystemHost", {"0", "Diagnostic System Host", "The Diagnostic System Host is used by the Diagnostic Policy Service to host diagnostics that need to run in a Local System context.  If this service is stopped, any diagnostics that depend on it will no longer function", "Lag_026"})
        ht_RegServices.Add("defragsvc", {"0", "Disk Defragmenter", "Provides Disk Defragmentation Capabilities", "Lag_027"})
        ht_RegServices.Add("TrkWks", {"0", "Distributed Link Tracking Client", "Maintains links between NTFS files within a computer or across computers in a network", "Lag_028"})
        ht_RegServices.Add("MSDTC", {"0", "Distributed Transaction Coordinator", "Coordinates transactions that span multiple resource managers, such as databases, message queues, and file systems. If this service is stopped, these transactions will fail. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_029"})
        ht_RegServices.Add("Dnscache", {"0", "DNS Client", "The DNS Client service (dnscache) caches Domain Name System (DNS) names and registers the full computer name for this computer. If the service is stopped, DNS names will continue to be resolved. However, the results of DNS name queries will not be cached and the computer's name will not be registered. If the service is disabled, any services that explicitly depend on it will fail to start", "Lag_030"})
        ht_RegServices.Add("EFS", {"0", "Encrypting File System (EFS)", "Provides the core file encryption technology used to store encrypted files on NTFS file system volumes. If this service is stopped or disabled, applications will be unable to access encrypted files", "Lag_031"})
        ht_RegServices.Add("EapHost", {"0", "Extensible Authentication Protocol", "The Extensible Authentication Protocol (EAP) service provides network authentication in such scenarios as 802.1x wired and wireless, VPN, and Network Access Protection (NAP).  EAP also provides application programming interfaces (APIs) that are used by network access clients, including wireless and VPN clients, during the authentication process.  If you disable this service, this computer is prevented from accessing networks that require EAP authentication", "Lag_032"})
        ht_RegServices.Add("Fax", {"0", "Fax", "Enables you to send and receive faxes, utilizing fax resources available on this computer or on the network", "Lag_033"})
        ' This description contains a non-ASCII dash, as do a few names in ht_UserLocale. The
        ' source file must stay in an encoding that keeps such characters, or the stored text
        ' changes.
        ht_RegServices.Add("fdPHost", {"0", "Function Discovery Provider Host", "The FDPHOST service hosts the Function Discovery (FD) network discovery providers. These FD providers supply network discovery services for the Simple Services Discovery Protocol (SSDP) and Web Services – Discovery (WS-D) protocol. Stopping or disabling the FDPHOST service will disable network discovery for these protocols when using FD. When this service is unavailable, network services using FD and relying on these discovery protocols will be unable to find network devices or resources", "Lag_034"})
        ht_RegServices.Add("FDResPub", {"0", "Function Discovery Resource Publication", "Publishes this computer and resources attached to this computer so they can be discovered over the network.  If this service is stopped, network resources will no longer be published and they will not be discovered by other computers on the network", "Lag_035"})
        ht_RegServices.Add("gpsvc", {"0", "Group Policy Client", "The service is responsible for applying settings configured by administrators for the computer and users through the Group Policy component. If the service is stopped or disabled, the settings will not be applied and applications and components will not be manageable through Group Policy. Any components or applications that depend on the Group Policy component might not be functional if the service is stopped or disabled", "Lag_036"})
        ht_RegServices.Add("hkmsvc", {"0", "Health Key and Certificate Management", "Provides X.509 certificate and key management services for the Network Access Protection Agent (NAPAgent). Enforcement technologies that use X.509 certificates may not function properly without this service", "Lag_037"})
        ht_RegServices.Add("HomeGroupListener", {"0", "HomeGroup Listener", "Makes local computer changes associated with configuration and maintenance of the homegroup-joined computer. If this service is stopped or disabled, your computer will not work properly in a homegroup and your homegroup might not work properly. It is recommended that you keep this service running", "Lag_038"})
        ht_RegServices.Add("HomeGroupProvider", {"0", "HomeGroup Provider", "Performs networking tasks associated with configuration and maintenance of homegroups. If this service is stopped or disabled, your computer will be unable to detect other homegroups and your homegroup might not work properly. It is recommended that you keep this service running", "Lag_039"})
        ht_RegServices.Add("hidserv", {"0", "Human Interface Device Access", "Enables generic input access to Human Interface Devices (HID), which activates and maintains the use of predefined hot buttons on keyboards, remote controls, and other multimedia devices. If this service is stopped, hot buttons controlled by this service will no longer function. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_040"})
        ht_RegServices.Add("IKEEXT", {"0", "IKE and AuthIP IPsec Keying Modules", "The IKEEXT service hosts the Internet Key Exchange (IKE) and Authenticated Internet Protocol (AuthIP) keying modules. These keying modules are used for authentication and key exchange in Internet Protocol security (IPsec). Stopping or disabling the IKEEXT service will disable IKE and AuthIP key exchange with peer computers. IPsec is typically configured to use IKE or AuthIP; therefore, stopping or disabling the IKEEXT service might result in an IPsec failure and might compromise the security of the system. It is strongly recommended that you have the IKEEXT service running", "Lag_041"})
        ht_RegServices.Add("UI0Detect", {"0", "Interactive Services Detection", "Enables user notification of user input for interactive services, which enables access to dialogs created by interactive services when they appear. If this service is stopped, notifications of new interactive service dialogs will no longer function and there might not be access to interactive service dialogs. If this service is disabled, both notifications of and access to new interactive service dialogs will no longer function", "Lag_042"})
        ht_RegServices.Add("SharedAccess", {"0", "Internet Connection Sharing (ICS)", "Provides network address translation, addressing, name resolution and/or intrusion prevention services for a home or small office network", "Lag_043"})
        ht_RegServices.Add("iphlpsvc", {"0", "IP Helper", "Provides tunnel connectivity using IPv6 transition technologies (6to4, ISATAP, Port Proxy, and Teredo), and IP-HTTPS. If this service is stopped, the computer will not have the enhanced connectivity benefits that these technologies offer", "Lag_044"})
        ' A doubled quotation mark inside a Visual Basic string literal stands for one quotation
        ' mark. The stored description therefore contains netsh ipsec enclosed in one pair of
        ' ordinary quotation marks.
        ht_RegServices.Add("PolicyAgent", {"0", "IPsec Policy Agent", "Internet Protocol security (IPsec) supports network-level peer authentication, data origin authentication, data integrity, data confidentiality (encryption), and replay protection.  This service enforces IPsec policies created through the IP Security Policies snap-in or the command-line tool ""netsh ipsec"".  If you stop this service, you may experience network connectivity issues if your policy requires that connections use IPsec.  Also,remote management of Windows Firewall is not available when this service is stopped", "Lag_045"})
        ht_RegServices.Add("KtmRm", {"0", "KtmRm for Distributed Transaction Coordinator", "Coordinates transactions between the Distributed Transaction Coordinator (MSDTC) and the Kernel Transaction Manager (KTM). If it is not needed, it is recommended that this service remain stopped. If it is needed, both MSDTC and KTM will start this service automatically. If this service is disabled, any MSDTC transaction interacting with a Kernel Resource Manager will fail and any services that explicitly depend on it will fail to start", "Lag_046"})
        ht_RegServices.Add("lltdsvc", {"0", "Link-Layer Topology Discovery Mapper", "Creates a Network Map, consisting of PC and device topology (connectivity) information, and metadata describing each PC and device.  If this service is disabled, the Network Map will not function properly", "Lag_047"})
        ht_RegServices.Add("Mcx2Svc", {"0", "Media Center Extender Service", "Allows Media Center Extenders to locate and connect to the computer", "Lag_048"})
        ' Keys such as this one contain dots and a version number, so they must be matched in
        ' full. The v2.0 pair also appears under identical keys in ht_BlackViper, while the v4.0
        ' pair further down has no counterpart there.
        ht_RegServices.Add("clr_optimization_v2.0.50727_64", {"0", "Microsoft .NET Framework NGEN v2.0.50727_X64", "Microsoft .NET Framework NGEN", "Lag_049"})
        ht_RegServices.Add("clr_optimization_v2.0.50727_32", {"0", "Microsoft .NET Framework NGEN v2.0.50727_X86 ", "Microsoft .NET Framework NGEN", "Lag_050"})
        ' These two keys and the PerfHost key carry a " (64-Bit Windows Only)" suffix, so they are
        ' not bare service names. A lookup by service name alone will not find them.
        ht_RegServices.Add("clr_optimization_v4.0.21006_64 (64-Bit Windows Only)", {"0", "Microsoft .NET Framework NGEN v4.0.21006_X64 ", "Microsoft .NET Framework NGEN", "Lag_051"})
        ht_RegServices.Add("clr_optimization_v4.0.21006_32 (64-Bit Windows Only)", {"0", "Microsoft .NET Framework NGEN v4.0.21006_X86 ", "Microsoft .NET Framework NGEN", "Lag_052"})
        ht_RegServices.Add("MSiSCSI", {"0", "Microsoft iSCSI Initiator Service", "Manages Internet SCSI (iSCSI) sessions from this computer to remote iSCSI target devices. If this service is stopped, this computer will not be able to login or access iSCSI targets. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_053"})
        ht_RegServices.Add("swprv", {"0", "Microsoft Software Shadow Copy Provider ", "Manages software-based volume shadow copies taken by the Volume Shadow Copy service. If this service is stopped, software-based volume shadow copies cannot be managed. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_054"})
        ht_RegServices.Add("MMCSS", {"0", "Multimedia Class Scheduler ", "Enables relative prioritization of work based on system-wide task priorities. This is intended mainly for multimedia applications.  If this service is stopped, individual tasks resort to their default priority", "Lag_055"})
        ht_RegServices.Add("NetTcpPortSharing", {"0", "Net.Tcp Port Sharing Service", "Provides ability to share TCP ports over the net.tcp protocol", "Lag_056"})
        ht_RegServices.Add("Netlogon", {"0", "Netlogon", "Maintains a secure channel between this computer and the domain controller for authenticating users and services. If this service is stopped, the computer may not authenticate users and services and the domain controller cannot register DNS records. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_057"})
        ht_RegServices.Add("napagent", {"0", "napagen", "The Network Access Protection (NAP) agent service collects and manages health information for client computers on a network. Information collected by NAP agent is used to make sure that the client computer has the required software and settings. If a client computer is not compliant with health policy, it can be provided with restricted network access until its configuration is updated. Depending on the configuration of health policy, client computers might be automatically updated so that users quickly regain full network access without having to manually update their computer", "Lag_058"})
        ht_RegServices.Add("Netman", {"0", "Network Connections", "Manages objects in the Network and Dial-Up Connections folder, in which you can view both local area network and remote connections", "Lag_059"})
        ht_RegServices.Add("netprofm", {"0", "Network List Service", "Identifies the networks to which the computer has connected, collects and stores properties for these networks, and notifies applications when these properties change", "Lag_060"})
        ht_RegServices.Add("NlaSvc", {"0", "Network Location Awareness", "Collects and stores configuration information for the network and notifies programs when this information is modified. If this service is stopped, configuration information might be unavailable. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_061"})
        ht_RegServices.Add("nsi", {"0", "Network Store Interface Service", "This service delivers network notifications (e.g. interface addition/deleting etc) to user mode clients. Stopping this service will cause loss of network connectivity. If this service is disabled, any other services that explicitly depend on this service will fail to start", "Lag_062"})
        ht_RegServices.Add("CscService", {"0", "Offline Files", "The Offline Files service performs maintenance activities on the Offline Files cache, responds to user logon and logoff events, implements the internals of the public API, and dispatches interesting events to those interested in Offline Files activities and changes in cache state", "Lag_063"})
        ht_RegServices.Add("WPCSvc", {"0", "Parental Controls", "This service is a stub for Windows Parental Control functionality that existed in Vista. It is provided for backward compatibility only", "Lag_064"})
        ht_RegServices.Add("PNRPsvc", {"0", "Peer Name Resolution Protocol", "Enables serverless peer name resolution over the Internet using the Peer Name Resolution Protocol (PNRP). If disabled, some peer-to-peer and collaborative applications, such as Remote Assistance, may not function", "Lag_065"})
        ht_RegServices.Add("p2psvc", {"0", "Peer Networking Grouping", "Enables multi-party communication using Peer-to-Peer Grouping.  If disabled, some applications, such as HomeGroup, may not function", "Lag_066"})
        ht_RegServices.Add("p2pimsvc", {"0", "Peer Networking Identity Manager", "Provides identity services for the Peer Name Resolution Protocol (PNRP) and Peer-to-Peer Grouping services.  If disabled, the Peer Name Resolution Protocol (PNRP) and Peer-to-Peer Grouping services may not function, and some applications, such as HomeGroup and Remote Assistance, may not function correctly", "Lag_067"})
        ht_RegServices.Add("PerfHost (64-Bit Windows Only)", {"0", "Performance Counter DLL Host", "Enables remote users and 64-bit processes to query performance counters provided by 32-bit DLLs. If this service is stopped, only local users and 32-bit processes will be able to query performance counters provided by 32-bit DLLs", "Lag_068"})
        ht_RegServices.Add("pla", {"0", "Performance Logs & Alerts", "Performance Logs and Alerts Collects performance data from local or remote computers based on preconfigured schedule parameters, then writes the data to a log or triggers an alert. If this service is stopped, performance information will not be collected. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_069"})
        ht_RegServices.Add("PlugPlay", {"0", "Plug and Play", "Enables a computer to recognize and adapt to hardware changes with little or no user input. Stopping or disabling this service will result in system instability", "Lag_070"})
        ht_RegServices.Add("IPBusEnum", {"0", "PnP-X IP Bus Enumerator", "The PnP-X bus enumerator service manages the virtual network bus. It discovers network connected devices using the SSDP/WS discovery protocols and gives them presence in PnP. If this service is stopped or disabled, presence of NCD devices will not be maintained in PnP. All pnpx based scenarios will stop functioning", "Lag_071"})
        ht_RegServices.Add("PNRPAutoReg", {"0", "PNRP Machine Name Publication Service", "This service publishes a machine name using the Peer Name Resolution Protocol.  Configuration is managed via the netsh context 'p2p pnrp peer'", "Lag_072"})
        ht_RegServices.Add("WPDBusEnum", {"0", "Portable Device Enumerator Service", "Enforces group policy for removable mass-storage devices. Enables applications such as Windows Media Player and Image Import Wizard to transfer and synchronize content using removable mass-storage devices", "Lag_073"})
        ht_RegServices.Add("Power", {"0", "Power", "Manages power policy and power policy notification delivery", "Lag_074"})
        ht_RegServices.Add("Spooler", {"0", "Print Spooler", "Loads files to memory for later printing", "Lag_075"})
        ht_RegServices.Add("wercplsupport", {"0", "Problem Reports and Solutions Control Panel Support", "This service provides support for viewing, sending and deletion of system-level problem reports for the Problem Reports and Solutions control panel", "Lag_076"})
        ht_RegServices.Add("PcaSvc", {"0", "Program Compatibility Assistant Service", "This service provides support for the Program Compatibility Assistant (PCA).  PCA monitors programs installed and run by the user and detects known compatibility problems. If this service is stopped, PCA will not function properly", "Lag_077"})
        ht_RegServices.Add("ProtectedStorage", {"0", "Protected Storage", "Provides protected storage for sensitive data, such as passwords, to prevent access by unauthorized services, processes, or users", "Lag_078"})
        ht_RegServices.Add("QWAVE", {"0", "Quality Windows Audio Video Experience", "Quality Windows Audio Video Experience (qWave) is a networking platform for Audio Video (AV) streaming applications on IP home networks. qWave enhances AV streaming performance and reliability by ensuring network quality-of-service (QoS) for AV applications. It provides mechanisms for admission control, run time monitoring and enforcement, application feedback, and traffic prioritization", "Lag_079"})
        ht_RegServices.Add("RasAuto", {"0", "Remote Access Auto Connection Manager", "Creates a connection to a remote network whenever a program references a remote DNS or NetBIOS name or address", "Lag_080"})
        ht_RegServices.Add("RasMan", {"0", "Remote Access Connection Manager", "Manages dial-up and virtual private network (VPN) connections from this computer to the Internet or other remote networks. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_081"})
        ht_RegServices.Add("SessionEnv", {"0", "Remote Desktop Configuration", "Remote Desktop Configuration service (RDCS) is responsible for all Remote Desktop Services and Remote Desktop related configuration and session maintenance activities that require SYSTEM context. These include per-session temporary folders, RD themes, and RD certificates", "Lag_082"})
        ht_RegServices.Add("TermService", {"0", "Remote Desktop Services", "Allows users to connect interactively to a remote computer. Remote Desktop and Remote Desktop Session Host Server depend on this service.  To prevent remote use of this computer, clear the checkboxes on the Remote tab of the System properties control panel item", "Lag_083"})
        ht_RegServices.Add("UmRdpService", {"0", "Remote Desktop Services UserMode Port Redirector", "Allows the redirection of Printers/Drives/Ports for RDP connections", "Lag_084"})
        ht_RegServices.Add("RpcSs", {"0", "Remote Procedure Call (RPC)", "The RPCSS service is the Service Control Manager for COM and DCOM servers. It performs object activations requests, object exporter resolutions and distributed garbage collection for COM and DCOM servers. If this service is stopped or disabled, programs using COM or DCOM will not function properly. It is strongly recommended that you have the RPCSS service running", "Lag_085"})
        ht_RegServices.Add("RpcLocator", {"0", "Remote Procedure Call (RPC) Locator", "In Windows 2003 and earlier versions of Windows, the Remote Procedure Call (RPC) Locator service manages the RPC name service database. In Windows Vista and later versions of Windows, this service does not provide any functionality and is present for application compatibility", "Lag_086"})
        ht_RegServices.Add("RemoteRegistry", {"0", "Remote Registry", "Enables remote users to modify registry settings on this computer. If this service is stopped, the registry can be modified only by users on this computer. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_087"})
        ht_RegServices.Add("RemoteAccess", {"0", "Routing and Remote Access", "Offers routing services to businesses in local area and wide area network environments", "Lag_088"})
        ht_RegServices.Add("RpcEptMapper", {"0", "RPC Endpoint Mapper", "Resolves RPC interfaces identifiers to transport endpoints. If this service is stopped or disabled, programs using Remote Procedure Call (RPC) services will not function properly", "Lag_089"})
        ht_RegServices.Add("seclogon", {"0", "Secondary Logon", "Enables starting processes under alternate credentials. If this service is stopped, this type of logon access will be unavailable. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_090"})
        ht_RegServices.Add("SstpSvc", {"0", "Secure Socket Tunneling Protocol Service", "Provides support for the Secure Socket Tunneling Protocol (SSTP) to connect to remote computers using VPN. If this service is disabled, users will not be able to use SSTP to access remote servers", "Lag_091"})
        ht_RegServices.Add("SamSs", {"0", "Security Accounts Manager", "The startup of this service signals other services that the Security Accounts Manager (SAM) is ready to accept requests.  Disabling this service will prevent other services in the system from being notified when the SAM is ready, which may in turn cause those services to fail to start correctly. This service should not be disabled", "Lag_092"})
        ht_RegServices.Add("wscsvc", {"0", "Security Center", "The WSCSVC (Windows Security Center) service monitors and reports security health settings on the computer.  The health settings include firewall (on/off), antivirus (on/off/out of date), antispyware (on/off/out of date), Windows Update (automatically/manually download and install updates), User Account Control (on/off), and Internet settings (recommended/not recommended). The service provides COM APIs for independent software vendors to register and record the state of their products to the Security Center service.  The Action Center (AC) UI uses the service to provide systray alerts and a graphical view of the security health states in the AC control panel.  Network Access Protection (NAP) uses the service to report the security health states of clients to the NAP Network Policy Server to make network quarantine decisions.  The service also has a public API that allows external consumers to programmatically retrieve the aggregated security health state of the system", "Lag_093"})
        ht_RegServices.Add("LanmanServer", {"0", "Server", "Supports file, print, and named-pipe sharing over the network for this computer. If this service is stopped, these functions will be unavailable. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_094"})
        ht_RegServices.Add("ShellHWDetection", {"0", "Shell Hardware Detection", "Provides notifications for AutoPlay hardware events", "Lag_095"})
        ht_RegServices.Add("SCardSvr", {"0", "Smart Card", "Manages access to smart cards read by this computer. If this service is stopped, this computer will be unable to read smart cards. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_096"})
        ht_RegServices.Add("SCPolicySvc", {"0", "Smart Card Removal Policy", "Allows the system to be configured to lock the user desktop upon smart card removal", "Lag_097"})
        ht_RegServices.Add("SNMPTRAP", {"0", "SNMP Trap", "Receives trap messages generated by local or remote Simple Network Management Protocol (SNMP) agents and forwards the messages to SNMP management programs running on this computer. If this service is stopped, SNMP-based programs on this computer will not receive SNMP trap messages. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_098"})
        ht_RegServices.Add("sppsvc", {"0", "Software Protection", "Enables the download, installation and enforcement of digital licenses for Windows and Windows applications. If the service is disabled, the operating system and licensed applications may run in a notification mode. It is strongly recommended that you not disable the Software Protection service", "Lag_099"})
        ht_RegServices.Add("sppuinotify", {"0", "SPP Notification Service", "Provides Software Licensing activation and notification", "Lag_100"})
        ht_RegServices.Add("SSDPSRV", {"0", "SSDP Discovery", "Discovers networked devices and services that use the SSDP discovery protocol, such as UPnP devices. Also announces SSDP devices and services running on the local computer. If this service is stopped, SSDP-based devices will not be discovered. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_101"})
        ht_RegServices.Add("SysMain", {"0", "Superfetch", "Maintains and improves system performance over time", "Lag_102"})
        ht_RegServices.Add("SENS", {"0", "System Event Notification Service", "Monitors system events and notifies subscribers to COM+ Event System of these events", "Lag_103"})
        ht_RegServices.Add("TabletInputService", {"0", "Tablet PC Input Service", "Enables Tablet PC pen and ink functionality", "Lag_104"})
        ht_RegServices.Add("Schedule", {"0", "Task Scheduler", "Enables a user to configure and schedule automated tasks on this computer. The service also hosts multiple Windows system-critical tasks. If this service is stopped or disabled, these tasks will not be run at their scheduled times. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_105"})
        ht_RegServices.Add("lmhosts", {"0", "TCP/IP NetBIOS Helper", "Provides support for the NetBIOS over TCP/IP (NetBT) service and NetBIOS name resolution for clients on the network, therefore enabling users to share files, print, and log on to the network. If this service is stopped, these functions might be unavailable. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_106"})
        ht_RegServices.Add("TapiSrv", {"0", "Telephony", "Provides Telephony API (TAPI) support for programs that control telephony devices on the local computer and, through the LAN, on servers that are also running the service", "Lag_107"})
        ht_RegServices.Add("Themes", {"0", "Themes", "Provides user experience theme management", "Lag_108"})
        ht_RegServices.Add("THREADORDER", {"0", "Thread Ordering Server", "Provides ordered execution for a group of threads within a specific period of time", "Lag_109"})
        ht_RegServices.Add("TBS", {"0", "TPM Base Services", "Enables access to the Trusted Platform Module (TPM), which provides hardware-based cryptographic services to system components and applications.  If this service is stopped or disabled, applications will be unable to use keys protected by the TPM", "Lag_110"})
        ht_RegServices.Add("upnphost", {"0", "UPnP Device Host", "Allows UPnP devices to be hosted on this computer. If this service is stopped, any hosted UPnP devices will stop functioning and no additional hosted devices can be added. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_111"})
        ht_RegServices.Add("ProfSvc", {"0", "User Profile Service", "This service is responsible for loading and unloading user profiles. If this service is stopped or disabled, users will no longer be able to successfully logon or logoff, applications may have problems getting to users' data, and components registered to receive profile event notifications will not receive them", "Lag_112"})
        ht_RegServices.Add("vds", {"0", "Virtual Disk", "Provides management services for disks, volumes, file systems, and storage arrays", "Lag_113"})
        ht_RegServices.Add("VSS", {"0", "Volume Shadow Copy", "Manages and implements Volume Shadow Copies used for backup and other purposes. If this service is stopped, shadow copies will be unavailable for backup and the backup may fail. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_114"})
        ht_RegServices.Add("WebClient", {"0", "WebClient", "Enables Windows-based programs to create, access, and modify Internet-based files. If this service is stopped, these functions will not be available. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_115"})
        ht_RegServices.Add("AudioSrv", {"0", "Windows Audio", "Manages audio for Windows-based programs.  If this service is stopped, audio devices and effects will not function properly.  If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_116"})
        ht_RegServices.Add("AudioEndpointBuilder", {"0", "Windows Audio Endpoint Builder", "Manages audio devices for the Windows Audio service.  If this service is stopped, audio devices and effects will not function properly.  If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_117"})
        ht_RegServices.Add("SDRSVC", {"0", "Windows Backup", "Provides Windows Backup and Restore capabilities", "Lag_118"})
        ht_RegServices.Add("WbioSrvc", {"0", "Windows Biometric Service", "The Windows biometric service gives client applications the ability to capture, compare, manipulate, and store biometric data without gaining direct access to any biometric hardware or samples. The service is hosted in a privileged SVCHOST process", "Lag_119"})
        ht_RegServices.Add("idsvc", {"0", "Windows CardSpace", "Securely enables the creation, management, and disclosure of digital identities", "Lag_120"})
        ht_RegServices.Add("WcsPlugInService", {"0", "Windows Color System", "The WcsPlugInService service hosts third-party Windows Color System color device model and gamut map model plug-in modules. These plug-in modules are vendor-specific extensions to the Windows Color System baseline color device and gamut map models. Stopping or disabling the WcsPlugInService service will disable this extensibility feature, and the Windows Color System will use its baseline model processing rather than the vendor's desired processing. This might result in inaccurate color rendering", "Lag_121"})
        ht_RegServices.Add("wcncsvc", {"0", "Windows Connect Now - Config Registrar", "WCNCSVC hosts the Windows Connect Now Configuration which is Microsoft's Implementation of Wi-Fi Protected Setup (WPS) protocol. This is used to configure Wireless LAN settings for an Access Point (AP) or a Wi-Fi Device. The service is started programmatically as needed", "Lag_122"})
        ht_RegServices.Add("WinDefend", {"0", "Windows Defender", "Protection against spyware and potentially unwanted software", "Lag_123"})
        ht_RegServices.Add("wudfsvc", {"0", "Windows Driver Foundation - User-mode Driver Framework", "Manages user-mode driver host processes", "Lag_124"})
        ht_RegServices.Add("WerSvc", {"0", "Windows Error Reporting Service", "Allows errors to be reported when programs stop working or responding and allows existing solutions to be delivered. Also allows logs to be generated for diagnostic and repair services. If this service is stopped, error reporting might not work correctly and results of diagnostic services and repairs might not be displayed", "Lag_125"})
        ht_RegServices.Add("Wecsvc", {"0", "Windows Event Collector ", "This service manages persistent subscriptions to events from remote sources that support WS-Management protocol. This includes Windows Vista event logs, hardware and IPMI-enabled event sources. The service stores forwarded events in a local Event Log. If this service is stopped or disabled event subscriptions cannot be created and forwarded events cannot be accepted", "Lag_126"})
        ht_RegServices.Add("eventlog", {"0", "Windows Event Log ", "This service manages events and event logs. It supports logging events, querying events, subscribing to events, archiving event logs, and managing event metadata. It can display events in both XML and plain text format. Stopping this service may compromise security and reliability of the system", "Lag_127"})
        ht_RegServices.Add("MpsSvc", {"0", "Windows Firewall", "Windows Firewall helps protect your computer by preventing unauthorized users from gaining access to your computer through the Internet or a network", "Lag_128"})
        ht_RegServices.Add("FontCache", {"0", "Windows Font Cache Service", "Optimizes performance of applications by caching commonly used font data. Applications will start this service if it is not already running. It can be disabled, though doing so will degrade application performance", "Lag_129"})
        ht_RegServices.Add("stisvc", {"0", "Windows Image Acquisition (WIA)", "Provides image acquisition services for scanners and cameras", "Lag_130"})
        ht_RegServices.Add("msiserver", {"0", "Windows Installer", "Adds, modifies, and removes applications provided as a Windows Installer (*.msi) package. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_131"})
        ht_RegServices.Add("Winmgmt", {"0", "Windows Management Instrumentation", "Provides a common interface and object model to access management information about operating system, devices, applications and services. If this service is stopped, most Windows-based software will not function properly. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_132"})
        ht_RegServices.Add("ehRecvr", {"0", "Windows Media Center Receiver Service", "Windows Media Center Service for TV and FM broadcast reception", "Lag_133"})
        ht_RegServices.Add("ehSched", {"0", "Windows Media Center Scheduler Service ", "Starts and stops recording of TV programs within Windows Media Center", "Lag_134"})
        ht_RegServices.Add("WMPNetworkSvc", {"0", "Windows Media Player Network Sharing Service", "Shares Windows Media Player libraries to other networked players and media devices using Universal Plug and Play", "Lag_135"})
        ht_RegServices.Add("TrustedInstaller", {"0", "Windows Modules Installer", "Enables installation, modification, and removal of Windows updates and optional components. If this service is disabled, install or uninstall of Windows updates might fail for this computer", "Lag_136"})
        ht_RegServices.Add("FontCache3.0.0.0", {"0", "Windows Presentation Foundation Font Cache 3.0.0.0 ", "Optimizes performance of Windows Presentation Foundation (WPF) applications by caching commonly used font data. WPF applications will start this service if it is not already running. It can be disabled, though doing so will degrade the performance of WPF applications", "Lag_137"})
        ' WPFFontCache_v0400 has no entry in ht_BlackViper, and neither do the PerfHost key or the
        ' two v4.0 NGEN keys. A lookup from this table into that one can therefore come back
        ' empty.
        ht_RegServices.Add("WPFFontCache_v0400", {"0", "Windows Presentation Foundation Font Cache 4.0.0.0 ", "Optimizes performance of Windows Presentation Foundation (WPF) applications by caching commonly used font data. WPF applications will start this service if it is not already running. It can be disabled, though doing so will degrade the performance of WPF applications", "Lag_138"})
        ht_RegServices.Add("WinRM", {"0", "Windows Remote Management (WS-Management)", "Windows Remote Management (WinRM) service implements the WS-Management protocol for remote management. WS-Management is a standard web services protocol used for remote software and hardware management. The WinRM service listens on the network for WS-Management requests and processes them. The WinRM Service needs to be configured with a listener using winrm.cmd command line tool or through Group Policy in order for it to listen over the network. The WinRM service provides access to WMI data and enables event collection. Event collection and subscription to events require that the service is running. WinRM messages use HTTP and HTTPS as transports. The WinRM service does not depend on IIS but is preconfigured to share a port with IIS on the same machine.  The WinRM service reserves the /wsman URL prefix. To prevent conflicts with IIS, administrators should ensure that any websites hosted on IIS do not use the /wsman URL prefix", "Lag_139"})
        ht_RegServices.Add("WSearch", {"0", "Windows Search", "Provides content indexing, property caching, and search results for files, e-mail, and other content", "Lag_140"})
        ht_RegServices.Add("W32Time", {"0", "Windows Time ", "Maintains date and time synchronization on all clients and servers in the network. If this service is stopped, date and time synchronization will be unavailable. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_141"})
        ht_RegServices.Add("wuauserv", {"0", "Windows Update", "Enables the detection, download, and installation of updates for Windows and other programs. If this service is disabled, users of this computer will not be able to use Windows Update or its automatic updating feature, and programs will not be able to use the Windows Update Agent (WUA) API", "Lag_142"})
        ht_RegServices.Add("WinHttpAutoProxySvc", {"0", "WinHTTP Web Proxy Auto-Discovery Service", "WinHTTP implements the client HTTP stack and provides developers with a Win32 API and COM Automation component for sending HTTP requests and receiving responses. In addition, WinHTTP provides support for auto-discovering a proxy configuration via its implementation of the Web Proxy Auto-Discovery (WPAD) protocol", "Lag_143"})
        ht_RegServices.Add("dot3svc", {"0", "Wired AutoConfig", "The Wired AutoConfig (DOT3SVC) service is responsible for performing IEEE 802.1X authentication on Ethernet interfaces. If your current wired network deployment enforces 802.1X authentication, the DOT3SVC service should be configured to run for establishing Layer 2 connectivity and/or providing access to network resources. Wired networks that do not enforce 802.1X authentication are unaffected by the DOT3SVC service", "Lag_144"})
        ht_RegServices.Add("Wlansvc", {"0", "WLAN AutoConfig", "The WLANSVC service provides the logic required to configure, discover, connect to, and disconnect from a wireless local area network (WLAN) as defined by IEEE 802.11 standards. It also contains the logic to turn your computer into a software access point so that other devices or computers can connect to your computer wirelessly using a WLAN adapter that can support this. Stopping or disabling the WLANSVC service will make all WLAN adapters on your computer inaccessible from the Windows networking UI. It is strongly recommended that you have the WLANSVC service running if your computer has a WLAN adapter", "Lag_145"})
        ht_RegServices.Add("wmiApSrv", {"0", "WMI Performance Adapter", "Provides performance library information from Windows Management Instrumentation (WMI) providers to clients on the network. This service only runs when Performance Data Helper is activated", "Lag_146"})
        ht_RegServices.Add("LanmanWorkstation", {"0", "Workstation", "Creates and maintains client network connections to remote servers using the SMB protocol. If this service is stopped, these connections will be unavailable. If this service is disabled, any services that explicitly depend on it will fail to start", "Lag_147"})
        ht_RegServices.Add("WwanSvc", {"0", "WWAN AutoConfig", "This service manages mobile broadband (GSM & CDMA) data card/embedded module adapters and connections by auto-configuring the networks. It is strongly recommended that this service be kept running for best user experience of mobile broadband devices", "Lag_148"})


        ' Maps a feature name to a label. Some keys, such as "More Games" and "Internet Games",
        ' contain spaces, so they must be matched exactly as written.
        ht_Features.Add("OEMHelpCustomization", "OEM Help Customization")
        ht_Features.Add("CorporationHelpCustomization", "Corporation Help Customization")
        ht_Features.Add("SimpleTCP", "Simple TCPIP services (i.e. echo, daytime etc)")
        ht_Features.Add("SNMP", "Simple Network Management Protocol (SNMP)")
        ht_Features.Add("WMISnmpProvider", "WMI SNMP Provider")
        ' Visual Basic has no escape sequences inside string literals. "/n" in this label is two
        ' ordinary characters, and the text stays exactly "Telnet/nServer" on one line.
        ht_Features.Add("TelnetServer", "Telnet/nServer")
        ht_Features.Add("TelnetClient", "Telnet Client")
        ht_Features.Add("WindowsGadgetPlatform", "Windows Sidebar & Gadget")
        ht_Features.Add("InboxGames", "Games")
        ht_Features.Add("More Games", "More Games")
        ht_Features.Add("Solitaire", "Solitaire")
        ht_Features.Add("SpiderSolitaire", "SpiderSolitaire")
        ht_Features.Add("Hearts", "Hearts")
        ht_Features.Add("FreeCell", "Free Cell")
        ht_Features.Add("Minesweeper", "Minesweeper")
        ht_Features.Add("PurblePlace", "Purble Place")
        ht_Features.Add("Chess", "Chess Titans")
        ht_Features.Add("Shanghai", "Shanghai")
        ht_Features.Add("Internet Games", "Internet Games")
        ht_Features.Add("Internet Checkers", "Internet Checkers")
        ht_Features.Add("Internet Backgammon", "Internet Backgammon")
        ht_Features.Add("Internet Spades", "Internet Spades")
        ' From here to IIS-ODBCLogging every key starts with "IIS-" except the four "WAS-" keys in
        ' the middle. A prefix test on "IIS-" alone misses those four.
        ht_Features.Add("IIS-WebServerRole", "Internet Information Services")
        ht_Features.Add("IIS-WebServer", "World Wide Web Services")
        ht_Features.Add("IIS-CommonHttpFeatures", "Common Http Features")
        ht_Features.Add("IIS-HttpErrors", "Http Errors")
        ht_Features.Add("IIS-HttpRedirect", "Http Redirection")
        ht_Features.Add("IIS-ApplicationDevelopment", "Application Development Features")
        ht_Features.Add("IIS-NetFxExtensibility", ".NET Extensibility")
        ht_Features.Add("IIS-HealthAndDiagnostics", "Health And Diagnostics")
        ht_Features.Add("IIS-HttpLogging", "Http Logging")
        ht_Features.Add("IIS-LoggingLibraries", "Logging Tools")
        ht_Features.Add("IIS-RequestMonitor", "Request Monitor")
        ht_Features.Add("IIS-HttpTracing", "Tracing")
        ht_Features.Add("IIS-Security", "Security")
        ht_Features.Add("IIS-URLAuthorization", "URL Authorization")
        ht_Features.Add("IIS-RequestFiltering", "Request Filtering")
        ht_Features.Add("IIS-IPSecurity", "IP Security")
        ht_Features.Add("IIS-Performance", "Performance Features")
        ht_Features.Add("IIS-HttpCompressionDynamic", "Dynamic Content Compression")
        ht_Features.Add("IIS-WebServerManagementTools", "Web Management Tools")
        ht_Features.Add("IIS-ManagementScriptingTools", "IIS 6 Management Scripting Tools")
        ht_Features.Add("IIS-IIS6ManagementCompatibility", "IIS 6 Management Compatibility")
        ht_Features.Add("IIS-Metabase", "IIS Metabase and IIS 6 configuration compatibility")
        ht_Features.Add("WAS-WindowsActivationService", "Windows Process Activation Service")
        ht_Features.Add("WAS-ProcessModel", "Process Model")
        ht_Features.Add("WAS-NetFxEnvironment", ".NET Environment")
        ht_Features.Add("WAS-ConfigurationAPI", "Configuration APIs")
        ht_Features.Add("IIS-HostableWebCore", "Internet Information Services Hostable Web Core")
        ht_Features.Add("IIS-StaticContent", "Static Content")
        ht_Features.Add("IIS-DefaultDocument", "Default Document")
        ht_Features.Add("IIS-DirectoryBrowsing", "Directory Browsing")
        ht_Features.Add("IIS-WebDAV", "WebDAV Publishing")
        ht_Features.Add("IIS-ASPNET", "ASP.NET")
        ht_Features.Add("IIS-ASP", "ASP")
        ht_Features.Add("IIS-CGI", "CGI")
        ht_Features.Add("IIS-ISAPIExtensions", "ISAPI Extensions")
        ht_Features.Add("IIS-ISAPIFilter", "ISAPI Filters")
        ht_Features.Add("IIS-ServerSideIncludes", "Server-Side Includes")
        ht_Features.Add("IIS-CustomLogging", "Custom Logging")
        ht_Features.Add("IIS-BasicAuthentication", "Basic Authentication")
        ht_Features.Add("IIS-HttpCompressionStatic", "Static Content Compression")
        ht_Features.Add("IIS-ManagementConsole", "IIS 6 Management Console")
        ht_Features.Add("IIS-ManagementService", "IIS Management Service")
        ht_Features.Add("IIS-WMICompatibility", "IIS 6 WMI Compatibility")
        ht_Features.Add("IIS-LegacyScripts", "IIS Management Script and Tools")
        ht_Features.Add("IIS-LegacySnapIn", "IIS Management Console")
        ht_Features.Add("IIS-FTPServer", "FTP Server")
        ht_Features.Add("IIS-FTPSvc", "FTP Service")
        ht_Features.Add("IIS-FTPExtensibility", "FTP Extensibility")
        ht_Features.Add("IIS-WindowsAuthentication", "Windows Authentication")
        ht_Features.Add("IIS-DigestAuthentication", "Digest Authentication")
        ht_Features.Add("IIS-ClientCertificateMappingAuthentication", "Client Certificate Mapping Authentication")
        ht_Features.Add("IIS-IISCertificateMappingAuthentication", "IIS Client Certificate Mapping Authentication")
        ht_Features.Add("IIS-ODBCLogging", "ODBC Logging")
        ht_Features.Add("MediaPlayback", "Multi-Media")
        ht_Features.Add("WindowsMediaPlayer", "Windows Media Player")
        ht_Features.Add("MediaCenter", "Windows Media Center")
        ht_Features.Add("OpticalMediaDisc", "Windows DVD Maker")
        ht_Features.Add("NetFx3", "Microsoft .NET Framework 3.5.1")
        ht_Features.Add("WCF-HTTP-Activation", "Windows Communication Foundation HTTP Activation")
        ht_Features.Add("WCF-NonHTTP-Activation", "Windows Communication Foundation NON-HTTP")
        ht_Features.Add("RasRip", "RIP Listener")
        ht_Features.Add("RasCMAK", "RAS Connection Manager Administration Kit (CMAK)")
        ht_Features.Add("MSMQ-Container", "Microsoft Message Queue (MSMQ) Server Core")
        ht_Features.Add("MSMQ-Server", "Microsoft Message Queue (MSMQ) Server")
        ht_Features.Add("MSMQ-Triggers", "MSMQ Triggers")
        ht_Features.Add("MSMQ-ADIntegration", "MSMQ Active Directory Domain Service Integration")
        ht_Features.Add("MSMQ-HTTP", "MSMQ HTTP Support")
        ht_Features.Add("MSMQ-Multicast", "Multicasting Support")
        ht_Features.Add("MSMQ-DCOMProxy", "MSMQ DCOM Proxy")
        ht_Features.Add("TabletPCOC", "Tablet PC Components")
        ht_Features.Add("ServicesForNFS-ClientOnly", "Services For NFS")
        ht_Features.Add("ClientForNFS-Infrastructure", "Client For NFS")
        ht_Features.Add("NFS-Administration", "Administrative Tools")
        ht_Features.Add("SUA", "Subsystem for UNIX-based Applications")
        ht_Features.Add("Printing-Foundation-Features", "Print and Document Services")
        ht_Features.Add("Printing-Foundation-LPRPortMonitor", "LPR Port Monitor")
        ht_Features.Add("Printing-Foundation-LPDPrintService", "LPD Print Service")
        ht_Features.Add("Printing-Foundation-InternetPrinting-Client", "Internet Printing Client")
        ht_Features.Add("FaxServicesClientPackage", "Windows Fax and Scan")
        ht_Features.Add("ScanManagementConsole", "Scan Management")
        ht_Features.Add("Xps-Foundation-Xps-Viewer", "XPS Viewer")
        ht_Features.Add("TFTP", "TFTP Client")
        ht_Features.Add("MSRDC-Infrastructure", "Remote Differential Compression")
        ht_Features.Add("Printing-XPSServices-Features", "XPS Services")
        ht_Features.Add("Indexing-Service-Package", "Indexing Service")
        ht_Features.Add("Internet Explorer", "Internet Explorer")
        ht_Features.Add("TIFFIFilter", "Windows TIFF IFilter")
        ht_Features.Add("SearchEngine-Client-Package", "Windows Search")


        ' All work tabs start disabled and the timer is switched off.
        tbp_Integration.Enabled = False
        tbp_FeaturesRemoval.Enabled = False
        tbp_Tweaks.Enabled = False
        tbp_Unattended.Enabled = False
        tbp_Customization.Enabled = False
        tbp_ISOBootable.Enabled = False
        ' Timer1 is switched off here whatever its designer setting. No Tick event fires after the
        ' form appears until other code sets Enabled back to True.
        Timer1.Enabled = False

        ' Each non-blank line of this temp-folder file becomes one entry in cbo_Browse. Blank or
        ' whitespace-only lines are skipped. Without the file the list stays as designed.
        If (File.Exists(Path.GetTempPath() & OSPATH)) Then
            ' Path.GetTempPath returns a folder that ends in a separator, so the concatenation
            ' adds no backslash between the folder and OSPATH. The "version.txt" download further
            ' down is built the same way.
            Dim sr As StreamReader = New StreamReader(Path.GetTempPath() & OSPATH)
            ' The starting "" is never read. The first ReadLine overwrites it before any test.
            Dim line As String = ""
            ' The loop tests after the body, so the body also runs once with the Nothing that
            ' ReadLine returns at end of file. The inner Nothing check keeps that pass from
            ' calling Trim.
            Do
                line = sr.ReadLine()
                If (Not line Is Nothing) Then
                    If line.Trim <> "" Then
                        cbo_Browse.Items.Add(line)
                    End If
                End If
            Loop Until line Is Nothing
            ' The reader is closed only on this normal path. An exception while reading would
            ' leave the file open until the reader is collected.
            sr.Close()
        End If



        cbo_Security_AntiSpyware.SelectedIndex = 0
        cbo_Security_UAC.SelectedIndex = 0
        cbo_Security_WindowsFirewall.SelectedIndex = 0

        'Explorer Page

        cbo_Explorer_View.SelectedIndex = 0
        ' One table holds several groups, told apart by key prefix: V_ view options, C_ label
        ' lists, S_ CLSID strings and A_ items. Readers must test the prefix, because values are
        ' plain strings for some keys and arrays for others.
        ht_Explorer_View.Add("V_Show Super Hidden Operating System Files", "Show Super Hidden Operating System Files")
        ' Each V_ value is its key without the two-character "V_" prefix: "V_Hide File Extensions"
        ' gives "Hide File Extensions". The stripped key and the value are the same text.
        ht_Explorer_View.Add("V_Show Hidden Files and Folders", "Show Hidden Files and Folders")
        ht_Explorer_View.Add("V_hide Drives with No Media", "hide Drives with No Media")
        ht_Explorer_View.Add("V_Hide File Extensions", "Hide File Extensions")
        ' C_ values are String arrays of menu labels, not single strings. "God Mode" appears under
        ' both C_MyComputer and C_Desktop.
        ht_Explorer_View.Add("C_MyComputer", {"Add Device Manager", "Add Group Policy", "Add MS-Config", "Add Services", "God Mode", "Registry Editor"})
        ' C_Explorer holds eight labels, C_MyComputer six and C_Desktop twenty-three. Labels are
        ' stored exactly as written, spelling included, so any comparison against them must use
        ' the same text.
        ht_Explorer_View.Add("C_Explorer", {"Copy To", "Move To", "Grant Admin Permission", "Open With Notepad", "Open In New Window", "Disk Clean up", "Defragment", "Register and Unregister dll"})
        ht_Explorer_View.Add("C_Desktop", {"Administrative Tools", "Apperance", "Change Cursor", "Change Date and Time", "Change Internet Options", "Change Regional Settings", "Change Sounds", "Change Screen Resolution", "Change Theme", "Change Wallpaper", "Desktop Icon Settings", "DPI Scaling", "Folder Options", "Fonts", "God Mode", "NetWork Connections", "Program and Features", "Registry Editors", "System Properties", "Task Manager", "Task Schedular", "User Accounts", "Windows Colorization"})

        ' S_ values are braced CLSID strings stored as text. Letter case varies between entries
        ' and is kept exactly as written.
        ht_Explorer_View.Add("S_Control Panel", "{67CA7650-96E6-4FDD-BB43-A8E774F73A57}")
        ' Each S_ key is a label behind its prefix, and its value is a CLSID string in braces.
        ' There are 38 S_ entries, added in no sorted order, by key or by CLSID.
        ht_Explorer_View.Add("S_Search", "{2559A1F0-21D7-11D4-BDAF-00C04F60B9F0}")
        ht_Explorer_View.Add("S_Run", "{2559A1F3-21D7-11D4-BDAF-00C04F60B9F0}")
        ht_Explorer_View.Add("S_Power Options", "{025A5937-A6BE-4686-A844-36FE4BEC8B6D}")
        ht_Explorer_View.Add("S_TaskBar and Start Menu", "{0DF44EAA-FF21-4412-828E-260A8728E7F1}")
        ht_Explorer_View.Add("S_Set User Default", "{17cd9488-1228-4b2f-88ce-4298e93e0966}")
        ht_Explorer_View.Add("S_Workspace Center", "{241D7C96-F8BF-4F85-B01F-E2B043341A4B}")
        ht_Explorer_View.Add("S_Windows Update", "{36eef7db-88ad-4e81-ad49-0e313f0c35f8}")
        ht_Explorer_View.Add("S_Windows Firewall", "{4026492F-2F69-46B8-B9BF-5654FC07E423}")
        ht_Explorer_View.Add("S_Phone and Modem", "{40419485-C444-4567-851A-2DD7BFA1684D}")
        ht_Explorer_View.Add("S_Speech Recognizer", "{58E3C745-D971-4081-9034-86E34B30836A}")
        ht_Explorer_View.Add("S_Mobility Center", "{5ea4f148-308c-46d7-98a9-49041b1dd468}")
        ht_Explorer_View.Add("S_Regional Language", "{62D8ED13-C9D0-4CE8-A914-47DD628FB1B0}")
        ht_Explorer_View.Add("S_Mouse", "{6C8EEC18-8D75-41B2-A177-8831D59D2D50}")
        ht_Explorer_View.Add("S_Folder Options", "{6DFD7C5C-2451-11d3-A299-00C04F8EF6AF}")
        ht_Explorer_View.Add("S_Key Board", "{725BE8F7-668E-4C7B-8F90-46BDB0936430}")
        ht_Explorer_View.Add("S_Device Manager", "{74246bfc-4c96-11d0-abef-0020af6b0b7a}")
        ht_Explorer_View.Add("S_Windows Card Space", "{78CB147A-98EA-4AA6-B0DF-C8681F69341C}")
        ht_Explorer_View.Add("S_Programes and Features", "{7b81be6a-ce2b-4676-a29e-eb907a5126c5}")
        ht_Explorer_View.Add("S_Tablet PC Setting", "{80F3F1D5-FECA-45F3-BC32-752C152E456E}")
        ht_Explorer_View.Add("S_NetWork and Sharing Center", "{8E908FC9-BECC-40f6-915B-F4CA0E70D03D}")
        ht_Explorer_View.Add("S_Parental Controls", "{96AE8D84-A250-4520-95A5-A47A7E3C548B}")
        ht_Explorer_View.Add("S_Auto Play", "{9C60DE1E-E5FC-40f4-A487-460851A8D915}")
        ht_Explorer_View.Add("S_Windows Side Bar", "{37efd44d-ef8d-41b1-940d-96973a50e9e0}")
        ht_Explorer_View.Add("S_Internet Option", "{A3DD4F92-658A-410F-84FD-6FBBBEF2FFFE}")
        ht_Explorer_View.Add("S_Color Management", "{B2C761C6-29BC-4f19-9251-E6195265BAF1}")
        ht_Explorer_View.Add("S_Backup and Restore", "{B98A2BEA-7D42-4558-8BD1-832F41BAC6FD}")
        ht_Explorer_View.Add("S_Display", "{C555438B-3C23-4769-A71F-B6D3D9B6053A}")
        ht_Explorer_View.Add("S_Welcome Center", "{CB1B7F8C-C50A-4176-B604-9E24DEE8D4D1}")
        ht_Explorer_View.Add("S_Administrative Tools", "{D20EA4E1-3957-11d2-A40B-0C5020524153}")
        ht_Explorer_View.Add("S_Ease Of Access", "{D555645E-D4F8-4c29-A827-D93C859C4F2A}")
        ht_Explorer_View.Add("S_Date and Time", "{E2E7934B-DCE5-43C4-9576-7FE4F75E7480}")
        ht_Explorer_View.Add("S_Windows Side Show", "{E95A4861-D57A-4be1-AD0F-35267E261739}")
        ht_Explorer_View.Add("S_Personalization", "{ED834ED6-4B5A-4bfe-8F11-A626DCB6A921}")
        ht_Explorer_View.Add("S_Sounds", "{F2DDFC82-8F12-4CDD-B7DC-D4FE1425AA4D}")
        ht_Explorer_View.Add("S_Sensor - Locator and Other Sensors", "{E9950154-C418-419e-A90A-20C5287AE24B}")
        ht_Explorer_View.Add("S_Fonts", "{BD84B380-8CA2-1069-AB1D-08000948F534}")
        ht_Explorer_View.Add("S_Trouble Shooting", "{C58C4893-3BE0-4B45-ABB5-A63E4B8C8651}")

        ' For all twelve entries the key and the value are the same text, so either one can serve
        ' as the display label.
        ht_Explorer_VE.Add("Drag From Maximize", "Drag From Maximize")
        ht_Explorer_VE.Add("Drag From Full Windows", "Drag From Full Windows")
        ht_Explorer_VE.Add("Minimize and Maximize Animation", "Minimize and Maximize Animation")
        ht_Explorer_VE.Add("Slow Motion Windows Effects", "Slow Motion Windows Effects")
        ht_Explorer_VE.Add("Colorization Opaque Blend", "Colorization Opaque Blend")
        ht_Explorer_VE.Add("Aero snap", "Aero snap")
        ht_Explorer_VE.Add("Aero shake", "Aero shake")
        ht_Explorer_VE.Add("Transparent Glass", "Transparent Glass")
        ht_Explorer_VE.Add("Hibernate Thumbnails", "Hibernate Thumbnails")
        ht_Explorer_VE.Add("Thick Window frame", "Thick Window frame")
        ht_Explorer_VE.Add("Avalon effects", "Avalon effects")
        ht_Explorer_VE.Add("Windows Dreamscenes", "Windows Dreamscenes")

        ' Called after ht_Explorer_VE is filled, so it runs with all twelve entries present.
        loadVisualEffects()

        'Internet Explorer

        ht_InternetExplorer.Add("Browser Tabs", "Browser Tabs")
        ht_InternetExplorer.Add("Default Search Page", "Default Search Page")
        ht_InternetExplorer.Add("Default Start Page", "Default Start Page")
        ht_InternetExplorer.Add("Enable Browser Extensions", "Enable Browser Extensions")
        ht_InternetExplorer.Add("IE Phishing Filter", "IE Phishing Filter")
        ht_InternetExplorer.Add("No Update Checking", "No Update Checking")
        ht_InternetExplorer.Add("Play Background Sound", "Play Background Sound")
        ht_InternetExplorer.Add("Play Animation", "Play Animation")
        ht_InternetExplorer.Add("Save Session History and Exit", "Save Session History and Exit")
        ht_InternetExplorer.Add("Search Box", "Search Box")
        ht_InternetExplorer.Add("Show Status Bar", "Show Status Bar")
        ht_InternetExplorer.Add("Show ToolBar", "Show ToolBar")
        ht_InternetExplorer.Add("Show URL ToolBar", "Show URL ToolBar")
        ht_InternetExplorer.Add("Script Debugger", "Script Debugger")
        ht_InternetExplorer.Add("Use Clear Type", "Use Clear Type")
        ht_InternetExplorer.Add("Display inline images", "Display inline images")
        ht_InternetExplorer.Add("Show URL in statusbar", "Show URL in statusbar")
        ht_InternetExplorer.Add("Full screen view", "Full screen view")
        ht_InternetExplorer.Add("Show full URL", "Show full URL")
        ht_InternetExplorer.Add("Set Maximum downloads to 20", "Set Maximum downloads to 20")
        ht_InternetExplorer.Add("Warn On Intranet", "Warn On Intranet")
        ht_InternetExplorer.Add("Migrate Proxy settings", "Migrate Proxy settings")
        ht_InternetExplorer.Add("Proxy", "Proxy")
        ht_InternetExplorer.Add("Welcome Page", "Welcome Page")
        ht_InternetExplorer.Add("Block popups", "Block popups")

        ' Called after all the Internet Explorer entries above are added.
        loadInternetExplorer()

        ' These A_ entries are added only after loadVisualEffects and loadInternetExplorer have
        ' already run, and before loadControlPanel. Moving this block changes which loaders see
        ' the A_ keys.
        ht_Explorer_View.Add("A_My Computer", "{20D04FE0-3AEA-1069-A2D8-08002B30309D}")
        ' The first five A_ entries each hold a single braced CLSID, like the S_ entries. Group
        ' Policy, User Account 2 and Registry hold nested arrays instead. Ten A_ keys are added in
        ' all.
        ht_Explorer_View.Add("A_User Directory", "{59031a47-3f72-44a7-89c5-5595fe6b30ee}")
        ht_Explorer_View.Add("A_Network", "{F02C1A0D-BE21-4350-88B0-7367FC96EF3C}")
        ht_Explorer_View.Add("A_Recycle Bin", "{645FF040-5081-101B-9F08-00AA002F954E}")
        ht_Explorer_View.Add("A_Internet Explorer", "{871C5380-42A0-1069-A2EA-08002B30309D}")
        ' An A_ value is either a single CLSID string or an array of String arrays. In each inner
        ' array, element 0 is a key path and every later element is a name=value pair prefixed
        ' "S_" or "E_". A one-element array names a key with no values.
        ht_Explorer_View.Add("A_Group Policy", {New String() {"NormeBex\CLASSES\CLSID\{9cd0827e-0ad1-4c27-93d0-29f4c4ecd3b2}", "S_@=Group Policy Editor", "S_InfoTip=Starts the Group Policy Editor"}, _
                                                New String() {"NormeBex\CLASSES\CLSID\{9cd0827e-0ad1-4c27-93d0-29f4c4ecd3b2}\DefaultIcon", "S_@=%SYSTEMROOT%\System32\gpedit.dll"}, _
                                                New String() {"NormeBex\CLASSES\CLSID\{9cd0827e-0ad1-4c27-93d0-29f4c4ecd3b2}\Shell"}, _
                                                New String() {"NormeBex\CLASSES\CLSID\{9cd0827e-0ad1-4c27-93d0-29f4c4ecd3b2}\Shell\Open"}, _
                                                New String() {"NormeBex\CLASSES\CLSID\{9cd0827e-0ad1-4c27-93d0-29f4c4ecd3b2}\Shell\Open\Command", "E_@=%SystemRoot%\system32\mmc.exe %SystemRoot%\system32\gpedit.msc"}, _
                                                New String() {"NormeBex\Microsoft\Windows\CurrentVersion\Explorer\ControlPanel\NameSpace\{9cd0827e-0ad1-4c27-93d0-29f4c4ecd3b2}", "S_@=Add Group Policy to Control Panel"}, _
                                                New String() {"NormeBex\Wow6432node\Microsoft\Windows\CurrentVersion\Explorer\ControlPanel\NameSpace\{9cd0827e-0ad1-4c27-93d0-29f4c4ecd3b2}", "S_@=Add Group Policy to Control Panel"}})
        ' The last two inner arrays hold only a key path, so those keys are listed without any
        ' values.
        ht_Explorer_View.Add("A_User Account 2", {New String() {"NormeBex\CLASSES\CLSID\{98641F47-8C25-4936-BEE4-C2CE1298969D}", "S_@=User Accounts 2", "S_InfoTip=Starts The Windows 2000 style User Accounts dialog"}, _
                                                New String() {"NormeBex\CLASSES\CLSID\{98641F47-8C25-4936-BEE4-C2CE1298969D}\DefaultIcon", "S_@=%SystemRoot%\System32\nusrmgr.cpl,1"}, _
                                                New String() {"NormeBex\CLASSES\CLSID\{98641F47-8C25-4936-BEE4-C2CE1298969D}\Shell"}, _
                                                New String() {"NormeBex\CLASSES\CLSID\{98641F47-8C25-4936-BEE4-C2CE1298969D}\Shell\Open"}, _
                                                New String() {"NormeBex\CLASSES\CLSID\{98641F47-8C25-4936-BEE4-C2CE1298969D}\Shell\Open\command", "E_@=Control Userpasswords2"}, _
                                                New String() {"NormeBex\Microsoft\Windows\CurrentVersion\Explorer\ControlPanel\NameSpace\{98641F47-8C25-4936-BEE4-C2CE1298969D}"}, _
                                                New String() {"NormeBex\Wow6432node\Microsoft\Windows\CurrentVersion\Explorer\ControlPanel\NameSpace\{98641F47-8C25-4936-BEE4-C2CE1298969D}"}})

        ' Unlike the Group Policy entry, the first inner array here holds three name=value pairs,
        ' so a reader must walk every element after index 0 rather than expect two. Each pair has
        ' exactly one "=", so splitting there works: "S_InfoTip=Starts the Registry Editor" gives
        ' "S_InfoTip" and "Starts the Registry Editor". Every key path begins "NormeBex\" rather
        ' than a hive name such as HKEY_LOCAL_MACHINE, so that first segment must be resolved
        ' before a key is opened.
        ht_Explorer_View.Add("A_Registry", {New String() {"NormeBex\CLASSES\CLSID\{77708248-f839-436b-8919-527c410f48b9}", "S_@=Registry Editor", "S_InfoTip=Starts the Registry Editor", "S_System.ControlPanel.Category=5"}, _
                                                New String() {"NormeBex\CLASSES\CLSID\{77708248-f839-436b-8919-527c410f48b9}\DefaultIcon", "S_@=%SYSTEMROOT%\regedit.exe"}, _
                                                New String() {"NormeBex\CLASSES\CLSID\{77708248-f839-436b-8919-527c410f48b9}\Shell"}, _
                                                New String() {"NormeBex\CLASSES\CLSID\{77708248-f839-436b-8919-527c410f48b9}\Shell\Open"}, _
                                                New String() {"NormeBex\CLASSES\CLSID\{77708248-f839-436b-8919-527c410f48b9}\Shell\Open\Command", "E_@=%SystemRoot%\regedit.exe"}, _
                                                New String() {"NormeBex\Microsoft\Windows\CurrentVersion\Explorer\ControlPanel\NameSpace\{77708248-f839-436b-8919-527c410f48b9}", "S_@=Add Registry Editor to Control Panel"}, _
                                                New String() {"NormeBex\Wow6432node\Microsoft\Windows\CurrentVersion\Explorer\ControlPanel\NameSpace\{77708248-f839-436b-8919-527c410f48b9}", "S_@=Add Registry Editor to Control Panel"}})

        ' The last two A_ entries return to the single-CLSID form. A reader must therefore test
        ' each A_ value's type before indexing into it.
        ht_Explorer_View.Add("A_Windows switcher", "{3080F90E-D7AD-11D9-BD98-0000947B0257}")
        ht_Explorer_View.Add("A_Libraries", "{031E4825-7B94-4dc3-B131-E946B44C8DD5}")

        cbo_ControlPanel_Add.SelectedIndex = 0
        cbo_ControlPanel_View.SelectedIndex = 0
        cbo_ControlPanel_Remove.SelectedIndex = 0
        ' Runs after the A_ entries and the three selected indexes above are set.
        loadControlPanel()

        cbo_Themes_Frame.SelectedIndex = 0


        'System
        ht_System.Add("System Prefetcher", "System Prefetcher")
        ht_System.Add("Full Information During Shutting Down", "Full Information During Shutting Down")
        ht_System.Add("Get rid of splash windows mail", "Get rid of splash windows mail")
        ht_System.Add("Hibernation", "Hibernation")
        ht_System.Add("PowerDown After Shutdown", "PowerDown After Shutdown")
        ht_System.Add("Windows Update", "Windows Update")
        ht_System.Add("Set Mouse Pointer Speed Maximum", "Set Mouse Pointer Speed Maximum")
        ht_System.Add("Auto Restart in the event of BSOD", "Auto Restart in the event of BSOD")
        ht_System.Add("Faster Browsing With Internet Explorer", "Faster Browsing With Internet Explorer")
        ht_System.Add("Command Window Text Colour", "Command Window Text Colour")
        ht_System.Add("Command Window Background Colour", "Command Window Background Colour")
        ht_System.Add("UXTheme patch", "UXTheme patch")
        ht_System.Add("Low disk space warning", "Low disk space warning")
        ht_System.Add("Show start menu search", "Show start menu search")
        ht_System.Add("Number of recent items to display in jump list", "Number of recent items to display in jump list")
        ht_System.Add("Beep Sound", "Beep Sound")
        ht_System.Add("Notepad settings", "Notepad settings")
        ' Called after the last ht_System entry is added.
        loadSystem()

        'Desktop
        ht_Desktop.Add("Welcome Center", "Welcome Center")
        ht_Desktop.Add("Auto EndTask", "Auto EndTask")
        ht_Desktop.Add("Application TimeOut", "Application TimeOut")
        ht_Desktop.Add("Lowlevel Hooks TimeOut", "Lowlevel Hooks TimeOut")
        ht_Desktop.Add("Menu Show Delay", "Menu Show Delay")
        ht_Desktop.Add("Screensaver TimeOut", "Screensaver TimeOut")
        ht_Desktop.Add("Wait to Kill Application TimeOut", "Wait to Kill Application TimeOut")
        ht_Desktop.Add("Tool tips", "Tool tips")
        ht_Desktop.Add("Remove Default Context Menus", "Remove Default Context Menus")
        ht_Desktop.Add("Personalization", "Personalization")
        ht_Desktop.Add("Show Desktop Icons", "Show Desktop Icons")
        ht_Desktop.Add("Show Hidden Wallpapers and Themes", "Show Hidden Wallpapers and Themes")
        ht_Desktop.Add("Font Smoothing", "Font Smoothing")
        ht_Desktop.Add("Bluetooth Taskbar Icon Enabled", "Bluetooth Taskbar Icon Enabled")
        ht_Desktop.Add("Allow change desktop background", "Allow change desktop background")
        ht_Desktop.Add("Show Windows Live", "Show Windows Live")
        ht_Desktop.Add("Paint Desktop Version", "Paint Desktop Version")
        ht_Desktop.Add("Start Panel Off", "Start Panel Off")

        ' Keys with a "T_" prefix share ht_Desktop with the unprefixed entries above. The prefix
        ' is only in the key; the display text omits it.
        ht_Desktop.Add("T_Lock the taskbar", "Lock the taskbar")
        ht_Desktop.Add("T_Use small icons", "Use small icons")
        ht_Desktop.Add("T_Taskbar buttons", "Taskbar buttons")
        ht_Desktop.Add("T_Aero peek", "Aero peek")
        ht_Desktop.Add("T_Taskbar animations", "Taskbar animations")
        ht_Desktop.Add("T_Start menu power button action", "Start menu power button action")
        ht_Desktop.Add("T_Show run on start menu", "Show run on start menu")
        ht_Desktop.Add("T_Display recently opened programs in the start menu", "Display recently opened programs in the start menu")
        ht_Desktop.Add("T_Display recently opened items in the start menu and taskbar", "Display recently opened items in the start menu and taskbar")
        ht_Desktop.Add("T_Show start menu Administrative tools", "Show start menu Administrative tools")
        ht_Desktop.Add("T_DoNot Clean TaskBar", "DoNot Clean TaskBar")
        ' Called once both the plain and the T_ entries are in the table.
        loadDesktop()

        'Media Center
        ht_MediaCenter.Add("Startup Animation", "Startup Animation")
        ht_MediaCenter.Add("Startup Sound", "Startup Sound")
        ht_MediaCenter.Add("Background Animation", "Background Animation")
        ht_MediaCenter.Add("Animations", "Animations")
        ht_MediaCenter.Add("NTSC Video Mode", "NTSC Video Mode")
        ht_MediaCenter.Add("Explorer Always on top", "Explorer Always on top")
        ht_MediaCenter.Add("Sound Effects", "Sound Effects")
        ht_MediaCenter.Add("High Contrast Mode", "High Contrast Mode")
        ht_MediaCenter.Add("Auto SlidShow", "Auto SlidShow")
        ht_MediaCenter.Add("Auto Start Live TV", "Auto Start Live TV")
        ht_MediaCenter.Add("Zoom Mode Video", "Zoom Mode Video")
        ht_MediaCenter.Add("Zoom Mode Tv", "Zoom Mode Tv")
        ht_MediaCenter.Add("Zoom Mode DVD", "Zoom Mode DVD")
        ht_MediaCenter.Add("Skip Default Shell Check", "Skip Default Shell Check")
        ht_MediaCenter.Add("Show On Screen Keyboard", "Show On Screen Keyboard")
        ht_MediaCenter.Add("Optimize Display for", "Optimize Display for")
        ' Called after all sixteen ht_MediaCenter entries are added.
        loadMedia()

        ' Keyed by display name with the culture code as value, which is the reverse direction of
        ' ht_langdes. Some keys start with a "Windows ... and later:" prefix, and that prefix is
        ' part of the key.
        ht_UserLocale.Add("Afrikaans (South Africa)", "af-ZA")
        ' The 209 entries follow the order of the language name. The three keys with a "Windows
        ' ... and later:" prefix sit where Sesotho, Setswana and Sinhala fall, not where their
        ' "Windows" text would sort. Most values end in a two-letter region, but some are written
        ' differently, such as "en-029" and "es-ES_tradnl", and are kept exactly as shown.
        ht_UserLocale.Add("Albanian (Albania)", "sq-AL")
        ht_UserLocale.Add("Alsatian (France)", "gsw-FR")
        ht_UserLocale.Add("Amharic (Ethiopia)", "am-ET")
        ht_UserLocale.Add("Arabic (Algeria)", "ar-DZ")
        ht_UserLocale.Add("Arabic (Bahrain)", "ar-BH")
        ht_UserLocale.Add("Arabic (Egypt)", "ar-EG")
        ht_UserLocale.Add("Arabic (Iraq)", "ar-IQ")
        ht_UserLocale.Add("Arabic (Jordan)", "ar-JO")
        ht_UserLocale.Add("Arabic (Kuwait)", "ar-KW")
        ht_UserLocale.Add("Arabic (Lebanon)", "ar-LB")
        ht_UserLocale.Add("Arabic (Libya)", "ar-LY")
        ht_UserLocale.Add("Arabic (Morocco)", "ar-MA")
        ht_UserLocale.Add("Arabic (Oman)", "ar-OM")
        ht_UserLocale.Add("Arabic (Qatar)", "ar-QA")
        ht_UserLocale.Add("Arabic (Saudi Arabia)", "ar-SA")
        ht_UserLocale.Add("Arabic (Syria)", "ar-SY")
        ht_UserLocale.Add("Arabic (Tunisia)", "ar-TN")
        ht_UserLocale.Add("Arabic (U.A.E.)", "ar-AE")
        ht_UserLocale.Add("Arabic (Yemen)", "ar-YE")
        ht_UserLocale.Add("Armenian (Armenia)", "hy-AM")
        ht_UserLocale.Add("Assamese (India)", "as-IN")
        ht_UserLocale.Add("Azeri (Azerbaijan, Cyrillic)", "az-Cyrl-AZ")
        ht_UserLocale.Add("Azeri (Azerbaijan, Latin)", "az-Latn-AZ")
        ht_UserLocale.Add("Bashkir (Russia)", "ba-RU")
        ht_UserLocale.Add("Basque (Basque)", "eu-ES")
        ht_UserLocale.Add("Belarusian (Belarus)", "be-BY")
        ht_UserLocale.Add("Bengali (India)", "bn-IN")
        ht_UserLocale.Add("Bosnian (Bosnia and Herzegovina, Cyrillic)", "bs-Cyrl-BA")
        ht_UserLocale.Add("Bosnian (Bosnia and Herzegovina, Latin)", "bs-Latn-BA")
        ht_UserLocale.Add("Breton (France)", "br-FR")
        ht_UserLocale.Add("Bulgarian (Bulgaria)", "bg-BG")
        ht_UserLocale.Add("Catalan (Catalan)", "ca-ES")
        ht_UserLocale.Add("Chinese (Hong Kong SAR, PRC)", "zh-HK")
        ht_UserLocale.Add("Chinese (Macao SAR)", "zh-MO")
        ht_UserLocale.Add("Chinese (PRC)", "zh-CN")
        ht_UserLocale.Add("Chinese (Singapore)", "zh-SG")
        ht_UserLocale.Add("Chinese (Taiwan)", "zh-TW")
        ht_UserLocale.Add("Corsican (France)", "co-FR")
        ht_UserLocale.Add("Croatian (Bosnia and Herzegovina, Latin)", "hr-BA")
        ht_UserLocale.Add("Croatian (Croatia)", "hr-HR")
        ht_UserLocale.Add("Czech (Czech Republic)", "cs-CZ")
        ht_UserLocale.Add("Danish (Denmark)", "da-DK")
        ht_UserLocale.Add("Dari (Afghanistan)", "gbz-AF")
        ht_UserLocale.Add("Divehi (Maldives)", "dv-MV")
        ht_UserLocale.Add("Dutch (Belgium)", "nl-BE")
        ht_UserLocale.Add("Dutch (Netherlands)", "nl-NL")
        ht_UserLocale.Add("English (Australia)", "en-AU")
        ht_UserLocale.Add("English (Belize)", "en-BZ")
        ht_UserLocale.Add("English (Canada)", "en-CA")
        ht_UserLocale.Add("English (Caribbean)", "en-029")
        ht_UserLocale.Add("English (India)", "en-IN")
        ht_UserLocale.Add("English (Ireland)", "en-IE")
        ht_UserLocale.Add("English (Jamaica)", "en-JM")
        ht_UserLocale.Add("English (Malaysia)", "en-MY")
        ht_UserLocale.Add("English (New Zealand)", "en-NZ")
        ht_UserLocale.Add("English (Philippines)", "en-PH")
        ht_UserLocale.Add("English (Singapore)", "en-SG")
        ht_UserLocale.Add("English (South Africa)", "en-ZA")
        ht_UserLocale.Add("English (Trinidad and Tobago)", "en-TT")
        ht_UserLocale.Add("English (United Kingdom)", "en-GB")
        ht_UserLocale.Add("English (United States)", "en-US")
        ht_UserLocale.Add("English (Zimbabwe)", "en-ZW")
        ht_UserLocale.Add("Estonian (Estonia)", "et-EE")
        ht_UserLocale.Add("Faroese (Faroe Islands)", "fo-FO")
        ht_UserLocale.Add("Filipino (Philippines)", "fil-PH")
        ht_UserLocale.Add("Finnish (Finland)", "fi-FI")
        ht_UserLocale.Add("French (Belgium)", "fr-BE")
        ht_UserLocale.Add("French (Canada)", "fr-CA")
        ht_UserLocale.Add("French (France)", "fr-FR")
        ht_UserLocale.Add("French (Luxembourg)", "fr-LU")
        ht_UserLocale.Add("French (Monaco)", "fr-MC")
        ht_UserLocale.Add("French (Switzerland)", "fr-CH")
        ht_UserLocale.Add("Frisian (Netherlands)", "fy-NL")
        ht_UserLocale.Add("Galician (Spain)", "gl-ES")
        ht_UserLocale.Add("Georgian (Georgia)", "ka-GE")
        ht_UserLocale.Add("German (Austria)", "de-AT")
        ht_UserLocale.Add("German (Germany)", "de-DE")
        ht_UserLocale.Add("German (Liechtenstein)", "de-LI")
        ht_UserLocale.Add("German (Luxembourg)", "de-LU")
        ht_UserLocale.Add("German (Switzerland)", "de-CH")
        ht_UserLocale.Add("Greek (Greece)", "el-GR")
        ht_UserLocale.Add("Greenlandic (Greenland)", "kl-GL")
        ht_UserLocale.Add("Gujarati (India)", "gu-IN")
        ht_UserLocale.Add("Hausa (Nigeria, Latin)", "ha-Latn-NG")
        ht_UserLocale.Add("Hebrew (Israel)", "he-IL")
        ht_UserLocale.Add("Hindi (India)", "hi-IN")
        ht_UserLocale.Add("Hungarian (Hungary)", "hu-HU")
        ht_UserLocale.Add("Icelandic (Iceland)", "is-IS")
        ht_UserLocale.Add("Igbo (Nigeria)", "ig-NG")
        ht_UserLocale.Add("Indonesian (Indonesia)", "id-ID")
        ht_UserLocale.Add("Inuktitut (Canada, Latin)", "iu-Latn-CA")
        ht_UserLocale.Add("Inuktitut (Canada, Syllabics)", "iu-Cans-CA")
        ht_UserLocale.Add("Irish (Ireland)", "ga-IE")
        ht_UserLocale.Add("Italian (Italy)", "it-IT")
        ht_UserLocale.Add("Italian (Switzerland)", "it-CH")
        ht_UserLocale.Add("Japanese (Japan)", "ja-JP")
        ht_UserLocale.Add("Kannada (India)", "kn-IN")
        ht_UserLocale.Add("Kazakh (Kazakhstan)", "kk-KZ")
        ht_UserLocale.Add("Khmer (Cambodia)", "kh-KH")
        ' The name uses a typographic apostrophe, not the plain ASCII one. Text typed with a plain
        ' apostrophe will not match this key.
        ht_UserLocale.Add("K’iche (Guatemala)", "qut-GT")
        ht_UserLocale.Add("Kinyarwanda (Rwanda)", "rw-RW")
        ht_UserLocale.Add("Konkani (India)", "kok-IN")
        ht_UserLocale.Add("Korean (Johab)", "")
        ht_UserLocale.Add("Korean (Korea)", "ko-KR")
        ht_UserLocale.Add("Kyrgyz (Kyrgyzstan)", "ky-KG")
        ht_UserLocale.Add("Lao (Lao PDR)", "lo-LA")
        ht_UserLocale.Add("Latvian (Latvia)", "lv-LV")
        ht_UserLocale.Add("Lithuanian (Lithuania)", "lt-LT")
        ht_UserLocale.Add("Lower Sorbian (Germany)", "dsb-DE")
        ht_UserLocale.Add("Luxembourgish (Luxembourg)", "lb-LU")
        ht_UserLocale.Add("Macedonian (Macedonia, FYROM)", "mk-MK")
        ht_UserLocale.Add("Malay (Brunei Darussalam)", "ms-BN")
        ht_UserLocale.Add("Malay (Malaysia)", "ms-MY")
        ht_UserLocale.Add("Malayalam (India)", "ml-IN")
        ht_UserLocale.Add("Maltese (Malta)", "mt-MT")
        ht_UserLocale.Add("Maori (New Zealand)", "mi-NZ")
        ht_UserLocale.Add("Mapudungun (Chile)", "arn-CL")
        ht_UserLocale.Add("Marathi (India)", "mr-IN")
        ht_UserLocale.Add("Mohawk (Canada)", "moh-CA")
        ht_UserLocale.Add("Mongolian (Mongolia)", "mn-Cyrl-MN")
        ht_UserLocale.Add("Mongolian (PRC)", "mn-Mong-CN")
        ht_UserLocale.Add("Nepali (India)", "ne-IN")
        ht_UserLocale.Add("Nepali (Nepal)", "ne-NP")
        ' "Bokmål" here contains a non-ASCII letter, while ht_langdes writes "Bokmal" without it,
        ' so the two names are different strings.
        ht_UserLocale.Add("Norwegian (Bokmål, Norway)", "nb-NO")
        ht_UserLocale.Add("Norwegian (Nynorsk, Norway)", "nn-NO")
        ht_UserLocale.Add("Occitan (France)", "oc-FR")
        ht_UserLocale.Add("Oriya (India)", "or-IN")
        ht_UserLocale.Add("Pashto (Afghanistan)", "ps-AF")
        ht_UserLocale.Add("Persian (Iran)", "fa-IR")
        ht_UserLocale.Add("Polish (Poland)", "pl-PL")
        ht_UserLocale.Add("Portuguese (Brazil)", "pt-BR")
        ht_UserLocale.Add("Portuguese (Portugal)", "pt-PT")
        ht_UserLocale.Add("Punjabi (India)", "pa-IN")
        ht_UserLocale.Add("Quechua (Bolivia)", "quz-BO")
        ht_UserLocale.Add("Quechua (Ecuador)", "quz-EC")
        ht_UserLocale.Add("Quechua (Peru)", "quz-PE")
        ht_UserLocale.Add("Romanian (Romania)", "ro-RO")
        ht_UserLocale.Add("Romansh (Switzerland)", "rm-CH")
        ht_UserLocale.Add("Russian (Russia)", "ru-RU")
        ht_UserLocale.Add("Sami (Inari, Finland)", "smn-FI")
        ht_UserLocale.Add("Sami (Lule, Norway)", "smj-NO")
        ht_UserLocale.Add("Sami (Lule, Sweden)", "smj-SE")
        ht_UserLocale.Add("Sami (Northern, Finland)", "se-FI")
        ht_UserLocale.Add("Sami (Northern, Norway)", "se-NO")
        ht_UserLocale.Add("Sami (Northern, Sweden)", "se-SE")
        ht_UserLocale.Add("Sami (Skolt, Finland)", "sms-FI")
        ht_UserLocale.Add("Sami (Southern, Norway)", "sma-NO")
        ht_UserLocale.Add("Sami (Southern, Sweden)", "sma-SE")
        ht_UserLocale.Add("Sanskrit (India)", "sa-IN")
        ht_UserLocale.Add("Serbian (Bosnia and Herzegovina, Cyrillic)", "sr-Cyrl-BA")
        ht_UserLocale.Add("Serbian (Bosnia and Herzegovina, Latin)", "sr-Latn-BA")
        ht_UserLocale.Add("Serbian (Serbia, Cyrillic)", "sr-Cyrl-CS")
        ht_UserLocale.Add("Serbian (Serbia, Latin)", "sr-Latn-CS")
        ht_UserLocale.Add("Windows XP SP2 and later: Sesotho sa Leboa/Northern Sotho (South Africa)", "ns-ZA")
        ht_UserLocale.Add("Windows XP SP2 and later: Setswana/Tswana (South Africa)", "tn-ZA")
        ht_UserLocale.Add("Windows Vista and later: Sinhala (Sri Lanka)", "si-LK")
        ht_UserLocale.Add("Slovak (Slovakia)", "sk-SK")
        ht_UserLocale.Add("Slovenian (Slovenia)", "sl-SI")
        ht_UserLocale.Add("Spanish (Argentina)", "es-AR")
        ht_UserLocale.Add("Spanish (Bolivia)", "es-BO")
        ht_UserLocale.Add("Spanish (Chile)", "es-CL")
        ht_UserLocale.Add("Spanish (Colombia)", "es-CO")
        ht_UserLocale.Add("Spanish (Costa Rica)", "es-CR")
        ht_UserLocale.Add("Spanish (Dominican Republic)", "es-DO")
        ht_UserLocale.Add("Spanish (Ecuador)", "es-EC")
        ht_UserLocale.Add("Spanish (El Salvador)", "es-SV")
        ht_UserLocale.Add("Spanish (Guatemala)", "es-GT")
        ht_UserLocale.Add("Spanish (Honduras)", "es-HN")
        ht_UserLocale.Add("Spanish (Mexico)", "es-MX")
        ht_UserLocale.Add("Spanish (Nicaragua)", "es-NI")
        ht_UserLocale.Add("Spanish (Panama)", "es-PA")
        ht_UserLocale.Add("Spanish (Paraguay)", "es-PY")
        ht_UserLocale.Add("Spanish (Peru)", "es-PE")
        ht_UserLocale.Add("Spanish (Puerto Rico)", "es-PR")
        ht_UserLocale.Add("Spanish (Spain)", "es-ES")
        ht_UserLocale.Add("Spanish (Spain, Traditional Sort)", "es-ES_tradnl")
        ht_UserLocale.Add("Spanish (United States)", "es-US")
        ht_UserLocale.Add("Spanish (Uruguay)", "es-UY")
        ht_UserLocale.Add("Spanish (Venezuela)", "es-VE")
        ht_UserLocale.Add("Swahili (Kenya)", "sw-KE")
        ht_UserLocale.Add("Swedish (Finland)", "sv-FI")
        ht_UserLocale.Add("Swedish (Sweden)", "sv-SE")
        ht_UserLocale.Add("Syriac (Syria)", "syr-SY")
        ht_UserLocale.Add("Tajik (Tajikistan)", "tg-Cyrl-TJ")
        ht_UserLocale.Add("Tamazight (Algeria, Latin)", "tmz-Latn-DZ")
        ht_UserLocale.Add("Tamil (India)", "ta-IN")
        ht_UserLocale.Add("Tatar (Russia)", "tt-RU")
        ht_UserLocale.Add("Telugu (India)", "te-IN")
        ht_UserLocale.Add("Thai (Thailand)", "th-TH")
        ht_UserLocale.Add("Tibetan (Bhutan)", "bo-BT")
        ht_UserLocale.Add("Tibetan (PRC)", "bo-CN")
        ht_UserLocale.Add("Turkish (Turkey)", "tr-TR")
        ht_UserLocale.Add("Turkmen (Turkmenistan)", "tk-TM")
        ht_UserLocale.Add("Uighur (PRC)", "ug-CN")
        ht_UserLocale.Add("Ukrainian (Ukraine)", "uk-UA")
        ht_UserLocale.Add("Upper Sorbian (Germany)", "wen-DE")
        ht_UserLocale.Add("Urdu (India)", "ur-IN")
        ht_UserLocale.Add("Urdu (Pakistan)", "ur-PK")
        ht_UserLocale.Add("Uzbek (Uzbekistan, Cyrillic)", "uz-Cyrl-UZ")
        ht_UserLocale.Add("Uzbek (Uzbekistan, Latin)", "uz-Latn-UZ")
        ht_UserLocale.Add("Vietnamese (Vietnam)", "vi-VN")
        ht_UserLocale.Add("Welsh (United Kingdom)", "cy-GB")
        ht_UserLocale.Add("Wolof (Senegal)", "wo-SN")
        ht_UserLocale.Add("Xhosa/isiXhosa (South Africa)", "xh-ZA")
        ht_UserLocale.Add("Yakut (Russia)", "sah-RU")
        ht_UserLocale.Add("Yi (PRC)", "ii-CN")
        ht_UserLocale.Add("Yoruba (Nigeria)", "yo-NG")
        ht_UserLocale.Add("Zulu/isiZulu (South Africa)", "zu-ZA")
        ' LoadUserLocale runs after all 209 entries are added. The SelectedItem assignment below
        ' finds "English (United States)" only if this call has put that exact text into
        ' cbo_Regional_UserLocale.
        LoadUserLocale()
        ' SelectedItem must match an item's text exactly. A string not in the list leaves the
        ' current selection unchanged rather than throwing.
        cbo_Regional_UserLocale.SelectedItem = "English (United States)"


        ' Keyed by the display text with its UTC offset prefix; each value is the Windows time
        ' zone ID. Offsets run from UTC-12:00 to UTC+13:00 in ascending order of addition.
        ht_TimeZone.Add("(UTC-12:00) International Date Line West", "Dateline Standard Time")
        ' Not every offset in the 92 keys is a whole hour: -04:30, +05:30 and +05:45 appear, among
        ' others. Four keys start with a bare "(UTC)" with no sign or digits. Code that reads the
        ' offset from a key must handle both minutes and the unsigned form. Within one offset the
        ' keys run alphabetically by place name, e.g. the five UTC-04:00 keys from Asuncion to
        ' Santiago.
        ht_TimeZone.Add("(UTC-11:00) Midway Island, Samoa", "Samoa Standard Time")
        ht_TimeZone.Add("(UTC-10:00) Hawaii", "Hawaiian Standard Time")
        ht_TimeZone.Add("(UTC-09:00) Alaska", "Alaskan Standard Time")
        ht_TimeZone.Add("(UTC-08:00) Pacific Time (US & Canada)", "Pacific Standard Time")
        ht_TimeZone.Add("(UTC-08:00) Tijuana, Baja California", "Pacific Standard Time (Mexico)")
        ht_TimeZone.Add("(UTC-07:00) Arizona", "US Mountain Standard Time")
        ht_TimeZone.Add("(UTC-07:00) Chihuahua, La Paz, Mazatlan", "Mountain Standard Time (Mexico)")
        ht_TimeZone.Add("(UTC-07:00) Mountain Time (US & Canada)", "Mountain Standard Time")
        ht_TimeZone.Add("(UTC-06:00) Central America", "Central America Standard Time")
        ht_TimeZone.Add("(UTC-06:00) Central Time (US & Canada)", "Central Standard Time")
        ht_TimeZone.Add("(UTC-06:00) Guadalajara, Mexico City, Monterrey", "Central Standard Time (Mexico)")
        ht_TimeZone.Add("(UTC-06:00) Saskatchewan", "Canada Central Standard Time")
        ht_TimeZone.Add("(UTC-05:00) Bogota, Lima, Quito", "SA Pacific Standard Time")
        ht_TimeZone.Add("(UTC-05:00) Eastern Time (US & Canada)", "Eastern Standard Time")
        ht_TimeZone.Add("(UTC-05:00) Indiana (East)", "US Eastern Standard Time")
        ht_TimeZone.Add("(UTC-04:30) Caracas", "Venezuela Standard Time")
        ht_TimeZone.Add("(UTC-04:00) Asuncion", "Paraguay Standard Time")
        ht_TimeZone.Add("(UTC-04:00) Atlantic Time (Canada)", "Atlantic Standard Time")
        ht_TimeZone.Add("(UTC-04:00) Georgetown, La Paz, San Juan", "SA Western Standard Time")
        ht_TimeZone.Add("(UTC-04:00) Manaus", "Central Brazilian Standard Time")
        ht_TimeZone.Add("(UTC-04:00) Santiago", "Pacific SA Standard Time")
        ht_TimeZone.Add("(UTC-03:30) Newfoundland", "Newfoundland Standard Time")
        ht_TimeZone.Add("(UTC-03:00) Brasilia", "E. South America Standard Time")
        ht_TimeZone.Add("(UTC-03:00) Buenos Aires", "Argentina Standard Time")
        ht_TimeZone.Add("(UTC-03:00) Cayenne", "SA Eastern Standard Time")
        ht_TimeZone.Add("(UTC-03:00) Greenland", "Greenland Standard Time")
        ht_TimeZone.Add("(UTC-03:00) Montevideo", "Montevideo Standard Time")
        ht_TimeZone.Add("(UTC-02:00) Mid-Atlantic", "Mid-Atlantic Standard Time")
        ht_TimeZone.Add("(UTC-01:00) Azores", "Azores Standard Time")
        ht_TimeZone.Add("(UTC-01:00) Cape Verde Is.", "Cape Verde Standard Time")
        ht_TimeZone.Add("(UTC) Casablanca", "Morocco Standard Time")
        ' The value here is the short ID "UTC". Every other value contains "Standard Time", and a
        ' few, such as "Pacific Standard Time (Mexico)", add a suffix after it, so a value cannot
        ' be assumed to end in those words.
        ht_TimeZone.Add("(UTC) Coordinated Universal Time", "UTC")
        ht_TimeZone.Add("(UTC) Dublin, Edinburgh, Lisbon, London", "GMT Standard Time")
        ht_TimeZone.Add("(UTC) Monrovia, Reykjavik", "Greenwich Standard Time")
        ht_TimeZone.Add("(UTC+01:00) Amsterdam, Berlin, Bern, Rome, Stockholm, Vienna", "W. Europe Standard Time")
        ht_TimeZone.Add("(UTC+01:00) Belgrade, Bratislava, Budapest, Ljubljana, Prague", "Central Europe Standard Time")
        ht_TimeZone.Add("(UTC+01:00) Brussels, Copenhagen, Madrid, Paris", "Romance Standard Time")
        ht_TimeZone.Add("(UTC+01:00) Sarajevo, Skopje, Warsaw, Zagreb", "Central European Standard Time")
        ht_TimeZone.Add("(UTC+01:00) West Central Africa", "W. Central Africa Standard Time")
        ht_TimeZone.Add("(UTC+02:00) Amman", "Jordan Standard Time")
        ht_TimeZone.Add("(UTC+02:00) Athens, Bucharest, Istanbul", "GTB Standard Time")
        ht_TimeZone.Add("(UTC+02:00) Beirut", "Middle East Standard Time")
        ht_TimeZone.Add("(UTC+02:00) Cairo", "Egypt Standard Time")
        ht_TimeZone.Add("(UTC+02:00) Harare, Pretoria", "South Africa Standard Time")
        ht_TimeZone.Add("(UTC+02:00) Helsinki, Kyiv, Riga, Sofia, Tallinn, Vilnius", "FLE Standard Time")
        ht_TimeZone.Add("(UTC+02:00) Jerusalem", "Israel Standard Time")
        ht_TimeZone.Add("(UTC+02:00) Minsk", "E. Europe Standard Time")
        ht_TimeZone.Add("(UTC+02:00) Windhoek", "Namibia Standard Time")
        ht_TimeZone.Add("(UTC+03:00) Baghdad", "Arabic Standard Time")
        ht_TimeZone.Add("(UTC+03:00) Kuwait, Riyadh", "Arab Standard Time")
        ht_TimeZone.Add("(UTC+03:00) Moscow, St. Petersburg, Volgograd", "Russian Standard Time")
        ht_TimeZone.Add("(UTC+03:00) Nairobi", "E. Africa Standard Time")
        ht_TimeZone.Add("(UTC+03:30) Tehran", "Iran Standard Time")
        ht_TimeZone.Add("(UTC+04:00) Abu Dhabi, Muscat", "Arabian Standard Time")
        ht_TimeZone.Add("(UTC+04:00) Baku", "Azerbaijan Standard Time")
        ht_TimeZone.Add("(UTC+04:00) Port Louis", "Mauritius Standard Time")
        ht_TimeZone.Add("(UTC+04:00) Tbilisi", "Georgian Standard Time")
        ht_TimeZone.Add("(UTC+04:00) Yerevan", "Caucasus Standard Time")
        ht_TimeZone.Add("(UTC+04:30) Kabul", "Afghanistan Standard Time")
        ht_TimeZone.Add("(UTC+05:00) Ekaterinburg", "Ekaterinburg Standard Time")
        ht_TimeZone.Add("(UTC+05:00) Islamabad, Karachi", "Pakistan Standard Time")
        ht_TimeZone.Add("(UTC+05:00) Tashkent", "West Asia Standard Time")
        ht_TimeZone.Add("(UTC+05:30) Chennai, Kolkata, Mumbai, New Delhi", "India Standard Time")
        ht_TimeZone.Add("(UTC+05:30) Sri Jayawardenepura", "Sri Lanka Standard Time")
        ht_TimeZone.Add("(UTC+05:45) Kathmandu", "Nepal Standard Time")
        ht_TimeZone.Add("(UTC+06:00) Astana, Dhaka", "Central Asia Standard Time")
        ht_TimeZone.Add("(UTC+06:00) Novosibirsk", "N. Central Asia Standard Time")
        ht_TimeZone.Add("(UTC+06:30) Yangon (Rangoon)", "Myanmar Standard Time")
        ht_TimeZone.Add("(UTC+07:00) Bangkok, Hanoi, Jakarta", "SE Asia Standard Time")
        ht_TimeZone.Add("(UTC+07:00) Krasnoyarsk", "North Asia Standard Time")
        ht_TimeZone.Add("(UTC+08:00) Beijing, Chongqing, Hong Kong, Urumqi", "China Standard Time")
        ht_TimeZone.Add("(UTC+08:00) Irkutsk", "North Asia East Standard Time")
        ht_TimeZone.Add("(UTC+08:00) Kuala Lumpur, Singapore", "Singapore Standard Time")
        ht_TimeZone.Add("(UTC+08:00) Perth", "W. Australia Standard Time")
        ht_TimeZone.Add("(UTC+08:00) Taipei", "Taipei Standard Time")
        ht_TimeZone.Add("(UTC+08:00) Ulaanbaatar", "Ulaanbaatar Standard Time")
        ht_TimeZone.Add("(UTC+09:00) Osaka, Sapporo, Tokyo", "Tokyo Standard Time")
        ht_TimeZone.Add("(UTC+09:00) Seoul", "Korea Standard Time")
        ht_TimeZone.Add("(UTC+09:00) Yakutsk", "Yakutsk Standard Time")
        ht_TimeZone.Add("(UTC+09:30) Adelaide", "Cen. Australia Standard Time")
        ht_TimeZone.Add("(UTC+09:30) Darwin", "AUS Central Standard Time")
        ht_TimeZone.Add("(UTC+10:00) Brisbane", "E. Australia Standard Time")
        ht_TimeZone.Add("(UTC+10:00) Canberra, Melbourne, Sydney", "AUS Eastern Standard Time")
        ht_TimeZone.Add("(UTC+10:00) Guam, Port Moresby", "West Pacific Standard Time")
        ht_TimeZone.Add("(UTC+10:00) Hobart", "Tasmania Standard Time")
        ht_TimeZone.Add("(UTC+10:00) Vladivostok", "Vladivostok Standard Time")
        ht_TimeZone.Add("(UTC+11:00) Magadan, Solomon Is., New Caledonia", "Central Pacific Standard Time")
        ht_TimeZone.Add("(UTC+12:00) Auckland, Wellington", "New Zealand Standard Time")
        ht_TimeZone.Add("(UTC+12:00) Fiji, Marshall Is.", "Fiji Standard Time")
        ht_TimeZone.Add("(UTC+12:00) Petropavlovsk-Kamchatsky", "Kamchatka Standard Time")
        ' No loader runs for ht_TimeZone in this method, unlike the locale and keyboard tables.
        ' The selection below depends on cbo_Regional_TimeZone already holding that exact text.
        ht_TimeZone.Add("(UTC+13:00) Nuku'alofa", "Tonga Standard Time")

        ' The text must match a key above character for character, or the selection is left
        ' unchanged.
        cbo_Regional_TimeZone.SelectedItem = "(UTC-08:00) Pacific Time (US & Canada)"

        ' Each value is eight hexadecimal digits held as a string, so leading zeros such as in
        ' "00000409" survive. The entries are added in no particular order.
        ht_KeyBoard.Add("Arabic (102) AZERTY", "00020401")
        ' Every hexadecimal letter in these values is lowercase, e.g. "0001041e". A case-sensitive
        ' comparison with an uppercase spelling of the same digits fails.
        ht_KeyBoard.Add("Czech Programmers", "00020405")
        ht_KeyBoard.Add("United Kingdom Extended", "00000452")
        ht_KeyBoard.Add("Igbo", "00000470")
        ht_KeyBoard.Add("Bengali", "00000445")
        ht_KeyBoard.Add("Tamil", "00000449")
        ht_KeyBoard.Add("Thai Pattachote", "0001041e")
        ht_KeyBoard.Add("Pashto (Afghanistan)", "00000463")
        ht_KeyBoard.Add("Bulgarian", "00030402")
        ht_KeyBoard.Add("Belarusian", "00000423")
        ht_KeyBoard.Add("Oriya", "00000448")
        ht_KeyBoard.Add("Serbian (Cyrillic)", "00000c1a")
        ht_KeyBoard.Add("Greek Polytonic", "00060408")
        ht_KeyBoard.Add("Japanese", "00000411")
        ht_KeyBoard.Add("Polish (Programmers)", "00000415")
        ht_KeyBoard.Add("Russian", "00000419")
        ht_KeyBoard.Add("Chinese (Traditional) - US Keyboard", "00000404")
        ht_KeyBoard.Add("Swedish with Sami", "0000083b")
        ht_KeyBoard.Add("German (IBM)", "00010407")
        ht_KeyBoard.Add("Estonian", "00000425")
        ht_KeyBoard.Add("Persian", "00000429")
        ht_KeyBoard.Add("Sinhala", "0000045b")
        ht_KeyBoard.Add("Telugu", "0000044a")
        ht_KeyBoard.Add("Thai Pattachote (non-ShiftLock)", "0003041e")
        ht_KeyBoard.Add("Greek (319)", "00020408")
        ht_KeyBoard.Add("Hindi Traditional", "00010439")
        ht_KeyBoard.Add("Belgian (Comma)", "0001080c")
        ht_KeyBoard.Add("Assamese - INSCRIPT", "0000044d")
        ht_KeyBoard.Add("Tajik", "00000428")
        ht_KeyBoard.Add("Croatian", "0000041a")
        ht_KeyBoard.Add("Slovak (QWERTY)", "0001041b")
        ht_KeyBoard.Add("Swiss German", "00000807")
        ht_KeyBoard.Add("Swedish", "0000041d")
        ht_KeyBoard.Add("French", "0000040c")
        ht_KeyBoard.Add("Norwegian with Sami", "0000043b")
        ht_KeyBoard.Add("Kazakh", "0000043f")
        ht_KeyBoard.Add("Sorbian Standard (Legacy)", "0000042e")
        ht_KeyBoard.Add("Sinhala - Wij 9", "0001045b")
        ht_KeyBoard.Add("Bulgarian (Latin)", "00010402")
        ht_KeyBoard.Add("Maori", "00000481")
        ht_KeyBoard.Add("Yakut", "00000485")
        ht_KeyBoard.Add("Chinese (Traditional, Hong Kong S.A.R.) - US Keyboard", "00000c04")
        ht_KeyBoard.Add("United States-Dvorak for right hand", "00040409")
        ht_KeyBoard.Add("Chinese (Simplified, Singapore) - US Keyboard", "00001004")
        ht_KeyBoard.Add("Inuktitut - Naqittaut", "0001045d")
        ht_KeyBoard.Add("Kyrgyz Cyrillic", "00000440")
        ht_KeyBoard.Add("Tatar", "00000444")
        ht_KeyBoard.Add("Lithuanian Standard", "00020427")
        ht_KeyBoard.Add("Georgian (Ergonomic)", "00020437")
        ht_KeyBoard.Add("Divehi Typewriter", "00010465")
        ht_KeyBoard.Add("Polish (214)", "00010415")
        ht_KeyBoard.Add("Bosnian (Cyrillic)", "0000201a")
        ht_KeyBoard.Add("Divehi Phonetic", "00000465")
        ht_KeyBoard.Add("Italian", "00000410")
        ht_KeyBoard.Add("Norwegian", "00000414")
        ht_KeyBoard.Add("Romanian (Legacy)", "00000418")
        ht_KeyBoard.Add("German", "00000407")
        ht_KeyBoard.Add("Setswana", "00000432")
        ht_KeyBoard.Add("Ukrainian (Enhanced)", "00020422")
        ht_KeyBoard.Add("Spanish", "0000040a")
        ht_KeyBoard.Add("Maltese 47-Key", "0000043a")
        ht_KeyBoard.Add("Vietnamese", "0000042a")
        ht_KeyBoard.Add("Devanagari - INSCRIPT", "00000439")
        ht_KeyBoard.Add("Slovenian", "00000424")
        ht_KeyBoard.Add("Syriac", "0000045a")
        ht_KeyBoard.Add("Latvian (QWERTY)", "00010426")
        ht_KeyBoard.Add("Mongolian (Mongolian Script)", "00000850")
        ht_KeyBoard.Add("US English Table for IBM Arabic 238_L", "00050409")
        ht_KeyBoard.Add("Sorbian Standard", "0002042e")
        ht_KeyBoard.Add("Malayalam", "0000044c")
        ht_KeyBoard.Add("Belgian (Period)", "00000813")
        ht_KeyBoard.Add("Yoruba", "0000046a")
        ht_KeyBoard.Add("Luxembourgish", "0000046e")
        ht_KeyBoard.Add("Bengali - INSCRIPT", "00020445")
        ht_KeyBoard.Add("United States-International", "00020409")
        ht_KeyBoard.Add("United Kingdom", "00000809")
        ht_KeyBoard.Add("Irish", "00001809")
        ht_KeyBoard.Add("Finnish", "0000040b")
        ht_KeyBoard.Add("Icelandic", "0000040f")
        ht_KeyBoard.Add("Swiss French", "0000100c")
        ht_KeyBoard.Add("Greek (319) Latin", "00040408")
        ht_KeyBoard.Add("Canadian Multilingual Standard", "00011009")
        ht_KeyBoard.Add("Uyghur (Legacy)", "00000480")
        ht_KeyBoard.Add("Georgian (QWERTY)", "00010437")
        ht_KeyBoard.Add("Wolof", "00000488")
        ht_KeyBoard.Add("Tibetan (PRC)", "00000451")
        ht_KeyBoard.Add("Romanian (Programmers)", "00020418")
        ht_KeyBoard.Add("Mongolian Cyrillic", "00000450")
        ht_KeyBoard.Add("Lao", "00000454")
        ht_KeyBoard.Add("Canadian French (Legacy)", "00000c0c")
        ht_KeyBoard.Add("Gujarati", "00000447")
        ht_KeyBoard.Add("Nepali", "00000461")
        ht_KeyBoard.Add("Greek (220) Latin", "00030408")
        ht_KeyBoard.Add("Azeri Cyrillic", "0000082c")
        ht_KeyBoard.Add("Romanian (Standard)", "00010418")
        ht_KeyBoard.Add("Czech (QWERTY)", "00010405")
        ht_KeyBoard.Add("Greek (220)", "00010408")
        ht_KeyBoard.Add("Russian (Typewriter)", "00010419")
        ht_KeyBoard.Add("Hausa", "00000468")
        ht_KeyBoard.Add("Turkish F", "0001041f")
        ht_KeyBoard.Add("Bulgarian (Typewriter)", "00000402")
        ht_KeyBoard.Add("Danish", "00000406")
        ht_KeyBoard.Add("Urdu", "00000420")
        ht_KeyBoard.Add("Sami Extended Finland-Sweden", "0002083b")
        ' The default selection below names this entry. Its key must stay exactly "United States"
        ' for that selection to take.
        ht_KeyBoard.Add("United States", "00000409")
        ht_KeyBoard.Add("Arabic (102)", "00010401")
        ht_KeyBoard.Add("Faeroese", "00000438")
        ht_KeyBoard.Add("Lithuanian IBM", "00000427")
        ht_KeyBoard.Add("Inuktitut - Latin", "0000085d")
        ht_KeyBoard.Add("Lithuanian", "00010427")
        ht_KeyBoard.Add("Italian (142)", "00010410")
        ht_KeyBoard.Add("Kannada", "0000044b")
        ht_KeyBoard.Add("Portuguese", "00000816")
        ht_KeyBoard.Add("Bashkir", "0000046d")
        ht_KeyBoard.Add("Albanian", "0000041c")
        ht_KeyBoard.Add("Latin American", "0000080a")
        ht_KeyBoard.Add("Slovak", "0000041b")
        ht_KeyBoard.Add("Turkish Q", "0000041f")
        ht_KeyBoard.Add("Hungarian", "0000040e")
        ht_KeyBoard.Add("Canadian French", "00001009")
        ht_KeyBoard.Add("Azeri Latin", "0000042c")
        ht_KeyBoard.Add("United States-Dvorak", "00010409")
        ht_KeyBoard.Add("Thai Kedmanee (non-ShiftLock)", "0002041e")
        ht_KeyBoard.Add("Macedonian (FYROM)", "0000042f")
        ht_KeyBoard.Add("Spanish Variation", "0001040a")
        ht_KeyBoard.Add("Syriac Phonetic", "0001045a")
        ht_KeyBoard.Add("Bulgarian (Phonetic)", "00020402")
        ht_KeyBoard.Add("Chinese (Traditional, Macao S.A.R.) - US Keyboard", "00001404")
        ht_KeyBoard.Add("Khmer", "00000453")
        ht_KeyBoard.Add("Uzbek Cyrillic", "00000843")
        ht_KeyBoard.Add("Turkmen", "00000442")
        ht_KeyBoard.Add("Punjabi", "00000446")
        ht_KeyBoard.Add("Sami Extended Norway", "0001043b")
        ht_KeyBoard.Add("Belgian French", "0000080c")
        ht_KeyBoard.Add("United States-Dvorak for left hand", "00030409")
        ht_KeyBoard.Add("Sorbian Extended", "0001042e")
        ht_KeyBoard.Add("Bengali - INSCRIPT (Legacy)", "00010445")
        ht_KeyBoard.Add("Korean", "00000412")
        ht_KeyBoard.Add("Arabic (101)", "00000401")
        ht_KeyBoard.Add("Czech", "00000405")
        ht_KeyBoard.Add("Portuguese (Brazilian ABNT)", "00000416")
        ht_KeyBoard.Add("Maltese 48-Key", "0001043a")
        ht_KeyBoard.Add("Armenian Western", "0001042b")
        ht_KeyBoard.Add("Macedonian (FYROM) - Standard", "0001042f")
        ht_KeyBoard.Add("Portuguese (Brazilian ABNT2)", "00010416")
        ht_KeyBoard.Add("Greek", "00000408")
        ht_KeyBoard.Add("Georgian", "00000437")
        ht_KeyBoard.Add("Ukrainian", "00000422")
        ht_KeyBoard.Add("Latvian", "00000426")
        ht_KeyBoard.Add("Marathi", "0000044e")
        ht_KeyBoard.Add("Greek Latin", "00050408")
        ht_KeyBoard.Add("Sesotho sa Leboa", "0000046c")
        ht_KeyBoard.Add("Chinese (Simplified) - US Keyboard", "00000804")
        ht_KeyBoard.Add("Finnish with Sami", "0001083b")
        ht_KeyBoard.Add("Greenlandic", "0000046f")
        ht_KeyBoard.Add("Thai Kedmanee", "0000041e")
        ht_KeyBoard.Add("Hebrew", "0000040d")
        ht_KeyBoard.Add("Bulgarian (Phonetic Traditional)", "00040402")
        ht_KeyBoard.Add("Armenian Eastern", "0000042b")
        ht_KeyBoard.Add("Gaelic", "00011809")
        ht_KeyBoard.Add("Uyghur", "00010480")
        ht_KeyBoard.Add("Dutch", "00000413")
        ht_KeyBoard.Add("Hungarian 101-key", "0001040e")
        ht_KeyBoard.Add("Serbian (Latin)", "0000081a")
        ' loadKeyBoard runs after all 164 entries are added. The selection that follows finds
        ' "United States" only if this call has placed that text in cbo_Regional_KeyboardLang.
        loadKeyBoard()
        ' The default must match a keyboard name exactly as added above, or the selection stays
        ' unchanged.
        cbo_Regional_KeyboardLang.SelectedItem = "United States"

        cbo_OOBE_NL.SelectedIndex = 0
        cbo_OOBE_PYPC.SelectedIndex = 0

        ' Each value is a string of the form "0-N", with N between 1 and 10, kept as text. Several
        ' sounds share the same value.
        ht_MediaSounds.Add("Windows Balloon", "0-1")
        ht_MediaSounds.Add("Windows Battery Critical", "0-3")
        ht_MediaSounds.Add("Windows Battery Low", "0-3")
        ht_MediaSounds.Add("Windows Critical Stop", "0-3")
        ht_MediaSounds.Add("Windows Default", "0-1")
        ht_MediaSounds.Add("Windows Ding", "0-2")
        ht_MediaSounds.Add("Windows Error", "0-2")
        ht_MediaSounds.Add("Windows Exclamation", "0-3")
        ht_MediaSounds.Add("Windows Feed Discovered", "0-1")
        ht_MediaSounds.Add("Windows Hardware Fail", "0-3")
        ht_MediaSounds.Add("Windows Hardware Insert", "0-2")
        ht_MediaSounds.Add("Windows Hardware Remove", "0-2")
        ht_MediaSounds.Add("Windows Information Bar", "0-1")
        ht_MediaSounds.Add("Windows Logoff Sound", "0-10")
        ht_MediaSounds.Add("Windows Logon Sound", "0-10")
        ht_MediaSounds.Add("Windows Minimize", "0-1")
        ht_MediaSounds.Add("Windows Notify", "0-4")
        ht_MediaSounds.Add("Windows Recycle", "0-1")
        ht_MediaSounds.Add("Windows Restore", "0-1")
        ht_MediaSounds.Add("Windows Shutdown", "0-10")
        ht_MediaSounds.Add("Windows Startup", "0-10")

        ' Called after all 21 entries are added. Logon, Logoff, Startup and Shutdown are the only
        ' sounds valued "0-10".
        loadMediaSounds()

        ' The session button and the last-session check box start disabled.
        btn_home_session.Enabled = False
        ' Load never turns these two back on, so they stay disabled until other code enables them.
        chk_home_lastsession.Enabled = False

        cbo_iso_Browse.SelectedIndex = 0

        'Services
        ht_BlackViper.Add("AxInstSV", {3, 4, 4})  'AxInstSV-ActiveX Installer (AxInstSV)
        ' Each value is an Integer array of three elements, unlike the String arrays in
        ' ht_RegServices, and every element lies between 0 and 4. Both tables are keyed by service
        ' name but hold different sets. Every {0, 0, 0} entry here, such as AppHostSvc or W3SVC,
        ' has no key in ht_RegServices, and neither does StorSvc.
        ht_BlackViper.Add("SensrSvc", {3, 4, 4})  'SensrSvc-Adaptive Brightness
        ht_BlackViper.Add("AeLookupSvc", {3, 3, 3})   'AeLookupSvc-Application Experience
        ht_BlackViper.Add("AppHostSvc", {0, 0, 0})    'AppHostSvc-Application Host Helper Service
        ht_BlackViper.Add("AppIDSvc", {3, 3, 3})  'AppIDSvc-Application Identity
        ht_BlackViper.Add("Appinfo", {3, 3, 3})   'Appinfo-Application Information
        ht_BlackViper.Add("ALG", {3, 4, 4})   'ALG-Application Layer Gateway Service
        ht_BlackViper.Add("AppMgmt", {4, 4, 4})   'AppMgmt-Application Management
        ht_BlackViper.Add("aspnet_state", {0, 0, 0})  'aspnet_state-ASP.NET State Service
        ht_BlackViper.Add("BITS", {3, 3, 4})  'BITS-Background Intelligent Transfer Service
        ht_BlackViper.Add("BFE", {2, 2, 4})   'BFE-Base Filtering Engine
        ht_BlackViper.Add("BDESVC", {3, 4, 4})    'BDESVC-BitLocker Drive Encryption Service
        ht_BlackViper.Add("wbengine", {3, 3, 4})  'wbengine-Block Level Backup Engine Service
        ht_BlackViper.Add("bthserv", {4, 4, 4})   'bthserv-Bluetooth Support Service
        ht_BlackViper.Add("PeerDistSvc", {4, 4, 4})    'PeerDistSvc-BranchCache
        ht_BlackViper.Add("CertPropSvc", {4, 4, 4})    'CertPropSvc-Certificate Propagation
        ht_BlackViper.Add("NfsClnt", {0, 0, 0})   'NfsClnt-Client for NFS
        ht_BlackViper.Add("KeyIso", {3, 3, 4})    'KeyIso-CNG Key Isolation
        ht_BlackViper.Add("EventSystem", {2, 2, 2})   'EventSystem-COM+ Event System
        ht_BlackViper.Add("COMSysApp", {3, 3, 3})  'COMSysApp-COM+ System Application
        ht_BlackViper.Add("Browser", {3, 3, 3})   'Browser-Computer Browser
        ht_BlackViper.Add("VaultSvc", {3, 4, 4})  'VaultSvc-Credential Manager
        ht_BlackViper.Add("CryptSvc", {2, 2, 2})   'CryptSvc-Cryptographic Services
        ht_BlackViper.Add("DcomLaunch", {2, 2, 2})    'DcomLaunch-DCOM Server Process Launcher
        ht_BlackViper.Add("UxSms", {2, 2, 4})     'UxSms-Desktop Window Manager Session Manager
        ht_BlackViper.Add("Dhcp", {2, 2, 2})  'Dhcp-DHCP Client
        ht_BlackViper.Add("DPS", {2, 4, 4})   'DPS-Diagnostic Policy Service
        ht_BlackViper.Add("WdiServiceHost", {3, 4, 4})     'WdiServiceHost-Diagnostic Service Host
        ht_BlackViper.Add("WdiSystemHost", {3, 4, 4})  'WdiSystemHost-Diagnostic System Host
        ht_BlackViper.Add("defragsvc", {3, 3, 3}) 'defragsvc-Disk Defragmenter
        ht_BlackViper.Add("TrkWks", {4, 4, 4})    'TrkWks-Distributed Link Tracking Client
        ht_BlackViper.Add("MSDTC", {3, 3, 3}) 'MSDTC-Distributed Transaction Coordinator
        ht_BlackViper.Add("Dnscache", {2, 2, 4})  'Dnscache-DNS Client
        ht_BlackViper.Add("EFS", {3, 4, 4})   'EFS-Encrypting File System (EFS)
        ht_BlackViper.Add("EapHost", {3, 3, 4})    'EapHost-Extensible Authentication Protocol
        ' This entry and several others end in 0 where most end in 3 or 4, so code reading the
        ' third element must handle 0.
        ht_BlackViper.Add("Fax", {3, 4, 0})   'Fax-Fax
        ht_BlackViper.Add("fdPHost", {3, 4, 4})    'fdPHost-Function Discovery Provider Host
        ht_BlackViper.Add("FDResPub", {2, 4, 4})   'FDResPub-Function Discovery Resource Publication
        ht_BlackViper.Add("gpsvc", {2, 2, 2}) 'gpsvc-Group Policy Client
        ht_BlackViper.Add("hkmsvc", {3, 4, 4})    'hkmsvc-Health Key and Certificate Management
        ht_BlackViper.Add("HomeGroupListener", {3, 3, 4})  'HomeGroupListener-HomeGroup Listener
        ht_BlackViper.Add("HomeGroupProvider", {3, 3, 4}) 'HomeGroupProvider-HomeGroup Provider
        ht_BlackViper.Add("hidserv", {3, 4, 4})   'hidserv-Human Interface Device Access
        ht_BlackViper.Add("IISADMIN", {0, 0, 0})  'IISADMIN-IIS Admin Service
        ht_BlackViper.Add("IKEEXT", {3, 3, 4})    'IKEEXT-IKE and AuthIP IPsec Keying Modules
        ht_BlackViper.Add("CISVC", {0, 0, 0}) 'CISVC-Indexing Service
        ht_BlackViper.Add("UI0Detect", {3, 4, 4})     'UI0Detect-Interactive Services Detection
        ht_BlackViper.Add("SharedAccess", {4, 4, 4})   'SharedAccess-Internet Connection Sharing (ICS)
        ht_BlackViper.Add("iphlpsvc", {4, 4, 4})  'iphlpsvc-IP Helper
        ht_BlackViper.Add("PolicyAgent", {3, 3, 4})   'PolicyAgent-IPsec Policy Agent
        ht_BlackViper.Add("KtmRm", {3, 3, 3})  'KtmRm-KtmRm for Distributed Transaction Coordinator
        ht_BlackViper.Add("lltdsvc", {3, 4, 4})   'lltdsvc-Link-Layer Topology Discovery Mapper
        ht_BlackViper.Add("LPDSVC", {0, 0, 0})    'LPDSVC-LPD Service
        ht_BlackViper.Add("Mcx2Svc", {4, 4, 0})    'Mcx2Svc-Media Center Extender Service
        ht_BlackViper.Add("MSMQ", {0, 0, 0})  'MSMQ-Message Queuing service
        ht_BlackViper.Add("MSMQTriggers", {0, 0, 0})  'MSMQTriggers-Message Queuing Triggers service
        ht_BlackViper.Add("clr_optimization_v2.0.50727_64", {3, 3, 3})  'clr_optimization_v2.0.50727_64-Microsoft .NET Framework NGEN v2.0.50727_X64
        ht_BlackViper.Add("clr_optimization_v2.0.50727_32", {3, 3, 3})    'clr_optimization_v2.0.50727_32-Microsoft .NET Framework NGEN v2.0.50727_X86
        ht_BlackViper.Add("ftpsvc", {0, 0, 0})    'ftpsvc-Microsoft FTP Service
        ht_BlackViper.Add("MSiSCSI", {4, 4, 4})   'MSiSCSI-Microsoft iSCSI Initiator Service
        ht_BlackViper.Add("swprv", {3, 3, 3}) 'swprv-Microsoft Software Shadow Copy Provider
        ht_BlackViper.Add("MMCSS", {2, 2, 2})     'MMCSS-Multimedia Class Scheduler
        ht_BlackViper.Add("NetMsmqActivator", {0, 0, 0}) 'NetMsmqActivator-Net.Msmq Listener Adapter
        ht_BlackViper.Add("NetPipeActivator", {0, 0, 0})  'NetPipeActivator-Net.Pipe Listener Adapter
        ht_BlackViper.Add("NetTcpActivator", {0, 0, 0})    'NetTcpActivator-Net.Tcp Listener Adapter
        ht_BlackViper.Add("NetTcpPortSharing", {4, 4, 0})  'NetTcpPortSharing-Net.Tcp Port Sharing Service
        ht_BlackViper.Add("Netlogon", {4, 4, 4})  'Netlogon-Netlogon
        ht_BlackViper.Add("napagent", {4, 4, 4})  'napagent-Network Access Protection (NAP) Agent Service
        ht_BlackViper.Add("Netman", {3, 3, 3})    'Netman-Network Connections
        ht_BlackViper.Add("netprofm", {3, 3, 3})   'netprofm-Network List Service
        ht_BlackViper.Add("NlaSvc", {2, 2, 2})    'NlaSvc-Network Location Awareness
        ht_BlackViper.Add("nsi", {2, 2, 2})   'nsi-Network Store Interface Service
        ht_BlackViper.Add("CscService", {4, 4, 4})     'CscService-Offline Files
        ht_BlackViper.Add("WPCSvc", {4, 4, 4})   'WPCSvc-Parental Controls
        ht_BlackViper.Add("PNRPsvc", {3, 4, 4})    'PNRPsvc-Peer Name Resolution Protocol
        ht_BlackViper.Add("p2psvc", {3, 4, 4})     'p2psvc-Peer Networking Grouping
        ht_BlackViper.Add("p2pimsvc", {3, 4, 4})   'p2pimsvc-Peer Networking Identity Manager
        ht_BlackViper.Add("pla", {3, 3, 3})   'pla-Performance Logs & Alerts
        ht_BlackViper.Add("PlugPlay", {2, 2, 2})  'PlugPlay-Plug and Play
        ht_BlackViper.Add("IPBusEnum", {3, 4, 4})  'IPBusEnum-PnP-X IP Bus Enumerator
        ht_BlackViper.Add("PNRPAutoReg", {3, 4, 4})    'PNRPAutoReg-PNRP Machine Name Publication Service
        ht_BlackViper.Add("WPDBusEnum", {3, 4, 4})    'WPDBusEnum-Portable Device Enumerator Service
        ht_BlackViper.Add("Power", {2, 2, 2}) 'Power-Power
        ht_BlackViper.Add("Spooler", {2, 2, 2})   'Spooler-Print Spooler
        ht_BlackViper.Add("wercplsupport", {3, 4, 4})   'wercplsupport-Problem Reports and Solutions Control Panel Support
        ht_BlackViper.Add("PcaSvc", {3, 4, 4})     'PcaSvc-Program Compatibility Assistant Service
        ht_BlackViper.Add("ProtectedStorage", {3, 3, 3})   'ProtectedStorage-Protected Storage
        ht_BlackViper.Add("QWAVE", {3, 4, 4}) 'QWAVE-Quality Windows Audio Video Experience
        ht_BlackViper.Add("RasAuto", {3, 3, 3})   'RasAuto-Remote Access Auto Connection Manager
        ht_BlackViper.Add("RasMan", {3, 3, 3})    'RasMan-Remote Access Connection Manager
        ht_BlackViper.Add("SessionEnv", {3, 4, 4}) 'SessionEnv-Remote Desktop Configuration
        ht_BlackViper.Add("TermService", {3, 4, 4})         'TermService-Remote Desktop Services
        ht_BlackViper.Add("UmRdpService", {3, 4, 4})   'UmRdpService-Remote Desktop Services UserMode Port Redirector
        ht_BlackViper.Add("RpcSs", {2, 2, 2}) 'RpcSs-Remote Procedure Call (RPC)
        ht_BlackViper.Add("RpcLocator", {4, 4, 4})     'RpcLocator-Remote Procedure Call (RPC) Locator
        ht_BlackViper.Add("RemoteRegistry", {4, 4, 4}) 'RemoteRegistry-Remote Registry
        ht_BlackViper.Add("iprip", {0, 0, 0}) 'iprip-RIP Listener
        ht_BlackViper.Add("RemoteAccess", {4, 4, 4})           'RemoteAccess-Routing and Remote Access
        ht_BlackViper.Add("RpcEptMapper", {2, 2, 2})    'RpcEptMapper-RPC Endpoint Mapper
        ht_BlackViper.Add("SeaPort", {0, 0, 0})   'SeaPort-SeaPort
        ht_BlackViper.Add("seclogon", {3, 3, 3})  'seclogon-Secondary Logon
        ht_BlackViper.Add("SstpSvc", {3, 3, 4})   'SstpSvc-Secure Socket Tunneling Protocol Service
        ht_BlackViper.Add("SamSs", {2, 2, 2})     'SamSs-Security Accounts Manager
        ' Only four entries contain a 1: this one, sppsvc, WinDefend and wuauserv.
        ht_BlackViper.Add("wscsvc", {1, 1, 4})    'wscsvc-Security Center
        ht_BlackViper.Add("LanmanServer", {2, 2, 2})   'LanmanServer-Server
        ht_BlackViper.Add("ShellHWDetection", {2, 2, 2})   'ShellHWDetection-Shell Hardware Detection
        ht_BlackViper.Add("simptcp", {0, 0, 0})   'simptcp-Simple TCP/IP Services
        ht_BlackViper.Add("SCardSvr", {4, 4, 4})  'SCardSvr-Smart Card
        ht_BlackViper.Add("SCPolicySvc", {4, 4, 4})           'SCPolicySvc-Smart Card Removal Policy
        ht_BlackViper.Add("SNMP", {0, 0, 0})  'SNMP-SNMP Service
        ht_BlackViper.Add("SNMPTRAP", {4, 4, 4})   'SNMPTRAP-SNMP Trap
        ht_BlackViper.Add("sppsvc", {1, 1, 1})    'sppsvc-Software Protection
        ht_BlackViper.Add("sppuinotify", {3, 3, 3})     'sppuinotify-SPP Notification Service
        ht_BlackViper.Add("SSDPSRV", {3, 3, 3}) 'SSDPSRV-SSDP Discovery
        ht_BlackViper.Add("StorSvc", {4, 4, 4})   'StorSvc-Cluster Metadata Backing Store
        ht_BlackViper.Add("SysMain", {2, 2, 2})   'SysMain-Superfetch
        ht_BlackViper.Add("SENS", {2, 2, 2})  'SENS-System Event Notification Service
        ht_BlackViper.Add("TabletInputService", {3, 4, 4})      'TabletInputService-Tablet PC Input Service
        ht_BlackViper.Add("Schedule", {2, 2, 2})  'Schedule-Task Scheduler
        ht_BlackViper.Add("lmhosts", {2, 2, 4})   'lmhosts-TCP/IP NetBIOS Helper
        ht_BlackViper.Add("TapiSrv", {3, 3, 4})   'TapiSrv-Telephony
        ht_BlackViper.Add("TlntSvr", {0, 0, 0})   'TlntSvr-Telnet
        ht_BlackViper.Add("Themes", {2, 2, 4})    'Themes-Themes
        ht_BlackViper.Add("THREADORDER", {3, 3, 3})          'THREADORDER-Thread Ordering Server
        ht_BlackViper.Add("TBS", {3, 4, 4})   'TBS-TPM Base Services
        ht_BlackViper.Add("upnphost", {3, 3, 3})   'upnphost-UPnP Device Host
        ht_BlackViper.Add("ProfSvc", {2, 2, 2})   'ProfSvc-User Profile Service
        ht_BlackViper.Add("vds", {3, 3, 3})   'vds-Virtual Disk
        ht_BlackViper.Add("VSS", {3, 3, 3})   'VSS-Volume Shadow Copy
        ht_BlackViper.Add("WMSVC", {0, 0, 0})     'WMSVC-Web Management Service
        ht_BlackViper.Add("WebClient", {3, 4, 4}) 'WebClient-WebClient
        ht_BlackViper.Add("AudioSrv", {2, 2, 2})          'AudioSrv-Windows Audio
        ht_BlackViper.Add("AudioEndpointBuilder", {2, 2, 2})  'AudioEndpointBuilder-Windows Audio Endpoint Builder
        ht_BlackViper.Add("SDRSVC", {3, 3, 3})    'SDRSVC-Windows Backup
        ht_BlackViper.Add("WbioSrvc", {3, 4, 4})      'WbioSrvc-Windows Biometric Service
        ht_BlackViper.Add("idsvc", {3, 4, 0}) 'idsvc-Windows CardSpace
        ht_BlackViper.Add("WcsPlugInService", {3, 4, 4})       'WcsPlugInService-Windows Color System
        ht_BlackViper.Add("wcncsvc", {4, 4, 4})   'wcncsvc-Windows Connect Now - Config Registrar
        ht_BlackViper.Add("WinDefend", {1, 1, 4})   'WinDefend-Windows Defender
        ht_BlackViper.Add("wudfsvc", {3, 3, 3})    'wudfsvc-Windows Driver Foundation - User-mode Driver Framework
        ht_BlackViper.Add("WerSvc", {3, 4, 4})    'WerSvc-Windows Error Reporting Service
        ht_BlackViper.Add("Wecsvc", {3, 3, 3})     'Wecsvc-Windows Event Collector
        ' The key is "EventLog" here but "eventlog" in ht_RegServices. Likewise "StiSvc" below is
        ' "stisvc" there. A case-sensitive lookup from one table into the other misses both.
        ht_BlackViper.Add("EventLog", {2, 2, 2})     'EventLog-Windows Event Log
        ht_BlackViper.Add("MpsSvc", {2, 2, 4})    'MpsSvc-Windows Firewall
        ht_BlackViper.Add("FontCache", {3, 3, 3})       'FontCache-Windows Font Cache Service
        ht_BlackViper.Add("StiSvc", {3, 3, 3})    'StiSvc-Windows Image Acquisition (WIA)
        ht_BlackViper.Add("msiserver", {3, 3, 3})    'msiserver-Windows Installer
        ht_BlackViper.Add("fsssvc", {0, 0, 0}) 'fsssvc-Windows Live Family Safety Service
        ht_BlackViper.Add("Winmgmt", {2, 2, 2})   'Winmgmt-Windows Management Instrumentation
        ht_BlackViper.Add("ehRecvr", {3, 4, 0}) 'ehRecvr-Windows Media Center Receiver Service
        ht_BlackViper.Add("ehSched", {3, 4, 0}) 'ehSched-Windows Media Center Scheduler Service
        ht_BlackViper.Add("WMPNetworkSvc", {4, 4, 0})   'WMPNetworkSvc-Windows Media Player Network Sharing Service
        ht_BlackViper.Add("TrustedInstaller", {3, 3, 3})   'TrustedInstaller-Windows Modules Installer
        ht_BlackViper.Add("FontCache3.0.0.0", {3, 3, 0}) 'FontCache3.0.0.0-Windows Presentation Foundation Font Cache 3.0.0.0
        ht_BlackViper.Add("WAS", {0, 0, 0})   'WAS-Windows Process Activation Service
        ht_BlackViper.Add("WinRM", {3, 4, 4})         'WinRM-Windows Remote Management (WS-Management)
        ht_BlackViper.Add("WSearch", {4, 4, 0})    'WSearch-Windows Search
        ht_BlackViper.Add("W32Time", {3, 3, 4})   'W32Time-Windows Time
        ht_BlackViper.Add("wuauserv", {1, 1, 4})           'wuauserv-Windows Update
        ht_BlackViper.Add("WinHttpAutoProxySvc", {3, 4, 4})    'WinHttpAutoProxySvc-WinHTTP Web Proxy Auto-Discovery Service
        ht_BlackViper.Add("dot3svc", {3, 3, 4})    'dot3svc-Wired AutoConfig
        ht_BlackViper.Add("Wlansvc", {3, 3, 4})     'Wlansvc-WLAN AutoConfig
        ht_BlackViper.Add("wmiApSrv", {3, 3, 3})    'wmiApSrv-WMI Performance Adapter
        ht_BlackViper.Add("LanmanWorkstation", {2, 2, 2})      'LanmanWorkstation-Workstation
        ht_BlackViper.Add("W3SVC", {0, 0, 0}) 'W3SVC-World Wide Web Publishing Service
        ht_BlackViper.Add("WwanSvc", {3, 4, 4})     'WwanSvc-WWAN AutoConfig

        cbo_services_preset.SelectedIndex = 0

        'Customization
        cbo_Wallpaper_position.SelectedItem = "Fill"

        'Tasks
        DownloadFile("http://www.product-updates.example/updates/new_version.txt", Path.GetTempPath() & "version.txt")
        ' The temp copy is deleted straight after the download call. File.Delete raises no error
        ' if no file was written.
        File.Delete(Path.GetTempPath() & "version.txt")

        cbo_task_Settings.SelectedIndex = 0
        ' A null or blank value skips the block, leaving the temp-folder option unset.
        Dim value As String = RT_TEMP_VALUE

        If (Not value Is Nothing) Then
            If (value.Trim <> "") Then

                ' The trimmed value is used for the folder, but the untrimmed value goes into the
                ' text box.
                If Not Directory.Exists(value.Trim) Then
                    ' CreateDirectory also creates any missing parent folders, and does nothing if
                    ' the folder already exists.
                    Directory.CreateDirectory(value.Trim)
                End If
                txt_home_changetemp.Text = value
                ' The box is ticked only for a non-blank value, and only after the folder exists
                ' or has just been created. A failure in CreateDirectory leaves it unticked.
                chk_home_changetemp.Checked = True
            End If
        End If


        ' Cyan and Peru are set in code, so any BackColor chosen in the designer for these two
        ' labels is replaced when the form loads.
        lbl_driver_cyan.BackColor = Color.Cyan
        lbl_driver_peru.BackColor = Color.Peru

        ' IsBalloon draws the tip as a rounded balloon with a pointer. ShowAlways lets it appear
        ' even when the form is not the active window.
        txt_more_tooltip.IsBalloon = True
        txt_more_tooltip.ShowAlways = True

        ' Runs last, after every table and default selection above is in place.
        getPartitionDetails()


    End Sub

#End Region

End Class
