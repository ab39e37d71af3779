' Switches the form's visible text to another UI language while the program runs. A language name
' chosen in the home combo box is turned into a culture code and passed to ChangeLanguage.
' ChangeLanguage1 sets the thread culture, builds a resource manager over the embedded string
' tables and then reassigns every caption, using each caption's English wording as its resource
' key. The same culture name also selects an embedded RTF document for the About and
' task-description boxes. Order matters: the culture must be set before the resource manager and
' RTF lookups, because both read the current thread's culture.
#Region "Imports"
Imports System.IO
Imports System.Threading
Imports System.Management
Imports System.Text
Imports System.Globalization
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports System.Threading.Thread
Imports System.Security.Permissions
Imports System.ComponentModel
Imports System.Media
Imports System.Drawing
Imports System.Management.ManagementObjectCollection
#End Region

#Region "Integration"
Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Retranslates every caption on the form for a culture code such as "fr-FR". The three setup
    ''' calls come first because each later GetString call and RTF load reads the thread culture and
    ''' the rm field they set. The rest is a flat series of assignments grouped by tab. Each uses
    ''' the English caption as the key, so a key missing from every resource set makes GetString
    ''' return Nothing.
    ''' </summary>
    Private Sub ChangeLanguage1(ByVal lang As String)
        ' An unknown culture name throws here, before any caption has changed, so the form stays
        ' entirely in its previous language.
        SetCulture(lang)
        ' Replaces rm with a new manager, so every GetString call below resolves against the
        ' culture just set.
        SetResource()

        ' Reloads the About box for the new culture. If no RTF exists for that culture, the box
        ' keeps its previous content, which can still be in the old language.
        setRichtextbox_value(rtxt_about_details)

        ' Each key is the caption's English wording. When the specific culture lacks a key,
        ' ResourceManager falls back to the parent culture and then to the neutral resources.
        TbP_RTSevenLite.Text = rm.GetString("NormeBex")
        'Home tab
        tbp_Home.Text = rm.GetString("Home")
        gb_home_settings.Text = rm.GetString("Settings")
        cbo.Text = rm.GetString("Change UI Language")
        lbl_Home_Note.Text = rm.GetString("Note: Select the folder where the windows 7 installation files are located")
        lbl_Home_Des.Text = rm.GetString("OS Description:")
        lbl_Home_Mounting.Text = rm.GetString("Loading Image....")
        btn_Browse.Text = rm.GetString("Browse")

        'Task tab
        tbp_Task.Text = rm.GetString("Task")
        grb_Select.Text = rm.GetString("Task selection")
        chk_SelectAll.Text = rm.GetString("Select All")
        chk_ISOBootable.Text = rm.GetString("ISO Bootable")
        chk_UnAttended.Text = rm.GetString("Un-Attended")
        chk_Integration.Text = rm.GetString("Integration")
        chk_Customization.Text = rm.GetString("Customization")
        chk_Components.Text = rm.GetString("Components")
        chk_Tweaks.Text = rm.GetString("Tweaks")

        'Integration tab
        tbp_Integration.Text = rm.GetString("Integration")
        btn_integration_apply.Text = rm.GetString("Apply")

        'Update tab
        tbp_Update.Text = rm.GetString("Updates")
        grb_NewUpdate.Text = rm.GetString("New updates")
        ColumnHeader6.Text = rm.GetString("File path")
        ColumnHeader7.Text = rm.GetString("Information")
        ColumnHeader8.Text = rm.GetString("KB article number")
        ColumnHeader9.Text = rm.GetString("Package type")
        ColumnHeader10.Text = rm.GetString("Processor architecture")
        btn_Down.Text = rm.GetString("Move Down")
        btn_up.Text = rm.GetString("Move Up")
        btn_Remove.Text = rm.GetString("Remove")
        btn_Add.Text = rm.GetString("Add")

        'Driver tab
        tbp_Driver.Text = rm.GetString("Drivers")
        grb_NewDriverUpdate.Text = rm.GetString("Add drivers")
        btn_olddriver_remove.Text = rm.GetString("Remove")
        ' ColumnHeader55 to 58 and ColumnHeader1 to 5 are separate header sets with matching
        ' captions. Only the second set has a File path column, ColumnHeader1.
        ColumnHeader55.Text = rm.GetString("Driver type")
        ColumnHeader56.Text = rm.GetString("Release date")
        ColumnHeader57.Text = rm.GetString("Version")
        ColumnHeader58.Text = rm.GetString("Manufacturer")
        ColumnHeader1.Text = rm.GetString("File path")
        ColumnHeader2.Text = rm.GetString("Driver type")
        ColumnHeader3.Text = rm.GetString("Release date")
        ColumnHeader4.Text = rm.GetString("Version")
        ColumnHeader5.Text = rm.GetString("Manufacturer")
        btn_Driver_Remove.Text = rm.GetString("Remove")
        btn_Driver_Add.Text = rm.GetString("Add")

        'Language Packs tab
        tbp_Language.Text = rm.GetString("Language Packs")
        grb_Language.Text = rm.GetString("Language's")
        btn_Language_Old_Remove.Text = rm.GetString("Remove")
        ' Again two header sets: ColumnHeader12 and 19 name the language, while ColumnHeader16,
        ' 17, 18 and 15 describe a package by path, name, architecture and version.
        ColumnHeader12.Text = rm.GetString("Language name")
        ColumnHeader19.Text = rm.GetString("Original name")
        ColumnHeader16.Text = rm.GetString("File path")
        ColumnHeader17.Text = rm.GetString("Name")
        ColumnHeader18.Text = rm.GetString("Architecture")
        ColumnHeader15.Text = rm.GetString("Version")
        btn_Language_remove.Text = rm.GetString("Remove")
        btn_Language_Add.Text = rm.GetString("Add")

        'Applications tab
        tbp_Application.Text = rm.GetString("Applications")
        btn_Application_Old_Remove.Text = rm.GetString("Remove")
        ' ColumnHeader20, 21, 23 and ColumnHeader13, 14, 11, 22 form two application header sets.
        ' Match them by caption rather than by their numbers, since the numbers are not
        ' sequential.
        ColumnHeader20.Text = rm.GetString("Application name")
        ColumnHeader21.Text = rm.GetString("File name")
        ColumnHeader23.Text = rm.GetString("File size")
        lbl_Application_Name.Text = rm.GetString("Application name:")
        btn_Application_ReName.Text = rm.GetString("Rename")
        btn_Application_Remove.Text = rm.GetString("Remove")
        btn_Application_Add.Text = rm.GetString("Add")
        ColumnHeader13.Text = rm.GetString("Application name")
        ColumnHeader14.Text = rm.GetString("File path")
        ColumnHeader11.Text = rm.GetString("File name")
        ColumnHeader22.Text = rm.GetString("File size")

        'Features removal tab
        tbp_FeaturesRemoval.Text = rm.GetString("Features Removal")
        ' The whole English sentence is the lookup key. Any change to its wording must be copied
        ' into every resource file, or the label loses its translated text.
        lbl_Componenet_note.Text = rm.GetString("Important note: Components mentioned in dark red colour needed for other applications to run properly")
        btn_components_apply.Text = rm.GetString("Apply")
        lbl_Features.Text = rm.GetString("Default features")
        lbl__PermanentlyRemove.Text = rm.GetString("Permanently remove")

        'Tweaks tab
        tbp_Tweaks.Text = rm.GetString("Tweaks")
        btn_tweaks_apply.Text = rm.GetString("Apply")

        tp_ControlPanel.Text = rm.GetString("Control panel")
        lbl_ControlPanel_view.Text = rm.GetString("Control panel view:")
        ColumnHeader43.Text = rm.GetString("Add shortcuts to control panel")
        ' Most tweak list views pair a feature column with a "Status" column. "Status" is one
        ' shared key, so all those headers always get the same translation.
        ColumnHeader44.Text = rm.GetString("Status")

        ColumnHeader37.Text = rm.GetString("Remove shortcuts from control panel")
        ColumnHeader40.Text = rm.GetString("Status")

        tp_Desktop.Text = rm.GetString("Desktop")
        ColumnHeader52.Text = rm.GetString("Task bar")
        ColumnHeader53.Text = rm.GetString("Status")

        ColumnHeader47.Text = rm.GetString("Desktop")
        ColumnHeader48.Text = rm.GetString("Status")

        tp_Explorer.Text = rm.GetString("Explorer")
        ColumnHeader30.Text = rm.GetString("Add shortcuts on my computer")
        ColumnHeader31.Text = rm.GetString("Status")
        ColumnHeader28.Text = rm.GetString("Context menu")
        ColumnHeader29.Text = rm.GetString("Status")
        ColumnHeader26.Text = rm.GetString("Explorer display view")
        ColumnHeader27.Text = rm.GetString("Status")

        tp_Security.Text = rm.GetString("Security")
        lbl_Security_WindowsFireWall.Text = rm.GetString("Windows firewall")
        ' Keys include their trailing punctuation, so "User account control:" and "User account
        ' control" would be separate resource entries.
        lbl_Security_UAC.Text = rm.GetString("User account control:")
        lbl_Security_AntiSpyware.Text = rm.GetString("Anti spyware realtime protection:")

        tp_Services.Text = rm.GetString("Services")
        ColumnHeader24.Text = rm.GetString("Services name")
        ColumnHeader25.Text = rm.GetString("Services status")


        tp_System.Text = rm.GetString("System")
        ColumnHeader45.Text = rm.GetString("System")
        ColumnHeader46.Text = rm.GetString("Status")

        tp_VisualEffects.Text = rm.GetString("Visual effects")
        ColumnHeader32.Text = rm.GetString("Visual effects")
        ColumnHeader33.Text = rm.GetString("Status")


        tp_InternetExplorer.Text = rm.GetString("Internet explorer")
        ColumnHeader41.Text = rm.GetString("Internet explorer")
        ColumnHeader42.Text = rm.GetString("Status")


        tp_MediaCenter.Text = rm.GetString("Media center")
        ColumnHeader50.Text = rm.GetString("Media center")
        ColumnHeader51.Text = rm.GetString("Status")

        'UnAttended tab
        tbp_Unattended.Text = rm.GetString("Un-Attended")
        btn_unattended_apply.Text = rm.GetString("Apply")
        tp_General.Text = rm.GetString("General")
        gb_general_AutoLogon.Text = rm.GetString("Auto logon")
        chk_General_Mask.Text = rm.GetString("Unmask administrator password")
        lbl_General_LogonCount.Text = rm.GetString("Logon count:")
        lbl_general_Administrator_p.Text = rm.GetString("Administrator password:")
        chk_General_Skipusercreation.Text = rm.GetString("Skip user creation")
        gb_General_ComputerName.Text = rm.GetString("Computer name,domain and workgroup settings")
        lbl_General_FullName.Text = rm.GetString("Full name:")
        lbl_General_ComputerName.Text = rm.GetString("Computer name:")
        lbl_General_OrganizationName.Text = rm.GetString("Organization name:")
        gb_General_Display.Text = rm.GetString("Display")
        ' Unit captions such as "Bit" and "Hz" are looked up as well, so a language can localize
        ' unit names too.
        lbl_General_Bit.Text = rm.GetString("Bit")
        lbl_General_Hz.Text = rm.GetString("Hz")
        lbl_General_RefreshRate.Text = rm.GetString("Refresh rate")
        lbl_General_VerticalResolution.Text = rm.GetString("Vertical resolution")
        lbl_General_HorizontalResolution.Text = rm.GetString("Horizontal resolution")
        lbl_General_ColorDepth.Text = rm.GetString("Color depth")
        gb_General_OEMInformation.Text = rm.GetString("OEM information")
        btn_General_Browse.Text = rm.GetString("Browse")
        lbl_General_Logo.Text = rm.GetString("Logo")
        lbl_General_Model.Text = rm.GetString("Model")
        lbl_General_SupportURL.Text = rm.GetString("Support URL")
        lbl_General_SupportsPhone.Text = rm.GetString("Support phone")
        lbl_General_SupportsHour.Text = rm.GetString("Support hours")
        lbl_General_Manufacturer.Text = rm.GetString("Manufacturer")
        gb_General_UserData.Text = rm.GetString("User data")
        chk_General_ECVN.Text = rm.GetString("Select this version on install")
        lbl_General_SetupLanguage.Text = rm.GetString("Setup language")
        chk_General_AEULA.Text = rm.GetString("Accept EULA")
        chk_General_SPK.Text = rm.GetString("Skip product key")
        chk_General_SAA.Text = rm.GetString("Skip auto activation")
        lbl_General_PK.Text = rm.GetString("Product key")

        'OOBE
        tp_OOBE.Text = rm.GetString("OOBE")
        gr_OOBE.Text = rm.GetString("OOBE")
        chk_OOBE_DisableAutoDaylightTimeSet.Text = rm.GetString("Disable auto daylight timeset")
        lbl_OOBE_PYPC.Text = rm.GetString("Protect your computer:")
        chk_OOBE_SkipUserOOBE.Text = rm.GetString("Skip user OOBE")
        lbl_OOBE_NL.Text = rm.GetString("Network location:")
        chk_OOBE_SkipMachineOOBE.Text = rm.GetString("Skip machine OOBE")
        chk_OOBE_HideWirelessSetupInOOBE.Text = rm.GetString("Hide wireless setup in OOBE")
        chk_OOBE_HideEULAPage.Text = rm.GetString("Hide EULA page")

        'Regional
        tp_Region.Text = rm.GetString("Regional")
        grb_Regional.Text = rm.GetString("General")
        rb_Regional_Specify.Text = rm.GetString("Specify")
        ' rb_Regional_Prompt receives the text for key "Default"; the control's name and its
        ' caption key differ.
        rb_Regional_Prompt.Text = rm.GetString("Default")

        lbl_Regional_KeyBoardLang.Text = rm.GetString("Keyboard or input method")
        lbl_Regional_UserLocale.Text = rm.GetString("Currency and date format")
        lbl_Regional_UILanguage.Text = rm.GetString("UI language")
        lbl_General_TimeZone.Text = rm.GetString("Time zone")

        'Customization Tab
        tbp_Customization.Text = rm.GetString("Customization")
        btn_customization_apply.Text = rm.GetString("Apply")
        tp_ScreenSaver.Text = rm.GetString("Screensaver")
        gpb_Icon.Text = rm.GetString("Custom icon")

        btn_Customicon.Text = rm.GetString("Select your icon")
        btn_ScreenSaver_SAD.Text = rm.GetString("Set As Default")
        ' The 5 MB limit here, like the 250 kb limit on the logon screen note, is message text
        ' only; this method enforces neither.
        lbl_ScreenSaver_Note.Text = rm.GetString("Note: Screensaver size must be less than 5 MB")
        btn_ScreenSaver_Remove.Text = rm.GetString("Remove")
        btn_ScreenSaver_Add.Text = rm.GetString("Add")
        ColumnHeader38.Text = rm.GetString("Screensaver path")
        ColumnHeader39.Text = rm.GetString("Screensaver size(MB)")
        lbl_ScreenSaver.Text = rm.GetString("Screensavers:")
        tp_Themes.Text = rm.GetString("Themes")

        lbl_Themes_Preview.Text = rm.GetString("Preview")
        btn_Themes_sd.Text = rm.GetString("Set as default theme")
        btn_Themes_Remove.Text = rm.GetString("Remove")
        btn_Themes_Add.Text = rm.GetString("Add")
        lbl_Themes_Frame.Text = rm.GetString("Select window frame colour:")
        ColumnHeader36.Text = rm.GetString("File path")

        lbl_Themes.Text = rm.GetString("Theme list")
        tp_WallPaper.Text = rm.GetString("Wallpaper")

        btn_WallPaper_sd.Text = rm.GetString("Set as default desktop background")
        btn_WallPaper_SelectFolder.Text = rm.GetString("Select image folder")
        btn_WallPaper_remove.Text = rm.GetString("Remove")
        btn_WallPaper_Add.Text = rm.GetString("Add")
        lbl_wallpaper.Text = rm.GetString("Wallpaper:")
        ColumnHeader34.Text = rm.GetString("Image path")
        ColumnHeader35.Text = rm.GetString("Image size(MB)")
        tp_LogonScreen.Text = rm.GetString("Logon screen")

        lbl_LogonScreen_Note.Text = rm.GetString("Note: Logon screen size must be less than 250 kb (Kilobytes)")
        btn_LogonScreen.Text = rm.GetString("Select your logon screen image")
        tp_Gadgets.Text = rm.GetString("Gadgets")
        chk_Gadgets_ASWS.Text = rm.GetString("Automatically start windows sidebar")

        lbl_Gadgets_Preview.Text = rm.GetString("Preview")
        btn_Gadgets_Remove.Text = rm.GetString("Remove")
        btn_Gadgets_Add.Text = rm.GetString("Add")
        ColumnHeader49.Text = rm.GetString("File path")
        ColumnHeader54.Text = rm.GetString("Default position")

        'Document
        tp_Documents.Text = rm.GetString("Documents")
        lbl_Document.Text = rm.GetString("Document")
        btn_Documents_Remove.Text = rm.GetString("Remove")
        btn_Documents_Add.Text = rm.GetString("Add")
        ColumnHeader59.Text = rm.GetString("Document path")
        ColumnHeader60.Text = rm.GetString("Document size")
        tp_SampleMusics.Text = rm.GetString("Sample musics")
        btn_Music_Remove.Text = rm.GetString("Remove")
        btn_Music_Add.Text = rm.GetString("Add")
        ColumnHeader61.Text = rm.GetString("File path")
        ColumnHeader62.Text = rm.GetString("Media size")

        'Log tab
        tbp_Log.Text = rm.GetString("Log")
        ' Log labels reuse the task keys such as "Tweaks" and "Components", so changing one
        ' translation changes the checkbox, the tab and the log label together.
        gb_log_imageupdating.Text = rm.GetString("Progress")
        lbl_log_Finished.Text = rm.GetString("Finished")
        lbl_log_Customization.Text = rm.GetString("Customization")
        lbl_log_UnAttented.Text = rm.GetString("Un-Attended")
        lbl_log_Tweaks.Text = rm.GetString("Tweaks")
        lbl_log_Components.Text = rm.GetString("Components")
        lbl_log_Integration.Text = rm.GetString("Integration")
        btn_log_Commit.Text = rm.GetString("Commit")

        'ISO Bootable
        tbp_ISOBootable.Text = rm.GetString("ISO-Bootable")
        gb_ISO_USB.Text = rm.GetString("USB bootable")
        lbl_usb_note.Text = rm.GetString("Note: Your USB drive will be formatted and file system will be changed to NTFS.")
        lbl_ISO_USBDevice.Text = rm.GetString("Device")

        gb_ISO_split.Text = rm.GetString("Split")
        chk_ISO_Split.Text = rm.GetString("Split image")
        lbl_ISO_MB.Text = rm.GetString("MB")
        lbl_ISO_Size.Text = rm.GetString("Split image size")

        gb_ISO_CreateImage.Text = rm.GetString("Create image")
        btn_ISO_Select_Image.Text = rm.GetString("Select image..")
        chk_ISO_oc.Text = rm.GetString("Close CD/DVD Drive")
        chk_ISO_Eject.Text = rm.GetString("Eject after burn")
        chk_ISO_Quick.Text = rm.GetString("Quick erase")
        lbl_ISO_Media.Text = rm.GetString("Media")
        lbl_ISO_Burnspeed.Text = rm.GetString("Burn speed")
        lbl_ISO_CDDevice.Text = rm.GetString("Device")

        ' This sets the editable volume-name box itself to the localized default from key
        ' "Windows7", so every language change replaces whatever the box held.
        txt_iso_VolumeName.Text = rm.GetString("Windows7")
        lbl_iso_VolumeName.Text = rm.GetString("Volume name")
        lbl_iso_Mode.Text = rm.GetString("Mode")

        'About tab
        TbP_About.Text = rm.GetString("About")
        btn_about_help.Text = rm.GetString("Help")
        btn_about_contactus.Text = rm.GetString("Contact us")

        lbl_Regional_Note.Text = rm.GetString("Note: Choose specify to change your Currency,UI language,Time zone, Keyboard language.")
        lbl_screensaver_note2.Text = rm.GetString("Recommended: Choose modified 32-bit imageres.dll file for logon screen and icons.")
        lbl_Themes_Note.Text = rm.GetString("Note: Choose .theme extension files.")
        gb_LogonScreen.Text = rm.GetString("Recommended resolutions")
        lbl_gadgets_note.Text = rm.GetString("Note: Select a valid window sidebar gadgets folder")
        lbl_Documents_Note.Text = rm.GetString("Note: You can add your text documents and other valid document files")
        lbl_SampleMusics_Note.Text = rm.GetString("Note: You can add music files with file extensions of .wma and .mp3.")
        Me.Text = rm.GetString("RT Seven Lite")
        Dim selos As New SelectOSIndex(Nothing)
        selos.Text = rm.GetString("List of operating system")
        selos.btn_OK.Text = rm.GetString("OK")
        selos.btn_cancel.Text = rm.GetString("Cancel")
        selos.GroupBox1.Text = rm.GetString("Select a image to configure")
        selos.chk_SlipString.Text = rm.GetString("Slipstream service packs")
        WaikTool.Text = rm.GetString("WAIK installation")
        WaikTool.LinkLabel1.Text = rm.GetString("Download WAIK kit for Windows 7")
        WaikTool.Button1.Text = rm.GetString("OK")

        ' Each value in ht_RegServices is indexed late-bound: element 3 holds the English resource
        ' key and element 2 receives its translation. Because the key stays in element 3, repeated
        ' language switches always translate from the same source text. Only an element inside the
        ' stored object is written, not the table entry, so the For Each enumeration over the
        ' table is not disturbed.
        For Each dic As DictionaryEntry In ht_RegServices
            ht_RegServices.Item(dic.Key)(2) = rm.GetString(dic.Value(3))
        Next

        ' Uses the same culture-named resource as the About box at the top, so both boxes load one
        ' and the same document.
        setRichtextbox_value(rtxt_Task_des)
        ' Forces the tab control to repaint so its headers show the new texts.
        tbc_NormeBex.Refresh()
    End Sub
    ''' <summary>
    ''' Applies the culture to the calling thread only. CurrentUICulture decides which resource set
    ''' GetString reads; CurrentCulture drives formatting and the RTF name built in
    ''' setRichtextbox_value. Passing False for useUserOverride ignores the user's Control Panel
    ''' customizations, so formatting follows the culture's defaults.
    ''' </summary>
    Private Sub SetCulture(ByVal strCulture As String)
        Dim ss As New System.Globalization.CultureInfo(strCulture, False)
        Thread.CurrentThread.CurrentCulture = ss
        Thread.CurrentThread.CurrentUICulture = ss
    End Sub
    Private Sub SetResource()
        ' Nothing as the third argument selects the default ResourceSet type. Lookups fall back
        ' from the specific culture through its parents to the neutral set embedded under this
        ' base name, for example "fr-FR" to "fr" to neutral.
        rm = New Resources.ResourceManager("EvbeLia.resource", System.Reflection.Assembly.GetExecutingAssembly, Nothing)
    End Sub
    ''' <summary>
    ''' Loads the embedded RTF whose name carries the culture, e.g. "fr-FR" gives
    ''' "EvbeLia.fr-FR.rtf". Manifest resource names are matched case-sensitively. If no such
    ''' resource exists, the stream is Nothing and the box keeps whatever it showed before.
    ''' </summary>
    Private Sub setRichtextbox_value(ByRef rtxt As RichTextBox)
        Dim myAssembly As System.Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly
        Dim ssss As String = "EvbeLia." & CultureInfo.CurrentCulture.Name.Trim & ".rtf"
        ' The name is built from CurrentCulture, not CurrentUICulture. SetCulture assigns both the
        ' same value, so after a language change they agree.
        Using myStream As IO.Stream = myAssembly.GetManifestResourceStream("EvbeLia." & CultureInfo.CurrentCulture.Name.Trim & ".rtf")
            If myStream IsNot Nothing Then
                ' LoadFile replaces the box's entire content with the stream's RTF, and it raises
                ' an exception if the stream is not valid RTF.
                rtxt.LoadFile(myStream, RichTextBoxStreamType.RichText)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Runs whenever the selected index changes, including changes made from code, not only those
    ''' made by the user.
    ''' </summary>
    Private Sub cbo_home_lang_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_home_lang.SelectedIndexChanged
        ChangeLanguage(getLangcode(cbo_home_lang.SelectedItem.ToString))
    End Sub
    ''' <summary>
    ''' Turns a display name into a culture code by comparing the trimmed, lower-cased text against
    ''' fixed names; for example " French " gives "fr-FR". ToLower uses the thread's current
    ''' culture, which is whatever language was applied last. Any name not listed falls through to
    ''' "en-US".
    ''' </summary>
    Private Function getLangcode(ByVal langdes As String) As String
        If langdes.ToLower.Trim = "arabic" Then
            Return "ar-SA"
        ElseIf langdes.ToLower.Trim = "simplified chinese" Then
            Return "zh-CN"
        ElseIf langdes.ToLower.Trim = "traditional chinese" Then
            Return "zh-TW"
        ElseIf langdes.ToLower.Trim = "danish" Then
            Return "da-DK"
        ElseIf langdes.ToLower.Trim = "english" Then
            Return "en-US"
        ElseIf langdes.ToLower.Trim = "french" Then
            Return "fr-FR"
        ElseIf langdes.ToLower.Trim = "german" Then
            Return "de-DE"
        ElseIf langdes.ToLower.Trim = "japanese" Then
            Return "ja-JP"
        ElseIf langdes.ToLower.Trim = "portuguese" Then
            ' Portuguese maps to the Brazilian culture, not to Portugal's.
            Return "pt-BR"
        ElseIf langdes.ToLower.Trim = "russian" Then
            Return "ru-RU"
        ElseIf langdes.ToLower.Trim = "spanish" Then
            Return "es-ES"
        ElseIf langdes.ToLower.Trim = "korean" Then
            Return "ko-KR"
        ElseIf langdes.ToLower.Trim = "greek" Then
            Return "el-GR"
        ElseIf langdes.ToLower.Trim = "hebrew" Then
            Return "he-IL"
        ElseIf langdes.ToLower.Trim = "hindi" Then
            Return "hi-IN"
        ElseIf langdes.ToLower.Trim = "swedish" Then
            Return "sv-SE"
        Else
            Return "en-US"
        End If
    End Function

#Region "About"

    ''' <summary>
    ''' Reloads the culture-specific RTF, bringing back the help text after Contact us has replaced
    ''' it.
    ''' </summary>
    Private Sub btn_about_help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_about_help.Click
        setRichtextbox_value(rtxt_about_details)
    End Sub

    ''' <summary>
    ''' Loads one fixed resource, "EvbeLia.About.rtf", whatever the language, into the same box the
    ''' help uses. If that resource is absent, the box keeps the help text.
    ''' </summary>
    Private Sub btn_about_contactus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_about_contactus.Click
        Dim myAssembly As System.Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly
        Using myStream As IO.Stream = myAssembly.GetManifestResourceStream("EvbeLia.About.rtf")
            If myStream IsNot Nothing Then
                rtxt_about_details.LoadFile(myStream, RichTextBoxStreamType.RichText)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Each selection change first marks the selected range as protected, then collapses it to a
    ''' caret. As a result the box never keeps a highlighted range, and any text that was selected
    ''' can no longer be edited.
    ''' </summary>
    Private Sub rtxt_about_details_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtxt_about_details.SelectionChanged
        rtxt_about_details.SelectionProtected = True
        rtxt_about_details.SelectionLength = 0
    End Sub

#End Region

End Class
#End Region
