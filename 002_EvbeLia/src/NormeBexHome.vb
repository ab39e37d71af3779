' Declares the control fields and shared state of the NormeBexHome window, one part of a partial
' Form class whose other parts use these members. Controls are grouped by tab page: the Desktop,
' Explorer, Services, System, VisualEffects, InternetExplorer and MediaCenter tabs each pair a
' ComboBox with a list view, while the unattended, customization, log and ISO pages hold text
' boxes, buttons, picture boxes and progress bars. Public fields carry OS folder, name and detail
' strings, IMAPI2 disc objects, a registry key and a resource manager, so any code in the program
' can read or change them. No methods live here, so nothing fixes an order of calls, and each
' reference field stays Nothing until some code assigns it.
Imports System.Management
Imports System.Threading
Imports System.Security.Cryptography
Imports System.IO.BinaryWriter


Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Diagnostics
Imports Shell32
Imports System.Resources

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Control fields are Friend, so any code in the same assembly can reach them. They are also
    ''' WithEvents, so assigning a different instance to a field moves every Handles-clause handler
    ''' from the old control to the new one. ColorListView comes from the EvbeLia namespace, while
    ''' the themes, wallpaper, gadgets, documents and music lists below are plain ListView. Code
    ''' that calls ColorListView-only members therefore works only on the former.
    ''' </summary>
    Friend WithEvents lv_ControlPanel_Add As EvbeLia.ColorListView
    Friend WithEvents ColumnHeader43 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader44 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' The removal side of the control panel group follows the combo-beside-list pattern that the
    ''' later tabs repeat.
    ''' </summary>
    Friend WithEvents cbo_ControlPanel_Remove As System.Windows.Forms.ComboBox
    Friend WithEvents lv_ControlPanel_Remove As EvbeLia.ColorListView
    Friend WithEvents ColumnHeader37 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader40 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' ColumnHeader numbers do not follow tab order (52 and 53 here, 47 and 48 just after), so a
    ''' header's number says nothing about its list or position.
    ''' </summary>
    Friend WithEvents tp_Desktop As System.Windows.Forms.TabPage
    Friend WithEvents lv_Desktop_Taskbar As EvbeLia.ColorListView
    Friend WithEvents ColumnHeader52 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader53 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cbo_Desktop As System.Windows.Forms.ComboBox
    Friend WithEvents lv_Desktop As EvbeLia.ColorListView
    Friend WithEvents ColumnHeader47 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader48 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' The Explorer tab declares three list views but only one ComboBox, cbo_Explorer_View, which
    ''' sits beside lv_Explorer_Views.
    ''' </summary>
    Friend WithEvents tp_Explorer As System.Windows.Forms.TabPage
    Friend WithEvents lv_Explorer_Shortcuts As EvbeLia.ColorListView
    Friend WithEvents ColumnHeader30 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader31 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lv_Explorer_Context As EvbeLia.ColorListView
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cbo_Explorer_View As System.Windows.Forms.ComboBox
    Friend WithEvents lv_Explorer_Views As EvbeLia.ColorListView
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' The Security tab has no list view: firewall, UAC and AntiSpyware each get one ComboBox with
    ''' a Label.
    ''' </summary>
    Friend WithEvents tp_Security As System.Windows.Forms.TabPage
    Friend WithEvents cbo_Security_WindowsFirewall As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_Security_WindowsFireWall As System.Windows.Forms.Label
    Friend WithEvents cbo_Security_UAC As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_Security_UAC As System.Windows.Forms.Label
    Friend WithEvents lbl_Security_AntiSpyware As System.Windows.Forms.Label
    Friend WithEvents cbo_Security_AntiSpyware As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' The Services tab adds a RichTextBox to its combo and list. The class-level myServiceitem
    ''' field further down can keep one ListViewItem alive between event handler calls.
    ''' </summary>
    Friend WithEvents tp_Services As System.Windows.Forms.TabPage
    Friend WithEvents cbo_Service As System.Windows.Forms.ComboBox
    Friend WithEvents rtxt_Services As System.Windows.Forms.RichTextBox
    Friend WithEvents lv_Services As EvbeLia.ColorListView
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents tp_System As System.Windows.Forms.TabPage
    Friend WithEvents cbo_System As System.Windows.Forms.ComboBox
    Friend WithEvents lv_System As EvbeLia.ColorListView
    Friend WithEvents ColumnHeader45 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader46 As System.Windows.Forms.ColumnHeader
    Friend WithEvents tp_VisualEffects As System.Windows.Forms.TabPage
    Friend WithEvents cbo_VisualEffects As System.Windows.Forms.ComboBox
    Friend WithEvents lv_VisualEffects As EvbeLia.ColorListView
    Friend WithEvents ColumnHeader32 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader33 As System.Windows.Forms.ColumnHeader
    Friend WithEvents tp_InternetExplorer As System.Windows.Forms.TabPage
    Friend WithEvents cbo_InternetExplorer As System.Windows.Forms.ComboBox
    Friend WithEvents lv_InternetExplorer As EvbeLia.ColorListView
    Friend WithEvents ColumnHeader41 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader42 As System.Windows.Forms.ColumnHeader
    Friend WithEvents tp_MediaCenter As System.Windows.Forms.TabPage
    Friend WithEvents cbo_MediaCenter As System.Windows.Forms.ComboBox
    Friend WithEvents lv_MediaCenter As EvbeLia.ColorListView
    Friend WithEvents ColumnHeader50 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader51 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' tbc_UnAttended is a TabControl of its own, so pages such as tp_General can sit inside it
    ''' rather than among the top-level pages.
    ''' </summary>
    Friend WithEvents tbp_Unattended As System.Windows.Forms.TabPage
    Friend WithEvents btn_unattended_apply As System.Windows.Forms.Button
    Friend WithEvents tbc_UnAttended As System.Windows.Forms.TabControl
    Friend WithEvents tp_General As System.Windows.Forms.TabPage
    Friend WithEvents gb_general_AutoLogon As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal, and setting it outside Minimum..Maximum throws
    ''' ArgumentOutOfRangeException, so clamp a logon count read from saved data before assigning
    ''' it.
    ''' </summary>
    Friend WithEvents nd_General_logonCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents chk_General_Mask As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_General_LogonCount As System.Windows.Forms.Label
    Friend WithEvents txt_general_Administrator_P As System.Windows.Forms.TextBox
    Friend WithEvents lbl_general_Administrator_p As System.Windows.Forms.Label
    Friend WithEvents chk_General_Skipusercreation As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The computer name group also holds the full name and organization name boxes; their Text is
    ''' never Nothing, an untouched box returns an empty String.
    ''' </summary>
    Friend WithEvents gb_General_ComputerName As System.Windows.Forms.GroupBox
    Friend WithEvents txt_General_ComputerName As System.Windows.Forms.TextBox
    Friend WithEvents lbl_General_FullName As System.Windows.Forms.Label
    Friend WithEvents lbl_General_ComputerName As System.Windows.Forms.Label
    Friend WithEvents txt_General_OrganizationName As System.Windows.Forms.TextBox
    Friend WithEvents lbl_General_OrganizationName As System.Windows.Forms.Label
    Friend WithEvents txt_General_FullName As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Display settings arrive as text. For 1024 by 768 at 32 bit and 60 Hz the boxes hold "1024",
    ''' "768", "32" and "60". Integer.Parse on an empty box throws FormatException, so
    ''' Integer.TryParse suits unchecked input.
    ''' </summary>
    Friend WithEvents gb_General_Display As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_General_Bit As System.Windows.Forms.Label
    Friend WithEvents lbl_General_Hz As System.Windows.Forms.Label
    Friend WithEvents lbl_General_X As System.Windows.Forms.Label
    Friend WithEvents txt_General_RefreshRate As System.Windows.Forms.TextBox
    Friend WithEvents txt_General_VerticalResolution As System.Windows.Forms.TextBox
    Friend WithEvents txt_General_HorizaontalResolution As System.Windows.Forms.TextBox
    Friend WithEvents txt_General_ColorDepth As System.Windows.Forms.TextBox
    Friend WithEvents lbl_General_RefreshRate As System.Windows.Forms.Label
    Friend WithEvents lbl_General_VerticalResolution As System.Windows.Forms.Label
    Friend WithEvents lbl_General_HorizontalResolution As System.Windows.Forms.Label
    Friend WithEvents lbl_General_ColorDepth As System.Windows.Forms.Label
    ''' <summary>
    ''' The OEM group pairs a logo PictureBox with a browse button and text boxes for model, support
    ''' URL, phone and hours.
    ''' </summary>
    Friend WithEvents gb_General_OEMInformation As System.Windows.Forms.GroupBox
    Friend WithEvents btn_General_Browse As System.Windows.Forms.Button
    Friend WithEvents pic_general_Logo As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_General_Logo As System.Windows.Forms.Label
    Friend WithEvents txt_General_Model As System.Windows.Forms.TextBox
    Friend WithEvents txt_General_SupportURL As System.Windows.Forms.TextBox
    Friend WithEvents txt_General_SupportsPhone As System.Windows.Forms.TextBox
    Friend WithEvents txt_General_SupportsHour As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The theme list has a single ColumnHeader, unlike the two-column lists around it, so any code
    ''' writing SubItems(1) on it adds text that has no column to show in.
    ''' </summary>
    Friend WithEvents btn_Themes_sd As System.Windows.Forms.Button
    Friend WithEvents btn_Themes_Remove As System.Windows.Forms.Button
    Friend WithEvents btn_Themes_Add As System.Windows.Forms.Button
    Friend WithEvents lbl_Themes_Frame As System.Windows.Forms.Label
    Friend WithEvents picb_Themes_Preview As System.Windows.Forms.PictureBox
    Friend WithEvents lv_themes As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader36 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lbl_Themes As System.Windows.Forms.Label
    ''' <summary>
    ''' The wallpaper tab has add, remove and select-folder buttons, a preview PictureBox and a
    ''' two-column plain ListView.
    ''' </summary>
    Friend WithEvents tp_WallPaper As System.Windows.Forms.TabPage
    Friend WithEvents btn_WallPaper_sd As System.Windows.Forms.Button
    Friend WithEvents btn_WallPaper_SelectFolder As System.Windows.Forms.Button
    Friend WithEvents btn_WallPaper_remove As System.Windows.Forms.Button
    Friend WithEvents btn_WallPaper_Add As System.Windows.Forms.Button
    Friend WithEvents lbl_wallpaper As System.Windows.Forms.Label
    Friend WithEvents picb_WallPaper As System.Windows.Forms.PictureBox
    Friend WithEvents lv_WallPaper As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader34 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader35 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' The logon screen tab offers a single image button and PictureBox inside one group, with
    ''' labels for size and notes.
    ''' </summary>
    Friend WithEvents tp_LogonScreen As System.Windows.Forms.TabPage
    Friend WithEvents gb_LogonScreen As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_Logonscreen_info As System.Windows.Forms.Label
    Friend WithEvents lbl_Logon_WH As System.Windows.Forms.Label
    Friend WithEvents lbl_LogonScreen_Note As System.Windows.Forms.Label
    Friend WithEvents btn_LogonScreen As System.Windows.Forms.Button
    Friend WithEvents picb_LogonScreen As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' The gadgets tab combines a two-column list, add/remove buttons, a preview and one CheckBox.
    ''' </summary>
    Friend WithEvents tp_Gadgets As System.Windows.Forms.TabPage
    Friend WithEvents lbl_gadgets_note As System.Windows.Forms.Label
    Friend WithEvents chk_Gadgets_ASWS As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_Gadgets_Preview As System.Windows.Forms.Label
    Friend WithEvents btn_Gadgets_Remove As System.Windows.Forms.Button
    Friend WithEvents btn_Gadgets_Add As System.Windows.Forms.Button
    Friend WithEvents picb_Gadgets_Preview As System.Windows.Forms.PictureBox
    Friend WithEvents lv_Gadgets As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader49 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader54 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' The documents and sample music tabs mirror each other: a plain two-column ListView with add
    ''' and remove buttons and a note label.
    ''' </summary>
    Friend WithEvents tp_Documents As System.Windows.Forms.TabPage
    Friend WithEvents lbl_Documents_Note As System.Windows.Forms.Label
    Friend WithEvents lbl_Document As System.Windows.Forms.Label
    Friend WithEvents btn_Documents_Remove As System.Windows.Forms.Button
    Friend WithEvents btn_Documents_Add As System.Windows.Forms.Button
    Friend WithEvents lv_Customization_Documents As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader59 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader60 As System.Windows.Forms.ColumnHeader
    Friend WithEvents tp_SampleMusics As System.Windows.Forms.TabPage
    Friend WithEvents lbl_SampleMusics_Note As System.Windows.Forms.Label
    Friend WithEvents btn_Music_Remove As System.Windows.Forms.Button
    Friend WithEvents btn_Music_Add As System.Windows.Forms.Button
    Friend WithEvents lv_Customization_SampleMus As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader61 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader62 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' The Log tab gives each stage (Integration, Components, Tweaks, UnAttented, Customization,
    ''' Finished) its own PictureBox and Label, so stage status can be shown per row.
    ''' </summary>
    Friend WithEvents tbp_Log As System.Windows.Forms.TabPage
    Friend WithEvents lbl_Log_note1 As System.Windows.Forms.Label
    Friend WithEvents gb_log_imageupdating As System.Windows.Forms.GroupBox
    Friend WithEvents picb_log_processingimage As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_log_processName As System.Windows.Forms.Label
    ''' <summary>
    ''' ProgressBar.Value must stay within Minimum..Maximum, 0 to 100 by default. 37 done of 100
    ''' steps sets 37, but assigning a raw step count above Maximum throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents pb_log_Commit As System.Windows.Forms.ProgressBar
    Friend WithEvents picb_Log_Finished As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_log_Finished As System.Windows.Forms.Label
    Friend WithEvents picb_Log_Customization As System.Windows.Forms.PictureBox
    Friend WithEvents picb_Log_UnAttented As System.Windows.Forms.PictureBox
    Friend WithEvents picb_Log_Tweaks As System.Windows.Forms.PictureBox
    Friend WithEvents picb_Log_Components As System.Windows.Forms.PictureBox
    Friend WithEvents picb_Log_Integration As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_log_Customization As System.Windows.Forms.Label
    Friend WithEvents lbl_log_UnAttented As System.Windows.Forms.Label
    Friend WithEvents lbl_log_Tweaks As System.Windows.Forms.Label
    Friend WithEvents lbl_log_Components As System.Windows.Forms.Label
    Friend WithEvents lbl_log_Integration As System.Windows.Forms.Label
    Friend WithEvents lbl_log_timing As System.Windows.Forms.Label
    Friend WithEvents lbl_Log_Percent As System.Windows.Forms.Label
    Friend WithEvents btn_log_Commit As System.Windows.Forms.Button
    ''' <summary>
    ''' The ISO tab splits into USB, split-size and create-image groups, each with its own device or
    ''' size controls.
    ''' </summary>
    Friend WithEvents tbp_ISOBootable As System.Windows.Forms.TabPage
    Friend WithEvents gb_ISO_USB As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_usb_note As System.Windows.Forms.Label
    Friend WithEvents lbl_ISO_USBDevice As System.Windows.Forms.Label
    Friend WithEvents cbo_ISO_USB As System.Windows.Forms.ComboBox
    Friend WithEvents gb_ISO_split As System.Windows.Forms.GroupBox
    Friend WithEvents chk_ISO_Split As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_ISO_MB As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown1 keeps a default name; it follows the same Decimal Minimum..Maximum rule as
    ''' nd_General_logonCount.
    ''' </summary>
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_ISO_Size As System.Windows.Forms.Label
    Friend WithEvents lbl_ISO_des As System.Windows.Forms.Label
    Friend WithEvents lbl_ISO_Timing As System.Windows.Forms.Label
    Friend WithEvents gb_ISO_CreateImage As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_ISO_image As System.Windows.Forms.Label
    Friend WithEvents btn_ISO_Select_Image As System.Windows.Forms.Button
    Friend WithEvents chk_ISO_oc As System.Windows.Forms.CheckBox
    Friend WithEvents chk_ISO_Eject As System.Windows.Forms.CheckBox
    Friend WithEvents chk_ISO_Quick As System.Windows.Forms.CheckBox
    Friend WithEvents txt_ISO_Media As System.Windows.Forms.TextBox
    Friend WithEvents cbo_ISO_Speed As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_ISO_Media As System.Windows.Forms.Label
    Friend WithEvents lbl_ISO_Burnspeed As System.Windows.Forms.Label
    Friend WithEvents lbl_ISO_CDDevice As System.Windows.Forms.Label
    Friend WithEvents cbo_ISO_Device As System.Windows.Forms.ComboBox
    Friend WithEvents txt_iso_VolumeName As System.Windows.Forms.TextBox
    Friend WithEvents lbl_iso_VolumeName As System.Windows.Forms.Label
    Friend WithEvents lbl_iso_Mode As System.Windows.Forms.Label
    Friend WithEvents cbo_iso_Browse As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' pb_iso_burn has the same range rule as pb_log_Commit; scale byte or sector counts to a
    ''' percentage before assigning.
    ''' </summary>
    Friend WithEvents pb_iso_burn As System.Windows.Forms.ProgressBar
    Friend WithEvents lbl_ISO_Percentage As System.Windows.Forms.Label
    Friend WithEvents btn_iso_Option As System.Windows.Forms.Button
    Friend WithEvents btn_iso_finish As System.Windows.Forms.Button
    Friend WithEvents pic_home As System.Windows.Forms.PictureBox
    Friend WithEvents pic_task As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' If both radio buttons share one container, checking one clears the other, because AutoCheck
    ''' is on by default.
    ''' </summary>
    Friend WithEvents rb_log_rebuild As System.Windows.Forms.RadioButton
    Friend WithEvents rb_log_currentimage As System.Windows.Forms.RadioButton
    Friend WithEvents btn_components_securefiles As System.Windows.Forms.Button
    Friend WithEvents txt_home_changetemp As System.Windows.Forms.TextBox
    Friend WithEvents btn_home_changetemp As System.Windows.Forms.Button
    Friend WithEvents chk_home_changetemp As System.Windows.Forms.CheckBox
    Friend WithEvents btn_drivers_folder As System.Windows.Forms.Button
    Friend WithEvents llbl_home_donation As System.Windows.Forms.LinkLabel
    Friend WithEvents gb_Home_session As System.Windows.Forms.GroupBox
    Friend WithEvents chk_home_lastsession As System.Windows.Forms.CheckBox
    Friend WithEvents btn_home_session As System.Windows.Forms.Button
    Friend WithEvents rtb_comp_desc As System.Windows.Forms.RichTextBox
    Friend WithEvents lbl_size As System.Windows.Forms.Label
    ''' <summary>
    ''' Two TreeViews are declared side by side; each node belongs to only one tree, so moving a
    ''' node means removing it before adding it to the other.
    ''' </summary>
    Friend WithEvents tv_Features As System.Windows.Forms.TreeView
    Friend WithEvents tv_PermanentlyRemove As System.Windows.Forms.TreeView
    Friend WithEvents lbl_HDD_refresh As System.Windows.Forms.Label
    ''' <summary>
    ''' ImageList images are looked up by zero-based index or key, so an index equal to Images.Count
    ''' or higher has no image.
    ''' </summary>
    Friend WithEvents imgl_format As System.Windows.Forms.ImageList
    ''' <summary>
    ''' The start menu orb and side pane each pair a TextBox with a browse button inside their own
    ''' group.
    ''' </summary>
    Friend WithEvents gb_More_startmenuORB As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_startmenuorb_note As System.Windows.Forms.Label
    Friend WithEvents txt_Screensaver_smORB As System.Windows.Forms.TextBox
    Friend WithEvents btn_screensaver_smORB As System.Windows.Forms.Button
    Friend WithEvents gpb_Icon As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_screensaver_note1 As System.Windows.Forms.Label
    Friend WithEvents txt_screensaver_sidepane As System.Windows.Forms.TextBox
    Friend WithEvents btn_screensaver_sidepane As System.Windows.Forms.Button
    Friend WithEvents btn_custombat_new As System.Windows.Forms.Button

    ''' <summary>
    ''' procinfo is Public, so any caller can replace or read it. Process holds an operating system
    ''' handle that Dispose releases, and ExitCode can be read only after the process has exited.
    ''' </summary>
    Public procinfo As Process

    ''' <summary>
    ''' Dim at class level makes the field Private, so only this class sees mountProcess, unlike the
    ''' Public procinfo above.
    ''' </summary>
    Dim mountProcess As Process

    ''' <summary>
    ''' All OS fields are Strings, including OSno and OSFlag, so numeric or flag checks must parse
    ''' or compare text.
    ''' </summary>
    Public OSFolder As String
    Public OSno As String
    Public OSName As String
    Public OSFlag As String
    ''' <summary>
    ''' OSDetails is declared without a size and stays Nothing until an array is assigned; indexing
    ''' it earlier throws NullReferenceException.
    ''' </summary>
    Public OSDetails() As String
    Public MountDir As String
    Public ExtractedDir As String
    ''' <summary>
    ''' Const fields are implicitly Shared and fixed at compile time. The value holds only a file
    ''' name, so the folder it resolves in depends on the path it is combined with or the current
    ''' directory.
    ''' </summary>
    Const OSPATH As String = "OSPATH.txt"



    ''' <summary>
    ''' These fields are typed with the IMAPI2 master, recorder, data-format and erase classes. They
    ''' start as Nothing and are Public, so whichever code creates them decides when they are
    ''' released.
    ''' </summary>
    Public disc_master As IMAPI2.Interop.MsftDiscMaster2
    Public disc_Recorder As IMAPI2.Interop.MsftDiscRecorder2
    Public disc_formatdata As IMAPI2.Interop.MsftDiscFormat2Data
    Public disc_Erase As IMAPI2.Interop.MsftDiscFormat2Erase

    ''' <summary>
    ''' imapi_speed is an Integer array that stays Nothing until assigned, so check it before
    ''' reading Length.
    ''' </summary>
    Dim imapi_speed As Integer()

    ''' <summary>
    ''' RegistryKey wraps an open handle; whoever opens it into this shared field should Close or
    ''' Dispose it before replacing it.
    ''' </summary>
    Public registrykey1 As Microsoft.Win32.RegistryKey

    ''' <summary>
    ''' check_wimgapi is typed Object, so member calls on it are late-bound and resolved only at run
    ''' time, failing then rather than at compile time.
    ''' </summary>
    Public check_wimgapi As Object

    Dim myServiceitem As ListViewItem
    Dim favorite As String

    ''' <summary>
    ''' rm is Nothing until a ResourceManager is assigned; any GetString call made before that
    ''' throws NullReferenceException.
    ''' </summary>
    Public rm As System.Resources.ResourceManager
    ''' <summary>
    ''' daemon_process is an untyped Object like check_wimgapi, so what it holds is fixed only by
    ''' the code that assigns it.
    ''' </summary>
    Dim daemon_process As Object

    ''' <summary>
    ''' This is the ANSI entry point of the wininet function, so the URL String is marshalled as
    ''' ANSI characters. Because the declaration is Private, only this class can call it. The result
    ''' is a Boolean connection check on the given URL.
    ''' </summary>
    Private Declare Function InternetCheckConnection Lib "wininet.dll" Alias "InternetCheckConnectionA" (ByVal lpszUrl As String, ByVal dwFlags As Integer, ByVal dwReserved As Integer) As Boolean

#Region "Get OS Details"
    ''' <summary>
    ''' The version and size fields are Strings, so compare them numerically only after parsing. As
    ''' text, "10" sorts before "9", which would misorder major or build numbers.
    ''' </summary>
    Public m_ImageName As String
    Public m_Major As String
    Public m_SPBuild As String
    Public m_Build As String
    Public m_Minor As String
    Public m_Totalsize As String

    ''' <summary>
    ''' The image architecture, description, language, default and SP level fields are Public
    ''' Strings like the ones above, and each stays Nothing until set.
    ''' </summary>
    Public m_Image_arch As String
    Public m_Image_des As String
    Public m_Image_language As String
    Public m_Image_defult As String
    Public m_SPLevel As String
#End Region

End Class
