Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Switches the interface language and rewrites every caption on this form and on the dialogs
    ''' reached through My.Forms. Each caption is reassigned from the resources on every call, so
    ''' calling it again for another language carries nothing over from the previous one, apart from
    ''' the derived texts noted further down.
    ''' </summary>
    Private Sub ChangeLanguage(ByVal lang As String)

        ' Keep both calls ahead of every caption assignment. Everything below reads through rm
        ' only after both have run.
        SetCulture(lang)

        ' SetResource takes no argument, so the language it sets up for can only come from state
        ' that SetCulture has already left behind, not from lang itself.
        SetResource()
        ' The about box is filled here, before any caption is assigned, while rtxt_Task_des is
        ' filled near the end, after every caption and the service texts; the two calls to
        ' setRichtextbox_value sit at deliberately different points in the sequence.
        setRichtextbox_value(rtxt_about_details)
        ' My.Forms returns the project's default instance of each form and creates it on first
        ' access, so these blocks build the dialogs now even if they were never opened. A dialog
        ' created elsewhere with New is a separate instance and does not receive these captions.
        With My.Forms.extract
            ' The lookup keys are the English captions themselves. Rewording a key here means
            ' renaming it in every language's resources too. A key used in many places, such as
            ' "Browse", "Remove" or "OK", shares one translation everywhere it appears.
            .btn_ISO.Text = rm.GetString("Select ISO file")
            .btn_Destination.Text = rm.GetString("Extract path")
            .btn_ok.Text = rm.GetString("OK")
            .btn_cancel.Text = rm.GetString("Cancel")
            ' With no control name, .Text refers to the extract form itself, and for a Form that
            ' is the caption in its title bar; the other dialog blocks below set their titles the
            ' same way.
            .Text = rm.GetString("Extract ISO")
        End With

        ' Only the OK and Cancel buttons and the title of MultipleDrivers are set, so every other
        ' control on that dialog keeps the text it already has, whichever language is chosen.
        With My.Forms.MultipleDrivers
            .btn_ok.Text = rm.GetString("OK")
            .btn_cancel.Text = rm.GetString("Cancel")
            .Text = rm.GetString("Choose Drivers")
        End With
        ' These assignments are unconditional, so tabs and controls that are hidden or not yet
        ' shown already carry the new language when they appear.
        btn_export.Text = rm.GetString("Export")
        ' btn_screensaver_smORB shares the "Browse" key with btn_Browse, btn_home_changetemp and
        ' the other browse buttons, so one resource entry drives the caption of all of them.
        btn_screensaver_smORB.Text = rm.GetString("Browse")
        ' The same key is read again for btn_Customicon further down, so this group box and that
        ' button end up showing identical text in every language.
        gb_logonscreen_icon.Text = rm.GetString("Change logon screen and icons")
        lbl_home_setPriority.Text = rm.GetString("Set priority")
        ' The tab page is looked up under the key "NormeBex" rather than anything derived from its
        ' control name, so renaming the control leaves the resources alone, but renaming the key
        ' does not.
        TbP_RTSevenLite.Text = rm.GetString("NormeBex")
        tbp_Home.Text = rm.GetString("Home")
        ' Only the link text is set here; nothing in this method shows or hides llbl_NewVersion,
        ' so a language switch leaves its visibility as it was.
        llbl_NewVersion.Text = rm.GetString("New version is available. Click here to download")
        btn_Browse.Text = rm.GetString("Browse")
        gb_Home_session.Text = rm.GetString("Session settings")
        gb_More_startmenuORB.Text = rm.GetString("Start menu ORB")
        lbl_startmenuorb_note.Text = rm.GetString("Note: Choose correct architecture explorer.exe file")
        chk_home_lastsession.Text = rm.GetString("Load last session settings")
        btn_home_session.Text = rm.GetString("Settings")
        llbl_home_donation.Text = rm.GetString("Make a donation")
        gb_home_settings.Text = rm.GetString("Settings")
        chk_home_changetemp.Text = rm.GetString("Change temporary directory")
        chk_home_SytemRestore.Text = rm.GetString("Create system restore point")
        btn_home_changetemp.Text = rm.GetString("Browse")
        ' cbo receives the "Change UI Language" prompt through its Text property, not as an entry
        ' in its item list.
        cbo.Text = rm.GetString("Change UI Language")
        lbl_Home_Note.Text = rm.GetString("Note: Select the folder where windows 7 installation files are located")
        lbl_Home_Des.Text = rm.GetString("OS Description:")
        ' Keys must match character for character, including trailing punctuation: "Loading
        ' Image...." ends in four dots and "OS Description:" in a colon, and a name that differs
        ' by one dot is a different key.
        lbl_Home_Mounting.Text = rm.GetString("Loading Image....")

        'Setting texts in task page
        tbp_Task.Text = rm.GetString("Task") '"Task"
        grb_Select.Text = rm.GetString("Task selection") '"Task selection"
        chk_SelectAll.Text = rm.GetString("Select All") '"Select All"
        chk_ISOBootable.Text = rm.GetString("ISO Bootable") '"ISO Bootable"
        chk_UnAttended.Text = rm.GetString("Un-Attended") '"Un-Attended"
        chk_Integration.Text = rm.GetString("Integration") '"Integration"
        chk_Customization.Text = rm.GetString("Customization") '"Customization"
        chk_Components.Text = rm.GetString("Components") '"Components"
        chk_Tweaks.Text = rm.GetString("Tweaks") '"Tweaks"
        ' tbp_Integration and chk_Integration read the same "Integration" key, so the task check
        ' box and its tab page always carry matching text; the same pairing holds for Un-Attended,
        ' Customization and Tweaks further down.
        tbp_Integration.Text = rm.GetString("Integration")
        btn_integration_apply.Text = rm.GetString("Apply")
        tbp_Update.Text = rm.GetString("Updates")
        grb_NewUpdate.Text = rm.GetString("New updates")
        ' Each ColumnHeader sets the caption of one ListView column. The numbers do not follow the
        ' order of the lists, so a header is identified here only by the key it receives;
        ' ColumnHeader6 to ColumnHeader10 run from "File path" to "Processor architecture".
        ColumnHeader6.Text = rm.GetString("File path")
        ColumnHeader7.Text = rm.GetString("Information")
        ColumnHeader8.Text = rm.GetString("KB article number")
        ColumnHeader9.Text = rm.GetString("Package type")
        ColumnHeader10.Text = rm.GetString("Processor architecture")
        btn_Down.Text = rm.GetString("Move Down")
        btn_up.Text = rm.GetString("Move Up")
        btn_Remove.Text = rm.GetString("Remove")
        btn_Add.Text = rm.GetString("Add")
        tbp_Driver.Text = rm.GetString("Drivers")
        grb_NewDriverUpdate.Text = rm.GetString("Add drivers")
        btn_drivers_folder.Text = rm.GetString("Select multiple drivers")
        btn_olddriver_remove.Text = rm.GetString("Remove")
        ' ColumnHeader55 to ColumnHeader58 and ColumnHeader1 to ColumnHeader5 read the same driver
        ' keys, and only the second set has a "File path" column. Changing one of these keys
        ' changes both sets at once.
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
        tbp_Language.Text = rm.GetString("Language Packs")
        ' The key "Language's" includes the apostrophe, so every language's resources must store
        ' it under exactly that name.
        grb_Language.Text = rm.GetString("Language's")
        btn_Language_Old_Remove.Text = rm.GetString("Remove")
        ColumnHeader12.Text = rm.GetString("Language name")
        ColumnHeader19.Text = rm.GetString("Original name")
        ColumnHeader16.Text = rm.GetString("File path")
        ColumnHeader17.Text = rm.GetString("Name")
        ColumnHeader18.Text = rm.GetString("Architecture")
        ColumnHeader15.Text = rm.GetString("Version")
        btn_Language_remove.Text = rm.GetString("Remove")
        btn_Language_Add.Text = rm.GetString("Add")
        tbp_Application.Text = rm.GetString("Applications")
        btn_Application_Old_Remove.Text = rm.GetString("Remove")
        ' Two sets of application columns read the same keys: ColumnHeader20, 21 and 23, and
        ' ColumnHeader13, 14, 11 and 22. Only the second set has a "File path" column.
        ColumnHeader20.Text = rm.GetString("Application name")
        ColumnHeader21.Text = rm.GetString("File name")
        ColumnHeader23.Text = rm.GetString("File size")
        lbl_Application_Name.Text = rm.GetString("Application name:")
        btn_Application_ReName.Text = rm.GetString("Edit")
        btn_Application_Remove.Text = rm.GetString("Remove")
        btn_Application_Add.Text = rm.GetString("Add")
        ColumnHeader13.Text = rm.GetString("Application name")
        ColumnHeader14.Text = rm.GetString("File path")
        ColumnHeader11.Text = rm.GetString("File name")
        ColumnHeader22.Text = rm.GetString("File size")
        tbp_FeaturesRemoval.Text = rm.GetString("Features Removal")
        btn_components_revert.Text = rm.GetString("Revert")
        btn_components_securefiles.Text = rm.GetString("Secure files")

        ' The whole sentence is the key, colour wording included. It only describes a colour;
        ' nothing in this method colours any component.
        lbl_Componenet_note.Text = rm.GetString("Important note: Components mentioned in dark red colour needed for other applications to run properly")

        btn_components_apply.Text = rm.GetString("Apply")
        lbl_Features.Text = rm.GetString("Default features")
        lbl__PermanentlyRemove.Text = rm.GetString("Permanently remove")
        tbp_Tweaks.Text = rm.GetString("Tweaks")
        ' "Revert Tweaks" is a separate key from the "Revert" used by btn_components_revert, so
        ' the two revert buttons can be translated differently.
        btn_tweaks_revert.Text = rm.GetString("Revert Tweaks")
        btn_tweaks_apply.Text = rm.GetString("Apply")
        tp_ControlPanel.Text = rm.GetString("Control panel")
        lbl_ControlPanel_view.Text = rm.GetString("Control panel view:")
        ColumnHeader43.Text = rm.GetString("Add shortcuts to control panel")
        ' Every tweak list pairs a named column with a status column, and all of those status
        ' headers, from Control panel through Media center, read the one "Status" key.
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
        lbl_Security_UAC.Text = rm.GetString("User account control:")
        lbl_Security_AntiSpyware.Text = rm.GetString("Anti spyware realtime protection:")
        tp_Services.Text = rm.GetString("Services")
        lbl_services_preset.Text = rm.GetString("Blackviper preset")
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
        tp_CustomReg.Text = rm.GetString("Custom registry")
        ' The custom registry buttons share Clear, Edit and Save with the RunOnce buttons further
        ' down. The RunOnce browse button reads "Import" instead of "Browse".
        btn_customreg_clear.Text = rm.GetString("Clear")
        btn_customreg_browse.Text = rm.GetString("Browse")
        btn_customreg_Edit.Text = rm.GetString("Edit")
        btn_Customreg_save.Text = rm.GetString("Save")
        tbp_Unattended.Text = rm.GetString("Un-Attended")
        btn_unattended_apply.Text = rm.GetString("Apply")
        tp_General.Text = rm.GetString("General")
        gb_general_AutoLogon.Text = rm.GetString("Auto logon")
        ' This reads "Unmask administrator password". The AddUser dialog's chk_unmask reads the
        ' separate "Unmask passwords" key, so the two check boxes are translated independently.
        chk_General_Mask.Text = rm.GetString("Unmask administrator password")
        lbl_General_LogonCount.Text = rm.GetString("Logon count:")
        lbl_general_Administrator_p.Text = rm.GetString("Administrator password:")
        chk_General_Skipusercreation.Text = rm.GetString("Skip user creation")
        gb_General_ComputerName.Text = rm.GetString("Computer name,domain and workgroup settings")
        lbl_General_FullName.Text = rm.GetString("Full name:")
        lbl_General_ComputerName.Text = rm.GetString("Computer name:")
        lbl_General_OrganizationName.Text = rm.GetString("Organization name:")
        gb_General_Display.Text = rm.GetString("Display")
        ' "Bit" and "Hz" are keys of their own, so a language can translate or keep these unit
        ' labels independently of the longer labels beside them.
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
        tp_OOBE.Text = rm.GetString("OOBE")
        gr_OOBE.Text = rm.GetString("OOBE")
        chk_OOBE_DisableAutoDaylightTimeSet.Text = rm.GetString("Disable auto daylight timeset")
        lbl_OOBE_PYPC.Text = rm.GetString("Protect your computer:")
        chk_OOBE_SkipUserOOBE.Text = rm.GetString("Skip user OOBE")
        lbl_OOBE_NL.Text = rm.GetString("Network location:")
        chk_OOBE_SkipMachineOOBE.Text = rm.GetString("Skip machine OOBE")
        chk_OOBE_HideWirelessSetupInOOBE.Text = rm.GetString("Hide wireless setup in OOBE")
        chk_OOBE_HideEULAPage.Text = rm.GetString("Hide EULA page")
        tp_Region.Text = rm.GetString("Regional")
        lbl_Regional_Note.Text = rm.GetString("Note: Choose specify to change your Currency,UI language,Time zone, Keyboard language.")
        ' grb_Regional reads the same "General" key as tp_General, so the group box and that tab
        ' show identical text in every language.
        grb_Regional.Text = rm.GetString("General")
        rb_Regional_Specify.Text = rm.GetString("Specify")
        ' rb_Regional_Prompt shows the text stored under "Default"; there is no key matching its
        ' control name.
        rb_Regional_Prompt.Text = rm.GetString("Default")
        lbl_Regional_KeyBoardLang.Text = rm.GetString("Keyboard or input method")
        lbl_Regional_UserLocale.Text = rm.GetString("Currency and date format")
        lbl_Regional_UILanguage.Text = rm.GetString("UI language")
        lbl_General_TimeZone.Text = rm.GetString("Time zone")
        tbp_Customization.Text = rm.GetString("Customization")
        btn_customization_apply.Text = rm.GetString("Apply")
        tp_ScreenSaver.Text = rm.GetString("Screensaver")
        gpb_Icon.Text = rm.GetString("Custom icon and Sidepane image")
        ' gpb_Icon ends with the "Custom Sidepane image" text, because this assignment replaces
        ' the one on the previous line.
        gpb_Icon.Text = rm.GetString("Custom Sidepane image")
        lbl_screensaver_note1.Text = rm.GetString("Note: Choose modified 32-bit shell32.dll for explorer sidepane image")
        btn_screensaver_sidepane.Text = rm.GetString("Sidepane")
        lbl_screensaver_note2.Text = rm.GetString("Note: Choose modified 32-bit imageres.dll icon library file.")
        ' This runs after both notes have been reloaded from the resources, so the replacement
        ' works on the fresh translation and never compounds when the language changes again. It
        ' relies on the translated note writing the bitness with the digits "32". A translation
        ' that spells it another way keeps its wording unchanged for a 64-bit image.
        If image_is_64 = True Then
            ' String.Replace swaps every occurrence of "32" in the translated note, not just the
            ' first one.
            lbl_screensaver_note1.Text = lbl_screensaver_note1.Text.Replace("32", "64")
            ' In the English text of this note the only "32" is the one in "32-bit", so it comes
            ' out as "64-bit".
            lbl_screensaver_note2.Text = lbl_screensaver_note2.Text.Replace("32", "64")

        End If
        btn_Customicon.Text = rm.GetString("Select your icon")
        ' btn_Customicon ends with the "Change logon screen and icons" text, which replaces the
        ' value set just above and matches gb_logonscreen_icon.
        btn_Customicon.Text = rm.GetString("Change logon screen and icons")
        btn_ScreenSaver_SAD.Text = rm.GetString("Set As Default")
        ' The 5 MB figure is part of the key text, so each translation carries its own copy.
        ' Changing the number means editing the key and every translation; the same holds for the
        ' 250 kb in the logon screen note.
        lbl_ScreenSaver_Note.Text = rm.GetString("Note: Screensaver size must be less than 5 MB")
        btn_ScreenSaver_Remove.Text = rm.GetString("Remove")
        btn_ScreenSaver_Add.Text = rm.GetString("Add")
        ColumnHeader38.Text = rm.GetString("Screensaver path")
        ColumnHeader39.Text = rm.GetString("Screensaver size(MB)")
        lbl_ScreenSaver.Text = rm.GetString("Screensavers:")
        tp_Themes.Text = rm.GetString("Themes")
        lbl_Themes_Note.Text = rm.GetString("Note: Choose .theme extension files.")
        lbl_Themes_Preview.Text = rm.GetString("Preview")
        btn_Themes_sd.Text = rm.GetString("Set as default theme")
        btn_Themes_Remove.Text = rm.GetString("Remove")
        btn_Themes_Add.Text = rm.GetString("Add")
        lbl_Themes_Frame.Text = rm.GetString("Select window frame colour:")
        ColumnHeader36.Text = rm.GetString("File path")
        lbl_Themes.Text = rm.GetString("Theme list")
        tp_WallPaper.Text = rm.GetString("Wallpaper")
        lbl_wallpaper_position.Text = rm.GetString("Desktop Wallpaper position")
        btn_WallPaper_sd.Text = rm.GetString("Set as default desktop background")
        btn_WallPaper_SelectFolder.Text = rm.GetString("Select image folder")
        btn_WallPaper_remove.Text = rm.GetString("Remove")
        btn_WallPaper_Add.Text = rm.GetString("Add")
        lbl_wallpaper.Text = rm.GetString("Wallpaper:")
        ColumnHeader34.Text = rm.GetString("Image path")
        ColumnHeader35.Text = rm.GetString("Image size(MB)")
        tp_LogonScreen.Text = rm.GetString("Logon screen")
        gb_LogonScreen.Text = rm.GetString("Recommended resolutions")
        ' The key has three spaces on each side of the X, and those spaces are part of the name
        ' that must match in the resources.
        lbl_Logon_WH.Text = rm.GetString("Width   X   Height")
        lbl_LogonScreen_Note.Text = rm.GetString("Note: Logon screen size must be less than 250 kb (Kilobytes)")
        btn_LogonScreen.Text = rm.GetString("Select your logon screen image")
        ' btn_LogonScreen ends with the "Change logon screen only" text, which replaces the value
        ' set on the previous line.
        btn_LogonScreen.Text = rm.GetString("Change logon screen only")
        tp_Gadgets.Text = rm.GetString("Gadgets")
        chk_Gadgets_ASWS.Text = rm.GetString("Automatically start windows sidebar")
        lbl_Gadgets_Preview.Text = rm.GetString("Preview")
        btn_Gadgets_Remove.Text = rm.GetString("Remove")
        btn_Gadgets_Add.Text = rm.GetString("Add")
        ColumnHeader49.Text = rm.GetString("File path")
        ColumnHeader54.Text = rm.GetString("Default position")
        tp_Documents.Text = rm.GetString("Documents")
        lbl_Documents_Note.Text = rm.GetString("Note: You can add your text documents and other valid document files")
        lbl_Document.Text = rm.GetString("Document")
        btn_Documents_Remove.Text = rm.GetString("Remove")
        btn_Documents_Add.Text = rm.GetString("Add")
        ColumnHeader59.Text = rm.GetString("Document path")
        ColumnHeader60.Text = rm.GetString("Document size")
        tp_SampleMusics.Text = rm.GetString("Sample musics")
        lbl_SampleMusics_Note.Text = rm.GetString("Note: You can add music files with file extensions of .wma and .mp3.")
        btn_Music_Remove.Text = rm.GetString("Remove")
        btn_Music_Add.Text = rm.GetString("Add")
        ColumnHeader61.Text = rm.GetString("File path")
        ColumnHeader62.Text = rm.GetString("Media size")
        tb_Mediasounds.Text = rm.GetString("Media sounds")
        ColumnHeader63.Text = rm.GetString("Media sounds type")
        ' Both duration headers include "(sec)" inside the key, so the unit is translated as part
        ' of each resource text rather than appended here.
        ColumnHeader64.Text = rm.GetString("Maximum duration(sec)")
        ColumnHeader65.Text = rm.GetString("File path")
        ColumnHeader66.Text = rm.GetString("Durations(sec)")


        tbp_Log.Text = rm.GetString("Log")
        rb_log_rebuild.Text = rm.GetString("Re-Build all images")
        rb_log_currentimage.Text = rm.GetString("Build current image only")
        lbl_Log_note1.Text = rm.GetString("Note: This operation will take nearly 60 - 90 mins to complete")
        gb_log_imageupdating.Text = rm.GetString("Progress")
        lbl_log_Finished.Text = rm.GetString("Finished")
        lbl_log_Customization.Text = rm.GetString("Customization")
        lbl_log_UnAttented.Text = rm.GetString("Un-Attended")
        lbl_log_Tweaks.Text = rm.GetString("Tweaks")
        lbl_log_Components.Text = rm.GetString("Components")
        lbl_log_Integration.Text = rm.GetString("Integration")
        btn_log_Commit.Text = rm.GetString("Commit")
        ' "ISO-Bootable" with a hyphen is a different key from the "ISO Bootable" used by
        ' chk_ISOBootable, so the tab and the task check box can read differently.
        tbp_ISOBootable.Text = rm.GetString("ISO-Bootable")
        btn_iso_finish.Text = rm.GetString("Finish")
        gb_ISO_USB.Text = rm.GetString("USB Bootable")
        ' lbl_ISO_USBDevice and lbl_ISO_CDDevice both read "Device", so the USB and disc sections
        ' share one translation.
        lbl_ISO_USBDevice.Text = rm.GetString("Device")
        gb_ISO_split.Text = rm.GetString("Split")
        chk_ISO_Split.Text = rm.GetString("Split Image")
        lbl_ISO_MB.Text = rm.GetString("MB")
        lbl_ISO_Size.Text = rm.GetString("Split image size")
        gb_ISO_CreateImage.Text = rm.GetString("Create image")
        ' This is assigned without String.Format, so right after this call the label shows the {0}
        ' placeholder as it is.
        lbl_ISO_image.Text = rm.GetString("Image: {0}")
        ' This key ends in two dots, unlike the four in "Loading Image....", and it must be stored
        ' exactly that way.
        btn_ISO_Select_Image.Text = rm.GetString("Select image..")
        chk_ISO_oc.Text = rm.GetString("Close CD/DVD Drive")
        chk_ISO_Eject.Text = rm.GetString("Eject after burn")
        chk_ISO_Quick.Text = rm.GetString("Quick erase")
        lbl_ISO_Media.Text = rm.GetString("Media")
        lbl_ISO_Burnspeed.Text = rm.GetString("Burn speed")
        lbl_ISO_CDDevice.Text = rm.GetString("Device")
        ' The volume name box is reset to the text stored under "Windows7" on every language
        ' change, which replaces any name typed into it before.
        txt_iso_VolumeName.Text = rm.GetString("Windows7")
        lbl_iso_VolumeName.Text = rm.GetString("Volume name")
        lbl_iso_Mode.Text = rm.GetString("Mode")
        btn_iso_Option.Text = rm.GetString("Make ISO")
        TbP_About.Text = rm.GetString("About")
        btn_about_help.Text = rm.GetString("Help")
        btn_about_contactus.Text = rm.GetString("Contact us")
        ' Each of the five menu items has its own numbered key instead of one key plus a number,
        ' so every language must supply all five entries.
        tsmi_Default_1.Text = rm.GetString("Set As Default 1")
        tsmi_Default_2.Text = rm.GetString("Set As Default 2")
        tsmi_Default_3.Text = rm.GetString("Set As Default 3")
        tsmi_Default_4.Text = rm.GetString("Set As Default 4")
        tsmi_Default_5.Text = rm.GetString("Set As Default 5")
        lbl_task_Settings.Text = rm.GetString("Quick start")
        rb_log_Optimize.Text = rm.GetString("Optimize boot.wim and install.wim")
        btn_refresh.Text = rm.GetString("Back to original state")
        lbl_application_switch.Text = rm.GetString("Silent switch:")
        ' ColumnHeader67 and ColumnHeader68 both read the single "Silent switch" key.
        ' lbl_application_switch reads the separate "Silent switch:" key with a colon.
        ColumnHeader67.Text = rm.GetString("Silent switch")
        ColumnHeader68.Text = rm.GetString("Silent switch")

        ' The stored text holds the characters " + vbNewLine + " literally, with their spaces and
        ' quotes. Each occurrence becomes two real line breaks, which leaves a blank line between
        ' paragraphs. For example, a stored value of First" + vbNewLine + "Second ends up as
        ' First, an empty line, then Second. Replace is called directly on the result of
        ' GetString, so "log_note1" must yield a string in every language.
        lbl_Log_note.Text = rm.GetString("log_note1").Replace(""" + vbNewLine + """, vbNewLine & vbNewLine)
        ' The split note is assigned as it comes, with no marker replacement, unlike the log note
        ' and the USB note on either side of it.
        lbl_split_note.Text = rm.GetString("Note: Split the image on more parts if operating system size cannot fit on a single media")
        ' This uses the same marker as the log note, but each occurrence becomes a single line
        ' break, so the paragraphs of "USBNote" sit on consecutive lines. "USBNote" must also
        ' yield a string in every language, since Replace is called on it directly.
        lbl_usb_note.Text = rm.GetString("USBNote").Replace(""" + vbNewLine + """, vbNewLine)
        btn_mul_updates.Text = rm.GetString("Multiple Updates")
        btn_App_inst.Text = rm.GetString("Choose RT Seven Lite PI wizard Logo")
        lbl_App_inst.Text = rm.GetString("Note: Resolution should be 545X85")
        ' The three driver labels use separate keys, so the right-click heading and the two
        ' image-only labels are translated independently.
        lbl_driver_option.Text = rm.GetString("Driver integration (Mouse right click options)")
        lbl_driver_peru1.Text = rm.GetString("Boot WIM image only")
        lbl_driver_cyan1.Text = rm.GetString("Install WIM image only")
        gb_Application_installationMode.Text = rm.GetString("Installation Mode")


        ' The group boxes, labels and buttons that follow belong to this tab's assignments, and
        ' all five of its browse buttons share the one "Browse" key.
        tp_MoreOptions.Text = rm.GetString("More options")
        gb_more_explorer.Text = rm.GetString("Change explorer back and front buttons")
        gb_more_mediaplayer.Text = rm.GetString("Change windows media player background")
        gb_more_setup.Text = rm.GetString("Change windows setup background")
        gb_more_temp.Text = rm.GetString("Change temp directory location")
        gb_more_mediacenter.Text = rm.GetString("Change windows media center background")
        lbl_more_explorer.Text = rm.GetString("Choose your modified explorerframe.dll")
        lbl_more_mediaplayer.Text = rm.GetString("Choose your modified wmploc.dll")
        ' This single setup label is followed by two browse buttons, btn_more_setup and
        ' btn_more_bmp, in the assignments below.
        lbl_more_setup.Text = rm.GetString("Choose both spwizimg.dll any bitmap image files")
        lbl_more_temp.Text = rm.GetString("Enter the path for temporary directory")
        lbl_more_mediacenter.Text = rm.GetString("Choose your modified ehres.dll")
        btn_more_explorer.Text = rm.GetString("Browse")
        btn_more_mediaplayer.Text = rm.GetString("Browse")
        btn_more_setup.Text = rm.GetString("Browse")
        btn_more_bmp.Text = rm.GetString("Browse")
        btn_more_mediacenter.Text = rm.GetString("Browse")


        ' tb_Custombat takes its caption from the "RunOnce" key; there is no key matching its
        ' control name.
        tb_Custombat.Text = rm.GetString("RunOnce")
        btn_custombat_Clear.Text = rm.GetString("Clear")
        ' btn_custombat_browse reads "Import", whereas btn_customreg_browse reads "Browse", so the
        ' two look different even though their names match.
        btn_custombat_browse.Text = rm.GetString("Import")
        btn_custombat_Edit.Text = rm.GetString("Edit")
        btn_custombat_Save.Text = rm.GetString("Save")

        ' The tab page and its group box share one key, so they always show the same heading.
        tp_HDD_config.Text = rm.GetString("Hard Disk Configurations")
        gb_HDD_Config.Text = rm.GetString("Hard Disk Configurations")
        lbl_HDD_Note.Text = rm.GetString("Where do you want to install Windows?")
        lbl_HDD_label.Text = rm.GetString("Label")
        lbl_HDD_refresh.Text = rm.GetString("Refresh")
        chk_HDD_WipeDisk.Text = rm.GetString("Wipe Disk")
        ' The square brackets, and the colon with a space on each side, are part of the key name.
        chk_HDD_NTFS.Text = rm.GetString("Format [FileSystem : NTFS]")
        ColumnHeader70.Text = rm.GetString("Name")
        ColumnHeader71.Text = rm.GetString("Total Size")
        ColumnHeader72.Text = rm.GetString("Free Space")
        ColumnHeader73.Text = rm.GetString("Type")
        ' btn_custombat_new is set here, apart from the other custombat buttons, and reads the
        ' "New" key.
        btn_custombat_new.Text = rm.GetString("New")

        'forms'
        With My.Forms.savefiles
            .btn_securefiles_add.Text = rm.GetString("Add")
            .btn_securefiles_remove.Text = rm.GetString("Remove")
            .btn_securefiles_ok.Text = rm.GetString("OK")
            .btn_securefiles_cancel.Text = rm.GetString("Cancel")
            .lbl_securefiles_enter.Text = rm.GetString("Enter file name:")
            .lbl_securefiles_note.Text = rm.GetString("Note: Add list of files not to be deleted from system32 folder.")
            .btn_securefile_clear.Text = rm.GetString("Clear")
            .chk_load_reminder.Text = rm.GetString("Remember load this above files")
            ' The secure files dialog title uses the same "Secure files" key as
            ' btn_components_securefiles, so the button and the window it opens read alike.
            .Text = rm.GetString("Secure files")
        End With
        With My.Forms.session
            .btn_ok.Text = rm.GetString("OK")
            .btn_cancel.Text = rm.GetString("Cancel")
            .GroupBox1.Text = rm.GetString("Session settings")
            .lbl_note.Text = rm.GetString("Note : Browse to previous session setup")
            .btn_browse.Text = rm.GetString("Browse")
            .chk_savecurrentsettings.Text = rm.GetString("Save current settings")
            .btn_saveas.Text = rm.GetString("Save As")
            ' The session dialog title reads the lower-case "session" key. It is separate from the
            ' "Session settings" key used by its group box and by gb_Home_session.
            .Text = rm.GetString("session")
        End With
        With My.Forms.WaikTool
            ' WaikTool receives only its button caption and its title in this method.
            .Button1.Text = rm.GetString("OK")
            .Text = rm.GetString("WAIK installation")
        End With
        ' The XML block assigns no .Text, so that dialog's title is not changed by a language
        ' switch.
        With My.Forms.XML
            .Label1.Text = rm.GetString("Un-Attended answer sheet exported successfully")
            .CheckBox1.Text = rm.GetString("Explore Generated XML directory")
            .OK_Button.Text = rm.GetString("OK")
        End With
        With My.Forms.ApplicationDetails
            ' This shares "Application name:" with lbl_Application_Name on the Applications tab,
            ' so the dialog and the tab show the same label.
            .lbl_applicationname.Text = rm.GetString("Application name:")
            ' The parentheses and the colon belong to the key, so the stored name must include
            ' them exactly.
            .lbl_switch.Text = rm.GetString("Command line switch ( if switch not provided for the above exe ):")
            .Text = rm.GetString("Application Details")
            .OK_Button.Text = rm.GetString("OK")
            .Cancel_Button.Text = rm.GetString("Cancel")
        End With
        With My.Forms.MultipleUpdates
            .OK_Button.Text = rm.GetString("OK")
            .Cancel_Button.Text = rm.GetString("Cancel")
            .Text = rm.GetString("Choose Updates")
        End With
        With My.Forms.NotePad_Font
            .Text = rm.GetString("Notepad Tweaks Settings")
            .btn_OK.Text = rm.GetString("OK")
            .btn_Cancel.Text = rm.GetString("Cancel")
            .lbl_Notepad_font.Text = rm.GetString("Font:")
            .lbl_Notepad_fontstyle.Text = rm.GetString("Font style:")
            .lbl_Notepad_size.Text = rm.GetString("Size:")
            .lbl_notepad_Sampletext.Text = rm.GetString("Sample")
            .chk_Notepad_Strikeout.Text = rm.GetString("Strike Out")
            .chk_Notepad_underline.Text = rm.GetString("Under Line")
        End With


        ' The five account groups reuse the same keys, so one translation of "User Name",
        ' "Password", "Group", "Administrator" and "Guest" serves all five.
        With My.Forms.AddUser
            ' The five group headings below each have a numbered key, so unlike the shared labels
            ' inside the groups they can differ per account, and every language must supply all
            ' five.
            .Text = rm.GetString("Add more users")
            'Add user accounts in win 7
            .gb_top.Text = rm.GetString("Add user accounts")
            .gb_useraccount1.Text = rm.GetString("User Account 1")
            .gb_useraccount2.Text = rm.GetString("User Account 2")
            .gb_useraccount3.Text = rm.GetString("User Account 3")
            .gb_useraccount4.Text = rm.GetString("User Account 4")
            .gb_useraccount5.Text = rm.GetString("User Account 5")
            .gb_group1.Text = rm.GetString("Group")
            .gb_group2.Text = rm.GetString("Group")
            .gb_group3.Text = rm.GetString("Group")
            .gb_group4.Text = rm.GetString("Group")
            .gb_group5.Text = rm.GetString("Group")
            .lbl_username1.Text = rm.GetString("User Name")
            .lbl_username2.Text = rm.GetString("User Name")
            .lbl_username3.Text = rm.GetString("User Name")
            .lbl_username4.Text = rm.GetString("User Name")
            .lbl_username5.Text = rm.GetString("User Name")
            .lbl_password1.Text = rm.GetString("Password")
            .lbl_password2.Text = rm.GetString("Password")
            .lbl_password3.Text = rm.GetString("Password")
            .lbl_password4.Text = rm.GetString("Password")
            .lbl_password5.Text = rm.GetString("Password")
            .rb_Administrator1.Text = rm.GetString("Administrator")
            .rb_Administrator2.Text = rm.GetString("Administrator")
            .rb_Administrator3.Text = rm.GetString("Administrator")
            .rb_Administrator4.Text = rm.GetString("Administrator")
            .rb_Administrator5.Text = rm.GetString("Administrator")
            .rb_guest1.Text = rm.GetString("Guest")
            .rb_guest2.Text = rm.GetString("Guest")
            .rb_guest3.Text = rm.GetString("Guest")
            .rb_guest4.Text = rm.GetString("Guest")
            .rb_guest5.Text = rm.GetString("Guest")
            .chk_unmask.Text = rm.GetString("Unmask passwords")
            .btn_OK.Text = rm.GetString("OK")
            ' btn_cancel is captioned from "Clear", not from "Cancel", so it reads as a clear
            ' button in every language.
            .btn_cancel.Text = rm.GetString("Clear")
        End With

        'Service values
        For Each de As DictionaryEntry In ht_RegServices
            ' v and de.Value are typed Object, so the indexing on this line and the next is late
            ' bound and compiles only with Option Strict Off.
            Dim v As Object = ht_RegServices(de.Key)
            ' Slot 3 of each stored value is the lookup key, and slot 2 receives the translated
            ' text. Slot 3 is never overwritten, so a later language change still finds the same
            ' key. Only an element inside each stored value is written, not the table itself, so
            ' the For Each over ht_RegServices keeps running over an unchanged table.
            v(2) = rm.GetString(de.Value(3))
        Next

        ' This runs after all captions and the service texts have been set, and just before
        ' reset_Components.
        setRichtextbox_value(rtxt_Task_des)
        ' reset_Components runs only after ht_RegServices holds the new texts in slot 2 and every
        ' caption has been set, so anything it takes from them is already in the new language.
        reset_Components(True)

        '********************* Donot remove *********************
        tbc_NormeBex.Refresh()
    End Sub


End Class
