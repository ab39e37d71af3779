''' <summary>
''' Applying a preset is done entirely by constructing this class. It keeps no fields, so the
''' instance is not needed afterwards. Every change is written straight onto the NormeBexHome
''' controls, on top of their current state. Nothing here unchecks a component or resets a tweak row
''' that the chosen level does not name, so calling level 3 and then level 2 leaves the level 3
''' removals marked.
''' </summary>
Public Class Recommended_settings

    ''' <summary>
    ''' Level 1 is safe, 2 tweaked, 3 advanced and 4 unattended. Any other value only resets
    ''' cbo_services_preset and enables tb_Custombat. This constructor re-enables only tb_Custombat
    ''' and rb_log_Optimize, so controls disabled by an earlier call stay disabled. For example,
    ''' level 4 followed by level 1 checks the integration, tweak and customization boxes but leaves
    ''' them disabled.
    ''' </summary>
    Sub New(ByVal level As Integer)
        ' Runs for every level, including values outside 1 to 4. It throws
        ' ArgumentOutOfRangeException if the combo box has no items.
        NormeBexHome.cbo_services_preset.SelectedIndex = 0
        ' Enabled on every call, so only level 4 ends with tb_Custombat disabled.
        NormeBexHome.tb_Custombat.Enabled = True
        ' Within levels 1 to 3 the control changes run first and the preset method runs last. Any
        ' CheckedChanged handlers raised by these assignments therefore finish before the list
        ' views and trees are written, and the preset's text and marks land on top of whatever
        ' those handlers changed.
        If level = 1 Then
            ' Rebuild is preferred but only while it is enabled. After a level 2 or 3 call has
            ' disabled it, level 1 falls back to the current-image option.
            If NormeBexHome.rb_log_rebuild.Enabled = True Then
                NormeBexHome.rb_log_rebuild.Checked = True
            Else
                ' Trace for level 3 followed by level 1: rebuild and current-image are both
                ' disabled, so this line checks the disabled current-image button. Setting Checked
                ' from code works on a disabled radio button. Optimize, still enabled, loses its
                ' check only through the same grouping.
                NormeBexHome.rb_log_currentimage.Checked = True
            End If
            ' A CheckBox raises CheckedChanged only when the value changes, so a box that is
            ' already checked runs no handler on these lines.
            NormeBexHome.chk_Integration.Checked = True
            NormeBexHome.chk_Tweaks.Checked = True
            NormeBexHome.chk_Customization.Checked = True
            ' Levels 1 and 4 both check the bootable box, and no level in this class unchecks it.
            ' Once either has run, it stays checked through later calls.
            NormeBexHome.chk_ISOBootable.Checked = True
            ' These are disabled but not unchecked, so their checked state carries over from
            ' before this call.
            NormeBexHome.chk_Components.Enabled = False
            ' Trace for level 4 followed by level 1: level 4 checked chk_UnAttended, and this line
            ' disables it without unchecking it. The box ends checked and disabled.
            NormeBexHome.chk_UnAttended.Enabled = False
            ' No level re-enables chk_SelectAll, while levels 2 and 3 check it. After level 1
            ' followed by level 2, it is checked but still disabled.
            NormeBexHome.chk_SelectAll.Enabled = False
            ' setSafeValue writes list view text and one guarded combo box only. It changes
            ' neither tv_PermanentlyRemove nor tv_Features, so any component marks from an earlier
            ' call stay as they were.
            setSafeValue()
        ElseIf level = 2 Then
            ' Disabling a radio button does not uncheck it. rb_log_rebuild loses its check only
            ' through radio grouping when rb_log_currentimage is checked, which needs both buttons
            ' in the same container.
            NormeBexHome.rb_log_currentimage.Checked = True
            ' Trace for level 3 followed by level 2: level 3 disabled current-image, and this
            ' branch checks it without enabling it. Current-image ends checked but disabled, while
            ' optimize stays enabled.
            NormeBexHome.rb_log_rebuild.Enabled = False
            ' Checking chk_SelectAll before setTweakedValue means any CheckedChanged handler on it
            ' runs first. The preset's tree marks and row text are then written over whatever that
            ' handler changed.
            NormeBexHome.chk_SelectAll.Checked = True
            ' Levels 2 and 3 are the only ones that change tv_PermanentlyRemove and tv_Features.
            ' Levels 1 and 4 leave both trees as they find them.
            setTweakedValue()

        ElseIf level = 3 Then
            ' This is the only place here that enables the optimize option. No level disables it,
            ' so it stays enabled after later calls.
            NormeBexHome.rb_log_Optimize.Enabled = True
            ' Trace for level 1 followed by level 3: level 1 checked rebuild. Checking optimize
            ' clears rebuild only if the buttons share a container, and rebuild is then disabled
            ' on the next line whether or not it is still checked.
            NormeBexHome.rb_log_Optimize.Checked = True
            NormeBexHome.rb_log_rebuild.Enabled = False
            ' Unlike level 2, the current-image option is disabled too, leaving optimize as the
            ' only enabled choice among these three.
            NormeBexHome.rb_log_currentimage.Enabled = False
            ' Trace for level 2 followed by level 3: SelectAll is already checked, so this
            ' assignment changes nothing and raises no CheckedChanged. Only setAdvancedValue's own
            ' marks are added.
            NormeBexHome.chk_SelectAll.Checked = True
            ' Level 3 marks each listed node and its whole subtree, while level 2 marks only the
            ' listed node itself. For a name in both lists, such as Aero Cursors, running level 3
            ' after level 2 adds that node's descendants to the marks already there.
            setAdvancedValue()
        ElseIf level = 4 Then
            ' Level 4 changes controls only. No components are marked and no tweak values are
            ' written, so whatever an earlier level set stays in place.
            NormeBexHome.chk_Integration.Enabled = False
            ' The five boxes disabled in this block keep the Checked values that earlier calls or
            ' the user left. Level 4 neither checks nor unchecks any of them.
            NormeBexHome.chk_Tweaks.Enabled = False
            NormeBexHome.chk_Customization.Enabled = False
            NormeBexHome.chk_Components.Enabled = False
            NormeBexHome.chk_SelectAll.Enabled = False
            NormeBexHome.chk_ISOBootable.Checked = True
            ' This is the only line in the class that sets chk_UnAttended.Checked. Level 1 only
            ' disables the box, so nothing here ever unchecks it.
            NormeBexHome.chk_UnAttended.Checked = True
            ' Trace for level 4 followed by level 2: the first lines of the constructor re-enable
            ' tb_Custombat, but the five boxes disabled above stay disabled while level 2 checks
            ' SelectAll.
            NormeBexHome.tb_Custombat.Enabled = False
            ' No other level hides btn_export or shows btn_unattended_apply again, so both stay as
            ' set here after a later call.
            NormeBexHome.btn_export.Visible = True
            NormeBexHome.btn_unattended_apply.Visible = False
        End If


    End Sub
    ''' <summary>
    ''' Safe preset: writes tweak values only and marks no components for removal. Each guarded line
    ''' sets column 1 of one row. A missing row is skipped, and rows not named here keep their
    ''' current text.
    ''' </summary>
    Private Sub setSafeValue()
        Dim lvi As ListViewItem
        ' Every row needs a second column; SubItems(1) throws ArgumentOutOfRangeException on a row
        ' that has only its main text. Level 1 sets "User Account 2" as well, while levels 2 and 3
        ' leave that row alone.
        For Each lvi In NormeBexHome.lv_ControlPanel_Add.Items
            lvi.SubItems(1).Text = "Add"
        Next
        ' FindItemWithText returns the first row whose text begins with the given string, not an
        ' exact match, and returns Nothing when no row matches. The Nothing test keeps a missing
        ' row from raising NullReferenceException on the second lookup.
        If NormeBexHome.lv_Desktop.FindItemWithText("Show Desktop Icons") IsNot Nothing Then NormeBexHome.lv_Desktop.FindItemWithText("Show Desktop Icons").SubItems(1).Text = "Enable"
        ' This preset writes lv_Desktop rows only with Enable. The numeric and timed desktop
        ' values come from levels 2 and 3.
        If NormeBexHome.lv_Desktop.FindItemWithText("Font Smoothing") IsNot Nothing Then NormeBexHome.lv_Desktop.FindItemWithText("Font Smoothing").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Desktop.FindItemWithText("Show Hidden Wallpapers and Themes") IsNot Nothing Then NormeBexHome.lv_Desktop.FindItemWithText("Show Hidden Wallpapers and Themes").SubItems(1).Text = "Enable"
        ' Level 1 is the only level that writes this row. Levels 2 and 3 instead mark a node named
        ' Welcome Center in tv_PermanentlyRemove and leave this row's text as it was.
        If NormeBexHome.lv_Desktop.FindItemWithText("Welcome Center") IsNot Nothing Then NormeBexHome.lv_Desktop.FindItemWithText("Welcome Center").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Desktop.FindItemWithText("Paint Desktop Version") IsNot Nothing Then NormeBexHome.lv_Desktop.FindItemWithText("Paint Desktop Version").SubItems(1).Text = "Enable"

        ' Each guarded line searches twice, once for the test and once for the write. Both
        ' searches start from the first row, so they return the same item.
        If NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Show start menu Administrative tools") IsNot Nothing Then NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Show start menu Administrative tools").SubItems(1).Text = "Enable"
        ' All three presets write this same phrase, so the row ends with identical text whichever
        ' level ran last.
        If NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Taskbar buttons") IsNot Nothing Then NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Taskbar buttons").SubItems(1).Text = "Combine when task bar is full"
        ' These three rows are the only taskbar rows level 1 writes. Levels 2 and 3 write the same
        ' three first, with the same values, and then add more.
        If NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Show run on start menu") IsNot Nothing Then NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Show run on start menu").SubItems(1).Text = "Enable"

        ' Copy To through Open In New Window are written by every level that writes rows. After
        ' any of levels 1 to 3, these five read Enable.
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Copy To") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Copy To").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Move To") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Move To").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Grant Admin Permission") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Grant Admin Permission").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Open With Notepad") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Open With Notepad").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Open In New Window") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Open In New Window").SubItems(1).Text = "Enable"

        ' Disk Clean up and Defragment are written by levels 1 and 2 only. Level 3 skips both
        ' rows, though its removal list names a Disk CleanUp node in the tree.
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Disk Clean up") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Disk Clean up").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Defragment") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Defragment").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Register and Unregister dll") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Register and Unregister dll").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Add Device Manager") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Add Device Manager").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Add Group Policy") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Add Group Policy").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Add MS - Config") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Add MS - Config").SubItems(1).Text = "Enable"
        ' Every write to lv_Explorer_Context in all three presets uses Enable, so no row in this
        ' list view ends as Disable through this class.
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Add Services") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Add Services").SubItems(1).Text = "Enable"
        ' Found by item Name, not by text. The key separates this My Computer entry from the
        ' C_Desktop_ entry with the same ending, which a text search returning only the first hit
        ' could not do. Items.Find returns an array, so the Length test guards against a missing
        ' item.
        If NormeBexHome.lv_Explorer_Context.Items.Find("C_MyComputer_God Mode", True).Length > 0 Then NormeBexHome.lv_Explorer_Context.Items.Find("C_MyComputer_God Mode", True)(0).SubItems(1).Text = "Enable"
        ' The My Computer registry row is written by all three presets. Its desktop counterpart,
        ' keyed C_Desktop_Registry Editors, is written only by levels 2 and 3.
        If NormeBexHome.lv_Explorer_Context.Items.Find("C_MyComputer_Registry Editor", True).Length > 0 Then NormeBexHome.lv_Explorer_Context.Items.Find("C_MyComputer_Registry Editor", True)(0).SubItems(1).Text = "Enable"
        ' This search covers lv_Explorer_Context only. The taskbar row beginning "Show start menu
        ' Administrative tools" lives in lv_Desktop_Taskbar, so it cannot be hit here.
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Administrative Tools") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Administrative Tools").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Cursor") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Cursor").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Screen Resolution") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Screen Resolution").SubItems(1).Text = "Enable"
        ' "Add Device Manager" is searched a second time with the same value, so the row ends as
        ' Enable after either write. The same repeat appears in the other two presets.
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Add Device Manager") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Add Device Manager").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Theme") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Theme").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Wallpaper") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Wallpaper").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.Items.Find("C_Desktop_God Mode", True).Length > 0 Then NormeBexHome.lv_Explorer_Context.Items.Find("C_Desktop_God Mode", True)(0).SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Task Manager") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Task Manager").SubItems(1).Text = "Enable"


        ' All three presets write these three view rows the same way. Levels 2 and 3 add "Show
        ' Super Hidden Operating System Files".
        If NormeBexHome.lv_Explorer_Views.FindItemWithText("Show Hidden Files and Folders") IsNot Nothing Then NormeBexHome.lv_Explorer_Views.FindItemWithText("Show Hidden Files and Folders").SubItems(1).Text = "Enable"
        ' The text search ignores case, so this lowercase "hide" finds a row that begins with the
        ' same words in any capitalisation.
        If NormeBexHome.lv_Explorer_Views.FindItemWithText("hide Drives with No Media") IsNot Nothing Then NormeBexHome.lv_Explorer_Views.FindItemWithText("hide Drives with No Media").SubItems(1).Text = "Disable"
        If NormeBexHome.lv_Explorer_Views.FindItemWithText("Hide File Extensions") IsNot Nothing Then NormeBexHome.lv_Explorer_Views.FindItemWithText("Hide File Extensions").SubItems(1).Text = "Disable"
        ' Guarded on Enabled rather than on existence, so a disabled combo box keeps its current
        ' selection.
        If NormeBexHome.cbo_Security_AntiSpyware.Enabled = True Then NormeBexHome.cbo_Security_AntiSpyware.SelectedItem = "Disable"

        ' The background colour row is the one System value that is neither Enable nor Disable.
        ' All three presets write White.
        If NormeBexHome.lv_System.FindItemWithText("Command Window Background Colour") IsNot Nothing Then NormeBexHome.lv_System.FindItemWithText("Command Window Background Colour").SubItems(1).Text = "White"
        If NormeBexHome.lv_System.FindItemWithText("Full Information During Shutting Down") IsNot Nothing Then NormeBexHome.lv_System.FindItemWithText("Full Information During Shutting Down").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_System.FindItemWithText("Set Mouse Pointer Speed Maximum") IsNot Nothing Then NormeBexHome.lv_System.FindItemWithText("Set Mouse Pointer Speed Maximum").SubItems(1).Text = "Enable"
        ' UXTheme patch is written by levels 1 and 2 only. After level 3 alone, it keeps its
        ' earlier text.
        If NormeBexHome.lv_System.FindItemWithText("UXTheme patch") IsNot Nothing Then NormeBexHome.lv_System.FindItemWithText("UXTheme patch").SubItems(1).Text = "Enable"


        ' Thick Window frame is the only visual-effects row that levels 1 and 3 write. Level 2
        ' writes it and six more.
        If NormeBexHome.lv_VisualEffects.FindItemWithText("Thick Window frame") IsNot Nothing Then NormeBexHome.lv_VisualEffects.FindItemWithText("Thick Window frame").SubItems(1).Text = "Enable"

        ' The Internet Explorer and Media Center rows are written by levels 1 and 2 only.
        ' setAdvancedValue has no lines for either list view, so after level 3 these rows keep
        ' what was there.
        If NormeBexHome.lv_InternetExplorer.FindItemWithText("IE Phishing Filter") IsNot Nothing Then NormeBexHome.lv_InternetExplorer.FindItemWithText("IE Phishing Filter").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_InternetExplorer.FindItemWithText("Use Clear Type") IsNot Nothing Then NormeBexHome.lv_InternetExplorer.FindItemWithText("Use Clear Type").SubItems(1).Text = "Enable"
        ' The number 20 is part of the row's own text. The column receives Enable, not 20.
        If NormeBexHome.lv_InternetExplorer.FindItemWithText("Set Maximum downloads to 20") IsNot Nothing Then NormeBexHome.lv_InternetExplorer.FindItemWithText("Set Maximum downloads to 20").SubItems(1).Text = "Enable"

        ' Prefix matching finds the first row that begins with "Animations". "Background
        ' Animation" begins differently, so these two searches cannot return the same row.
        If NormeBexHome.lv_MediaCenter.FindItemWithText("Animations") IsNot Nothing Then NormeBexHome.lv_MediaCenter.FindItemWithText("Animations").SubItems(1).Text = "Disable"
        If NormeBexHome.lv_MediaCenter.FindItemWithText("Background Animation") IsNot Nothing Then NormeBexHome.lv_MediaCenter.FindItemWithText("Background Animation").SubItems(1).Text = "Disable"
        If NormeBexHome.lv_MediaCenter.FindItemWithText("Startup Sound") IsNot Nothing Then NormeBexHome.lv_MediaCenter.FindItemWithText("Startup Sound").SubItems(1).Text = "Disable"

    End Sub
    ''' <summary>
    ''' Tweaked preset: marks the listed components for permanent removal and writes more tweak rows
    ''' than setSafeValue. This loop does not call CheckAllSubnode, so children of a listed node are
    ''' not marked by this method.
    ''' </summary>
    Private Sub setTweakedValue()
        ' Entries are node Name keys, not displayed text. This loop does not descend, so a child
        ' is marked only if it is named itself, as the individual games and TV_ entries are here.
        ' Level 3's list names InboxGames and TV Tuners without them.
        Dim arr() As String = {"Aero Cursors", "Character Map", "Default Computer Program Access", "InboxGames", "Chess", "FreeCell", "Hearts", "Shanghai", "Minesweeper", "More Games", "Internet Backgammon", "Internet Checkers", "Internet Spades", "Internet Games", "PurblePlace", "Solitaire", "SpiderSolitaire", "Mobility Center", "Welcome Center", "WindowsGadgetPlatform", "D_ATI Technologies", "D_Intel Corporation", "D_NVIDIA", "TV Tuners", "TV_ADS Technologies", "TV_ASUSTEK Computer", "TV_Aver Media Technologies", "TV_Bitland", "TV_Creatix", "TV_Compro Technology", "TV_Hauppauge", "TV_KNC ONE GMBH", "TV_KWorld", "TV_NXP Semiconductors", "TV_Philips Semi-Conductors", "TV_Pinnacle Systems", "TV_Terratec Electronic GmbH", "TV_VidZ Media", "Floppy Drive", "Mobile PC Presentation", "Sample Music and Videos", "Sample Pictures", "Screensavers", "Sound Recorder", "Windows ISO Burn", "OpticalMediaDisc", "Windows Sounds", "Windows wallpapers", "IIS-WebServerRole", "TelnetClient", "TelnetServer", "WinDefend", "Advanced UAC", "Location and Mobile PC Sensor", "Manual windows setup", "Microsoft Custom Dictionary", "Natural Language", "Recovery", "User Account Control", "Windows Help", "Zip Folder"}
        For Each st As String In arr
            ' Nodes are found by Name (key) anywhere in the tree. A name with no node is skipped;
            ' if two nodes share a name, only the first is changed. Each Find call walks the whole
            ' tree again.
            If NormeBexHome.tv_PermanentlyRemove.Nodes.Find(st, True).Length > 0 Then
                ' Setting Checked on a TreeNode raises the tree's BeforeCheck and AfterCheck
                ' events. Any handler on tv_PermanentlyRemove therefore runs once for every listed
                ' component that is found.
                NormeBexHome.tv_PermanentlyRemove.Nodes.Find(st, True)(0).Checked = True

                If NormeBexHome.tv_PermanentlyRemove.Nodes.Find(st, True)(0).ForeColor = Color.Black Or NormeBexHome.tv_PermanentlyRemove.Nodes.Find(st, True)(0).ForeColor = Color.Gray Then
                    NormeBexHome.tv_PermanentlyRemove.Nodes.Find(st, True)(0).ForeColor = Color.Black
                End If

                ' This sets black whatever the test above found. In this method every found node
                ' therefore ends black, unlike setAdvancedValue and CheckAllSubnode, which leave a
                ' node of any other colour as it was.
                NormeBexHome.tv_PermanentlyRemove.Nodes.Find(st, True)(0).ForeColor = Color.Black
                ' Keeps the two trees opposite for the same name: checked and black in
                ' tv_PermanentlyRemove, unchecked and gray in tv_Features.
                If NormeBexHome.tv_Features.Nodes.Find(st, True).Length > 0 Then
                    ' A name that exists only in tv_Features is left alone, because this block
                    ' runs only inside the test for a match in tv_PermanentlyRemove.
                    NormeBexHome.tv_Features.Nodes.Find(st, True)(0).Checked = False
                    NormeBexHome.tv_Features.Nodes.Find(st, True)(0).ForeColor = Color.Gray
                End If
            End If


        Next
        Dim lvi As ListViewItem
        ' Worked case: a row "User Account 2 " with a trailing space trims to "User Account 2" and
        ' is skipped. Rows "Display" and "user account 2" both get Add, the second because the
        ' comparison keeps case.
        For Each lvi In NormeBexHome.lv_ControlPanel_Add.Items
            ' Compared after Trim and case-sensitively under the default Option Compare Binary.
            ' Only that exact name is skipped, and its column keeps whatever it held.
            If lvi.Text.Trim <> "User Account 2" Then lvi.SubItems(1).Text = "Add"
        Next
        ' Uses the same Enabled guard as the security combo boxes; a disabled box keeps its
        ' selection.
        If NormeBexHome.cbo_ControlPanel_View.Enabled = True Then NormeBexHome.cbo_ControlPanel_View.SelectedItem = "Large icon"
        ' Compared with level 1's desktop rows, level 2 drops Welcome Center and adds five timing
        ' rows. Level 2 is also the only level that writes Screensaver TimeOut, which gets the
        ' text "1 Minute".
        If NormeBexHome.lv_Desktop.FindItemWithText("Show Desktop Icons") IsNot Nothing Then NormeBexHome.lv_Desktop.FindItemWithText("Show Desktop Icons").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Desktop.FindItemWithText("Font Smoothing") IsNot Nothing Then NormeBexHome.lv_Desktop.FindItemWithText("Font Smoothing").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Desktop.FindItemWithText("Show Hidden Wallpapers and Themes") IsNot Nothing Then NormeBexHome.lv_Desktop.FindItemWithText("Show Hidden Wallpapers and Themes").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Desktop.FindItemWithText("Paint Desktop Version") IsNot Nothing Then NormeBexHome.lv_Desktop.FindItemWithText("Paint Desktop Version").SubItems(1).Text = "Enable"
        ' These rows are written by levels 2 and 3 only; setSafeValue leaves them as they were.
        If NormeBexHome.lv_Desktop.FindItemWithText("Menu Show Delay") IsNot Nothing Then NormeBexHome.lv_Desktop.FindItemWithText("Menu Show Delay").SubItems(1).Text = "6"
        If NormeBexHome.lv_Desktop.FindItemWithText("Screensaver TimeOut") IsNot Nothing Then NormeBexHome.lv_Desktop.FindItemWithText("Screensaver TimeOut").SubItems(1).Text = "1 Minute"
        If NormeBexHome.lv_Desktop.FindItemWithText("Lowlevel Hooks TimeOut") IsNot Nothing Then NormeBexHome.lv_Desktop.FindItemWithText("Lowlevel Hooks TimeOut").SubItems(1).Text = "2000"
        If NormeBexHome.lv_Desktop.FindItemWithText("Wait to Kill Application TimeOut") IsNot Nothing Then NormeBexHome.lv_Desktop.FindItemWithText("Wait to Kill Application TimeOut").SubItems(1).Text = "2000"
        ' Because matching is by prefix, this does not hit "Wait to Kill Application TimeOut",
        ' which does not begin with "Application TimeOut".
        If NormeBexHome.lv_Desktop.FindItemWithText("Application TimeOut") IsNot Nothing Then NormeBexHome.lv_Desktop.FindItemWithText("Application TimeOut").SubItems(1).Text = "2000"

        If NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Show start menu Administrative tools") IsNot Nothing Then NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Show start menu Administrative tools").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Taskbar buttons") IsNot Nothing Then NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Taskbar buttons").SubItems(1).Text = "Combine when task bar is full"
        If NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Show run on start menu") IsNot Nothing Then NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Show run on start menu").SubItems(1).Text = "Enable"
        ' Level 3 writes four of the five taskbar rows added from here on, all but Aero peek, and
        ' with the same values. Aero peek is therefore set only by level 2.
        If NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Lock the taskbar") IsNot Nothing Then NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Lock the taskbar").SubItems(1).Text = "Unlock"
        If NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Aero peek") IsNot Nothing Then NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Aero peek").SubItems(1).Text = "Disable"
        If NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Use small icons") IsNot Nothing Then NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Use small icons").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Start menu power button action") IsNot Nothing Then NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Start menu power button action").SubItems(1).Text = "Shut down"
        If NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Display recently opened items in the start menu and taskbar") IsNot Nothing Then NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Display recently opened items in the start menu and taskbar").SubItems(1).Text = "Disable"

        ' Every context row that level 1 or level 3 names is also named in this block, so level 2
        ' writes the widest set of lv_Explorer_Context rows.
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Copy To") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Copy To").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Move To") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Move To").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Grant Admin Permission") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Grant Admin Permission").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Open With Notepad") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Open With Notepad").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Open In New Window") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Open In New Window").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Disk Clean up") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Disk Clean up").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Defragment") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Defragment").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Register and Unregister dll") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Register and Unregister dll").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Add Device Manager") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Add Device Manager").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Add Group Policy") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Add Group Policy").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Add MS - Config") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Add MS - Config").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Add Services") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Add Services").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.Items.Find("C_MyComputer_God Mode", True).Length > 0 Then NormeBexHome.lv_Explorer_Context.Items.Find("C_MyComputer_God Mode", True)(0).SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.Items.Find("C_MyComputer_Registry Editor", True).Length > 0 Then NormeBexHome.lv_Explorer_Context.Items.Find("C_MyComputer_Registry Editor", True)(0).SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Administrative Tools") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Administrative Tools").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Apperance") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Apperance").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Cursor") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Cursor").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Date and Time") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Date and Time").SubItems(1).Text = "Enable"
        ' Change Internet Options is written by level 2 only, as is Windows Colorization further
        ' down.
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Internet Options") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Internet Options").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Regional Settings") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Regional Settings").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Sounds") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Sounds").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Screen Resolution") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Screen Resolution").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Desktop Icon Settings") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Desktop Icon Settings").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("DPI Scaling") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("DPI Scaling").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Add Device Manager") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Add Device Manager").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Theme") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Theme").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Wallpaper") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Wallpaper").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Folder Options") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Folder Options").SubItems(1).Text = "Enable"
        ' "Fonts" is a short prefix. The first row whose text begins with those letters is the one
        ' set, whatever follows them.
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Fonts") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Fonts").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("NetWork Connections") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("NetWork Connections").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Program and Features") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Program and Features").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.Items.Find("C_Desktop_God Mode", True).Length > 0 Then NormeBexHome.lv_Explorer_Context.Items.Find("C_Desktop_God Mode", True)(0).SubItems(1).Text = "Enable"
        ' This key ends in "Editors", unlike "C_MyComputer_Registry Editor". Items.Find matches
        ' the whole Name, not a prefix, so neither search can return the other row.
        If NormeBexHome.lv_Explorer_Context.Items.Find("C_Desktop_Registry Editors", True).Length > 0 Then NormeBexHome.lv_Explorer_Context.Items.Find("C_Desktop_Registry Editors", True)(0).SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("System Properties") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("System Properties").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Task Schedular") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Task Schedular").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("User Accounts") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("User Accounts").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Windows Colorization") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Windows Colorization").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Task Manager") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Task Manager").SubItems(1).Text = "Enable"

        If NormeBexHome.lv_Explorer_Views.FindItemWithText("Show Hidden Files and Folders") IsNot Nothing Then NormeBexHome.lv_Explorer_Views.FindItemWithText("Show Hidden Files and Folders").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Views.FindItemWithText("hide Drives with No Media") IsNot Nothing Then NormeBexHome.lv_Explorer_Views.FindItemWithText("hide Drives with No Media").SubItems(1).Text = "Disable"
        If NormeBexHome.lv_Explorer_Views.FindItemWithText("Hide File Extensions") IsNot Nothing Then NormeBexHome.lv_Explorer_Views.FindItemWithText("Hide File Extensions").SubItems(1).Text = "Disable"
        If NormeBexHome.lv_Explorer_Views.FindItemWithText("Show Super Hidden Operating System Files") IsNot Nothing Then NormeBexHome.lv_Explorer_Views.FindItemWithText("Show Super Hidden Operating System Files").SubItems(1).Text = "Enable"
        ' SelectedItem is matched against the items by equality. Only an item equal to the string
        ' "Disable" is chosen, and when none matches, the selection stays as it was.
        If NormeBexHome.cbo_Security_AntiSpyware.Enabled = True Then NormeBexHome.cbo_Security_AntiSpyware.SelectedItem = "Disable"
        ' UAC is set only by levels 2 and 3; level 1 leaves cbo_Security_UAC as it was.
        If NormeBexHome.cbo_Security_UAC.Enabled = True Then NormeBexHome.cbo_Security_UAC.SelectedItem = "Disable"

        ' Level 2 writes level 1's four System rows first, then seven more, ending with the
        ' jump-list count.
        If NormeBexHome.lv_System.FindItemWithText("Command Window Background Colour") IsNot Nothing Then NormeBexHome.lv_System.FindItemWithText("Command Window Background Colour").SubItems(1).Text = "White"
        If NormeBexHome.lv_System.FindItemWithText("Full Information During Shutting Down") IsNot Nothing Then NormeBexHome.lv_System.FindItemWithText("Full Information During Shutting Down").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_System.FindItemWithText("Set Mouse Pointer Speed Maximum") IsNot Nothing Then NormeBexHome.lv_System.FindItemWithText("Set Mouse Pointer Speed Maximum").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_System.FindItemWithText("UXTheme patch") IsNot Nothing Then NormeBexHome.lv_System.FindItemWithText("UXTheme patch").SubItems(1).Text = "Enable"
        ' Level 3 writes PowerDown After Shutdown through Beep Sound with the same values, so
        ' these five rows read the same after either level.
        If NormeBexHome.lv_System.FindItemWithText("PowerDown After Shutdown") IsNot Nothing Then NormeBexHome.lv_System.FindItemWithText("PowerDown After Shutdown").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_System.FindItemWithText("Low disk space warning") IsNot Nothing Then NormeBexHome.lv_System.FindItemWithText("Low disk space warning").SubItems(1).Text = "Disable"
        If NormeBexHome.lv_System.FindItemWithText("System Prefetcher") IsNot Nothing Then NormeBexHome.lv_System.FindItemWithText("System Prefetcher").SubItems(1).Text = "Disable"
        If NormeBexHome.lv_System.FindItemWithText("Auto Restart in the event of BSOD") IsNot Nothing Then NormeBexHome.lv_System.FindItemWithText("Auto Restart in the event of BSOD").SubItems(1).Text = "Disable"
        If NormeBexHome.lv_System.FindItemWithText("Beep Sound") IsNot Nothing Then NormeBexHome.lv_System.FindItemWithText("Beep Sound").SubItems(1).Text = "Disable"
        ' Faster Browsing With Internet Explorer is written by level 2 only.
        If NormeBexHome.lv_System.FindItemWithText("Faster Browsing With Internet Explorer") IsNot Nothing Then NormeBexHome.lv_System.FindItemWithText("Faster Browsing With Internet Explorer").SubItems(1).Text = "Enable"
        ' The Integer 2 becomes the string "2" through implicit conversion, which compiles only
        ' with Option Strict Off.
        If NormeBexHome.lv_System.FindItemWithText("Number of recent items to display in jump list") IsNot Nothing Then NormeBexHome.lv_System.FindItemWithText("Number of recent items to display in jump list").SubItems(1).Text = 2

        If NormeBexHome.lv_VisualEffects.FindItemWithText("Thick Window frame") IsNot Nothing Then NormeBexHome.lv_VisualEffects.FindItemWithText("Thick Window frame").SubItems(1).Text = "Enable"
        ' Avalon effects is the one extra visual-effects row that level 2 sets to Enable. The five
        ' rows after it are all set to Disable.
        If NormeBexHome.lv_VisualEffects.FindItemWithText("Avalon effects") IsNot Nothing Then NormeBexHome.lv_VisualEffects.FindItemWithText("Avalon effects").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_VisualEffects.FindItemWithText("Hibernate Thumbnails") IsNot Nothing Then NormeBexHome.lv_VisualEffects.FindItemWithText("Hibernate Thumbnails").SubItems(1).Text = "Disable"
        If NormeBexHome.lv_VisualEffects.FindItemWithText("Aero snap") IsNot Nothing Then NormeBexHome.lv_VisualEffects.FindItemWithText("Aero snap").SubItems(1).Text = "Disable"
        If NormeBexHome.lv_VisualEffects.FindItemWithText("Aero shake") IsNot Nothing Then NormeBexHome.lv_VisualEffects.FindItemWithText("Aero shake").SubItems(1).Text = "Disable"
        If NormeBexHome.lv_VisualEffects.FindItemWithText("Drag From Full Windows") IsNot Nothing Then NormeBexHome.lv_VisualEffects.FindItemWithText("Drag From Full Windows").SubItems(1).Text = "Disable"
        If NormeBexHome.lv_VisualEffects.FindItemWithText("Minimize and Maximize Animation") IsNot Nothing Then NormeBexHome.lv_VisualEffects.FindItemWithText("Minimize and Maximize Animation").SubItems(1).Text = "Disable"

        If NormeBexHome.lv_InternetExplorer.FindItemWithText("IE Phishing Filter") IsNot Nothing Then NormeBexHome.lv_InternetExplorer.FindItemWithText("IE Phishing Filter").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_InternetExplorer.FindItemWithText("Use Clear Type") IsNot Nothing Then NormeBexHome.lv_InternetExplorer.FindItemWithText("Use Clear Type").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_InternetExplorer.FindItemWithText("Set Maximum downloads to 20") IsNot Nothing Then NormeBexHome.lv_InternetExplorer.FindItemWithText("Set Maximum downloads to 20").SubItems(1).Text = "Enable"

        If NormeBexHome.lv_MediaCenter.FindItemWithText("Animations") IsNot Nothing Then NormeBexHome.lv_MediaCenter.FindItemWithText("Animations").SubItems(1).Text = "Disable"
        If NormeBexHome.lv_MediaCenter.FindItemWithText("Background Animation") IsNot Nothing Then NormeBexHome.lv_MediaCenter.FindItemWithText("Background Animation").SubItems(1).Text = "Disable"
        If NormeBexHome.lv_MediaCenter.FindItemWithText("Startup Sound") IsNot Nothing Then NormeBexHome.lv_MediaCenter.FindItemWithText("Startup Sound").SubItems(1).Text = "Disable"


    End Sub
    ''' <summary>
    ''' Advanced preset with a longer removal list. Every descendant of each listed component is
    ''' also marked, through CheckAllSubnode. Several rows that setTweakedValue writes, such as Font
    ''' Smoothing, Aero peek and Change Theme, are not written here and keep their current text. The
    ''' result therefore depends on what was applied before.
    ''' </summary>
    Private Sub setAdvancedValue()
        ' Only entries that have a node in tv_PermanentlyRemove take effect. CheckAllSubnode runs
        ' for each found node with children, so listing a parent marks its whole subtree. A name
        ' that also sits under another listed node is processed twice, once directly and once
        ' through that parent.
        Dim arr() As String = {"Ease of Access Center", "Action Center", "Aero Cursors", "Calculator", "Character Map", "Clear Type Tuner", "Default Computer Program Access", "Disk CleanUp", "InboxGames", "Infrared File Transfer Application", "Mobility Center", "On-Screen Magnifier", "Paint", "People Near Me", "Projector Connectivity", "Speech Recognition", "Sticky Notes", "Welcome Center", "Windows Contacts", "FaxServicesClientPackage", "Windows Repair Disc", "WindowsGadgetPlatform", "D_ATI Technologies", "D_Intel Corporation", "D_NVIDIA", "High Definition Audio Driver (Default)", "M_AFA Technologies", "M_ATI Technologies", "M_Aver Media Technologies", "M_Conexant", "Modem", "Printers", "Scanners", "TV Tuners", "Floppy Drive", "Language Packs", "Autoplay", "Mobile PC Presentation", "Sample Music and Videos", "Sample Pictures", "Screensavers", "Sound Recorder", "Aero Theme", "Windows ISO Burn", "OpticalMediaDisc", "MediaCenter", "WindowsMediaPlayer", "Windows Photo Gallery (shimgvw)", "Windows Sounds", "Windows Photo Viewer", "Windows Picture Acquisition Wizard", "Windows wallpapers", "Connect To Network Projector", "IIS-WebServerRole", "TelnetClient", "TelnetServer", "Remote Desktop Connection", "Windows Mail", "BDESVC", "VaultSvc", "defragsvc", "WPCSvc", "Themes", "idsvc", "TapiSrv", "WinDefend", "SearchEngine-Client-Package", "Adapter Troubleshooter", "Advanced UAC", "Disk Quotta", "Extended Copy Utility", "IMAPIv2 Burning Support", "Location and Mobile PC Sensor", "Manual windows setup", "Microsoft Custom Dictionary", "Microsoft Sync Center", "Natural Language", "Narrator", "On-Screen Keyboard", "Recovery", "Windows System Restore", "TabletPCOC", "User Account Control", "Windows Cache (winsxs)", "Windows Help", "Windows Portable Device", "Windows System Assessment Tool(WINSAT)", "Workspace Runtime", "Xps-Foundation-Xps-Viewer", "Zip Folder", "Wordpad", "Write", "SDRSVC", "Windows Easy Transfer"}
        For Each st As String In arr
            ' For one entry, tv_PermanentlyRemove is searched up to seven times and tv_Features up
            ' to three times. A name with no node costs this single search.
            If NormeBexHome.tv_PermanentlyRemove.Nodes.Find(st, True).Length > 0 Then
                NormeBexHome.tv_PermanentlyRemove.Nodes.Find(st, True)(0).Checked = True
                ' Only nodes that are already black or gray are set to black; a node with any
                ' other colour keeps it. Color equality also compares the known-colour identity,
                ' not just the ARGB value, so a node coloured Color.FromArgb(0, 0, 0) does not
                ' count as black.
                If NormeBexHome.tv_PermanentlyRemove.Nodes.Find(st, True)(0).ForeColor = Color.Black Or NormeBexHome.tv_PermanentlyRemove.Nodes.Find(st, True)(0).ForeColor = Color.Gray Then
                    ' A found node that is neither black nor gray is still checked above, and its
                    ' tv_Features twin is still grayed below. Only its own colour is left
                    ' unchanged.
                    NormeBexHome.tv_PermanentlyRemove.Nodes.Find(st, True)(0).ForeColor = Color.Black
                End If

                ' The listed node's own tv_Features twin has to be handled here, because
                ' CheckAllSubnode changes only descendants of the node it is given.
                If NormeBexHome.tv_Features.Nodes.Find(st, True).Length > 0 Then
                    NormeBexHome.tv_Features.Nodes.Find(st, True)(0).Checked = False
                    NormeBexHome.tv_Features.Nodes.Find(st, True)(0).ForeColor = Color.Gray
                End If
                ' Descends only when the node has children. Only this method cascades into
                ' subtrees.
                If NormeBexHome.tv_PermanentlyRemove.Nodes.Find(st, True)(0).Nodes.Count > 0 Then
                    ' Trace: if InboxGames has one child, Chess, with no children of its own, the
                    ' call checks Chess, turns it black if it was black or gray, and unchecks and
                    ' grays any Chess in tv_Features. It then returns without recursing.
                    CheckAllSubnode(NormeBexHome.tv_PermanentlyRemove.Nodes.Find(st, True)(0))
                End If
            End If


        Next
        Dim lvi As ListViewItem
        For Each lvi In NormeBexHome.lv_ControlPanel_Add.Items
            If lvi.Text.Trim <> "User Account 2" Then lvi.SubItems(1).Text = "Add"
        Next
        If NormeBexHome.cbo_ControlPanel_View.Enabled = True Then NormeBexHome.cbo_ControlPanel_View.SelectedItem = "Large icon"
        ' Level 3's desktop rows are level 2's without Font Smoothing and Screensaver TimeOut. The
        ' three 2000 timeouts and the delay of 6 match level 2.
        If NormeBexHome.lv_Desktop.FindItemWithText("Show Desktop Icons") IsNot Nothing Then NormeBexHome.lv_Desktop.FindItemWithText("Show Desktop Icons").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Desktop.FindItemWithText("Show Hidden Wallpapers and Themes") IsNot Nothing Then NormeBexHome.lv_Desktop.FindItemWithText("Show Hidden Wallpapers and Themes").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Desktop.FindItemWithText("Paint Desktop Version") IsNot Nothing Then NormeBexHome.lv_Desktop.FindItemWithText("Paint Desktop Version").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Desktop.FindItemWithText("Menu Show Delay") IsNot Nothing Then NormeBexHome.lv_Desktop.FindItemWithText("Menu Show Delay").SubItems(1).Text = "6"
        If NormeBexHome.lv_Desktop.FindItemWithText("Lowlevel Hooks TimeOut") IsNot Nothing Then NormeBexHome.lv_Desktop.FindItemWithText("Lowlevel Hooks TimeOut").SubItems(1).Text = "2000"
        If NormeBexHome.lv_Desktop.FindItemWithText("Wait to Kill Application TimeOut") IsNot Nothing Then NormeBexHome.lv_Desktop.FindItemWithText("Wait to Kill Application TimeOut").SubItems(1).Text = "2000"
        If NormeBexHome.lv_Desktop.FindItemWithText("Application TimeOut") IsNot Nothing Then NormeBexHome.lv_Desktop.FindItemWithText("Application TimeOut").SubItems(1).Text = "2000"

        If NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Show start menu Administrative tools") IsNot Nothing Then NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Show start menu Administrative tools").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Taskbar buttons") IsNot Nothing Then NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Taskbar buttons").SubItems(1).Text = "Combine when task bar is full"
        If NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Show run on start menu") IsNot Nothing Then NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Show run on start menu").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Lock the taskbar") IsNot Nothing Then NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Lock the taskbar").SubItems(1).Text = "Unlock"
        If NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Use small icons") IsNot Nothing Then NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Use small icons").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Start menu power button action") IsNot Nothing Then NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Start menu power button action").SubItems(1).Text = "Shut down"
        If NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Display recently opened items in the start menu and taskbar") IsNot Nothing Then NormeBexHome.lv_Desktop_Taskbar.FindItemWithText("Display recently opened items in the start menu and taskbar").SubItems(1).Text = "Disable"

        ' Level 3 drops five of level 2's context rows: Disk Clean up, Defragment, Change Internet
        ' Options, Change Theme and Windows Colorization. Every other row written here matches
        ' level 2.
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Copy To") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Copy To").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Move To") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Move To").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Grant Admin Permission") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Grant Admin Permission").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Open With Notepad") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Open With Notepad").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Open In New Window") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Open In New Window").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Register and Unregister dll") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Register and Unregister dll").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Add Device Manager") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Add Device Manager").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Add Group Policy") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Add Group Policy").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Add MS - Config") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Add MS - Config").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Add Services") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Add Services").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.Items.Find("C_MyComputer_God Mode", True).Length > 0 Then NormeBexHome.lv_Explorer_Context.Items.Find("C_MyComputer_God Mode", True)(0).SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.Items.Find("C_MyComputer_Registry Editor", True).Length > 0 Then NormeBexHome.lv_Explorer_Context.Items.Find("C_MyComputer_Registry Editor", True)(0).SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Administrative Tools") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Administrative Tools").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Apperance") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Apperance").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Cursor") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Cursor").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Date and Time") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Date and Time").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Regional Settings") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Regional Settings").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Sounds") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Sounds").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Screen Resolution") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Screen Resolution").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Desktop Icon Settings") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Desktop Icon Settings").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("DPI Scaling") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("DPI Scaling").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Add Device Manager") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Add Device Manager").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Wallpaper") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Change Wallpaper").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Folder Options") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Folder Options").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Fonts") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Fonts").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("NetWork Connections") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("NetWork Connections").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Program and Features") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Program and Features").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.Items.Find("C_Desktop_God Mode", True).Length > 0 Then NormeBexHome.lv_Explorer_Context.Items.Find("C_Desktop_God Mode", True)(0).SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.Items.Find("C_Desktop_Registry Editors", True).Length > 0 Then NormeBexHome.lv_Explorer_Context.Items.Find("C_Desktop_Registry Editors", True)(0).SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("System Properties") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("System Properties").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Task Schedular") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Task Schedular").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("User Accounts") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("User Accounts").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Context.FindItemWithText("Task Manager") IsNot Nothing Then NormeBexHome.lv_Explorer_Context.FindItemWithText("Task Manager").SubItems(1).Text = "Enable"

        If NormeBexHome.lv_Explorer_Views.FindItemWithText("Show Hidden Files and Folders") IsNot Nothing Then NormeBexHome.lv_Explorer_Views.FindItemWithText("Show Hidden Files and Folders").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_Explorer_Views.FindItemWithText("hide Drives with No Media") IsNot Nothing Then NormeBexHome.lv_Explorer_Views.FindItemWithText("hide Drives with No Media").SubItems(1).Text = "Disable"
        If NormeBexHome.lv_Explorer_Views.FindItemWithText("Hide File Extensions") IsNot Nothing Then NormeBexHome.lv_Explorer_Views.FindItemWithText("Hide File Extensions").SubItems(1).Text = "Disable"
        If NormeBexHome.lv_Explorer_Views.FindItemWithText("Show Super Hidden Operating System Files") IsNot Nothing Then NormeBexHome.lv_Explorer_Views.FindItemWithText("Show Super Hidden Operating System Files").SubItems(1).Text = "Enable"
        ' When enabled, both security boxes are set exactly as level 2 sets them, so running
        ' either level after the other leaves them the same.
        If NormeBexHome.cbo_Security_AntiSpyware.Enabled = True Then NormeBexHome.cbo_Security_AntiSpyware.SelectedItem = "Disable"
        If NormeBexHome.cbo_Security_UAC.Enabled = True Then NormeBexHome.cbo_Security_UAC.SelectedItem = "Disable"

        ' Level 3 writes level 2's System rows except UXTheme patch and Faster Browsing With
        ' Internet Explorer.
        If NormeBexHome.lv_System.FindItemWithText("Command Window Background Colour") IsNot Nothing Then NormeBexHome.lv_System.FindItemWithText("Command Window Background Colour").SubItems(1).Text = "White"
        If NormeBexHome.lv_System.FindItemWithText("Full Information During Shutting Down") IsNot Nothing Then NormeBexHome.lv_System.FindItemWithText("Full Information During Shutting Down").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_System.FindItemWithText("Set Mouse Pointer Speed Maximum") IsNot Nothing Then NormeBexHome.lv_System.FindItemWithText("Set Mouse Pointer Speed Maximum").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_System.FindItemWithText("PowerDown After Shutdown") IsNot Nothing Then NormeBexHome.lv_System.FindItemWithText("PowerDown After Shutdown").SubItems(1).Text = "Enable"
        If NormeBexHome.lv_System.FindItemWithText("Low disk space warning") IsNot Nothing Then NormeBexHome.lv_System.FindItemWithText("Low disk space warning").SubItems(1).Text = "Disable"
        If NormeBexHome.lv_System.FindItemWithText("System Prefetcher") IsNot Nothing Then NormeBexHome.lv_System.FindItemWithText("System Prefetcher").SubItems(1).Text = "Disable"
        If NormeBexHome.lv_System.FindItemWithText("Auto Restart in the event of BSOD") IsNot Nothing Then NormeBexHome.lv_System.FindItemWithText("Auto Restart in the event of BSOD").SubItems(1).Text = "Disable"
        If NormeBexHome.lv_System.FindItemWithText("Beep Sound") IsNot Nothing Then NormeBexHome.lv_System.FindItemWithText("Beep Sound").SubItems(1).Text = "Disable"
        If NormeBexHome.lv_System.FindItemWithText("Number of recent items to display in jump list") IsNot Nothing Then NormeBexHome.lv_System.FindItemWithText("Number of recent items to display in jump list").SubItems(1).Text = 2

        ' The method ends with this single visual-effects row. After level 2 followed by level 3,
        ' the six other visual-effects values written by level 2 remain.
        If NormeBexHome.lv_VisualEffects.FindItemWithText("Thick Window frame") IsNot Nothing Then NormeBexHome.lv_VisualEffects.FindItemWithText("Thick Window frame").SubItems(1).Text = "Enable"


    End Sub
    ''' <summary>
    ''' Depth-first over every descendant of tn, applying the same rule as the top-level loop. Each
    ''' node is checked, keeps any colour other than black or gray, and has its same-named node in
    ''' tv_Features unchecked and grayed. tn itself is not changed here. Recursion depth equals the
    ''' depth of the subtree.
    ''' </summary>
    Private Sub CheckAllSubnode(ByRef tn As TreeNode)
        ' The loop only sets Checked and ForeColor and adds or removes no nodes, so the
        ' enumeration of tn.Nodes is not disturbed by its own writes.
        For Each tnn As TreeNode In tn.Nodes
            tnn.Checked = True
            ' This is the same colour rule as the top-level loop in setAdvancedValue. A descendant
            ' of any other colour keeps it, while Checked is still set on the line above.
            If tnn.ForeColor = Color.Black Or tnn.ForeColor = Color.Gray Then
                tnn.ForeColor = Color.Black
            End If
            ' Looked up by the child's Name across all of tv_Features, so a match at any depth is
            ' unchecked and grayed, not only one under the same parent.
            If NormeBexHome.tv_Features.Nodes.Find(tnn.Name, True).Length > 0 Then
                ' Each descendant costs up to three full searches of tv_Features by Name, so the
                ' work grows with the subtree size times the size of tv_Features.
                NormeBexHome.tv_Features.Nodes.Find(tnn.Name, True)(0).Checked = False
                NormeBexHome.tv_Features.Nodes.Find(tnn.Name, True)(0).ForeColor = Color.Gray
            End If
            ' A leaf ends the descent here. Because this guard is tested for each child, this line
            ' never makes a call for a node with no children.
            If tnn.Nodes.Count > 0 Then
                ' The loop variable is passed ByRef. Nothing in the method reassigns tn, so the
                ' caller's reference is left as it was.
                CheckAllSubnode(tnn)
            End If
        Next
    End Sub

End Class
