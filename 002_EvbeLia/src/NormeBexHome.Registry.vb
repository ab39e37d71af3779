' Applies the desktop, taskbar, Start menu and shutdown choices from two list views to registry
' hives that are mounted under HKLM. The choices come from lv_Desktop and lv_Desktop_Taskbar, and
' each row is found again by its caption every time it is used. The shared registrykey1 field
' carries each opened key. Each key is opened with CreateSubKey, written with SetValue and closed
' before the next key is opened, so at most one key is open at a time. A Finally block closes
' whatever key is left open if an exception ends the run early.
Imports Microsoft.Win32
Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes each desktop, taskbar and shutdown choice into the mounted image hives. NormeBex is
    ''' written with machine paths, and NormeBex01 and NormeBex02 with per-user paths. All three must
    ''' already be loaded under HKLM before this runs. A setting is written only when its
    ''' SubItems(1).Text differs from its Tag, so unchanged choices leave the hive untouched.
    ''' </summary>
    Private Sub Add_Reg_Desktop()
        ' Any exception ends the whole method and is reported to the user, so one failing setting
        ' skips every setting after it in this list.
        Try
            'Delete Default Context menus
            If Me.lv_Desktop.FindItemWithText("Remove Default Context Menus") IsNot Nothing Then
                ' Unlike the later checks, this one calls Tag.ToString(), so a row whose Tag is
                ' Nothing throws a NullReferenceException here. The outer Catch then stops every
                ' setting that comes after it. FindItemWithText does a prefix search and returns
                ' the first matching item, so the caption only needs to begin each row's text.
                If Me.lv_Desktop.FindItemWithText("Remove Default Context Menus").SubItems(1).Tag.ToString() <> Me.lv_Desktop.FindItemWithText("Remove Default Context Menus").SubItems(1).Text Then
                    Try
                        ' DeleteSubKeyTree throws ArgumentException when the key does not exist.
                        ' Each delete has its own Try, so a missing Display key does not stop the
                        ' Gadgets and Personalize deletes. Other errors, such as denied access,
                        ' still reach the outer Catch.
                        Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree("NormeBex\Classes\DesktopBackground\Shell\Display")
                    Catch ex As ArgumentException
                    End Try
                    ' The three deletes do not depend on each other's order. Each removes one
                    ' shell entry from the machine hive's DesktopBackground shell key.
                    Try
                        Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree("NormeBex\Classes\DesktopBackground\Shell\Gadgets")
                    Catch ex As ArgumentException
                    End Try
                    Try
                        Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree("NormeBex\Classes\DesktopBackground\Shell\Personalize")
                    Catch ex As ArgumentException
                    End Try
                End If
            End If


            If Not Me.lv_Desktop.FindItemWithText("Personalization") Is Nothing Then
                ' Tag is an Object, so this comparison is resolved at run time. Here the Text is
                ' compared without Trim, while most later rows trim it first. Trailing spaces in
                ' this cell therefore count as a change.
                If Me.lv_Desktop.FindItemWithText("Personalization").SubItems(1).Tag <> Me.lv_Desktop.FindItemWithText("Personalization").SubItems(1).Text Then
                    ' CreateSubKey opens the key with write access if it already exists, or
                    ' creates it together with any missing parent keys. This lets the write
                    ' succeed on an image where the Personalization key is absent.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Microsoft\Windows\CurrentVersion\Personalization")
                    ' IIf evaluates both branches and returns a boxed Integer, which is then
                    ' stored as a DWord. For example, the text "Enable" (ignoring spaces) stores
                    ' 1, and any other text, such as "Disable", stores 0.
                    registrykey1.SetValue("AllowPersonalization", IIf(Me.lv_Desktop.FindItemWithText("Personalization").SubItems(1).Text.Trim() = "Enable", 1, 0), RegistryValueKind.DWord)
                    registrykey1.Close()
                    ' On a 64-bit image the same value is also written under wow6432node, so
                    ' 32-bit programs see the same setting. Only the two Personalization rows get
                    ' this second copy. The other machine-hive write in this method, the Run
                    ' entry, does not.
                    If image_is_64 Then
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\wow6432node\Microsoft\Windows\CurrentVersion\Personalization")
                        registrykey1.SetValue("AllowPersonalization", IIf(Me.lv_Desktop.FindItemWithText("Personalization").SubItems(1).Text.Trim() = "Enable", 1, 0), RegistryValueKind.DWord)
                        registrykey1.Close()
                    End If
                End If
            End If

            'Allow Change Desktop Wallpaper
            If Not Me.lv_Desktop.FindItemWithText("Allow change desktop background") Is Nothing Then
                ' This row's cell text decides only whether anything is written, not what is
                ' written.
                If Me.lv_Desktop.FindItemWithText("Allow change desktop background").SubItems(1).Tag <> Me.lv_Desktop.FindItemWithText("Allow change desktop background").SubItems(1).Text Then
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Microsoft\Windows\CurrentVersion\Personalization")
                    ' The value 1 is written whenever the cell differs from its Tag. A change to
                    ' any text stores the same DWord.
                    registrykey1.SetValue("AllowChangeDesktopBackground", 1, RegistryValueKind.DWord)
                    registrykey1.Close()
                    If image_is_64 Then
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\wow6432node\Microsoft\Windows\CurrentVersion\Personalization")
                        registrykey1.SetValue("AllowChangeDesktopBackground", 1, RegistryValueKind.DWord)
                        registrykey1.Close()
                    End If
                End If
            End If

            'Font Smoothing
            If Not Me.lv_Desktop.FindItemWithText("Font Smoothing") Is Nothing Then
                ' From this row on, the trimmed Text is on the left of the comparison and the Tag
                ' on the right. Only the "Enable" branch writes anything, so changing the row to
                ' any other text leaves both user hives unchanged.
                If Me.lv_Desktop.FindItemWithText("Font Smoothing").SubItems(1).Text.Trim() <> Me.lv_Desktop.FindItemWithText("Font Smoothing").SubItems(1).Tag Then
                    If Me.lv_Desktop.FindItemWithText("Font Smoothing").SubItems(1).Text.Trim() = "Enable" Then
                        ' The same four values go to both user hives, so each hive keeps its own
                        ' copy of the Desktop key.
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Control Panel\Desktop")
                        ' FontSmoothing is stored as a String holding "2", while the other three
                        ' values are DWords. The value kinds differ on purpose, so keep them as
                        ' they are when editing.
                        registrykey1.SetValue("FontSmoothing", ("2"), RegistryValueKind.String)
                        registrykey1.SetValue("FontSmoothingType", (2), RegistryValueKind.DWord)
                        registrykey1.SetValue("FontSmoothingGamma", (1000), RegistryValueKind.DWord)
                        registrykey1.SetValue("FontSmoothingOrientation", (1), RegistryValueKind.DWord)
                        registrykey1.Close()

                        ' This repeats the block above for the second user hive. Both blocks must
                        ' stay identical, or the two hives would drift apart.
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Control Panel\Desktop")
                        registrykey1.SetValue("FontSmoothing", ("2"), RegistryValueKind.String)
                        registrykey1.SetValue("FontSmoothingType", (2), RegistryValueKind.DWord)
                        registrykey1.SetValue("FontSmoothingGamma", (1000), RegistryValueKind.DWord)
                        registrykey1.SetValue("FontSmoothingOrientation", (1), RegistryValueKind.DWord)
                        registrykey1.Close()
                    End If
                End If
            End If

            'Show desktop tooltips.
            If Not Me.lv_Desktop.FindItemWithText("Tool tips") Is Nothing Then
                ' Any change to this row, whatever its new text, stores ShowInfoTip 0 in both user
                ' hives.
                If Me.lv_Desktop.FindItemWithText("Tool tips").SubItems(1).Text.Trim <> Me.lv_Desktop.FindItemWithText("Tool tips").SubItems(1).Tag Then
                    ' Explorer\Advanced under each user hive is the key used by most of the
                    ' taskbar and Start menu rows below.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                    registrykey1.SetValue("ShowInfoTip", 0, RegistryValueKind.DWord)
                    registrykey1.Close()
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                    registrykey1.SetValue("ShowInfoTip", 0, RegistryValueKind.DWord)
                    registrykey1.Close()
                End If
            End If

            'Recently opened programs in the Start menu
            If Not Me.lv_Desktop_Taskbar.FindItemWithText("Display Recently opened programs in the start menu") Is Nothing Then
                ' The rows from here on come from lv_Desktop_Taskbar rather than lv_Desktop. If a
                ' caption is missing from that list, its whole block is skipped silently.
                If Me.lv_Desktop_Taskbar.FindItemWithText("Display Recently opened programs in the start menu").SubItems(1).Text.Trim <> Me.lv_Desktop_Taskbar.FindItemWithText("Display Recently opened programs in the start menu").SubItems(1).Tag Then
                    ' Only "Disable" writes Start_TrackProgs 0. If the row changes to any other
                    ' text, nothing is written.
                    If Me.lv_Desktop_Taskbar.FindItemWithText("Display Recently opened programs in the start menu").SubItems(1).Text.Trim = "Disable" Then

                        ' The same value goes to NormeBex01 and then to NormeBex02. If the first
                        ' write throws, the second hive is not reached, and the outer Catch ends
                        ' the method.
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        registrykey1.SetValue("Start_TrackProgs", 0, RegistryValueKind.DWord)
                        registrykey1.Close()

                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        registrykey1.SetValue("Start_TrackProgs", 0, RegistryValueKind.DWord)
                        registrykey1.Close()
                    End If

                End If
            End If


            'Recently opened items in the Start menu and the taskbar
            If Not Me.lv_Desktop_Taskbar.FindItemWithText("Display Recently opened items in the start menu and taskbar") Is Nothing Then
                ' The caption begins like the one in the previous block but is longer.
                ' FindItemWithText uses a prefix search, so each caption must stay distinct enough
                ' that one does not match the other's row first.
                If Me.lv_Desktop_Taskbar.FindItemWithText("Display Recently opened items in the start menu and taskbar").SubItems(1).Text.Trim <> Me.lv_Desktop_Taskbar.FindItemWithText("Display Recently opened items in the start menu and taskbar").SubItems(1).Tag Then
                    ' As with recent programs, only "Disable" writes a value, here Start_TrackDocs
                    ' 0.
                    If Me.lv_Desktop_Taskbar.FindItemWithText("Display Recently opened items in the start menu and taskbar").SubItems(1).Text.Trim = "Disable" Then


                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        registrykey1.SetValue("Start_TrackDocs", 0, RegistryValueKind.DWord)
                        registrykey1.Close()

                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        registrykey1.SetValue("Start_TrackDocs", 0, RegistryValueKind.DWord)
                        registrykey1.Close()

                    End If

                End If
            End If

            'Lock the taskbar
            If Not Me.lv_Desktop_Taskbar.FindItemWithText("Lock the taskbar") Is Nothing Then
                ' For this row the meaningful text is "Unlock", not "Enable" or "Disable".
                If Me.lv_Desktop_Taskbar.FindItemWithText("Lock the taskbar").SubItems(1).Text.Trim <> Me.lv_Desktop_Taskbar.FindItemWithText("Lock the taskbar").SubItems(1).Tag Then
                    ' Only "Unlock" stores TaskbarSizeMove 1. Any other changed text writes
                    ' nothing, so the hive keeps its existing value.
                    If Me.lv_Desktop_Taskbar.FindItemWithText("Lock the taskbar").SubItems(1).Text.Trim = "Unlock" Then

                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        registrykey1.SetValue("TaskbarSizeMove", 1, RegistryValueKind.DWord)
                        registrykey1.Close()

                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        registrykey1.SetValue("TaskbarSizeMove", 1, RegistryValueKind.DWord)
                        registrykey1.Close()

                    End If

                End If
            End If

            'Taskbar animations
            If Not Me.lv_Desktop_Taskbar.FindItemWithText("Taskbar animations") Is Nothing Then
                ' This follows the same pattern as the rows above: the trimmed Text is checked
                ' against the Tag first, and then the chosen text picks the branch.
                If Me.lv_Desktop_Taskbar.FindItemWithText("Taskbar animations").SubItems(1).Text.Trim <> Me.lv_Desktop_Taskbar.FindItemWithText("Taskbar animations").SubItems(1).Tag Then
                    ' Only "Disable" writes TaskbarAnimations 0 to both user hives.
                    If Me.lv_Desktop_Taskbar.FindItemWithText("Taskbar animations").SubItems(1).Text.Trim = "Disable" Then
                        'Off completely avoids any animation on the taskbar

                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        registrykey1.SetValue("TaskbarAnimations", 0, RegistryValueKind.DWord)
                        registrykey1.Close()

                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        registrykey1.SetValue("TaskbarAnimations", 0, RegistryValueKind.DWord)
                        registrykey1.Close()

                    End If

                End If
            End If

            'Taskbar buttons
            If Not Me.lv_Desktop_Taskbar.FindItemWithText("Taskbar buttons") Is Nothing Then
                ' Unlike most rows, this one has three outcomes, and each of them writes to both
                ' user hives.
                If Me.lv_Desktop_Taskbar.FindItemWithText("Taskbar buttons").SubItems(1).Text.Trim <> Me.lv_Desktop_Taskbar.FindItemWithText("Taskbar buttons").SubItems(1).Tag Then
                    ' The text is matched exactly after Trim. "Combine when task bar is full"
                    ' stores TaskbarGlomLevel 1, and "Never combine" stores 2.
                    If Me.lv_Desktop_Taskbar.FindItemWithText("Taskbar buttons").SubItems(1).Text.Trim = "Combine when task bar is full" Then

                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        registrykey1.SetValue("TaskbarGlomLevel", 1, RegistryValueKind.DWord)
                        registrykey1.Close()

                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        registrykey1.SetValue("TaskbarGlomLevel", 1, RegistryValueKind.DWord)
                        registrykey1.Close()

                    ElseIf Me.lv_Desktop_Taskbar.FindItemWithText("Taskbar buttons").SubItems(1).Text.Trim = "Never combine" Then

                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        registrykey1.SetValue("TaskbarGlomLevel", 2, RegistryValueKind.DWord)
                        registrykey1.Close()

                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        registrykey1.SetValue("TaskbarGlomLevel", 2, RegistryValueKind.DWord)
                        registrykey1.Close()

                    Else

                        ' Any other text that differs from the Tag falls through to this branch
                        ' and stores 0. A misspelled option text therefore also stores 0.
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        registrykey1.SetValue("TaskbarGlomLevel", 0, RegistryValueKind.DWord)
                        registrykey1.Close()

                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        registrykey1.SetValue("TaskbarGlomLevel", 0, RegistryValueKind.DWord)
                        registrykey1.Close()
                    End If
                End If
            End If

            'Use small icons
            If Not Me.lv_Desktop_Taskbar.FindItemWithText("Use small icons") Is Nothing Then
                ' The Enable-only pattern is used here too. Changing the row away from "Enable"
                ' writes nothing.
                If Me.lv_Desktop_Taskbar.FindItemWithText("Use small icons").SubItems(1).Text.Trim <> Me.lv_Desktop_Taskbar.FindItemWithText("Use small icons").SubItems(1).Tag Then
                    ' "Enable" stores TaskbarSmallIcons 1 in each user hive.
                    If Me.lv_Desktop_Taskbar.FindItemWithText("Use small icons").SubItems(1).Text.Trim = "Enable" Then

                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        registrykey1.SetValue("TaskbarSmallIcons", 1, RegistryValueKind.DWord)
                        registrykey1.Close()

                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        registrykey1.SetValue("TaskbarSmallIcons", 1, RegistryValueKind.DWord)
                        registrykey1.Close()

                    End If

                End If
            End If


            'Show run on start menu 
            If Not Me.lv_Desktop_Taskbar.FindItemWithText("Show run on start menu") Is Nothing Then
                ' The trimmed text is compared with the Tag, so editing the cell back to its
                ' original text means nothing is written.
                If Me.lv_Desktop_Taskbar.FindItemWithText("Show run on start menu").SubItems(1).Text.Trim <> Me.lv_Desktop_Taskbar.FindItemWithText("Show run on start menu").SubItems(1).Tag Then
                    If Me.lv_Desktop_Taskbar.FindItemWithText("Show run on start menu").SubItems(1).Text.Trim = "Enable" Then


                        ' Start_ShowRun 1 is written to NormeBex01 and then to NormeBex02, only
                        ' when the text is "Enable".
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        registrykey1.SetValue("Start_ShowRun", 1, RegistryValueKind.DWord)
                        registrykey1.Close()

                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        registrykey1.SetValue("Start_ShowRun", 1, RegistryValueKind.DWord)
                        registrykey1.Close()

                    End If

                End If
            End If


            'Menu Show Delay  
            If Not Me.lv_Desktop.FindItemWithText("Menu Show Delay") Is Nothing Then
                ' This row's cell text is itself the value to store, not an on/off choice.
                If Me.lv_Desktop.FindItemWithText("Menu Show Delay").SubItems(1).Text.Trim <> Me.lv_Desktop.FindItemWithText("Menu Show Delay").SubItems(1).Tag Then

                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Control Panel\Desktop")
                    ' The trimmed text is stored as a String exactly as typed. For example, a cell
                    ' reading "400" stores the string "400". Nothing here checks that the text is
                    ' a number.
                    registrykey1.SetValue("MenuShowDelay", Me.lv_Desktop.FindItemWithText("Menu Show Delay").SubItems(1).Text.Trim, RegistryValueKind.String)
                    registrykey1.Close()

                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Control Panel\Desktop")
                    registrykey1.SetValue("MenuShowDelay", Me.lv_Desktop.FindItemWithText("Menu Show Delay").SubItems(1).Text.Trim, RegistryValueKind.String)
                    registrykey1.Close()

                End If
            End If

            'Auto EndTask at Shutdown
            If Not Me.lv_Desktop.FindItemWithText("Auto EndTask") Is Nothing Then
                ' Only the "Enable" branch writes anything.
                If Me.lv_Desktop.FindItemWithText("Auto EndTask").SubItems(1).Text.Trim <> Me.lv_Desktop.FindItemWithText("Auto EndTask").SubItems(1).Tag Then
                    ' AutoEndTasks is stored as the String "1", not as a DWord, in both user
                    ' hives.
                    If Me.lv_Desktop.FindItemWithText("Auto EndTask").SubItems(1).Text.Trim = "Enable" Then

                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Control Panel\Desktop")
                        registrykey1.SetValue("AutoEndTasks", ("1"), RegistryValueKind.String)
                        registrykey1.Close()

                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Control Panel\Desktop")
                        registrykey1.SetValue("AutoEndTasks", ("1"), RegistryValueKind.String)
                        registrykey1.Close()

                    End If
                End If
            End If

            'Application TimeOut
            If Not Me.lv_Desktop.FindItemWithText("Application TimeOut") Is Nothing Then
                ' "Default" is a reserved text for this row. When the row changes to it, nothing
                ' is written, so the hive keeps whatever HungAppTimeout it already held.
                If Me.lv_Desktop.FindItemWithText("Application TimeOut").SubItems(1).Text.Trim <> Me.lv_Desktop.FindItemWithText("Application TimeOut").SubItems(1).Tag Then
                    ' Any other text is stored verbatim. For example, "5000" stores the string
                    ' "5000".
                    If Me.lv_Desktop.FindItemWithText("Application TimeOut").SubItems(1).Text.Trim <> "Default" Then
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Control Panel\Desktop")
                        ' The value is written as a String, as for the other timeout rows, and the
                        ' trimmed cell text is passed straight through.
                        registrykey1.SetValue("HungAppTimeout", Me.lv_Desktop.FindItemWithText("Application TimeOut").SubItems(1).Text.Trim, RegistryValueKind.String)
                        registrykey1.Close()

                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Control Panel\Desktop")
                        registrykey1.SetValue("HungAppTimeout", Me.lv_Desktop.FindItemWithText("Application TimeOut").SubItems(1).Text.Trim, RegistryValueKind.String)
                        registrykey1.Close()
                    End If
                End If
            End If

            'Wait To KillApplication at ShutDown
            If Not Me.lv_Desktop.FindItemWithText("Wait To Kill Application Timeout") Is Nothing Then
                ' The "Default" rule above also applies to WaitToKillAppTimeout.
                If Me.lv_Desktop.FindItemWithText("Wait To Kill Application Timeout").SubItems(1).Text.Trim <> Me.lv_Desktop.FindItemWithText("Wait To Kill Application Timeout").SubItems(1).Tag Then
                    ' When the text is not "Default", it is stored unchanged in both user hives.
                    If Me.lv_Desktop.FindItemWithText("Wait To Kill Application Timeout").SubItems(1).Text.Trim <> "Default" Then
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Control Panel\Desktop")
                        registrykey1.SetValue("WaitToKillAppTimeout", Me.lv_Desktop.FindItemWithText("Wait To Kill Application Timeout").SubItems(1).Text.Trim, RegistryValueKind.String)
                        registrykey1.Close()

                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Control Panel\Desktop")
                        registrykey1.SetValue("WaitToKillAppTimeout", Me.lv_Desktop.FindItemWithText("Wait To Kill Application Timeout").SubItems(1).Text.Trim, RegistryValueKind.String)
                        registrykey1.Close()
                    End If

                End If
            End If

            'Low Level Hooks Timeout
            If Not Me.lv_Desktop.FindItemWithText("Lowlevel Hooks TimeOut") Is Nothing Then
                ' Unlike the two timeouts above, this row has no "Default" exception. Any changed
                ' text is written, including the word "Default" itself.
                If Me.lv_Desktop.FindItemWithText("Lowlevel Hooks TimeOut").SubItems(1).Text.Trim <> Me.lv_Desktop.FindItemWithText("Lowlevel Hooks TimeOut").SubItems(1).Tag Then
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Control Panel\Desktop")
                    ' The trimmed text is stored as a String in NormeBex01 and then in NormeBex02.
                    registrykey1.SetValue("LowLevelHooksTimeout", Me.lv_Desktop.FindItemWithText("Lowlevel Hooks TimeOut").SubItems(1).Text.Trim, RegistryValueKind.String)
                    registrykey1.Close()

                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Control Panel\Desktop")
                    registrykey1.SetValue("LowLevelHooksTimeout", Me.lv_Desktop.FindItemWithText("Lowlevel Hooks TimeOut").SubItems(1).Text.Trim, RegistryValueKind.String)
                    registrykey1.Close()
                End If
            End If

            'Screensaver TimeOut
            If Not Me.lv_Desktop.FindItemWithText("Screensaver TimeOut") Is Nothing Then
                ' The cell holds a minute count followed by other words. The value stored is that
                ' count converted to seconds.
                If Me.lv_Desktop.FindItemWithText("Screensaver TimeOut").SubItems(1).Text.Trim <> Me.lv_Desktop.FindItemWithText("Screensaver TimeOut").SubItems(1).Tag Then
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Control Panel\Desktop")
                    ' The text is split on spaces and the first piece is converted with CInt, then
                    ' multiplied by 60. For example, "10 minutes" gives "10", then 10 * 60 = 600,
                    ' which is stored as the String "600". If the first piece is not numeric, CInt
                    ' throws, and the outer Catch skips every row after this one.
                    registrykey1.SetValue("ScreenSaveTimeOut", (CInt(Me.lv_Desktop.FindItemWithText("Screensaver TimeOut").SubItems(1).Text.Trim.Split(CChar(" ")).Item(0)) * 60).ToString, RegistryValueKind.String)
                    registrykey1.Close()

                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Control Panel\Desktop")
                    registrykey1.SetValue("ScreenSaveTimeOut", (CInt(Me.lv_Desktop.FindItemWithText("Screensaver TimeOut").SubItems(1).Text.Trim.Split(CChar(" ")).Item(0)) * 60).ToString, RegistryValueKind.String)
                    registrykey1.Close()
                End If
            End If

            'Show Hidden Wallpapers and Theme
            If Not Me.lv_Desktop.FindItemWithText("Show Hidden Wallpapers and Themes") Is Nothing Then
                ' Only "Enable" writes the entries below. Changing the row to anything else leaves
                ' the hive untouched.
                If Me.lv_Desktop.FindItemWithText("Show Hidden Wallpapers and Themes").SubItems(1).Text.Trim <> Me.lv_Desktop.FindItemWithText("Show Hidden Wallpapers and Themes").SubItems(1).Tag Then
                    If Me.lv_Desktop.FindItemWithText("Show Hidden Wallpapers and Themes").SubItems(1).Text.Trim = "Enable" Then
                        ' Only the NormeBex01 user hive receives these wallpaper and theme entries;
                        ' NormeBex02 is not written.
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Windows\CurrentVersion\Explorer\Wallpapers\KnownFolders\0\Windows Wallpapers\MergeFolders")
                        ' Each wallpaper folder is stored as a value name with empty String data,
                        ' so the path in the name is the only information held.
                        registrykey1.SetValue("%windir%\Globalization\MCT\MCT-AU\Wallpaper", (""), RegistryValueKind.String)
                        registrykey1.SetValue("%windir%\Globalization\MCT\MCT-CA\Wallpaper", (""), RegistryValueKind.String)
                        registrykey1.SetValue("%windir%\Globalization\MCT\MCT-GB\Wallpaper", (""), RegistryValueKind.String)
                        registrykey1.SetValue("%windir%\Globalization\MCT\MCT-US\Wallpaper", (""), RegistryValueKind.String)
                        registrykey1.SetValue("%windir%\Globalization\MCT\MCT-ZA\Wallpaper", (""), RegistryValueKind.String)
                        registrykey1.Close()

                        ' The theme files are stored the same way, as value names with empty data
                        ' under InstalledThemes in NormeBex01.
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Windows\CurrentVersion\Themes\InstalledThemes\MCT")
                        registrykey1.SetValue("%windir%\Globalization\MCT\MCT-AU\Theme\AU.theme", (""), RegistryValueKind.String)
                        registrykey1.SetValue("%windir%\Globalization\MCT\MCT-CA\Theme\CA.theme", (""), RegistryValueKind.String)
                        registrykey1.SetValue("%windir%\Globalization\MCT\MCT-GB\Theme\GB.theme", (""), RegistryValueKind.String)
                        registrykey1.SetValue("%windir%\Globalization\MCT\MCT-US\Theme\US.theme", (""), RegistryValueKind.String)
                        registrykey1.SetValue("%windir%\Globalization\MCT\MCT-ZA\Theme\ZA.theme", (""), RegistryValueKind.String)
                        registrykey1.Close()
                    End If
                End If
            End If


            'Desktop Version Ctrl Panel
            If Not Me.lv_Desktop.FindItemWithText("Paint Desktop Version") Is Nothing Then
                ' Any change to this row stores PaintDesktopVersion 1, whatever the new text is.
                If Me.lv_Desktop.FindItemWithText("Paint Desktop Version").SubItems(1).Text.Trim <> Me.lv_Desktop.FindItemWithText("Paint Desktop Version").SubItems(1).Tag Then
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Control Panel\Desktop")
                    ' This value is stored as a DWord, while the other Control Panel\Desktop
                    ' values in this method are Strings.
                    registrykey1.SetValue("PaintDesktopVersion", 1, RegistryValueKind.DWord)
                    registrykey1.Close()

                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Control Panel\Desktop")
                    registrykey1.SetValue("PaintDesktopVersion", 1, RegistryValueKind.DWord)
                    registrykey1.Close()


                End If
            End If

            'show Admin Tools 
            If Not Me.lv_Desktop_Taskbar.FindItemWithText("Show start menu Administrative tools") Is Nothing Then
                ' Only "Enable" writes anything, and it sets two values in each user hive.
                If Me.lv_Desktop_Taskbar.FindItemWithText("Show start menu Administrative tools").SubItems(1).Text.Trim <> Me.lv_Desktop_Taskbar.FindItemWithText("Show start menu Administrative tools").SubItems(1).Tag Then
                    If Me.lv_Desktop_Taskbar.FindItemWithText("Show start menu Administrative tools").SubItems(1).Text.Trim = "Enable" Then

                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        ' Start_AdminToolsRoot and StartMenuAdminTools are written together, so
                        ' both user hives end up with the same pair.
                        registrykey1.SetValue("Start_AdminToolsRoot", 2, RegistryValueKind.DWord)
                        registrykey1.SetValue("StartMenuAdminTools", 1, RegistryValueKind.DWord)
                        registrykey1.Close()

                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
                        registrykey1.SetValue("Start_AdminToolsRoot", 2, RegistryValueKind.DWord)
                        registrykey1.SetValue("StartMenuAdminTools", 1, RegistryValueKind.DWord)
                        registrykey1.Close()

                    End If
                End If
            End If


            'Welcome Center 
            If Not Me.lv_Desktop.FindItemWithText("Welcome Center") Is Nothing Then
                ' Any change to this row adds the Run entry. No branch removes it, so choosing a
                ' different text later does not undo an earlier write.
                If Me.lv_Desktop.FindItemWithText("Welcome Center").SubItems(1).Text.Trim <> Me.lv_Desktop.FindItemWithText("Welcome Center").SubItems(1).Tag Then

                    ' This is a machine-hive key in NormeBex. A command stored under Run starts at
                    ' each user logon.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Microsoft\Windows\CurrentVersion\Run")
                    ' The string is stored as ExpandString, and the executable and DLL paths in it
                    ' are fixed to C:\Windows.
                    registrykey1.SetValue("Welcome Center", "C:\Windows\system32\rundll32.exe C:\Windows\system32\OobeFldr.dll,ShowWelcomeCenter LaunchedBy_StartMenuShortcut", RegistryValueKind.ExpandString)
                    registrykey1.Close()

                End If
            End If

        Catch ex As Exception
            ' Only the message of the first error is shown, with the product name as the title.
            ' Settings written before the failure stay in the hives.
            System.Windows.Forms.MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' registrykey1 may still be open if an exception happened between CreateSubKey and
            ' Close. Closing an already closed key has no further effect, so this check also
            ' covers the normal path.
            If Not registrykey1 Is Nothing Then
                registrykey1.Close()
            End If
        End Try
    End Sub

End Class
