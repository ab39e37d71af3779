Imports EvbeLia
Imports IMAPI2
Imports IMAPI2.Interop
Imports Microsoft.Win32
Imports System.Resources

Namespace Global.Holders
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls. Assigning a new object to one of
    ''' these fields moves those handlers onto the new object and detaches them from the old one.
    ''' </summary>
    Friend WithEvents _tabControlMain As System.Windows.Forms.TabControl
    ''' <summary>
    ''' Setting a TabPage's Visible property does not remove its tab header from the strip. To hide
    ''' a page it must be removed from its TabControl's TabPages collection. To show it again it
    ''' must be inserted back at the wanted index, because Add always places it last.
    ''' </summary>
    Friend WithEvents _tabPageRtSevenLite As System.Windows.Forms.TabPage
    Friend WithEvents _tabPageAbout As System.Windows.Forms.TabPage
    ''' <summary>
    ''' FolderBrowserDialog, like the file dialogs, must be shown from an STA thread, so it cannot
    ''' be opened from a BackgroundWorker's DoWork. SelectedPath holds a fresh choice only when
    ''' ShowDialog returns DialogResult.OK; after Cancel it keeps its previous value.
    ''' </summary>
    Friend WithEvents _folderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    ''' <summary>
    ''' The Filter string must come in description and pattern pairs separated by "|", such as
    ''' "Images|*.png;*.jpg". An odd number of parts throws ArgumentException when Filter is set.
    ''' FileName holds only the first pick, and FileNames holds all of them when Multiselect is
    ''' True.
    ''' </summary>
    Friend WithEvents _openFileDialog As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so ticks never overlap each other. A
    ''' slow Tick handler stalls the whole form.
    ''' </summary>
    Friend WithEvents _timer As System.Windows.Forms.Timer
    ''' <summary>
    ''' A ContextMenuStrip opens on right-click over any control whose ContextMenuStrip property
    ''' points at it. While it is open, SourceControl names the control that opened it, so one menu
    ''' can serve several lists and still tell which one was clicked.
    ''' </summary>
    Friend WithEvents _gadgetsContextMenu As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' Each of these items raises its own Click event. Its check mark toggles by itself only when
    ''' CheckOnClick is True; otherwise Checked changes only when code sets it.
    ''' </summary>
    Friend WithEvents _defaultMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _defaultMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _defaultMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _defaultMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _defaultMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' OverwritePrompt is True by default, so choosing an existing file asks the user before the
    ''' dialog closes. The dialog itself never writes anything: FileName is only a path, and the
    ''' caller creates or overwrites the file.
    ''' </summary>
    Friend WithEvents _saveFileDialog As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so it must not touch controls directly. ProgressChanged
    ''' and RunWorkerCompleted are raised on the starting thread when the worker is started from the
    ''' UI thread, so control updates belong there.
    ''' </summary>
    Friend WithEvents _imapiWriteWorker As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' CancelAsync throws InvalidOperationException unless WorkerSupportsCancellation is True.
    ''' ReportProgress throws the same exception unless WorkerReportsProgress is True. Separate
    ''' workers do not wait for each other, so two of them can run at the same time.
    ''' </summary>
    Friend WithEvents _imapi2EraseWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _aboutHelpButton As System.Windows.Forms.Button
    Friend WithEvents _aboutContactButton As System.Windows.Forms.Button
    ''' <summary>
    ''' Assigning text that is not valid RTF to a RichTextBox's Rtf property throws
    ''' ArgumentException. The Text property accepts any string and drops formatting, and reading
    ''' Text returns plain characters only.
    ''' </summary>
    Friend WithEvents _aboutDetailsTextBox As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' A TabControl's SelectedIndex is -1 while it has no pages. SelectedIndexChanged fires both
    ''' when the user clicks a tab and when code sets SelectedIndex or SelectedTab.
    ''' </summary>
    Friend WithEvents _tabControlNormeBex As System.Windows.Forms.TabControl
    Friend WithEvents _homeTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _homeSettingsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _comboLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' A ComboBox reports SelectedIndex -1 and SelectedItem Nothing while no entry is chosen. With
    ''' DropDownStyle set to DropDown the user can type text that matches no item, so Text and
    ''' SelectedItem can disagree.
    ''' </summary>
    Friend WithEvents _homeLanguageComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _descriptionTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents _homeNoteLabel As System.Windows.Forms.Label
    Friend WithEvents _homeDescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents _homeMountingLabel As System.Windows.Forms.Label
    Friend WithEvents _homeRemainingTimeLabel As System.Windows.Forms.Label
    Friend WithEvents _homePercentageLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' SelectedIndexChanged fires on every change of SelectedIndex. That includes assignments made
    ''' by code and the reset to -1 when Items is cleared, so handlers also run while a list is
    ''' refilled programmatically.
    ''' </summary>
    Friend WithEvents _browseComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _taskTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _selectGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _taskDescriptionTextBox As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' CheckedChanged fires for code assignments as well as for clicks, but only when the value
    ''' actually changes; setting Checked to its current value raises nothing. Code that sets
    ''' several boxes in a row therefore runs each box's handler in turn.
    ''' </summary>
    Friend WithEvents _selectAllCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _isoBootableCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _unattendedCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _integrationCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _customizationCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _componentsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _tweaksCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _integrationTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _integrationApplyButton As System.Windows.Forms.Button
    Friend WithEvents _tabControlIntegration As System.Windows.Forms.TabControl
    Friend WithEvents _updateTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _newUpdateGroup As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' CheckedItems stays empty unless CheckBoxes is True, and SelectedItems is empty when nothing
    ''' is selected. Reading SelectedItems(0) then throws ArgumentOutOfRangeException, so Count must
    ''' be checked first. Wrapping bulk adds in BeginUpdate and EndUpdate avoids a repaint for every
    ''' item.
    ''' </summary>
    Friend WithEvents _newUpdatesListView As System.Windows.Forms.ListView
    ''' <summary>
    ''' A ListViewItem's SubItems follow column order, and index 0 is the item's own text.
    ''' Reordering or inserting headers in any of these lists changes which column each subitem
    ''' index lands in.
    ''' </summary>
    Friend WithEvents _newUpdateColumnHeader6 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' Setting a ColumnHeader's Width to -1 sizes the column to its longest item, and -2 sizes it
    ''' to the header text. Any other width is in pixels.
    ''' </summary>
    Friend WithEvents _newUpdateColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _newUpdateColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _newUpdateColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _newUpdateColumnHeader10 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' Moving an item one place means removing it and inserting it at the neighbouring index.
    ''' Items.Insert accepts indexes 0 through Count, where Count appends, and throws
    ''' ArgumentOutOfRangeException outside that range. An up move from index 0, or a down move from
    ''' the last index, therefore has no valid target.
    ''' </summary>
    Friend WithEvents _downButton As System.Windows.Forms.Button
    Friend WithEvents _upButton As System.Windows.Forms.Button
    Friend WithEvents _removeButton As System.Windows.Forms.Button
    Friend WithEvents _addButton As System.Windows.Forms.Button
    Friend WithEvents _driverTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _newDriverUpdateGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _oldDriverRemoveButton As System.Windows.Forms.Button
    ''' <summary>
    ''' With MultiSelect True several items can be selected at once. Removing items while walking
    ''' SelectedItems changes that collection in the middle of the loop, so removal has to work from
    ''' a copy or go from the highest index down.
    ''' </summary>
    Friend WithEvents _oldDriverListView As System.Windows.Forms.ListView
    Friend WithEvents _oldDriverColumnHeader55 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _oldDriverColumnHeader56 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _oldDriverColumnHeader57 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _oldDriverColumnHeader58 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' Items.Add with a string creates a new item whose text fills column 0. Further columns get
    ''' text only from SubItems.Add, and an item with fewer subitems than columns shows the
    ''' remaining columns blank.
    ''' </summary>
    Friend WithEvents _newDriverListView As System.Windows.Forms.ListView
    Friend WithEvents _columnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _columnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _columnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _columnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _columnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _driverRemoveButton As System.Windows.Forms.Button
    Friend WithEvents _driverAddButton As System.Windows.Forms.Button
    Friend WithEvents _languageTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _languageGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _languageTimeLabel As System.Windows.Forms.Label
    Friend WithEvents _languagePercentLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' When a ProgressBar's Style is Marquee, Value is ignored and the bar animates by itself. The
    ''' Blocks and Continuous styles draw Value against Minimum and Maximum.
    ''' </summary>
    Friend WithEvents _languageProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents _oldLanguageRemoveButton As System.Windows.Forms.Button
    Friend WithEvents _oldLanguagePacksListView As System.Windows.Forms.ListView
    Friend WithEvents _oldLanguageColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _oldLanguageColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _languagePacksListView As System.Windows.Forms.ListView
    Friend WithEvents _languageColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _languageColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _languageColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _languageColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _languageRemoveButton As System.Windows.Forms.Button
    Friend WithEvents _languageAddButton As System.Windows.Forms.Button
    Friend WithEvents _applicationTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _oldApplicationRemoveButton As System.Windows.Forms.Button
    Friend WithEvents _oldApplicationListView As System.Windows.Forms.ListView
    Friend WithEvents _oldApplicationColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _oldApplicationColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _oldApplicationColumnHeader23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _applicationNameLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' TextBox.Text never returns Nothing. Leading and trailing spaces the user types are kept, so
    ''' any comparison or file name built from it includes them unless it is trimmed.
    ''' </summary>
    Friend WithEvents _applicationEditTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _applicationRenameButton As System.Windows.Forms.Button
    Friend WithEvents _applicationRemoveButton As System.Windows.Forms.Button
    Friend WithEvents _applicationAddButton As System.Windows.Forms.Button
    ''' <summary>
    ''' With LabelEdit True, a rename made by the user arrives in AfterLabelEdit. There e.Label is
    ''' Nothing when the edit was cancelled, and setting e.CancelEdit rejects the new text.
    ''' </summary>
    Friend WithEvents _applicationListView As System.Windows.Forms.ListView
    Friend WithEvents _applicationColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _applicationColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _applicationColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _applicationColumnHeader22 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _featuresRemovalTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _componentNoteLabel As System.Windows.Forms.Label
    Friend WithEvents _componentsApplyButton As System.Windows.Forms.Button
    Friend WithEvents _featuresLabel As System.Windows.Forms.Label
    Friend WithEvents _permanentlyRemoveLabel As System.Windows.Forms.Label
    Friend WithEvents _tweaksTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _tweaksApplyButton As System.Windows.Forms.Button
    Friend WithEvents _tabControlTweaks As System.Windows.Forms.TabControl
    Friend WithEvents _controlPanelTabPage As System.Windows.Forms.TabPage
    ''' <summary>
    ''' A ComboBox's Items holds Objects. The list shows each object's ToString unless DisplayMember
    ''' is set, and SelectedItem returns the object itself, not its displayed text.
    ''' </summary>
    Friend WithEvents _controlPanelAddComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _controlPanelViewComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _controlPanelViewLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' These tweak lists are declared as ColorListView rather than ListView. Code that casts,
    ''' replaces or builds these fields must use that type.
    ''' </summary>
    Friend WithEvents _controlPanelAddListView As ColorListView
    Friend WithEvents _controlPanelColumnHeader43 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _controlPanelColumnHeader44 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _controlPanelRemoveComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _controlPanelRemoveListView As ColorListView
    Friend WithEvents _controlPanelColumnHeader37 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _controlPanelColumnHeader40 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _desktopTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _desktopTaskbarListView As ColorListView
    Friend WithEvents _desktopColumnHeader52 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _desktopColumnHeader53 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _desktopComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _desktopListView As ColorListView
    Friend WithEvents _desktopColumnHeader47 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _desktopColumnHeader48 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _explorerTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _explorerShortcutsListView As ColorListView
    Friend WithEvents _explorerShortcutsColumnHeader30 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _explorerShortcutsColumnHeader31 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _explorerContextListView As ColorListView
    Friend WithEvents _explorerContextColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _explorerContextColumnHeader29 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _explorerViewComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _explorerViewsListView As ColorListView
    Friend WithEvents _explorerViewsColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _explorerViewsColumnHeader27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _securityTabPage As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Setting SelectedIndex below -1, or at or past Items.Count, throws
    ''' ArgumentOutOfRangeException. An index read back from saved settings therefore has to be
    ''' range-checked before it is applied.
    ''' </summary>
    Friend WithEvents _securityFirewallComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _securityFirewallLabel As System.Windows.Forms.Label
    Friend WithEvents _securityUacComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _securityUacLabel As System.Windows.Forms.Label
    Friend WithEvents _securityAntiSpywareLabel As System.Windows.Forms.Label
    Friend WithEvents _securityAntiSpywareComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _servicesTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _serviceComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _servicesTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents _servicesListView As ColorListView
    Friend WithEvents _servicesColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _servicesColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _systemTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _systemComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _systemListView As ColorListView
    Friend WithEvents _systemColumnHeader45 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _systemColumnHeader46 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _visualEffectsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _visualEffectsComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _visualEffectsListView As ColorListView
    Friend WithEvents _visualEffectsColumnHeader32 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _visualEffectsColumnHeader33 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _internetExplorerTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _internetExplorerComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _internetExplorerListView As ColorListView
    Friend WithEvents _internetExplorerColumnHeader41 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _internetExplorerColumnHeader42 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _mediaCenterTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _mediaCenterComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _mediaCenterListView As ColorListView
    Friend WithEvents _mediaCenterColumnHeader50 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _mediaCenterColumnHeader51 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _unattendedTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _unattendedApplyButton As System.Windows.Forms.Button
    Friend WithEvents _tabControlUnattended As System.Windows.Forms.TabControl
    Friend WithEvents _generalTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _generalAutoLogonGroup As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The defaults are Minimum 0, Maximum 100 and no decimal places. Whatever range is set bounds
    ''' both the arrow buttons and typed text, which is pulled back to the nearest bound when it is
    ''' validated.
    ''' </summary>
    Friend WithEvents _generalLogonCountNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents _generalMaskCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _generalLogonCountLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' PasswordChar and UseSystemPasswordChar change only how a TextBox draws its characters. Text
    ''' still returns what was typed, in plain form.
    ''' </summary>
    Friend WithEvents _generalAdministratorPasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _generalAdministratorPasswordLabel As System.Windows.Forms.Label
    Friend WithEvents _generalSkipUserCreationCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _generalComputerNameGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _generalComputerNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _generalFullNameLabel As System.Windows.Forms.Label
    Friend WithEvents _generalComputerNameLabel As System.Windows.Forms.Label
    Friend WithEvents _generalOrganizationNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _generalOrganizationNameLabel As System.Windows.Forms.Label
    Friend WithEvents _generalFullNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _generalDisplayGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _generalBitLabel As System.Windows.Forms.Label
    Friend WithEvents _generalHzLabel As System.Windows.Forms.Label
    Friend WithEvents _generalXLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' These boxes hold text, not numbers. Integer.Parse throws FormatException on text such as
    ''' "1024x" and OverflowException above 2,147,483,647. Integer.TryParse returns False instead
    ''' and leaves its result at 0.
    ''' </summary>
    Friend WithEvents _generalRefreshRateTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _generalVerticalResolutionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _generalHorizontalResolutionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _generalColorDepthTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _generalRefreshRateLabel As System.Windows.Forms.Label
    Friend WithEvents _generalVerticalResolutionLabel As System.Windows.Forms.Label
    Friend WithEvents _generalHorizontalResolutionLabel As System.Windows.Forms.Label
    Friend WithEvents _generalColorDepthLabel As System.Windows.Forms.Label
    Friend WithEvents _generalOemInformationGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _generalBrowseButton As System.Windows.Forms.Button
    ''' <summary>
    ''' Image.FromFile keeps the source file locked until the Image is disposed. Assigning a new
    ''' Image to a PictureBox does not dispose the old one.
    ''' </summary>
    Friend WithEvents _generalLogoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _generalLogoLabel As System.Windows.Forms.Label
    Friend WithEvents _generalModelTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _generalSupportUrlTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _generalSupportsPhoneTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _generalSupportsHourTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _generalManufacturerTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _generalModelLabel As System.Windows.Forms.Label
    Friend WithEvents _generalSupportUrlLabel As System.Windows.Forms.Label
    Friend WithEvents _generalSupportsPhoneLabel As System.Windows.Forms.Label
    Friend WithEvents _generalSupportsHourLabel As System.Windows.Forms.Label
    Friend WithEvents _generalManufacturerLabel As System.Windows.Forms.Label
    Friend WithEvents _generalUserDataGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _generalEcvnCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _generalSetupLanguageComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _generalSetupLanguageLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' MaxLength limits only what the user types; text assigned in code is not cut to that length.
    ''' Each of these six boxes keeps its own text, and joining them follows whatever order the
    ''' reading code uses, not the order the fields are declared.
    ''' </summary>
    Friend WithEvents _generalSplit6TextBox As System.Windows.Forms.TextBox
    Friend WithEvents _generalSplit5TextBox As System.Windows.Forms.TextBox
    Friend WithEvents _generalSplit4TextBox As System.Windows.Forms.TextBox
    Friend WithEvents _generalSplit3TextBox As System.Windows.Forms.TextBox
    Friend WithEvents _generalSplit2TextBox As System.Windows.Forms.TextBox
    Friend WithEvents _generalSplit1TextBox As System.Windows.Forms.TextBox
    Friend WithEvents _generalAeulaCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _generalSpkCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _generalSaaCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _generalPkLabel As System.Windows.Forms.Label
    Friend WithEvents _oobeTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _oobeGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _oobeDisableAutoDaylightTimeSetCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _oobePypcLabel As System.Windows.Forms.Label
    Friend WithEvents _oobeSkipUserCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _oobeNlLabel As System.Windows.Forms.Label
    Friend WithEvents _oobeSkipMachineCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _oobeNlComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _oobeHideWirelessSetupCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _oobePypcComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _oobeHideEulaPageCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _regionTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _regionalNoteLabel As System.Windows.Forms.Label
    Friend WithEvents _regionalGroup As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' RadioButtons with AutoCheck True that share a parent container act as one group: checking
    ''' one unchecks the others. Buttons in different GroupBoxes or panels do not affect each other.
    ''' </summary>
    Friend WithEvents _regionalSpecifyRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents _regionalPromptRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents _regionalUserLocaleComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _regionalTimeZoneComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _regionalKeyboardLangLabel As System.Windows.Forms.Label
    Friend WithEvents _regionalUiLanguageComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _regionalUserLocaleLabel As System.Windows.Forms.Label
    Friend WithEvents _regionalUiLanguageLabel As System.Windows.Forms.Label
    Friend WithEvents _regionalKeyboardLangComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _generalTimeZoneLabel As System.Windows.Forms.Label
    Friend WithEvents _customizationTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _customizationApplyButton As System.Windows.Forms.Button
    Friend WithEvents _customizationTabControl As System.Windows.Forms.TabControl
    Friend WithEvents _screenSaverTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _screenSaverSadButton As System.Windows.Forms.Button
    Friend WithEvents _screenSaverNoteLabel As System.Windows.Forms.Label
    Friend WithEvents _screenSaverRemoveButton As System.Windows.Forms.Button
    Friend WithEvents _screenSaverAddButton As System.Windows.Forms.Button
    ''' <summary>
    ''' Column headers, and subitems beyond the first, appear only when the ListView's View is
    ''' Details. The other views show just each item's text and icon.
    ''' </summary>
    Friend WithEvents _screenSaverListView As System.Windows.Forms.ListView
    Friend WithEvents _screenSaverColumnHeader38 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _screenSaverColumnHeader39 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _screenSaverLabel As System.Windows.Forms.Label
    Friend WithEvents _themesTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _themesNoteLabel As System.Windows.Forms.Label
    Friend WithEvents _themesPreviewLabel As System.Windows.Forms.Label
    Friend WithEvents _themesFrameComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _themesSdButton As System.Windows.Forms.Button
    Friend WithEvents _themesRemoveButton As System.Windows.Forms.Button
    Friend WithEvents _themesAddButton As System.Windows.Forms.Button
    Friend WithEvents _themesFrameLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' PictureBox.SizeMode decides how an image fits. Normal crops it at the top-left corner, Zoom
    ''' scales it and keeps the aspect ratio, and StretchImage fills the box and can distort it.
    ''' </summary>
    Friend WithEvents _themesPreviewPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _themesListView As System.Windows.Forms.ListView
    Friend WithEvents _themesColumnHeader36 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _themesLabel As System.Windows.Forms.Label
    Friend WithEvents _wallPaperTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _wallPaperSdButton As System.Windows.Forms.Button
    Friend WithEvents _wallPaperSelectFolderButton As System.Windows.Forms.Button
    Friend WithEvents _wallPaperRemoveButton As System.Windows.Forms.Button
    Friend WithEvents _wallPaperAddButton As System.Windows.Forms.Button
    Friend WithEvents _wallPaperLabel As System.Windows.Forms.Label
    Friend WithEvents _wallPaperPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _wallPaperListView As System.Windows.Forms.ListView
    Friend WithEvents _wallPaperColumnHeader34 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _wallPaperColumnHeader35 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _logonScreenTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _logonScreenGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _logonScreenInfoLabel As System.Windows.Forms.Label
    Friend WithEvents _logonWhLabel As System.Windows.Forms.Label
    Friend WithEvents _logonScreenNoteLabel As System.Windows.Forms.Label
    Friend WithEvents _logonScreenButton As System.Windows.Forms.Button
    Friend WithEvents _logonScreenPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _gadgetsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _gadgetsNoteLabel As System.Windows.Forms.Label
    Friend WithEvents _gadgetsAswsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _gadgetsPreviewLabel As System.Windows.Forms.Label
    Friend WithEvents _gadgetsRemoveButton As System.Windows.Forms.Button
    Friend WithEvents _gadgetsAddButton As System.Windows.Forms.Button
    Friend WithEvents _gadgetsPreviewPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _gadgetsListView As System.Windows.Forms.ListView
    Friend WithEvents _gadgetsColumnHeader49 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _gadgetsColumnHeader54 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _documentsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _documentsNoteLabel As System.Windows.Forms.Label
    Friend WithEvents _documentLabel As System.Windows.Forms.Label
    Friend WithEvents _documentsRemoveButton As System.Windows.Forms.Button
    Friend WithEvents _documentsAddButton As System.Windows.Forms.Button
    Friend WithEvents _customizationDocumentsListView As System.Windows.Forms.ListView
    Friend WithEvents _documentsColumnHeader59 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _documentsColumnHeader60 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _sampleMusicsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _sampleMusicsNoteLabel As System.Windows.Forms.Label
    Friend WithEvents _musicRemoveButton As System.Windows.Forms.Button
    Friend WithEvents _musicAddButton As System.Windows.Forms.Button
    Friend WithEvents _customizationSampleMusListView As System.Windows.Forms.ListView
    Friend WithEvents _sampleMusColumnHeader61 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _sampleMusColumnHeader62 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _logTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _logNote1Label As System.Windows.Forms.Label
    Friend WithEvents _logImageUpdatingGroup As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' An animated GIF in a PictureBox animates by itself, but its frames are painted on the UI
    ''' thread. Any long work on that thread freezes the animation until the work returns.
    ''' </summary>
    Friend WithEvents _logProcessingImagePictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _logProcessNameLabel As System.Windows.Forms.Label
    Friend WithEvents _logCommitProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents _logFinishedPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _logFinishedLabel As System.Windows.Forms.Label
    Friend WithEvents _logCustomizationPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _logUnattendedPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _logTweaksPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _logComponentsPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _logIntegrationPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _logCustomizationLabel As System.Windows.Forms.Label
    Friend WithEvents _logUnattendedLabel As System.Windows.Forms.Label
    Friend WithEvents _logTweaksLabel As System.Windows.Forms.Label
    Friend WithEvents _logComponentsLabel As System.Windows.Forms.Label
    Friend WithEvents _logIntegrationLabel As System.Windows.Forms.Label
    Friend WithEvents _logTimingLabel As System.Windows.Forms.Label
    Friend WithEvents _logPercentLabel As System.Windows.Forms.Label
    Friend WithEvents _logCommitButton As System.Windows.Forms.Button
    Friend WithEvents _isoBootableTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _isoUsbGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _usbNoteLabel As System.Windows.Forms.Label
    Friend WithEvents _isoUsbDeviceLabel As System.Windows.Forms.Label
    Friend WithEvents _isoUsbComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _isoSplitGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _isoSplitCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _isoMbLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal and must stay between Minimum and Maximum, or setting it
    ''' throws ArgumentOutOfRangeException. Code that reads it as a whole number has to convert it
    ''' explicitly.
    ''' </summary>
    Friend WithEvents _isoSizeNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents _isoSizeLabel As System.Windows.Forms.Label
    Friend WithEvents _isoDescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents _isoTimingLabel As System.Windows.Forms.Label
    Friend WithEvents _isoCreateImageGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _isoImageLabel As System.Windows.Forms.Label
    Friend WithEvents _isoSelectImageButton As System.Windows.Forms.Button
    Friend WithEvents _isoOcCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _isoEjectCheckBox As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' When ThreeState is True a CheckBox also has an Indeterminate state. Checked reads True for
    ''' both Indeterminate and Checked, so only CheckState tells the two apart.
    ''' </summary>
    Friend WithEvents _isoQuickCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _isoMediaTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _isoSpeedComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _isoMediaLabel As System.Windows.Forms.Label
    Friend WithEvents _isoBurnSpeedLabel As System.Windows.Forms.Label
    Friend WithEvents _isoCdDeviceLabel As System.Windows.Forms.Label
    Friend WithEvents _isoDeviceComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _isoVolumeNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _isoVolumeNameLabel As System.Windows.Forms.Label
    Friend WithEvents _isoModeLabel As System.Windows.Forms.Label
    Friend WithEvents _isoBrowseComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _isoBurnProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents _isoPercentageLabel As System.Windows.Forms.Label
    Friend WithEvents _isoOptionButton As System.Windows.Forms.Button
    Friend WithEvents _isoFinishButton As System.Windows.Forms.Button
    Friend WithEvents _homePictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _taskPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _logRebuildRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents _logCurrentImageRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents _componentsSecureFilesButton As System.Windows.Forms.Button
    Friend WithEvents _homeChangeTempTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _homeChangeTempButton As System.Windows.Forms.Button
    Friend WithEvents _homeChangeTempCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _driversFolderButton As System.Windows.Forms.Button
    Friend WithEvents _homeSessionGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _homeLastSessionCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _homeSessionButton As System.Windows.Forms.Button
    Friend WithEvents _componentsDescriptionRichTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents _sizeLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' AfterCheck fires for code that sets a node's Checked, not only for clicks. A handler that
    ''' checks child or parent nodes therefore re-enters itself. For changes made by code e.Action
    ''' is TreeViewAction.Unknown, which lets a handler skip them. Node checkboxes appear only when
    ''' CheckBoxes is True.
    ''' </summary>
    Friend WithEvents _featuresTreeView As System.Windows.Forms.TreeView
    ''' <summary>
    ''' Nodes.Find matches a node's Name, which is its key, not its Text. It searches below the
    ''' first level only when its searchAllChildren argument is True.
    ''' </summary>
    Friend WithEvents _permanentlyRemoveTreeView As System.Windows.Forms.TreeView
    Friend WithEvents _browseButton As System.Windows.Forms.Button
    Friend WithEvents _homeBrowseComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _mediaSoundsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _mediaSoundsComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _mediaSoundsColumnHeader63 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _mediaSoundsColumnHeader64 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _mediaSoundsColumnHeader65 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _mediaSoundsListView As ColorListView
    ''' <summary>
    ''' Column order follows the order headers are added to the list's Columns collection, not the
    ''' order these fields are declared. A header declared after its list can still sit at any
    ''' position among the columns.
    ''' </summary>
    Friend WithEvents _mediaSoundsColumnHeader66 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' Setting ProgressBar.Value outside Minimum to Maximum throws ArgumentOutOfRangeException,
    ''' with a default range of 0 to 100. Any percentage given to the progress bars must be clamped
    ''' to the bar's range first, for example 104 becomes 100.
    ''' </summary>
    Friend WithEvents _homeProgressBar As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' A LinkLabel never marks itself as visited. LinkVisited changes only when the LinkClicked
    ''' handler sets it, and a click does nothing else unless that handler acts.
    ''' </summary>
    Friend WithEvents _newVersionLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents _splitNoteLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' A BackgroundWorker runs one job at a time. Calling RunWorkerAsync while IsBusy is True
    ''' throws InvalidOperationException, so a second start must wait for RunWorkerCompleted.
    ''' </summary>
    Friend WithEvents _mountWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _servicesPresetComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _servicesPresetLabel As System.Windows.Forms.Label
    Friend WithEvents _customRegTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _customRegEditButton As System.Windows.Forms.Button
    Friend WithEvents _customRegSaveButton As System.Windows.Forms.Button
    ''' <summary>
    ''' LoadFile with only a path expects RTF and throws ArgumentException on a plain-text file,
    ''' while RichTextBoxStreamType.PlainText reads any text. SaveFile likewise writes RTF markup
    ''' unless PlainText is passed, which matters when other programs must read the saved file as
    ''' plain text.
    ''' </summary>
    Friend WithEvents _customRegTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents _customRegClearButton As System.Windows.Forms.Button
    Friend WithEvents _customRegBrowseButton As System.Windows.Forms.Button
    Friend WithEvents _customRegBrowseTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _wallPaperPositionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _wallPaperPositionLabel As System.Windows.Forms.Label
    Friend WithEvents _wallPaperPositionPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _componentsRevertButton As System.Windows.Forms.Button
    Friend WithEvents _tweaksRevertButton As System.Windows.Forms.Button
    Friend WithEvents _logInfoLabel As System.Windows.Forms.Label
    Friend WithEvents _screenSaverNote2Label As System.Windows.Forms.Label
    Friend WithEvents _customIconTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _customIconButton As System.Windows.Forms.Button
    Friend WithEvents _logonScreenIconGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _customizationLogonScreenTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _homeSetPriorityComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _homeSetPriorityLabel As System.Windows.Forms.Label
    Friend WithEvents _logSetPriorityComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _logOptimizeRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents _taskSettingsComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _taskSettingsLabel As System.Windows.Forms.Label
    Friend WithEvents _gadgetsHereLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents _gadgetsRefreshPictureBox As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' An exception thrown in DoWork does not end the application. The worker catches it and passes
    ''' it as e.Error to RunWorkerCompleted, and reading e.Result there then throws
    ''' TargetInvocationException.
    ''' </summary>
    Friend WithEvents _optimizeBootWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _homeSystemRestoreCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _refreshButton As System.Windows.Forms.Button
    Friend WithEvents _refreshColumnHeader67 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _applicationSwitchTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _applicationSwitchLabel As System.Windows.Forms.Label
    Friend WithEvents _applicationSwitchColumnHeader68 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _exportButton As System.Windows.Forms.Button
    Friend WithEvents _taskRefreshPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _logNoteLabel As System.Windows.Forms.Label
    Friend WithEvents _multipleUpdatesButton As System.Windows.Forms.Button
    ''' <summary>
    ''' Setting e.Cancel to True in DoWork makes e.Cancelled True in RunWorkerCompleted. Reading
    ''' e.Result in that case throws InvalidOperationException.
    ''' </summary>
    Friend WithEvents _deletionWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _appInstallButton As System.Windows.Forms.Button
    Friend WithEvents _appInstallPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _appInstallLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' The Opening event runs before the menu appears, so items can be enabled or hidden there for
    ''' the control that was clicked. Setting e.Cancel to True in that event keeps the menu closed.
    ''' </summary>
    Friend WithEvents _driverContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _bootImageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _installImageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _clearMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _driverCyanLabel As System.Windows.Forms.Label
    Friend WithEvents _driverPeruLabel As System.Windows.Forms.Label
    Friend WithEvents _driverCyan1Label As System.Windows.Forms.Label
    Friend WithEvents _driverPeru1Label As System.Windows.Forms.Label
    Friend WithEvents _driverOptionLabel As System.Windows.Forms.Label
    Friend WithEvents _logRtDescriptionGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _logOsDescriptionGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _normeBexDetailsLabel As System.Windows.Forms.Label
    Friend WithEvents _osDescriptionsLabel As System.Windows.Forms.Label
    Friend WithEvents _moreOptionsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _moreExplorerGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _moreMediaPlayerGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _moreSetupGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _moreTempGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _moreExplorerTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _moreExplorerButton As System.Windows.Forms.Button
    Friend WithEvents _moreExplorerLabel As System.Windows.Forms.Label
    Friend WithEvents _moreMediaPlayerTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _moreMediaPlayerButton As System.Windows.Forms.Button
    Friend WithEvents _moreMediaPlayerLabel As System.Windows.Forms.Label
    Friend WithEvents _moreSetupTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _moreSetupButton As System.Windows.Forms.Button
    Friend WithEvents _moreSetupLabel As System.Windows.Forms.Label
    Friend WithEvents _moreTempTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _moreTempLabel As System.Windows.Forms.Label
    Friend WithEvents _generalAddUserButton As System.Windows.Forms.Button
    Friend WithEvents _moreBmpTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _moreBmpButton As System.Windows.Forms.Button
    Friend WithEvents _moreBmpPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _moreMediaCenterGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _moreMediaCenterTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _moreMediaCenterButton As System.Windows.Forms.Button
    Friend WithEvents _moreMediaCenterLabel As System.Windows.Forms.Label
    Friend WithEvents _customBatTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _customBatContentTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents _customBatBrowseTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _customBatSaveButton As System.Windows.Forms.Button
    Friend WithEvents _customBatEditButton As System.Windows.Forms.Button
    Friend WithEvents _customBatClearButton As System.Windows.Forms.Button
    Friend WithEvents _customBatBrowseButton As System.Windows.Forms.Button
    Friend WithEvents _hddConfigTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _hddLabelTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _hddNtfsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _hddLabelLabel As System.Windows.Forms.Label
    Friend WithEvents _hddNoteLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' The field is declared as ListViewColoredHeaders, so anything assigned to it must be of that type.
    ''' </summary>
    Friend WithEvents _hddConfigListView As ListViewColoredHeaders
    Friend WithEvents _hddConfigColumnHeader69 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _hddConfigColumnHeader70 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _hddConfigColumnHeader71 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _hddConfigColumnHeader72 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _hddConfigColumnHeader73 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _hddConfigGroup As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A PictureBox can act as a clickable control through its Click event. It takes no keyboard
    ''' focus, though, so it cannot be reached with Tab or triggered with Enter.
    ''' </summary>
    Friend WithEvents _hddRefreshPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _hddRefreshLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' ListView items refer to images here by index. Inserting, removing or reordering images
    ''' shifts the icon of every item that points past the change.
    ''' </summary>
    Friend WithEvents _formatImageList As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Setting a GroupBox's Enabled to False disables every control inside it, whatever their own
    ''' Enabled values are. When the box is enabled again, each child returns to its own setting.
    ''' </summary>
    Friend WithEvents _startMenuOrbGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _startMenuOrbNoteLabel As System.Windows.Forms.Label
    Friend WithEvents _screenSaverSmOrbTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _screenSaverSmOrbButton As System.Windows.Forms.Button
    Friend WithEvents _iconGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _screenSaverNote1Label As System.Windows.Forms.Label
    Friend WithEvents _screenSaverSidePaneTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _screenSaverSidePaneButton As System.Windows.Forms.Button
    Friend WithEvents _customBatNewButton As System.Windows.Forms.Button
    Friend WithEvents _installModeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _applicationModeLabel As System.Windows.Forms.Label
    Friend WithEvents _driverForceCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _logExportButton As System.Windows.Forms.Button
    ''' <summary>
    ''' The WebBrowser control needs an STA thread, which the Windows Forms UI thread normally is.
    ''' Creating or driving it from a BackgroundWorker thread fails.
    ''' </summary>
    Friend WithEvents _webBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents _homeDonatePictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _homeStatusLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' A FlowLayoutPanel places its children in the order of its Controls collection and leaves no
    ''' gap for a child whose Visible is False. SetChildIndex changes that order and so moves the
    ''' child on screen.
    ''' </summary>
    Friend WithEvents _flowLayoutPanel As System.Windows.Forms.FlowLayoutPanel

    ''' <summary>
    ''' A Process object keeps its process handle until Dispose. HasExited and ExitCode only make
    ''' sense once a process has been started or attached.
    ''' </summary>
    Public RunningProcess As Process
    ''' <summary>
    ''' Redirecting a process's output requires UseShellExecute to be False. WaitForExit on the UI
    ''' thread blocks the form until the process ends. Reading both redirected streams to the end
    ''' one after the other can deadlock once the child fills the pipe that is not being read.
    ''' </summary>
    Private _backgroundProcess As Process

    ''' <summary>
    ''' These path fields start as Nothing. Path.Combine and the System.IO methods throw on a
    ''' Nothing argument, so each field must be set before first use.
    ''' </summary>
    Public MediaPath As String
    Public ComponentsFilePath As String
    Public DestinationPath As String
    ''' <summary>
    ''' Path.Combine drops its earlier parts when a later part is rooted, so combining this folder
    ''' with "C:\x" yields just "C:\x". It does not check that the resulting path exists.
    ''' </summary>
    Public TempPath As String
    ''' <summary>
    ''' The array is Nothing until it is assigned, and For Each over it then throws
    ''' NullReferenceException. An empty array simply runs no iterations.
    ''' </summary>
    Public ComponentNames As String()
    Public ExtraPath As String
    Public SetupPath As String
    Public SetupFolder As String
    ''' <summary>
    ''' CInt on a Double rounds to the nearest even whole number, so 62.5 becomes 62 and 63.5
    ''' becomes 64. The \ operator truncates instead, so 7 * 100 \ 9 gives 77.
    ''' </summary>
    Public ProgressPercent As Integer
    ''' <summary>
    ''' Reading a missing key from a Hashtable returns Nothing instead of throwing. Add throws on a
    ''' duplicate key, while the indexer setter silently replaces the old value. Keys and values are
    ''' untyped Object, so a wrong cast on read fails only at run time.
    ''' </summary>
    Public ServicesSettings As Collections.Hashtable
    ''' <summary>
    ''' Changing a Hashtable inside a For Each over it throws InvalidOperationException on the next
    ''' step, so keys to change have to be collected first. Across threads a Hashtable allows many
    ''' readers alongside a single writer, but enumerating it is not safe while another thread
    ''' writes.
    ''' </summary>
    Public TweaksSettings As Collections.Hashtable

    ''' <summary>
    ''' The constant holds only a file name, with no directory. It resolves against whatever folder
    ''' it is combined with, or against the current directory if it is used alone.
    ''' </summary>
    Private Const OsPathFileName As String = "OSPATH.txt"
    ''' <summary>
    ''' Boolean fields start as False, so each of these flags reads as the negative answer until
    ''' code sets it.
    ''' </summary>
    Public IsInternetConnected As Boolean
    Public IsUpdateRequired As Boolean
    Public IsDriverUpdate As Boolean
    Public IsLanguageChanged As Boolean
    Public IsImageBuilt As Boolean
    Public IsDiscErased As Boolean

    Public ProgressSteps As Integer

    ''' <summary>
    ''' Hashtable enumeration does not follow insertion order, and the order can change as entries
    ''' are added. Lists built by walking these tables come out in no fixed order unless they are
    ''' sorted.
    ''' </summary>
    Public ApplicationSettings As Collections.Hashtable
    Public ComponentSettings As Collections.Hashtable

    ''' <summary>
    ''' File.AppendAllText creates a missing file but not a missing folder; for a missing folder it
    ''' throws DirectoryNotFoundException. Writing to the same file from a worker thread and the UI
    ''' thread at once can fail with IOException while the other has it open.
    ''' </summary>
    Public LogFilePath As String

    Public DesktopSettings As Collections.Hashtable
    Public ExplorerSettings As Collections.Hashtable
    Public SecuritySettings As Collections.Hashtable
    Public SystemSettings As Collections.Hashtable
    Public VisualEffectsSettings As Collections.Hashtable
    Public InternetExplorerSettings As Collections.Hashtable
    Public MediaCenterSettings As Collections.Hashtable
    Public ControlPanelSettings As Collections.Hashtable
    Public ScreenSaverSettings As Collections.Hashtable
    Public ThemeSettings As Collections.Hashtable
    Public WallPaperSettings As Collections.Hashtable
    Public LogonScreenSettings As Collections.Hashtable
    Public GadgetSettings As Collections.Hashtable
    Public DocumentSettings As Collections.Hashtable
    Public MusicSettings As Collections.Hashtable

    ''' <summary>
    ''' Visual Basic checks Integer overflow by default, so multiplying a count by 100 throws
    ''' OverflowException once the count passes 21,474,836. Dividing by a zero total with \ throws
    ''' DivideByZeroException, while / gives Infinity or NaN, and CInt of either value then throws.
    ''' </summary>
    Public TotalItemCount As Integer
    Public IsDiscReady As Boolean
    ''' <summary>
    ''' A ListView's Items(i) accepts only 0 through Count - 1. An index held in a field has to be
    ''' checked against the list's current Count, because Items(Count) throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Public CurrentItemIndex As Integer
    'IMAPI2.0
    Public DiscMaster As MsftDiscMaster2
    Public DiscRecorder As MsftDiscRecorder2
    ''' <summary>
    ''' The data and erase format objects act on whichever recorder is assigned to their Recorder
    ''' property. They are COM objects, and Marshal.ReleaseComObject frees one at a known point
    ''' instead of waiting for garbage collection.
    ''' </summary>
    Public DiscFormatData As MsftDiscFormat2Data
    Public DiscFormatErase As MsftDiscFormat2Erase
    ''' <summary>
    ''' The array is Nothing until ReDim sizes it, so indexing it before then throws
    ''' NullReferenceException.
    ''' </summary>
    Private _progressSamples() As Integer
    ''' <summary>
    ''' The field is Nothing until a Stopwatch is created. A Stopwatch made with New does not count
    ''' time until Start is called, while Stopwatch.StartNew starts it at once.
    ''' </summary>
    Private _elapsedWatch As Stopwatch
    Private _lastPercent As Integer
    Private _currentStatus As String
    ''' <summary>
    ''' An open RegistryKey holds a native handle until Close or Dispose is called. That includes
    ''' each subkey opened from it, which needs its own Close.
    ''' </summary>
    Public RegistryRoot As RegistryKey
    ''' <summary>
    ''' With Option Strict Off, members called on a variable typed Object are resolved at run time,
    ''' and a member the actual object lacks throws MissingMemberException. With Option Strict On
    ''' such calls need a cast first.
    ''' </summary>
    Public SelectedItem As Object

    ''' <summary>
    ''' The A entry point takes an ANSI string. A Declare that names none of Ansi, Unicode or Auto
    ''' already marshals strings as ANSI, so moving to the W entry point also needs Unicode added to
    ''' the declaration.
    ''' </summary>
    Private Declare Function InternetCheckConnectionA Lib "wininet.dll" Alias "InternetCheckConnectionA" (ByVal lpszUrl As String, ByVal dwFlags As Integer, ByVal dwReserved As Integer) As Boolean
    ''' <summary>
    ''' One ToolTip keeps a separate text for each control, set with SetToolTip. Calling it again
    ''' for the same control replaces that control's text.
    ''' </summary>
    Private _toolTip As ToolTip

    ''' <summary>
    ''' Both flags start as False.
    ''' </summary>
    Private _isRunning As Boolean
    ''' <summary>
    ''' BackgroundWorker keeps its own CancellationPending flag, set only by CancelAsync and
    ''' separate from this field. A DoWork loop sees only the flag it actually reads.
    ''' </summary>
    Private _isCancelled As Boolean
    ''' <summary>
    ''' A ListViewItem can belong to only one ListView at a time. Adding a held item to another list
    ''' while it is still in one throws ArgumentException, so it must be removed or cloned first.
    ''' </summary>
    Private _lastItem As ListViewItem
    Private _osPathValue As String
    Private _imagePath As String
    ''' <summary>
    ''' GetString returns Nothing for a name that the resource set does not contain, instead of
    ''' throwing. A missing entry therefore shows up later as empty text or a
    ''' NullReferenceException.
    ''' </summary>
    Public Resources As ResourceManager
    ''' <summary>
    ''' Property assignments made while the form is being built, such as Checked or SelectedIndex,
    ''' raise their change events before the form is shown. A flag that turns True only after
    ''' loading lets handlers tell those early calls apart from user actions.
    ''' </summary>
    Private _isLoaded As Boolean
    Private _isApplying As Boolean
    ''' <summary>
    ''' SyncLock on Nothing throws ArgumentNullException. This field starts as Nothing, so it must
    ''' hold an object before any block locks on it, and every block that guards the same state must
    ''' lock this same instance.
    ''' </summary>
    Private _lockObject As Object
    ''' <summary>
    ''' Directory.Delete with recursive True throws UnauthorizedAccessException on read-only files
    ''' and IOException on files still open. Clearing a temporary folder can therefore stop partway
    ''' and leave some files behind.
    ''' </summary>
    Private _tempFolder As String
    ''' <summary>
    ''' Elapsed keeps growing while a Stopwatch runs. Stop pauses it and keeps the total, Reset
    ''' stops it and sets the total to zero, and Restart sets the total to zero and starts counting
    ''' again.
    ''' </summary>
    Private _totalWatch As Stopwatch
    Public DesktopPath As String
    Public StartMenuPath As String
    Public LanguagePath As String
    Public ApplicationPath As String
    Public ThemePath As String
    Public WallPaperPath As String
    Public ScreenSaverPath As String
    Public GadgetPath As String
    ''' <summary>
    ''' Directory.GetFiles with SearchOption.AllDirectories throws UnauthorizedAccessException at
    ''' the first folder it cannot read. It then returns nothing at all instead of skipping that
    ''' folder.
    ''' </summary>
    Public DriverPath As String
    Public LogPath As String
    ''' <summary>
    ''' File.Copy throws IOException when the target file exists unless its overwrite argument is
    ''' True. It throws DirectoryNotFoundException when the target folder does not exist.
    ''' </summary>
    Public DocumentPath As String
End Class
End Namespace
