' Turns the Explorer choices shown in two list views into registry entries in the hives mounted
' under HKLM as NormeBex, NormeBex01 and NormeBex02. Add_reg_Explorer walks a fixed series of list
' captions or item names. For each item that is present and whose second-column text differs from
' that column's Tag, it creates the matching shell verb, context-menu handler or Explorer\Advanced
' value. Context-menu entries go to NormeBex\Classes, and some of them are also copied to
' NormeBex\wow6432node\Classes when the field image_is_64 is True. View settings go to NormeBex01
' and NormeBex02 alike. Every write goes through the shared field registrykey1, which each block
' opens with CreateSubKey and closes before the next block reuses it.
Imports System.Management
Imports Microsoft.Win32
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32.Registry
Imports System.Net.Mail
Imports System.Net.NetworkInformation
Imports System.Runtime


Partial Public Class NormeBexHome
    Inherits Form

#Region "Add Reg Explorer"

    ''' <summary>
    ''' Writes the Explorer choices from lv_Explorer_Context and lv_Explorer_Views into the mounted
    ''' image hives. The hives must already be mounted under HKLM as NormeBex, NormeBex01 and
    ''' NormeBex02. If they are not, CreateSubKey makes plain keys of those names in the running
    ''' system's HKLM, or throws without admin rights. Nothing here deletes a key; every block only
    ''' creates keys and sets values.
    ''' </summary>
    Private Sub Add_reg_Explorer()

        'NormeBex\Classes\AllFilesystemObjects\shellex\ContextMenuHandlers   --32-bits * files and folders @
        'NormeBex\Classes\CLSID  - registry values > God mode computer                                           @
        'NormeBex\Classes\Directory\shell   - for copy to and move to                                            @
        'NormeBex\Classes\Directory\shell\runas   - take ownership of folders                                    @

        'Grant Admin Full Access
        'NormeBex\Classes\*\shell\runas   - 32 and 64-bit editions  - take ownership of all files (* is anything)

        'NormeBex\Classes\exefile\shell\runas2   - change owner to administrator

        'NormeBex\Classes\Drive\shell   drive cleanups and Defrag

        'NormeBex\Classes\*\shell\Open with Notepad                     @

        'NormeBex\Classes\Directory\shell\openNew\command               @

        'NormeBex\Classes\CLSID\{20D04FE0-3AEA-1069-A2D8-08002B30309D}\shell     @

        'NormeBex\Classes\Directory\Background\shell      - this is the background context that opens with a right click                    

        Try

            ' FindItemWithText returns the first item whose own text begins with the given
            ' caption, ignoring case and not searching sub-items. It returns Nothing when no item
            ' matches, so this guard lets the list leave out any entry without an error. The block
            ' then repeats the same lookup twice more; the list is not changed in between, so each
            ' call yields the same item.
            If lv_Explorer_Context.FindItemWithText("Copy To") IsNot Nothing Then

                ' SubItems(1) is the second column, and its Tag is compared with its displayed
                ' text as Objects. Any difference writes the entry, whatever the new text is;
                ' equal values skip it. For example, a Tag and Text that hold the same word leave
                ' the registry untouched. An item with only one column makes SubItems(1) throw,
                ' which the Catch below reports, and that ends the whole pass.
                If lv_Explorer_Context.FindItemWithText("Copy To").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Copy To").SubItems(1).Text Then


                    ' CreateSubKey opens the key if it exists, or creates it and any missing
                    ' parents, and returns it writable. Running the method twice just overwrites
                    ' the same values. Placing the key under AllFilesystemObjects makes the
                    ' handler apply to files and folders alike.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\AllFilesystemObjects\shellex\ContextMenuHandlers\Copy To")
                    ' The default value, written with an empty name, holds the CLSID of the COM
                    ' handler that Explorer loads for this entry. The key name "Copy To" only
                    ' labels the entry in the registry.
                    registrykey1.SetValue("", "{C2FBB630-2971-11D1-A18C-00C04FD75D13}", RegistryValueKind.String)
                    ' The next block assigns a new key to registrykey1. Closing here releases this
                    ' handle first, because once the field is overwritten this key could no longer
                    ' be closed.
                    registrykey1.Close()


                End If
            End If


            If lv_Explorer_Context.FindItemWithText("Move To") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("Move To").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Move To").SubItems(1).Text Then




                    ' Uses the same layout as the Copy To block, but with the handler CLSID for
                    ' Move To. Both blocks can run in one pass because each writes its own subkey.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\AllFilesystemObjects\shellex\ContextMenuHandlers\Move To")
                    registrykey1.SetValue("", "{C2FBB631-2971-11D1-A18C-00C04FD75D13}", RegistryValueKind.String)
                    registrykey1.Close()

                End If

            End If


            If lv_Explorer_Context.FindItemWithText("Grant Admin Permission") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("Grant Admin Permission").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Grant Admin Permission").SubItems(1).Text Then




                    ' The "*" class matches every file type, so this verb appears on every file.
                    ' The default value is the text shown in the menu.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\*\shell\runas")
                    registrykey1.SetValue("", "Grant Admin Full Control", RegistryValueKind.String)
                    ' The value is written with an empty string because only its presence is used
                    ' here, not its contents.
                    registrykey1.SetValue("NoWorkingDirectory", "", RegistryValueKind.String)
                    registrykey1.Close()

                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\*\shell\runas\command")
                    ' Chr(34) is a double quote, so the stored text is: cmd.exe /c takeown /f "%1"
                    ' && icacls "%1" /grant administrators:F. Explorer puts the selected path in
                    ' place of %1, and the quotes keep a path with spaces as one argument. With
                    ' &&, cmd runs icacls only if takeown succeeds.
                    registrykey1.SetValue("", "cmd.exe /c takeown /f " & Chr(34) & "%1" & Chr(34) & " && icacls " & Chr(34) & "%1" & Chr(34) & " /grant administrators:F", RegistryValueKind.String)
                    ' IsolatedCommand gets exactly the same text as the default value, so
                    ' whichever of the two values the shell reads, it runs the same command.
                    registrykey1.SetValue("IsolatedCommand", "cmd.exe /c takeown /f " & Chr(34) & "%1" & Chr(34) & " && icacls " & Chr(34) & "%1" & Chr(34) & " /grant administrators:F", RegistryValueKind.String)
                    registrykey1.Close()


                    ' The verb is named runas2 so that, for .exe files, it sits beside any
                    ' existing runas verb instead of replacing it. Its label and command match the
                    ' "*" entry above.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\exefile\shell\runas2")
                    registrykey1.SetValue("", "Grant Admin Full Control", RegistryValueKind.String)
                    registrykey1.SetValue("NoWorkingDirectory", "", RegistryValueKind.String)
                    registrykey1.Close()

                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\exefile\shell\runas2\command")
                    registrykey1.SetValue("", "cmd.exe /c takeown /f " & Chr(34) & "%1" & Chr(34) & " && icacls " & Chr(34) & "%1" & Chr(34) & " /grant administrators:F", RegistryValueKind.String)
                    registrykey1.SetValue("IsolatedCommand", "cmd.exe /c takeown /f " & Chr(34) & "%1" & Chr(34) & " && icacls " & Chr(34) & "%1" & Chr(34) & " /grant administrators:F", RegistryValueKind.String)
                    registrykey1.Close()

                    ' This adds the same label for folders. The folder command below differs from
                    ' the file one because it must reach every item inside the folder.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\shell\runas")
                    registrykey1.SetValue("", "Grant Admin Full Control", RegistryValueKind.String)
                    registrykey1.SetValue("NoWorkingDirectory", "", RegistryValueKind.String)
                    registrykey1.Close()

                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\shell\runas\command")
                    ' Adding /r /d y makes takeown recurse and answer yes to its prompts, and /t
                    ' makes icacls apply the grant to everything below. For a folder D:\Data the
                    ' command becomes takeown /f "D:\Data" /r /d y && icacls "D:\Data" /grant
                    ' administrators:F /t.
                    registrykey1.SetValue("", "cmd.exe /c takeown /f " & Chr(34) & "%1" & Chr(34) & " /r /d y && icacls " & Chr(34) & "%1" & Chr(34) & " /grant administrators:F /t", RegistryValueKind.String)
                    registrykey1.SetValue("IsolatedCommand", "cmd.exe /c takeown /f " & Chr(34) & "%1" & Chr(34) & " /r /d y && icacls " & Chr(34) & "%1" & Chr(34) & " /grant administrators:F /t", RegistryValueKind.String)
                    registrykey1.Close()

                End If

            End If

            If lv_Explorer_Context.FindItemWithText("Open With Notepad") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("Open With Notepad").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Open With Notepad").SubItems(1).Text Then


                    ' The default value is set to an empty string, so no separate label text is
                    ' given and the verb is shown by its key name.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\*\shell\Open with Notepad")
                    registrykey1.SetValue("", "", RegistryValueKind.String)
                    registrykey1.Close()

                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\*\shell\Open with Notepad\command")
                    ' Explorer puts the selected file's path in place of %1 when it runs this
                    ' command.
                    registrykey1.SetValue("", "notepad.exe %1", RegistryValueKind.String)
                    registrykey1.Close()


                End If
            End If


            If lv_Explorer_Context.FindItemWithText("Open In New Window") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("Open In New Window").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Open In New Window").SubItems(1).Text Then


                    ' In the label, the & before W marks W as the menu access key.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\shell\openNew")
                    registrykey1.SetValue("", "Open In New &Window", RegistryValueKind.String)
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\shell\openNew\Command")
                    ' For folders, %1 is the folder's path, so explorer opens that folder in a
                    ' separate window.
                    registrykey1.SetValue("", "explorer %1", RegistryValueKind.String)
                    registrykey1.Close()


                End If
            End If

            If lv_Explorer_Context.FindItemWithText("Disk Clean up") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("Disk Clean up").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Disk Clean up").SubItems(1).Text Then


                    ' Verbs under Drive\shell appear when a drive is right-clicked. There, %1 in
                    ' the command refers to that drive.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Drive\shell\diskcleanup")
                    registrykey1.SetValue("", "Disk Cleanup", RegistryValueKind.String)
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Drive\shell\diskcleanup\command")
                    ' The /d switch names the drive for cleanmgr, taken from %1.
                    registrykey1.SetValue("", "cleanmgr.exe /d %1", RegistryValueKind.String)
                    registrykey1.Close()


                End If
            End If

            If lv_Explorer_Context.FindItemWithText("Defragment") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("Defragment").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Defragment").SubItems(1).Text Then


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Drive\shell\Defragment")
                    registrykey1.SetValue("", "Defragment", RegistryValueKind.String)
                    registrykey1.Close()

                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Drive\shell\Defragment\command")
                    ' The Defragment verb has the same two-key shape as Disk Cleanup: a labelled
                    ' verb key and a command subkey. The command runs defrag on the clicked drive
                    ' with -v.
                    registrykey1.SetValue("", "defrag %1 -v", RegistryValueKind.String)
                    registrykey1.Close()

                End If


            End If


            If lv_Explorer_Context.FindItemWithText("Register and Unregister dll") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("Register and Unregister dll").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Register and Unregister dll").SubItems(1).Text Then


                    ' The default value of .dll ties the extension to the dllfile class, whose
                    ' Shell verbs are created below. Content Type records a MIME type for the
                    ' extension.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\.dll")
                    registrykey1.SetValue("Content Type", "application/x-msdownload", RegistryValueKind.String)
                    registrykey1.SetValue("", "dllfile", RegistryValueKind.String)
                    registrykey1.Close()


                    ' The default value of the dllfile class is its description text.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\dllfile")
                    registrykey1.SetValue("", "Application Extension", RegistryValueKind.String)
                    registrykey1.Close()

                    ' A single CreateSubKey on the full path creates Shell and Register as well,
                    ' when they are missing. Register gets no default value, so the verb shows
                    ' under its key name.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\dllfile\Shell\Register\command")
                    registrykey1.SetValue("", "regsvr32.exe " & Chr(34) & "%1" & Chr(34), RegistryValueKind.String)
                    registrykey1.Close()

                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\dllfile\Shell\UnRegister\command")
                    ' The /u switch makes regsvr32 unregister the same quoted file rather than
                    ' register it.
                    registrykey1.SetValue("", "regsvr32.exe /u " & Chr(34) & "%1" & Chr(34), RegistryValueKind.String)
                    registrykey1.Close()


                End If
            End If

            If lv_Explorer_Context.FindItemWithText("Add Device Manager") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("Add Device Manager").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Add Device Manager").SubItems(1).Text Then


                    ' These keys go under the CLSID key that the shell entries of this group
                    ' target, so the verb appears on that object's right-click menu. The & before
                    ' D sets the access key.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\CLSID\{20D04FE0-3AEA-1069-A2D8-08002B30309D}\shell\devmgmt")
                    registrykey1.SetValue("", "&Device Manger", RegistryValueKind.String)
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\CLSID\{20D04FE0-3AEA-1069-A2D8-08002B30309D}\shell\devmgmt\command")
                    ' mmc is given the console file directly. The group-policy and services blocks
                    ' follow the same pattern with their own .msc files.
                    registrykey1.SetValue("", "mmc.exe devmgmt.msc", RegistryValueKind.String)
                    registrykey1.Close()

                    ' When image_is_64 is True, the same verb and command are also written under
                    ' wow6432node\Classes, so the 32-bit registry view sees the entry too. Only
                    ' the blocks that contain this branch are copied; most background entries
                    ' further down are written to the native Classes only.
                    If image_is_64 = True Then


                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\wow6432node\Classes\CLSID\{20D04FE0-3AEA-1069-A2D8-08002B30309D}\shell\devmgmt")
                        registrykey1.SetValue("", "&Device Manger", RegistryValueKind.String)
                        registrykey1.Close()


                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\wow6432node\Classes\CLSID\{20D04FE0-3AEA-1069-A2D8-08002B30309D}\shell\devmgmt\command")
                        registrykey1.SetValue("", "mmc.exe devmgmt.msc", RegistryValueKind.String)
                        registrykey1.Close()

                    End If

                End If
            End If


            If lv_Explorer_Context.FindItemWithText("Add Group Policy") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("Add Group Policy").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Add Group Policy").SubItems(1).Text Then


                    ' This has the same shape as the Device Manager block: a label key, a command
                    ' key, and the copy under wow6432node on 64-bit images.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\CLSID\{20D04FE0-3AEA-1069-A2D8-08002B30309D}\shell\gpedit")
                    registrykey1.SetValue("", "Group Policy", RegistryValueKind.String)
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\CLSID\{20D04FE0-3AEA-1069-A2D8-08002B30309D}\shell\gpedit\command")
                    registrykey1.SetValue("", "mmc gpedit.msc", RegistryValueKind.String)
                    registrykey1.Close()

                    If image_is_64 = True Then


                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\wow6432node\Classes\CLSID\{20D04FE0-3AEA-1069-A2D8-08002B30309D}\shell\gpedit")
                        registrykey1.SetValue("", "Group Policy", RegistryValueKind.String)
                        registrykey1.Close()


                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\wow6432node\Classes\CLSID\{20D04FE0-3AEA-1069-A2D8-08002B30309D}\shell\gpedit\command")
                        registrykey1.SetValue("", "mmc gpedit.msc", RegistryValueKind.String)
                        registrykey1.Close()

                    End If


                End If

            End If


            If lv_Explorer_Context.FindItemWithText("Add MS-Config") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("Add MS-Config").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Add MS-Config").SubItems(1).Text Then


                    ' Icon names the file whose icon is shown beside the verb. Position "Bottom"
                    ' places the verb at the end of its menu.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\CLSID\{20D04FE0-3AEA-1069-A2D8-08002B30309D}\shell\msconfig")
                    registrykey1.SetValue("", "MSCONFIG", RegistryValueKind.String)
                    registrykey1.SetValue("Icon", "msconfig.exe", RegistryValueKind.String)
                    registrykey1.SetValue("Position", "Bottom", RegistryValueKind.String)
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\CLSID\{20D04FE0-3AEA-1069-A2D8-08002B30309D}\shell\msconfig\command")
                    registrykey1.SetValue("", "msconfig.exe", RegistryValueKind.String)
                    registrykey1.Close()

                    ' This copy repeats the label, Icon, Position and command exactly, so both
                    ' registry views show the same menu item.
                    If image_is_64 = True Then


                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\wow6432node\Classes\CLSID\{20D04FE0-3AEA-1069-A2D8-08002B30309D}\shell\msconfig")
                        registrykey1.SetValue("", "MSCONFIG", RegistryValueKind.String)
                        registrykey1.SetValue("Icon", "msconfig.exe", RegistryValueKind.String)
                        registrykey1.SetValue("Position", "Bottom", RegistryValueKind.String)
                        registrykey1.Close()


                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\wow6432node\Classes\CLSID\{20D04FE0-3AEA-1069-A2D8-08002B30309D}\shell\msconfig\command")
                        registrykey1.SetValue("", "msconfig.exe", RegistryValueKind.String)
                        registrykey1.Close()
                    End If

                End If

            End If

            ' This entry is looked up by item Name with Items.Find instead of by caption. The
            ' caption "God Mode" is used twice, once for the C_MyComputer_ item and once for the
            ' C_Desktop_ item, and a caption search would return whichever comes first. Find
            ' returns an array, so the Length check guards the (0) indexing below.
            If lv_Explorer_Context.Items.Find("C_MyComputer_God Mode", True).Length > 0 Then

                If lv_Explorer_Context.Items.Find("C_MyComputer_God Mode", True)(0).SubItems(1).Tag <> lv_Explorer_Context.Items.Find("C_MyComputer_God Mode", True)(0).SubItems(1).Text Then


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\CLSID\{20D04FE0-3AEA-1069-A2D8-08002B30309D}\shell\GodMode")
                    ' The label and Icon are written as ExpandString here, whereas the desktop
                    ' entry uses String. Neither value contains a %variable%, so both read back as
                    ' the same text.
                    registrykey1.SetValue("", "God Mode", RegistryValueKind.ExpandString)
                    registrykey1.SetValue("Icon", "control.exe", RegistryValueKind.ExpandString)
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\CLSID\{20D04FE0-3AEA-1069-A2D8-08002B30309D}\shell\GodMode\command")
                    ' explorer is given a shell::: path built from a namespace GUID. The desktop
                    ' God Mode entry further down uses the identical command.
                    registrykey1.SetValue("", "explorer shell:::{ED7BA470-8E54-465E-825C-99712043E01C}", RegistryValueKind.String)
                    registrykey1.Close()

                    If image_is_64 = True Then


                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\wow6432node\Classes\CLSID\{20D04FE0-3AEA-1069-A2D8-08002B30309D}\shell\GodMode")
                        registrykey1.SetValue("", "God Mode", RegistryValueKind.ExpandString)
                        registrykey1.SetValue("Icon", "control.exe", RegistryValueKind.ExpandString)
                        registrykey1.Close()


                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\wow6432node\Classes\CLSID\{20D04FE0-3AEA-1069-A2D8-08002B30309D}\shell\GodMode\command")
                        registrykey1.SetValue("", "explorer shell:::{ED7BA470-8E54-465E-825C-99712043E01C}", RegistryValueKind.String)
                        registrykey1.Close()
                    End If


                End If

            End If


            ' This is looked up by Name for the same reason as God Mode. A caption search for
            ' "Registry Editor" would also match any caption that merely begins with it, because
            ' FindItemWithText matches by prefix.
            If lv_Explorer_Context.Items.Find("C_MyComputer_Registry Editor", True).Length > 0 Then

                If lv_Explorer_Context.Items.Find("C_MyComputer_Registry Editor", True)(0).SubItems(1).Tag <> lv_Explorer_Context.Items.Find("C_MyComputer_Registry Editor", True)(0).SubItems(1).Text Then


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\CLSID\{20D04FE0-3AEA-1069-A2D8-08002B30309D}\shell\regedit")
                    registrykey1.SetValue("", "&Registry Editor", RegistryValueKind.String)
                    registrykey1.SetValue("Icon", "regedit.exe", RegistryValueKind.String)
                    registrykey1.SetValue("Position", "Bottom", RegistryValueKind.String)
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\CLSID\{20D04FE0-3AEA-1069-A2D8-08002B30309D}\shell\regedit\command")
                    registrykey1.SetValue("", "regedit.exe", RegistryValueKind.String)
                    registrykey1.Close()

                    If image_is_64 = True Then


                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\wow6432node\Classes\CLSID\{20D04FE0-3AEA-1069-A2D8-08002B30309D}\shell\regedit")
                        registrykey1.SetValue("", "&Registry Editor", RegistryValueKind.String)
                        registrykey1.SetValue("Icon", "regedit.exe", RegistryValueKind.String)
                        registrykey1.SetValue("Position", "Bottom", RegistryValueKind.String)
                        registrykey1.Close()


                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\wow6432node\Classes\CLSID\{20D04FE0-3AEA-1069-A2D8-08002B30309D}\shell\regedit\command")
                        registrykey1.SetValue("", "regedit.exe", RegistryValueKind.String)
                        registrykey1.Close()
                    End If


                End If

            End If

            ' The Services entry follows the computer-menu pattern, including its copy under
            ' wow6432node when image_is_64 is True.
            If lv_Explorer_Context.FindItemWithText("Add Services") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("Add Services").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Add Services").SubItems(1).Text Then


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\CLSID\{20D04FE0-3AEA-1069-A2D8-08002B30309D}\shell\services")
                    registrykey1.SetValue("", "&Services", RegistryValueKind.String)
                    registrykey1.SetValue("Position", "Bottom", RegistryValueKind.String)
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\CLSID\{20D04FE0-3AEA-1069-A2D8-08002B30309D}\shell\services\command")
                    registrykey1.SetValue("", "mmc.exe services.msc", RegistryValueKind.String)
                    registrykey1.Close()

                    If image_is_64 = True Then


                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\wow6432node\Classes\CLSID\{20D04FE0-3AEA-1069-A2D8-08002B30309D}\shell\services")
                        registrykey1.SetValue("", "&Services", RegistryValueKind.String)
                        registrykey1.SetValue("Position", "Bottom", RegistryValueKind.String)
                        registrykey1.Close()


                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\wow6432node\Classes\CLSID\{20D04FE0-3AEA-1069-A2D8-08002B30309D}\shell\services\command")
                        registrykey1.SetValue("", "mmc.exe services.msc", RegistryValueKind.String)
                        registrykey1.Close()

                    End If

                End If
            End If

            If lv_Explorer_Context.FindItemWithText("Administrative Tools") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("Administrative Tools").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Administrative Tools").SubItems(1).Text Then


                    ' Directory\Background\shell holds the verbs for a right-click on empty space
                    ' in a folder. The key gets no default value, so its name is the menu text.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Administrative Tools")
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Administrative Tools\command")
                    ' control accepts the canonical name admintools and opens that Control Panel
                    ' item directly.
                    registrykey1.SetValue("", "control admintools", RegistryValueKind.String)
                    registrykey1.Close()

                End If

            End If


            '-->NormeBex\Classes\Directory\Background\shell      - this is the background context that opens with a right click   
            If lv_Explorer_Context.FindItemWithText("Apperance") IsNot Nothing Then


                ' The caption looked up here and the key name written below are independent
                ' strings. The key is named Appearance, and changing either string leaves the
                ' other as it is.
                If lv_Explorer_Context.FindItemWithText("Apperance").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Apperance").SubItems(1).Text Then


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Appearance")
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Appearance\command")
                    ' The number after the two commas selects which page of desk.cpl opens. The
                    ' blocks below pass 3 and 0, or the names @themes and @desktop, the same way.
                    registrykey1.SetValue("", "control desk.cpl,,2", RegistryValueKind.String)
                    registrykey1.Close()


                    ' On a 64-bit image, Appearance is copied to the wow6432node background menu.
                    ' The cursor, date, sound and similar background entries below have no such
                    ' copy.
                    If image_is_64 = True Then


                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\wow6432node\Classes\Directory\Background\shell\Appearance")
                        registrykey1.Close()


                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\wow6432node\Classes\Directory\Background\shell\Appearance\command")
                        registrykey1.SetValue("", "control desk.cpl,,2", RegistryValueKind.String)
                        registrykey1.Close()
                    End If

                End If

            End If

            If lv_Explorer_Context.FindItemWithText("Change Cursor") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("Change Cursor").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Change Cursor").SubItems(1).Text Then


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Change Cursor")
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Change Cursor\command")
                    ' The ",,1" suffix opens main.cpl on the page after its first one.
                    registrykey1.SetValue("", "control main.cpl,,1", RegistryValueKind.String)
                    registrykey1.Close()

                End If

            End If

            If lv_Explorer_Context.FindItemWithText("Change Date and Time") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("Change Date and Time").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Change Date and Time").SubItems(1).Text Then


                    ' Only backslashes separate levels in a registry path, so "Change Date / Time"
                    ' is one key whose name contains a slash, and its text shows in the menu as
                    ' written.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Change Date / Time")
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Change Date / Time\command")
                    registrykey1.SetValue("", "control timedate.cpl", RegistryValueKind.String)
                    registrykey1.Close()

                End If

            End If

            If lv_Explorer_Context.FindItemWithText("Change Internet Options") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("Change Internet Options").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Change Internet Options").SubItems(1).Text Then


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Change Internet Options")
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Change Internet Options\command")
                    registrykey1.SetValue("", "control inetcpl.cpl", RegistryValueKind.String)
                    registrykey1.Close()

                End If

            End If

            If lv_Explorer_Context.FindItemWithText("Change Regional Settings") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("Change Regional Settings").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Change Regional Settings").SubItems(1).Text Then


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Change Regional Settings")
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Change Regional Settings\command")
                    registrykey1.SetValue("", "control intl.cpl", RegistryValueKind.String)
                    registrykey1.Close()

                End If

            End If

            If lv_Explorer_Context.FindItemWithText("Change Sounds") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("Change Sounds").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Change Sounds").SubItems(1).Text Then


                    ' The caption looked up is "Change Sounds", but the key created is "Change
                    ' Sound". A maintainer searching the image hive must use the key name.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Change Sound")
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Change Sound\command")
                    registrykey1.SetValue("", "control mmsys.cpl,,2", RegistryValueKind.String)
                    registrykey1.Close()

                End If

            End If

            If lv_Explorer_Context.FindItemWithText("Change Screen Resolution") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("Change Screen Resolution").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Change Screen Resolution").SubItems(1).Text Then


                    ' Screen Resolution reuses desk.cpl with page 3, so it differs from Appearance
                    ' only by that number.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Screen Resolution")
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Screen Resolution\command")
                    registrykey1.SetValue("", "control desk.cpl,,3", RegistryValueKind.String)
                    registrykey1.Close()

                End If

            End If

            If lv_Explorer_Context.FindItemWithText("Change Theme") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("Change Theme").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Change Theme").SubItems(1).Text Then


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Change Theme")
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Change Theme\command")
                    ' Instead of a page number, @themes names the page of desk.cpl to open.
                    registrykey1.SetValue("", "control desk.cpl,,@themes", RegistryValueKind.String)
                    registrykey1.Close()

                End If

            End If

            If lv_Explorer_Context.FindItemWithText("Change Wallpaper") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("Change Wallpaper").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Change Wallpaper").SubItems(1).Text Then


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Change Wallpaper")
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Change Wallpaper\command")
                    registrykey1.SetValue("", "control desk.cpl,,@desktop", RegistryValueKind.String)
                    registrykey1.Close()

                End If

            End If

            If lv_Explorer_Context.FindItemWithText("Desktop Icon Settings") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("Desktop Icon Settings").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Desktop Icon Settings").SubItems(1).Text Then


                    ' The key name is Desktop Icons Settings, which differs from the caption
                    ' checked above. The ",,0" opens the first page of desk.cpl.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Desktop Icons Settings")
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Desktop Icons Settings\command")
                    registrykey1.SetValue("", "control desk.cpl,,0", RegistryValueKind.String)
                    registrykey1.Close()


                End If

            End If

            If lv_Explorer_Context.FindItemWithText("DPI Scaling") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("DPI Scaling").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("DPI Scaling").SubItems(1).Text Then


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\DPI Scaling")
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\DPI Scaling\command")
                    ' The command runs dpiscaling directly, not through control.
                    registrykey1.SetValue("", "dpiscaling", RegistryValueKind.String)
                    registrykey1.Close()


                End If

            End If

            If lv_Explorer_Context.FindItemWithText("Folder Options") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("Folder Options").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Folder Options").SubItems(1).Text Then


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Folder Options")
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Folder Options\command")
                    ' control folders opens the folder-options item by its canonical name, as
                    ' admintools does above.
                    registrykey1.SetValue("", "control folders", RegistryValueKind.String)
                    registrykey1.Close()


                End If

            End If

            If lv_Explorer_Context.FindItemWithText("Fonts") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("Fonts").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Fonts").SubItems(1).Text Then


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Fonts")
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Fonts\command")
                    registrykey1.SetValue("", "control fonts", RegistryValueKind.String)
                    registrykey1.Close()

                End If

            End If

            '--->NormeBex\Classes\DesktopBackground\Shell


            If lv_Explorer_Context.Items.Find("C_Desktop_God Mode", True).Length > 0 Then


                ' This is looked up by the C_Desktop_ Name for the same reason as the computer
                ' entry. It writes to DesktopBackground\Shell rather than Directory\Background,
                ' has no wow6432node copy, and stores its values as String.
                If lv_Explorer_Context.Items.Find("C_Desktop_God Mode", True)(0).SubItems(1).Tag <> lv_Explorer_Context.Items.Find("C_Desktop_God Mode", True)(0).SubItems(1).Text Then


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\DesktopBackground\Shell\GodMode")
                    ' The label, icon and position match the computer God Mode entry. Only the key
                    ' path and the value kind differ.
                    registrykey1.SetValue("", "God Mode", RegistryValueKind.String)
                    registrykey1.SetValue("Icon", "control.exe", RegistryValueKind.String)
                    registrykey1.SetValue("Position", "Bottom", RegistryValueKind.String)
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\DesktopBackground\Shell\GodMode\command")
                    registrykey1.SetValue("", "explorer shell:::{ED7BA470-8E54-465E-825C-99712043E01C}", RegistryValueKind.String)
                    registrykey1.Close()


                End If

            End If

            If lv_Explorer_Context.FindItemWithText("NetWork Connections") IsNot Nothing Then


                ' The lookup caption "NetWork Connections" is matched without regard to case, so
                ' an item whose text has a different capitalisation is still found.
                If lv_Explorer_Context.FindItemWithText("NetWork Connections").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("NetWork Connections").SubItems(1).Text Then


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Network Connections")
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Network Connections\command")
                    registrykey1.SetValue("", "control ncpa.cpl", RegistryValueKind.String)
                    registrykey1.Close()

                    ' Network Connections is one of the two background entries copied under
                    ' wow6432node on 64-bit images; Appearance is the other.
                    If image_is_64 = True Then


                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\wow6432node\Classes\Directory\Background\shell\Network Connections")
                        registrykey1.Close()


                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\wow6432node\Classes\Directory\Background\shell\Network Connections\command")
                        registrykey1.SetValue("", "control ncpa.cpl", RegistryValueKind.String)
                        registrykey1.Close()
                    End If


                End If

            End If

            If lv_Explorer_Context.FindItemWithText("Program and Features") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("Program and Features").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Program and Features").SubItems(1).Text Then


                    ' The key is named "Programs and Features" while the caption checked is
                    ' "Program and Features", so the lookup and the menu text must each be edited
                    ' separately.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Programs and Features")
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Programs and Features\command")
                    registrykey1.SetValue("", "control appwiz.cpl", RegistryValueKind.String)
                    registrykey1.Close()


                End If

            End If

            If lv_Explorer_Context.Items.Find("C_Desktop_Registry Editors", True).Length > 0 Then


                ' This uses the Name C_Desktop_Registry Editors, so it does not depend on the
                ' caption or collide with the computer-menu Registry Editor entry.
                If lv_Explorer_Context.Items.Find("C_Desktop_Registry Editors", True)(0).SubItems(1).Tag <> lv_Explorer_Context.Items.Find("C_Desktop_Registry Editors", True)(0).SubItems(1).Text Then


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Registry Editor")
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Registry Editor\command")
                    registrykey1.SetValue("", "regedit", RegistryValueKind.String)
                    registrykey1.Close()


                End If

            End If

            If lv_Explorer_Context.FindItemWithText("System Properties") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("System Properties").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("System Properties").SubItems(1).Text Then


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\System Properties")
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\System Properties\command")
                    registrykey1.SetValue("", "control sysdm.cpl", RegistryValueKind.String)
                    registrykey1.Close()


                End If

            End If

            If lv_Explorer_Context.FindItemWithText("Task Manager") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("Task Manager").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Task Manager").SubItems(1).Text Then


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Task Manager")
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Task Manager\command")
                    registrykey1.SetValue("", "taskmgr", RegistryValueKind.String)
                    registrykey1.Close()


                End If

            End If

            If lv_Explorer_Context.FindItemWithText("Task Schedular") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("Task Schedular").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Task Schedular").SubItems(1).Text Then


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Task Scheduler")
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Task Scheduler\command")
                    ' control opens schedtasks by name. Windows resolves the program name without
                    ' regard to case, so "Control" works the same as "control".
                    registrykey1.SetValue("", "Control schedtasks", RegistryValueKind.String)
                    registrykey1.Close()

                End If

            End If

            If lv_Explorer_Context.FindItemWithText("User Accounts") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("User Accounts").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("User Accounts").SubItems(1).Text Then


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\User Accounts")
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\User Accounts\command")
                    registrykey1.SetValue("", "Control userpasswords", RegistryValueKind.String)
                    registrykey1.Close()


                End If

            End If

            If lv_Explorer_Context.FindItemWithText("Windows Colorization") IsNot Nothing Then


                If lv_Explorer_Context.FindItemWithText("Windows Colorization").SubItems(1).Tag <> lv_Explorer_Context.FindItemWithText("Windows Colorization").SubItems(1).Text Then


                    ' The key name is Window Colorization, while the caption checked is Windows
                    ' Colorization.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Window Colorization")
                    registrykey1.Close()


                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Classes\Directory\Background\shell\Window Colorization\command")
                    ' The command opens a shell::: namespace path and then names a page within it
                    ' after the backslashes, so Explorer goes straight to that page.
                    registrykey1.SetValue("", "explorer shell:::{26EE0668-A00A-44D7-9371-BEB064C98683}\1\::{ED834ED6-4B5A-4bfe-8F11-A626DCB6A921}\pageColorization", RegistryValueKind.String)
                    registrykey1.Close()

                End If
            End If

            '------------------------------------Views-------------------------

            If lv_Explorer_Views.FindItemWithText("Show Super Hidden Operating System Files") IsNot Nothing Then


                ' In the views list, the text is trimmed before it is compared with the Tag, so
                ' padding around the word does not count as a change. For example, " Enable "
                ' compared with a Tag of "Enable" writes nothing.
                If lv_Explorer_Views.FindItemWithText("Show Super Hidden Operating System Files").SubItems(1).Text.Trim <> lv_Explorer_Views.FindItemWithText("Show Super Hidden Operating System Files").SubItems(1).Tag Then

                    ' Only a change to "Enable" writes values here; a change to any other text
                    ' passes this test without writing anything. Both SuperHidden and
                    ' ShowSuperHidden are set to 1 as DWORDs under Explorer\Advanced.
                    If lv_Explorer_Views.FindItemWithText("Show Super Hidden Operating System Files").SubItems(1).Text.Trim = "Enable" Then


                        ' Both hives mounted as NormeBex01 and NormeBex02 get the same values, so
                        ' the two stay in step. Any new view setting must be written to both.
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        registrykey1.SetValue("SuperHidden", 1, RegistryValueKind.DWord)
                        registrykey1.SetValue("ShowSuperHidden", 1, RegistryValueKind.DWord)
                        registrykey1.Close()

                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        registrykey1.SetValue("SuperHidden", 1, RegistryValueKind.DWord)
                        registrykey1.SetValue("ShowSuperHidden", 1, RegistryValueKind.DWord)
                        registrykey1.Close()

                    End If

                End If

            End If

            If lv_Explorer_Views.FindItemWithText("Show Hidden Files and Folders") IsNot Nothing Then


                If lv_Explorer_Views.FindItemWithText("Show Hidden Files and Folders").SubItems(1).Text.Trim <> lv_Explorer_Views.FindItemWithText("Show Hidden Files and Folders").SubItems(1).Tag Then

                    ' As with super-hidden files, only "Enable" writes. It sets Hidden to 1 in the
                    ' Explorer\Advanced key of each hive.
                    If lv_Explorer_Views.FindItemWithText("Show Hidden Files and Folders").SubItems(1).Text.Trim = "Enable" Then


                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        registrykey1.SetValue("Hidden", 1, RegistryValueKind.DWord)
                        registrykey1.Close()

                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        registrykey1.SetValue("Hidden", 1, RegistryValueKind.DWord)
                        registrykey1.Close()

                    End If

                End If


            End If

            If lv_Explorer_Views.FindItemWithText("hide Drives with No Media") IsNot Nothing Then


                If lv_Explorer_Views.FindItemWithText("hide Drives with No Media").SubItems(1).Text.Trim <> lv_Explorer_Views.FindItemWithText("hide Drives with No Media").SubItems(1).Tag Then

                    ' This item's caption says "hide", so the selected word works the other way
                    ' round. Choosing "Disable" writes HideDrivesWithNoMedia = 0 to both hives.
                    ' For example, with Tag "Enable" and Text "Disable", 0 is written; with Tag
                    ' "Disable" and Text "Enable", the test above passes but nothing is written.
                    If lv_Explorer_Views.FindItemWithText("hide Drives with No Media").SubItems(1).Text.Trim = "Disable" Then


                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        registrykey1.SetValue("HideDrivesWithNoMedia", 0, RegistryValueKind.DWord)
                        registrykey1.Close()

                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        registrykey1.SetValue("HideDrivesWithNoMedia", 0, RegistryValueKind.DWord)
                        registrykey1.Close()

                    End If

                End If

            End If

            If lv_Explorer_Views.FindItemWithText("Hide File Extensions") IsNot Nothing Then


                If lv_Explorer_Views.FindItemWithText("Hide File Extensions").SubItems(1).Text.Trim <> lv_Explorer_Views.FindItemWithText("Hide File Extensions").SubItems(1).Tag Then

                    ' Like the drives setting, "Disable" here writes HideFileExt = 0 to both
                    ' hives, and any other changed text writes nothing.
                    If lv_Explorer_Views.FindItemWithText("Hide File Extensions").SubItems(1).Text.Trim = "Disable" Then


                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        registrykey1.SetValue("HideFileExt", 0, RegistryValueKind.DWord)
                        registrykey1.Close()

                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        registrykey1.SetValue("HideFileExt", 0, RegistryValueKind.DWord)
                        registrykey1.Close()


                    End If

                End If

            End If


        Catch ex As Exception

            ' Any exception in the pass ends up here, including a CreateSubKey that fails on a
            ' hive that is not mounted or for lack of rights. The message box is titled with the
            ' product name. The exception is not rethrown, so the method returns normally after
            ' the dialog is closed.
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            ' An exception between a CreateSubKey and its Close ends the whole pass. Entries after
            ' the failing one are not written, and the error is reported. This Close releases the
            ' key left open in that case. After a normal run, it closes an already closed key
            ' again, which does nothing.
            If registrykey1 IsNot Nothing Then
                registrykey1.Close()
            End If

        End Try

    End Sub

#End Region

End Class
