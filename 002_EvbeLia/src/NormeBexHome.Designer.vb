Partial Class NormeBexHome
    Inherits System.Windows.Forms.Form


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tbc_Main = New System.Windows.Forms.TabControl()
        Me.TbP_RTSevenLite = New System.Windows.Forms.TabPage()
        Me.tbc_NormeBex = New System.Windows.Forms.TabControl()
        Me.tbp_Home = New System.Windows.Forms.TabPage()
        Me.llbl_NewVersion = New System.Windows.Forms.LinkLabel()
        Me.btn_Browse = New System.Windows.Forms.Button()
        Me.gb_Home_session = New System.Windows.Forms.GroupBox()
        Me.chk_home_lastsession = New System.Windows.Forms.CheckBox()
        Me.btn_home_session = New System.Windows.Forms.Button()
        Me.llbl_home_donation = New System.Windows.Forms.LinkLabel()
        Me.pic_home = New System.Windows.Forms.PictureBox()
        Me.gb_home_settings = New System.Windows.Forms.GroupBox()
        Me.chk_home_SytemRestore = New System.Windows.Forms.CheckBox()
        Me.cbo_home_setPriority = New System.Windows.Forms.ComboBox()
        Me.lbl_home_setPriority = New System.Windows.Forms.Label()
        Me.chk_home_changetemp = New System.Windows.Forms.CheckBox()
        Me.txt_home_changetemp = New System.Windows.Forms.TextBox()
        Me.btn_home_changetemp = New System.Windows.Forms.Button()
        Me.cbo = New System.Windows.Forms.Label()
        Me.cbo_home_lang = New System.Windows.Forms.ComboBox()
        Me.rtxt_des = New System.Windows.Forms.RichTextBox()
        Me.lbl_Home_Note = New System.Windows.Forms.Label()
        Me.lbl_Home_Des = New System.Windows.Forms.Label()
        Me.lbl_Home_Mounting = New System.Windows.Forms.Label()
        Me.lbl_Home_RemaningTime = New System.Windows.Forms.Label()
        Me.lbl_Home_percentage = New System.Windows.Forms.Label()
        Me.pb_Home = New System.Windows.Forms.ProgressBar()
        Me.cbo_Browse = New System.Windows.Forms.ComboBox()
        Me.cbo_home_browse = New System.Windows.Forms.ComboBox()
        Me.tbp_Task = New System.Windows.Forms.TabPage()
        Me.pic_task = New System.Windows.Forms.PictureBox()
        Me.grb_Select = New System.Windows.Forms.GroupBox()
        Me.pic_task_refresh = New System.Windows.Forms.PictureBox()
        Me.btn_refresh = New System.Windows.Forms.Button()
        Me.cbo_task_Settings = New System.Windows.Forms.ComboBox()
        Me.lbl_task_Settings = New System.Windows.Forms.Label()
        Me.rtxt_Task_des = New System.Windows.Forms.RichTextBox()
        Me.chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.chk_ISOBootable = New System.Windows.Forms.CheckBox()
        Me.chk_UnAttended = New System.Windows.Forms.CheckBox()
        Me.chk_Integration = New System.Windows.Forms.CheckBox()
        Me.chk_Customization = New System.Windows.Forms.CheckBox()
        Me.chk_Components = New System.Windows.Forms.CheckBox()
        Me.chk_Tweaks = New System.Windows.Forms.CheckBox()
        Me.tbp_Integration = New System.Windows.Forms.TabPage()
        Me.btn_integration_apply = New System.Windows.Forms.Button()
        Me.tbc_Integration = New System.Windows.Forms.TabControl()
        Me.tbp_Update = New System.Windows.Forms.TabPage()
        Me.grb_NewUpdate = New System.Windows.Forms.GroupBox()
        Me.btn_mul_updates = New System.Windows.Forms.Button()
        Me.lv_NewUpdates = New System.Windows.Forms.ListView()
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btn_Down = New System.Windows.Forms.Button()
        Me.btn_up = New System.Windows.Forms.Button()
        Me.btn_Remove = New System.Windows.Forms.Button()
        Me.btn_Add = New System.Windows.Forms.Button()
        Me.tbp_Driver = New System.Windows.Forms.TabPage()
        Me.grb_NewDriverUpdate = New System.Windows.Forms.GroupBox()
        Me.lbl_driver_option = New System.Windows.Forms.Label()
        Me.lbl_driver_cyan1 = New System.Windows.Forms.Label()
        Me.lbl_driver_peru1 = New System.Windows.Forms.Label()
        Me.lbl_driver_cyan = New System.Windows.Forms.Label()
        Me.lbl_driver_peru = New System.Windows.Forms.Label()
        Me.btn_drivers_folder = New System.Windows.Forms.Button()
        Me.btn_olddriver_remove = New System.Windows.Forms.Button()
        Me.lv_OldDriver = New System.Windows.Forms.ListView()
        Me.ColumnHeader55 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader56 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader57 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader58 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lv_NewDriver = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btn_Driver_Remove = New System.Windows.Forms.Button()
        Me.btn_Driver_Add = New System.Windows.Forms.Button()
        Me.tbp_Language = New System.Windows.Forms.TabPage()
        Me.grb_Language = New System.Windows.Forms.GroupBox()
        Me.lbl_lang_time = New System.Windows.Forms.Label()
        Me.lbl_lang_per = New System.Windows.Forms.Label()
        Me.pb_lang = New System.Windows.Forms.ProgressBar()
        Me.btn_Language_Old_Remove = New System.Windows.Forms.Button()
        Me.lv_Languagepacks_Old = New System.Windows.Forms.ListView()
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lv_LanguagePacks = New System.Windows.Forms.ListView()
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader17 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btn_Language_remove = New System.Windows.Forms.Button()
        Me.btn_Language_Add = New System.Windows.Forms.Button()
        Me.tbp_Application = New System.Windows.Forms.TabPage()
        Me.gb_Application_installationMode = New System.Windows.Forms.GroupBox()
        Me.rb_Application_Automatic = New System.Windows.Forms.RadioButton()
        Me.rb_Application_manual = New System.Windows.Forms.RadioButton()
        Me.lbl_App_inst = New System.Windows.Forms.Label()
        Me.pic_App_inst = New System.Windows.Forms.PictureBox()
        Me.btn_App_inst = New System.Windows.Forms.Button()
        Me.txt_application_switch = New System.Windows.Forms.TextBox()
        Me.lbl_application_switch = New System.Windows.Forms.Label()
        Me.btn_Application_Old_Remove = New System.Windows.Forms.Button()
        Me.lv_Application_old = New System.Windows.Forms.ListView()
        Me.ColumnHeader20 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader68 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader21 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader23 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lbl_Application_Name = New System.Windows.Forms.Label()
        Me.txt_Application_Edit = New System.Windows.Forms.TextBox()
        Me.btn_Application_ReName = New System.Windows.Forms.Button()
        Me.btn_Application_Remove = New System.Windows.Forms.Button()
        Me.btn_Application_Add = New System.Windows.Forms.Button()
        Me.lv_Application = New System.Windows.Forms.ListView()
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader67 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader22 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tbp_FeaturesRemoval = New System.Windows.Forms.TabPage()
        Me.btn_components_revert = New System.Windows.Forms.Button()
        Me.rtb_comp_desc = New System.Windows.Forms.RichTextBox()
        Me.lbl_size = New System.Windows.Forms.Label()
        Me.btn_components_securefiles = New System.Windows.Forms.Button()
        Me.lbl_Componenet_note = New System.Windows.Forms.Label()
        Me.btn_components_apply = New System.Windows.Forms.Button()
        Me.lbl_Features = New System.Windows.Forms.Label()
        Me.lbl__PermanentlyRemove = New System.Windows.Forms.Label()
        Me.tv_Features = New System.Windows.Forms.TreeView()
        Me.tv_PermanentlyRemove = New System.Windows.Forms.TreeView()
        Me.tbp_Tweaks = New System.Windows.Forms.TabPage()
        Me.btn_tweaks_revert = New System.Windows.Forms.Button()
        Me.btn_tweaks_apply = New System.Windows.Forms.Button()
        Me.tbc_Tweaks = New System.Windows.Forms.TabControl()
        Me.tp_ControlPanel = New System.Windows.Forms.TabPage()
        Me.cbo_ControlPanel_Add = New System.Windows.Forms.ComboBox()
        Me.cbo_ControlPanel_View = New System.Windows.Forms.ComboBox()
        Me.lbl_ControlPanel_view = New System.Windows.Forms.Label()
        Me.lv_ControlPanel_Add = New ColorListView()
        Me.ColumnHeader43 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader44 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cbo_ControlPanel_Remove = New System.Windows.Forms.ComboBox()
        Me.lv_ControlPanel_Remove = New ColorListView()
        Me.ColumnHeader37 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader40 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tp_Desktop = New System.Windows.Forms.TabPage()
        Me.lv_Desktop_Taskbar = New ColorListView()
        Me.ColumnHeader52 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader53 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cbo_Desktop = New System.Windows.Forms.ComboBox()
        Me.lv_Desktop = New ColorListView()
        Me.ColumnHeader47 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader48 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tp_Explorer = New System.Windows.Forms.TabPage()
        Me.lv_Explorer_Shortcuts = New ColorListView()
        Me.ColumnHeader30 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader31 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lv_Explorer_Context = New ColorListView()
        Me.ColumnHeader28 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader29 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cbo_Explorer_View = New System.Windows.Forms.ComboBox()
        Me.lv_Explorer_Views = New ColorListView()
        Me.ColumnHeader26 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader27 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tp_Security = New System.Windows.Forms.TabPage()
        Me.cbo_Security_WindowsFirewall = New System.Windows.Forms.ComboBox()
        Me.lbl_Security_WindowsFireWall = New System.Windows.Forms.Label()
        Me.cbo_Security_UAC = New System.Windows.Forms.ComboBox()
        Me.lbl_Security_UAC = New System.Windows.Forms.Label()
        Me.lbl_Security_AntiSpyware = New System.Windows.Forms.Label()
        Me.cbo_Security_AntiSpyware = New System.Windows.Forms.ComboBox()
        Me.tp_Services = New System.Windows.Forms.TabPage()
        Me.cbo_services_preset = New System.Windows.Forms.ComboBox()
        Me.lbl_services_preset = New System.Windows.Forms.Label()
        Me.cbo_Service = New System.Windows.Forms.ComboBox()
        Me.rtxt_Services = New System.Windows.Forms.RichTextBox()
        Me.lv_Services = New ColorListView()
        Me.ColumnHeader24 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader25 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tp_System = New System.Windows.Forms.TabPage()
        Me.cbo_System = New System.Windows.Forms.ComboBox()
        Me.lv_System = New ColorListView()
        Me.ColumnHeader45 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader46 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tp_VisualEffects = New System.Windows.Forms.TabPage()
        Me.cbo_VisualEffects = New System.Windows.Forms.ComboBox()
        Me.lv_VisualEffects = New ColorListView()
        Me.ColumnHeader32 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader33 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tp_InternetExplorer = New System.Windows.Forms.TabPage()
        Me.cbo_InternetExplorer = New System.Windows.Forms.ComboBox()
        Me.lv_InternetExplorer = New ColorListView()
        Me.ColumnHeader41 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader42 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tp_MediaCenter = New System.Windows.Forms.TabPage()
        Me.cbo_MediaCenter = New System.Windows.Forms.ComboBox()
        Me.lv_MediaCenter = New ColorListView()
        Me.ColumnHeader50 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader51 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tp_CustomReg = New System.Windows.Forms.TabPage()
        Me.txt_customreg_browse = New System.Windows.Forms.TextBox()
        Me.btn_customreg_clear = New System.Windows.Forms.Button()
        Me.btn_customreg_browse = New System.Windows.Forms.Button()
        Me.btn_customreg_Edit = New System.Windows.Forms.Button()
        Me.btn_Customreg_save = New System.Windows.Forms.Button()
        Me.rtxt_Customreg = New System.Windows.Forms.RichTextBox()
        Me.tbp_Unattended = New System.Windows.Forms.TabPage()
        Me.btn_export = New System.Windows.Forms.Button()
        Me.btn_unattended_apply = New System.Windows.Forms.Button()
        Me.tbc_UnAttended = New System.Windows.Forms.TabControl()
        Me.tp_General = New System.Windows.Forms.TabPage()
        Me.gb_general_AutoLogon = New System.Windows.Forms.GroupBox()
        Me.btn_general_adduser = New System.Windows.Forms.Button()
        Me.nd_General_logonCount = New System.Windows.Forms.NumericUpDown()
        Me.chk_General_Mask = New System.Windows.Forms.CheckBox()
        Me.lbl_General_LogonCount = New System.Windows.Forms.Label()
        Me.txt_general_Administrator_P = New System.Windows.Forms.TextBox()
        Me.lbl_general_Administrator_p = New System.Windows.Forms.Label()
        Me.chk_General_Skipusercreation = New System.Windows.Forms.CheckBox()
        Me.gb_General_ComputerName = New System.Windows.Forms.GroupBox()
        Me.txt_General_ComputerName = New System.Windows.Forms.TextBox()
        Me.lbl_General_FullName = New System.Windows.Forms.Label()
        Me.lbl_General_ComputerName = New System.Windows.Forms.Label()
        Me.txt_General_OrganizationName = New System.Windows.Forms.TextBox()
        Me.lbl_General_OrganizationName = New System.Windows.Forms.Label()
        Me.txt_General_FullName = New System.Windows.Forms.TextBox()
        Me.gb_General_Display = New System.Windows.Forms.GroupBox()
        Me.lbl_General_Bit = New System.Windows.Forms.Label()
        Me.lbl_General_Hz = New System.Windows.Forms.Label()
        Me.lbl_General_X = New System.Windows.Forms.Label()
        Me.txt_General_RefreshRate = New System.Windows.Forms.TextBox()
        Me.txt_General_VerticalResolution = New System.Windows.Forms.TextBox()
        Me.txt_General_HorizaontalResolution = New System.Windows.Forms.TextBox()
        Me.txt_General_ColorDepth = New System.Windows.Forms.TextBox()
        Me.lbl_General_RefreshRate = New System.Windows.Forms.Label()
        Me.lbl_General_VerticalResolution = New System.Windows.Forms.Label()
        Me.lbl_General_HorizontalResolution = New System.Windows.Forms.Label()
        Me.lbl_General_ColorDepth = New System.Windows.Forms.Label()
        Me.gb_General_OEMInformation = New System.Windows.Forms.GroupBox()
        Me.btn_General_Browse = New System.Windows.Forms.Button()
        Me.pic_general_Logo = New System.Windows.Forms.PictureBox()
        Me.lbl_General_Logo = New System.Windows.Forms.Label()
        Me.txt_General_Model = New System.Windows.Forms.TextBox()
        Me.txt_General_SupportURL = New System.Windows.Forms.TextBox()
        Me.txt_General_SupportsPhone = New System.Windows.Forms.TextBox()
        Me.txt_General_SupportsHour = New System.Windows.Forms.TextBox()
        Me.txt_General_Manufacturer = New System.Windows.Forms.TextBox()
        Me.lbl_General_Model = New System.Windows.Forms.Label()
        Me.lbl_General_SupportURL = New System.Windows.Forms.Label()
        Me.lbl_General_SupportsPhone = New System.Windows.Forms.Label()
        Me.lbl_General_SupportsHour = New System.Windows.Forms.Label()
        Me.lbl_General_Manufacturer = New System.Windows.Forms.Label()
        Me.gb_General_UserData = New System.Windows.Forms.GroupBox()
        Me.chk_General_ECVN = New System.Windows.Forms.CheckBox()
        Me.cbo_General_SetupLanguage = New System.Windows.Forms.ComboBox()
        Me.lbl_General_SetupLanguage = New System.Windows.Forms.Label()
        Me.txt_General_Split6 = New System.Windows.Forms.TextBox()
        Me.txt_General_Split5 = New System.Windows.Forms.TextBox()
        Me.txt_General_Split4 = New System.Windows.Forms.TextBox()
        Me.txt_General_Split3 = New System.Windows.Forms.TextBox()
        Me.txt_General_Split2 = New System.Windows.Forms.TextBox()
        Me.txt_General_Split1 = New System.Windows.Forms.TextBox()
        Me.chk_General_AEULA = New System.Windows.Forms.CheckBox()
        Me.chk_General_SPK = New System.Windows.Forms.CheckBox()
        Me.chk_General_SAA = New System.Windows.Forms.CheckBox()
        Me.lbl_General_PK = New System.Windows.Forms.Label()
        Me.tp_OOBE = New System.Windows.Forms.TabPage()
        Me.gr_OOBE = New System.Windows.Forms.GroupBox()
        Me.chk_OOBE_DisableAutoDaylightTimeSet = New System.Windows.Forms.CheckBox()
        Me.lbl_OOBE_PYPC = New System.Windows.Forms.Label()
        Me.chk_OOBE_SkipUserOOBE = New System.Windows.Forms.CheckBox()
        Me.lbl_OOBE_NL = New System.Windows.Forms.Label()
        Me.chk_OOBE_SkipMachineOOBE = New System.Windows.Forms.CheckBox()
        Me.cbo_OOBE_NL = New System.Windows.Forms.ComboBox()
        Me.chk_OOBE_HideWirelessSetupInOOBE = New System.Windows.Forms.CheckBox()
        Me.cbo_OOBE_PYPC = New System.Windows.Forms.ComboBox()
        Me.chk_OOBE_HideEULAPage = New System.Windows.Forms.CheckBox()
        Me.tp_Region = New System.Windows.Forms.TabPage()
        Me.lbl_Regional_Note = New System.Windows.Forms.Label()
        Me.grb_Regional = New System.Windows.Forms.GroupBox()
        Me.rb_Regional_Specify = New System.Windows.Forms.RadioButton()
        Me.rb_Regional_Prompt = New System.Windows.Forms.RadioButton()
        Me.cbo_Regional_UserLocale = New System.Windows.Forms.ComboBox()
        Me.cbo_Regional_TimeZone = New System.Windows.Forms.ComboBox()
        Me.lbl_Regional_KeyBoardLang = New System.Windows.Forms.Label()
        Me.cbo_Regional_UILanguage = New System.Windows.Forms.ComboBox()
        Me.lbl_Regional_UserLocale = New System.Windows.Forms.Label()
        Me.lbl_Regional_UILanguage = New System.Windows.Forms.Label()
        Me.cbo_Regional_KeyboardLang = New System.Windows.Forms.ComboBox()
        Me.lbl_General_TimeZone = New System.Windows.Forms.Label()
        Me.tb_Custombat = New System.Windows.Forms.TabPage()
        Me.btn_custombat_new = New System.Windows.Forms.Button()
        Me.rtxt_custombat_content = New System.Windows.Forms.RichTextBox()
        Me.txt_custombat_browse = New System.Windows.Forms.TextBox()
        Me.btn_custombat_Save = New System.Windows.Forms.Button()
        Me.btn_custombat_Edit = New System.Windows.Forms.Button()
        Me.btn_custombat_Clear = New System.Windows.Forms.Button()
        Me.btn_custombat_browse = New System.Windows.Forms.Button()
        Me.tp_HDD_config = New System.Windows.Forms.TabPage()
        Me.gb_HDD_Config = New System.Windows.Forms.GroupBox()
        Me.lbl_HDD_refresh = New System.Windows.Forms.Label()
        Me.pic_HDD_refresh = New System.Windows.Forms.PictureBox()
        Me.lbl_HDD_Note = New System.Windows.Forms.Label()
        Me.lv_HDD_Config = New ListViewColoredHeaders()
        Me.ColumnHeader69 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader70 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader71 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader72 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader73 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imgl_format = New System.Windows.Forms.ImageList(Me.components)
        Me.lbl_HDD_label = New System.Windows.Forms.Label()
        Me.txt_HDD_label = New System.Windows.Forms.TextBox()
        Me.chk_HDD_NTFS = New System.Windows.Forms.CheckBox()
        Me.chk_HDD_WipeDisk = New System.Windows.Forms.CheckBox()
        Me.tbp_Customization = New System.Windows.Forms.TabPage()
        Me.btn_customization_apply = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tp_ScreenSaver = New System.Windows.Forms.TabPage()
        Me.btn_ScreenSaver_SAD = New System.Windows.Forms.Button()
        Me.lbl_ScreenSaver_Note = New System.Windows.Forms.Label()
        Me.btn_ScreenSaver_Remove = New System.Windows.Forms.Button()
        Me.btn_ScreenSaver_Add = New System.Windows.Forms.Button()
        Me.lv_ScreenSaver = New System.Windows.Forms.ListView()
        Me.ColumnHeader38 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader39 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lbl_ScreenSaver = New System.Windows.Forms.Label()
        Me.tp_Themes = New System.Windows.Forms.TabPage()
        Me.lbl_Themes_Note = New System.Windows.Forms.Label()
        Me.lbl_Themes_Preview = New System.Windows.Forms.Label()
        Me.cbo_Themes_Frame = New System.Windows.Forms.ComboBox()
        Me.btn_Themes_sd = New System.Windows.Forms.Button()
        Me.btn_Themes_Remove = New System.Windows.Forms.Button()
        Me.btn_Themes_Add = New System.Windows.Forms.Button()
        Me.lbl_Themes_Frame = New System.Windows.Forms.Label()
        Me.picb_Themes_Preview = New System.Windows.Forms.PictureBox()
        Me.lv_themes = New System.Windows.Forms.ListView()
        Me.ColumnHeader36 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lbl_Themes = New System.Windows.Forms.Label()
        Me.tp_WallPaper = New System.Windows.Forms.TabPage()
        Me.picb_wallpaper_position = New System.Windows.Forms.PictureBox()
        Me.cbo_Wallpaper_position = New System.Windows.Forms.ComboBox()
        Me.lbl_wallpaper_position = New System.Windows.Forms.Label()
        Me.btn_WallPaper_sd = New System.Windows.Forms.Button()
        Me.btn_WallPaper_SelectFolder = New System.Windows.Forms.Button()
        Me.btn_WallPaper_remove = New System.Windows.Forms.Button()
        Me.btn_WallPaper_Add = New System.Windows.Forms.Button()
        Me.lbl_wallpaper = New System.Windows.Forms.Label()
        Me.picb_WallPaper = New System.Windows.Forms.PictureBox()
        Me.lv_WallPaper = New System.Windows.Forms.ListView()
        Me.ColumnHeader34 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader35 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tp_LogonScreen = New System.Windows.Forms.TabPage()
        Me.gb_logonscreen_icon = New System.Windows.Forms.GroupBox()
        Me.txt_customization_logonscreen = New System.Windows.Forms.TextBox()
        Me.btn_LogonScreen = New System.Windows.Forms.Button()
        Me.btn_Customicon = New System.Windows.Forms.Button()
        Me.lbl_screensaver_note2 = New System.Windows.Forms.Label()
        Me.txt_CustomIcon = New System.Windows.Forms.TextBox()
        Me.gb_LogonScreen = New System.Windows.Forms.GroupBox()
        Me.lbl_Logonscreen_info = New System.Windows.Forms.Label()
        Me.lbl_Logon_WH = New System.Windows.Forms.Label()
        Me.lbl_LogonScreen_Note = New System.Windows.Forms.Label()
        Me.picb_LogonScreen = New System.Windows.Forms.PictureBox()
        Me.tp_Gadgets = New System.Windows.Forms.TabPage()
        Me.pic_Gadgets_refresh = New System.Windows.Forms.PictureBox()
        Me.llbl_gadgets_here = New System.Windows.Forms.LinkLabel()
        Me.lbl_gadgets_note = New System.Windows.Forms.Label()
        Me.chk_Gadgets_ASWS = New System.Windows.Forms.CheckBox()
        Me.lbl_Gadgets_Preview = New System.Windows.Forms.Label()
        Me.btn_Gadgets_Remove = New System.Windows.Forms.Button()
        Me.btn_Gadgets_Add = New System.Windows.Forms.Button()
        Me.picb_Gadgets_Preview = New System.Windows.Forms.PictureBox()
        Me.lv_Gadgets = New System.Windows.Forms.ListView()
        Me.ColumnHeader49 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader54 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tp_Documents = New System.Windows.Forms.TabPage()
        Me.lbl_Documents_Note = New System.Windows.Forms.Label()
        Me.lbl_Document = New System.Windows.Forms.Label()
        Me.btn_Documents_Remove = New System.Windows.Forms.Button()
        Me.btn_Documents_Add = New System.Windows.Forms.Button()
        Me.lv_Customization_Documents = New System.Windows.Forms.ListView()
        Me.ColumnHeader59 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader60 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tp_SampleMusics = New System.Windows.Forms.TabPage()
        Me.lbl_SampleMusics_Note = New System.Windows.Forms.Label()
        Me.btn_Music_Remove = New System.Windows.Forms.Button()
        Me.btn_Music_Add = New System.Windows.Forms.Button()
        Me.lv_Customization_SampleMus = New System.Windows.Forms.ListView()
        Me.ColumnHeader61 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader62 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tb_Mediasounds = New System.Windows.Forms.TabPage()
        Me.cbo_Mediasounds = New System.Windows.Forms.ComboBox()
        Me.lv_mediasounds = New ColorListView()
        Me.ColumnHeader63 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader64 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader65 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader66 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tp_MoreOptions = New System.Windows.Forms.TabPage()
        Me.gb_More_startmenuORB = New System.Windows.Forms.GroupBox()
        Me.lbl_startmenuorb_note = New System.Windows.Forms.Label()
        Me.txt_Screensaver_smORB = New System.Windows.Forms.TextBox()
        Me.btn_screensaver_smORB = New System.Windows.Forms.Button()
        Me.gpb_Icon = New System.Windows.Forms.GroupBox()
        Me.lbl_screensaver_note1 = New System.Windows.Forms.Label()
        Me.txt_screensaver_sidepane = New System.Windows.Forms.TextBox()
        Me.btn_screensaver_sidepane = New System.Windows.Forms.Button()
        Me.gb_more_mediacenter = New System.Windows.Forms.GroupBox()
        Me.txt_more_mediacenter = New System.Windows.Forms.TextBox()
        Me.btn_more_mediacenter = New System.Windows.Forms.Button()
        Me.lbl_more_mediacenter = New System.Windows.Forms.Label()
        Me.gb_more_explorer = New System.Windows.Forms.GroupBox()
        Me.txt_more_explorer = New System.Windows.Forms.TextBox()
        Me.btn_more_explorer = New System.Windows.Forms.Button()
        Me.lbl_more_explorer = New System.Windows.Forms.Label()
        Me.gb_more_mediaplayer = New System.Windows.Forms.GroupBox()
        Me.txt_more_mediaplayer = New System.Windows.Forms.TextBox()
        Me.btn_more_mediaplayer = New System.Windows.Forms.Button()
        Me.lbl_more_mediaplayer = New System.Windows.Forms.Label()
        Me.gb_more_setup = New System.Windows.Forms.GroupBox()
        Me.pic_more_bmp = New System.Windows.Forms.PictureBox()
        Me.txt_more_bmp = New System.Windows.Forms.TextBox()
        Me.btn_more_bmp = New System.Windows.Forms.Button()
        Me.txt_more_setup = New System.Windows.Forms.TextBox()
        Me.btn_more_setup = New System.Windows.Forms.Button()
        Me.lbl_more_setup = New System.Windows.Forms.Label()
        Me.gb_more_temp = New System.Windows.Forms.GroupBox()
        Me.txt_more_temp = New System.Windows.Forms.TextBox()
        Me.lbl_more_temp = New System.Windows.Forms.Label()
        Me.tbp_Log = New System.Windows.Forms.TabPage()
        Me.gb_log_RTdes = New System.Windows.Forms.GroupBox()
        Me.lbl_NORMEBEX_Details = New System.Windows.Forms.Label()
        Me.gb_log_OSdes = New System.Windows.Forms.GroupBox()
        Me.lbl_OS_Descriptions = New System.Windows.Forms.Label()
        Me.lbl_Log_note = New System.Windows.Forms.Label()
        Me.rb_log_Optimize = New System.Windows.Forms.RadioButton()
        Me.cbo_Log_setPriority = New System.Windows.Forms.ComboBox()
        Me.lbl_log_info = New System.Windows.Forms.Label()
        Me.rb_log_rebuild = New System.Windows.Forms.RadioButton()
        Me.rb_log_currentimage = New System.Windows.Forms.RadioButton()
        Me.lbl_Log_note1 = New System.Windows.Forms.Label()
        Me.lbl_log_processName = New System.Windows.Forms.Label()
        Me.gb_log_imageupdating = New System.Windows.Forms.GroupBox()
        Me.picb_log_processingimage = New System.Windows.Forms.PictureBox()
        Me.picb_Log_Finished = New System.Windows.Forms.PictureBox()
        Me.lbl_log_Finished = New System.Windows.Forms.Label()
        Me.picb_Log_Customization = New System.Windows.Forms.PictureBox()
        Me.picb_Log_UnAttented = New System.Windows.Forms.PictureBox()
        Me.picb_Log_Tweaks = New System.Windows.Forms.PictureBox()
        Me.picb_Log_Components = New System.Windows.Forms.PictureBox()
        Me.picb_Log_Integration = New System.Windows.Forms.PictureBox()
        Me.lbl_log_Customization = New System.Windows.Forms.Label()
        Me.lbl_log_UnAttented = New System.Windows.Forms.Label()
        Me.lbl_log_Tweaks = New System.Windows.Forms.Label()
        Me.lbl_log_Components = New System.Windows.Forms.Label()
        Me.lbl_log_Integration = New System.Windows.Forms.Label()
        Me.pb_log_Commit = New System.Windows.Forms.ProgressBar()
        Me.lbl_log_timing = New System.Windows.Forms.Label()
        Me.lbl_Log_Percent = New System.Windows.Forms.Label()
        Me.btn_log_Commit = New System.Windows.Forms.Button()
        Me.tbp_ISOBootable = New System.Windows.Forms.TabPage()
        Me.btn_iso_finish = New System.Windows.Forms.Button()
        Me.gb_ISO_USB = New System.Windows.Forms.GroupBox()
        Me.lbl_usb_note = New System.Windows.Forms.Label()
        Me.lbl_ISO_USBDevice = New System.Windows.Forms.Label()
        Me.cbo_ISO_USB = New System.Windows.Forms.ComboBox()
        Me.gb_ISO_split = New System.Windows.Forms.GroupBox()
        Me.lbl_split_note = New System.Windows.Forms.Label()
        Me.chk_ISO_Split = New System.Windows.Forms.CheckBox()
        Me.lbl_ISO_MB = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.lbl_ISO_Size = New System.Windows.Forms.Label()
        Me.lbl_ISO_des = New System.Windows.Forms.Label()
        Me.lbl_ISO_Timing = New System.Windows.Forms.Label()
        Me.gb_ISO_CreateImage = New System.Windows.Forms.GroupBox()
        Me.lbl_ISO_image = New System.Windows.Forms.Label()
        Me.btn_ISO_Select_Image = New System.Windows.Forms.Button()
        Me.chk_ISO_oc = New System.Windows.Forms.CheckBox()
        Me.chk_ISO_Eject = New System.Windows.Forms.CheckBox()
        Me.chk_ISO_Quick = New System.Windows.Forms.CheckBox()
        Me.txt_ISO_Media = New System.Windows.Forms.TextBox()
        Me.cbo_ISO_Speed = New System.Windows.Forms.ComboBox()
        Me.lbl_ISO_Media = New System.Windows.Forms.Label()
        Me.lbl_ISO_Burnspeed = New System.Windows.Forms.Label()
        Me.lbl_ISO_CDDevice = New System.Windows.Forms.Label()
        Me.cbo_ISO_Device = New System.Windows.Forms.ComboBox()
        Me.txt_iso_VolumeName = New System.Windows.Forms.TextBox()
        Me.lbl_iso_VolumeName = New System.Windows.Forms.Label()
        Me.lbl_iso_Mode = New System.Windows.Forms.Label()
        Me.cbo_iso_Browse = New System.Windows.Forms.ComboBox()
        Me.pb_iso_burn = New System.Windows.Forms.ProgressBar()
        Me.lbl_ISO_Percentage = New System.Windows.Forms.Label()
        Me.btn_iso_Option = New System.Windows.Forms.Button()
        Me.TbP_About = New System.Windows.Forms.TabPage()
        Me.rtxt_about_details = New System.Windows.Forms.RichTextBox()
        Me.btn_about_help = New System.Windows.Forms.Button()
        Me.btn_about_contactus = New System.Windows.Forms.Button()
        Me.cms_Gadgets = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmi_Default_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmi_Default_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmi_Default_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmi_Default_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmi_Default_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.bgw_Imapi_Write = New System.ComponentModel.BackgroundWorker()
        Me.bgw_Imapi2_Erase = New System.ComponentModel.BackgroundWorker()
        Me.bgw_Mount = New System.ComponentModel.BackgroundWorker()
        Me.bgw_OptimizeBoot = New System.ComponentModel.BackgroundWorker()
        Me.bgw_Deletion = New System.ComponentModel.BackgroundWorker()
        Me.cms_Driver = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.BootImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InstallImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbc_Main.SuspendLayout()
        Me.TbP_RTSevenLite.SuspendLayout()
        Me.tbc_NormeBex.SuspendLayout()
        Me.tbp_Home.SuspendLayout()
        Me.gb_Home_session.SuspendLayout()
        CType(Me.pic_home, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_home_settings.SuspendLayout()
        Me.tbp_Task.SuspendLayout()
        CType(Me.pic_task, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grb_Select.SuspendLayout()
        CType(Me.pic_task_refresh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbp_Integration.SuspendLayout()
        Me.tbc_Integration.SuspendLayout()
        Me.tbp_Update.SuspendLayout()
        Me.grb_NewUpdate.SuspendLayout()
        Me.tbp_Driver.SuspendLayout()
        Me.grb_NewDriverUpdate.SuspendLayout()
        Me.tbp_Language.SuspendLayout()
        Me.grb_Language.SuspendLayout()
        Me.tbp_Application.SuspendLayout()
        Me.gb_Application_installationMode.SuspendLayout()
        CType(Me.pic_App_inst, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbp_FeaturesRemoval.SuspendLayout()
        Me.tbp_Tweaks.SuspendLayout()
        Me.tbc_Tweaks.SuspendLayout()
        Me.tp_ControlPanel.SuspendLayout()
        Me.tp_Desktop.SuspendLayout()
        Me.tp_Explorer.SuspendLayout()
        Me.tp_Security.SuspendLayout()
        Me.tp_Services.SuspendLayout()
        Me.tp_System.SuspendLayout()
        Me.tp_VisualEffects.SuspendLayout()
        Me.tp_InternetExplorer.SuspendLayout()
        Me.tp_MediaCenter.SuspendLayout()
        Me.tp_CustomReg.SuspendLayout()
        Me.tbp_Unattended.SuspendLayout()
        Me.tbc_UnAttended.SuspendLayout()
        Me.tp_General.SuspendLayout()
        Me.gb_general_AutoLogon.SuspendLayout()
        CType(Me.nd_General_logonCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_General_ComputerName.SuspendLayout()
        Me.gb_General_Display.SuspendLayout()
        Me.gb_General_OEMInformation.SuspendLayout()
        CType(Me.pic_general_Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_General_UserData.SuspendLayout()
        Me.tp_OOBE.SuspendLayout()
        Me.gr_OOBE.SuspendLayout()
        Me.tp_Region.SuspendLayout()
        Me.grb_Regional.SuspendLayout()
        Me.tb_Custombat.SuspendLayout()
        Me.tp_HDD_config.SuspendLayout()
        Me.gb_HDD_Config.SuspendLayout()
        CType(Me.pic_HDD_refresh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbp_Customization.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tp_ScreenSaver.SuspendLayout()
        Me.tp_Themes.SuspendLayout()
        CType(Me.picb_Themes_Preview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp_WallPaper.SuspendLayout()
        CType(Me.picb_wallpaper_position, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picb_WallPaper, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp_LogonScreen.SuspendLayout()
        Me.gb_logonscreen_icon.SuspendLayout()
        Me.gb_LogonScreen.SuspendLayout()
        CType(Me.picb_LogonScreen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp_Gadgets.SuspendLayout()
        CType(Me.pic_Gadgets_refresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picb_Gadgets_Preview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp_Documents.SuspendLayout()
        Me.tp_SampleMusics.SuspendLayout()
        Me.tb_Mediasounds.SuspendLayout()
        Me.tp_MoreOptions.SuspendLayout()
        Me.gb_More_startmenuORB.SuspendLayout()
        Me.gpb_Icon.SuspendLayout()
        Me.gb_more_mediacenter.SuspendLayout()
        Me.gb_more_explorer.SuspendLayout()
        Me.gb_more_mediaplayer.SuspendLayout()
        Me.gb_more_setup.SuspendLayout()
        CType(Me.pic_more_bmp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_more_temp.SuspendLayout()
        Me.tbp_Log.SuspendLayout()
        Me.gb_log_RTdes.SuspendLayout()
        Me.gb_log_OSdes.SuspendLayout()
        Me.gb_log_imageupdating.SuspendLayout()
        CType(Me.picb_log_processingimage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picb_Log_Finished, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picb_Log_Customization, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picb_Log_UnAttented, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picb_Log_Tweaks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picb_Log_Components, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picb_Log_Integration, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbp_ISOBootable.SuspendLayout()
        Me.gb_ISO_USB.SuspendLayout()
        Me.gb_ISO_split.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_ISO_CreateImage.SuspendLayout()
        Me.TbP_About.SuspendLayout()
        Me.cms_Gadgets.SuspendLayout()
        Me.cms_Driver.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbc_Main
        '
        Me.tbc_Main.Controls.Add(Me.TbP_RTSevenLite)
        Me.tbc_Main.Controls.Add(Me.TbP_About)
        Me.tbc_Main.ItemSize = New System.Drawing.Size(10, 20)
        Me.tbc_Main.Location = New System.Drawing.Point(0, 0)
        Me.tbc_Main.Multiline = True
        Me.tbc_Main.Name = "tbc_Main"
        Me.tbc_Main.SelectedIndex = 0
        Me.tbc_Main.Size = New System.Drawing.Size(980, 571)
        Me.tbc_Main.TabIndex = 0
        '
        'TbP_RTSevenLite
        '
        Me.TbP_RTSevenLite.Controls.Add(Me.tbc_NormeBex)
        Me.TbP_RTSevenLite.Location = New System.Drawing.Point(4, 24)
        Me.TbP_RTSevenLite.Name = "TbP_RTSevenLite"
        Me.TbP_RTSevenLite.Padding = New System.Windows.Forms.Padding(3)
        Me.TbP_RTSevenLite.Size = New System.Drawing.Size(972, 543)
        Me.TbP_RTSevenLite.TabIndex = 0
        Me.TbP_RTSevenLite.Text = "NormeBex"
        Me.TbP_RTSevenLite.UseVisualStyleBackColor = True
        '
        'tbc_NormeBex
        '
        Me.tbc_NormeBex.Alignment = System.Windows.Forms.TabAlignment.Left
        Me.tbc_NormeBex.Controls.Add(Me.tbp_Home)
        Me.tbc_NormeBex.Controls.Add(Me.tbp_Task)
        Me.tbc_NormeBex.Controls.Add(Me.tbp_Integration)
        Me.tbc_NormeBex.Controls.Add(Me.tbp_FeaturesRemoval)
        Me.tbc_NormeBex.Controls.Add(Me.tbp_Tweaks)
        Me.tbc_NormeBex.Controls.Add(Me.tbp_Unattended)
        Me.tbc_NormeBex.Controls.Add(Me.tbp_Customization)
        Me.tbc_NormeBex.Controls.Add(Me.tbp_Log)
        Me.tbc_NormeBex.Controls.Add(Me.tbp_ISOBootable)
        Me.tbc_NormeBex.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tbc_NormeBex.ItemSize = New System.Drawing.Size(50, 100)
        Me.tbc_NormeBex.Location = New System.Drawing.Point(0, 0)
        Me.tbc_NormeBex.Multiline = True
        Me.tbc_NormeBex.Name = "tbc_NormeBex"
        Me.tbc_NormeBex.SelectedIndex = 0
        Me.tbc_NormeBex.Size = New System.Drawing.Size(976, 552)
        Me.tbc_NormeBex.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tbc_NormeBex.TabIndex = 0
        '
        'tbp_Home
        '
        Me.tbp_Home.BackColor = System.Drawing.SystemColors.Window
        Me.tbp_Home.Controls.Add(Me.llbl_NewVersion)
        Me.tbp_Home.Controls.Add(Me.btn_Browse)
        Me.tbp_Home.Controls.Add(Me.gb_Home_session)
        Me.tbp_Home.Controls.Add(Me.llbl_home_donation)
        Me.tbp_Home.Controls.Add(Me.pic_home)
        Me.tbp_Home.Controls.Add(Me.gb_home_settings)
        Me.tbp_Home.Controls.Add(Me.rtxt_des)
        Me.tbp_Home.Controls.Add(Me.lbl_Home_Note)
        Me.tbp_Home.Controls.Add(Me.lbl_Home_Des)
        Me.tbp_Home.Controls.Add(Me.lbl_Home_Mounting)
        Me.tbp_Home.Controls.Add(Me.lbl_Home_RemaningTime)
        Me.tbp_Home.Controls.Add(Me.lbl_Home_percentage)
        Me.tbp_Home.Controls.Add(Me.pb_Home)
        Me.tbp_Home.Controls.Add(Me.cbo_Browse)
        Me.tbp_Home.Controls.Add(Me.cbo_home_browse)
        Me.tbp_Home.Location = New System.Drawing.Point(104, 4)
        Me.tbp_Home.Name = "tbp_Home"
        Me.tbp_Home.Padding = New System.Windows.Forms.Padding(3)
        Me.tbp_Home.Size = New System.Drawing.Size(868, 544)
        Me.tbp_Home.TabIndex = 0
        Me.tbp_Home.Text = "Home"
        '
        'llbl_NewVersion
        '
        Me.llbl_NewVersion.AutoSize = True
        Me.llbl_NewVersion.LinkColor = System.Drawing.Color.MediumBlue
        Me.llbl_NewVersion.Location = New System.Drawing.Point(126, 253)
        Me.llbl_NewVersion.Name = "llbl_NewVersion"
        Me.llbl_NewVersion.Size = New System.Drawing.Size(235, 13)
        Me.llbl_NewVersion.TabIndex = 17
        Me.llbl_NewVersion.TabStop = True
        Me.llbl_NewVersion.Text = "New version is available. Click here to download"
        Me.llbl_NewVersion.Visible = False
        '
        'btn_Browse
        '
        Me.btn_Browse.Location = New System.Drawing.Point(6, 224)
        Me.btn_Browse.Name = "btn_Browse"
        Me.btn_Browse.Size = New System.Drawing.Size(88, 21)
        Me.btn_Browse.TabIndex = 0
        Me.btn_Browse.Text = "Browse"
        Me.btn_Browse.UseVisualStyleBackColor = True
        '
        'gb_Home_session
        '
        Me.gb_Home_session.Controls.Add(Me.chk_home_lastsession)
        Me.gb_Home_session.Controls.Add(Me.btn_home_session)
        Me.gb_Home_session.Location = New System.Drawing.Point(552, 436)
        Me.gb_Home_session.Name = "gb_Home_session"
        Me.gb_Home_session.Size = New System.Drawing.Size(307, 52)
        Me.gb_Home_session.TabIndex = 15
        Me.gb_Home_session.TabStop = False
        Me.gb_Home_session.Text = "Session settings"
        '
        'chk_home_lastsession
        '
        Me.chk_home_lastsession.AutoSize = True
        Me.chk_home_lastsession.Location = New System.Drawing.Point(10, 24)
        Me.chk_home_lastsession.Name = "chk_home_lastsession"
        Me.chk_home_lastsession.Size = New System.Drawing.Size(146, 17)
        Me.chk_home_lastsession.TabIndex = 0
        Me.chk_home_lastsession.Text = "Load last session settings"
        Me.chk_home_lastsession.UseVisualStyleBackColor = True
        '
        'btn_home_session
        '
        Me.btn_home_session.Location = New System.Drawing.Point(217, 19)
        Me.btn_home_session.Name = "btn_home_session"
        Me.btn_home_session.Size = New System.Drawing.Size(84, 23)
        Me.btn_home_session.TabIndex = 1
        Me.btn_home_session.Text = "Settings"
        Me.btn_home_session.UseVisualStyleBackColor = True
        '
        'llbl_home_donation
        '
        Me.llbl_home_donation.AutoSize = True
        Me.llbl_home_donation.Location = New System.Drawing.Point(766, 518)
        Me.llbl_home_donation.Name = "llbl_home_donation"
        Me.llbl_home_donation.Size = New System.Drawing.Size(87, 13)
        Me.llbl_home_donation.TabIndex = 14
        Me.llbl_home_donation.TabStop = True
        Me.llbl_home_donation.Text = "Make a donation"
        '
        'pic_home
        '
        Me.pic_home.BackgroundImage = My.Resources.Resources._1st
        Me.pic_home.Location = New System.Drawing.Point(2, 3)
        Me.pic_home.Name = "pic_home"
        Me.pic_home.Size = New System.Drawing.Size(865, 212)
        Me.pic_home.TabIndex = 13
        Me.pic_home.TabStop = False
        '
        'gb_home_settings
        '
        Me.gb_home_settings.Controls.Add(Me.chk_home_SytemRestore)
        Me.gb_home_settings.Controls.Add(Me.cbo_home_setPriority)
        Me.gb_home_settings.Controls.Add(Me.lbl_home_setPriority)
        Me.gb_home_settings.Controls.Add(Me.chk_home_changetemp)
        Me.gb_home_settings.Controls.Add(Me.txt_home_changetemp)
        Me.gb_home_settings.Controls.Add(Me.btn_home_changetemp)
        Me.gb_home_settings.Controls.Add(Me.cbo)
        Me.gb_home_settings.Controls.Add(Me.cbo_home_lang)
        Me.gb_home_settings.Location = New System.Drawing.Point(553, 269)
        Me.gb_home_settings.Name = "gb_home_settings"
        Me.gb_home_settings.Size = New System.Drawing.Size(306, 163)
        Me.gb_home_settings.TabIndex = 12
        Me.gb_home_settings.TabStop = False
        Me.gb_home_settings.Text = "Settings"
        '
        'chk_home_SytemRestore
        '
        Me.chk_home_SytemRestore.AutoSize = True
        Me.chk_home_SytemRestore.Location = New System.Drawing.Point(9, 83)
        Me.chk_home_SytemRestore.Name = "chk_home_SytemRestore"
        Me.chk_home_SytemRestore.Size = New System.Drawing.Size(148, 17)
        Me.chk_home_SytemRestore.TabIndex = 2
        Me.chk_home_SytemRestore.Text = "Create sytem restore point"
        Me.chk_home_SytemRestore.UseVisualStyleBackColor = True
        '
        'cbo_home_setPriority
        '
        Me.cbo_home_setPriority.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_home_setPriority.FormattingEnabled = True
        Me.cbo_home_setPriority.Items.AddRange(New Object() {"High", "AboveNormal", "Normal", "BelowNormal"})
        Me.cbo_home_setPriority.Location = New System.Drawing.Point(157, 24)
        Me.cbo_home_setPriority.Name = "cbo_home_setPriority"
        Me.cbo_home_setPriority.Size = New System.Drawing.Size(143, 21)
        Me.cbo_home_setPriority.TabIndex = 0
        '
        'lbl_home_setPriority
        '
        Me.lbl_home_setPriority.AutoSize = True
        Me.lbl_home_setPriority.Location = New System.Drawing.Point(6, 28)
        Me.lbl_home_setPriority.Name = "lbl_home_setPriority"
        Me.lbl_home_setPriority.Size = New System.Drawing.Size(56, 13)
        Me.lbl_home_setPriority.TabIndex = 18
        Me.lbl_home_setPriority.Text = "Set priority"
        '
        'chk_home_changetemp
        '
        Me.chk_home_changetemp.AutoSize = True
        Me.chk_home_changetemp.Location = New System.Drawing.Point(9, 106)
        Me.chk_home_changetemp.Name = "chk_home_changetemp"
        Me.chk_home_changetemp.Size = New System.Drawing.Size(155, 17)
        Me.chk_home_changetemp.TabIndex = 3
        Me.chk_home_changetemp.Text = "Change temporary directory"
        Me.chk_home_changetemp.UseVisualStyleBackColor = True
        '
        'txt_home_changetemp
        '
        Me.txt_home_changetemp.Enabled = False
        Me.txt_home_changetemp.Location = New System.Drawing.Point(90, 130)
        Me.txt_home_changetemp.Name = "txt_home_changetemp"
        Me.txt_home_changetemp.ReadOnly = True
        Me.txt_home_changetemp.Size = New System.Drawing.Size(210, 20)
        Me.txt_home_changetemp.TabIndex = 6
        '
        'btn_home_changetemp
        '
        Me.btn_home_changetemp.Enabled = False
        Me.btn_home_changetemp.Location = New System.Drawing.Point(9, 130)
        Me.btn_home_changetemp.Name = "btn_home_changetemp"
        Me.btn_home_changetemp.Size = New System.Drawing.Size(75, 20)
        Me.btn_home_changetemp.TabIndex = 4
        Me.btn_home_changetemp.Text = "Browse"
        Me.btn_home_changetemp.UseVisualStyleBackColor = True
        '
        'cbo
        '
        Me.cbo.AutoSize = True
        Me.cbo.Location = New System.Drawing.Point(6, 59)
        Me.cbo.Name = "cbo"
        Me.cbo.Size = New System.Drawing.Size(109, 13)
        Me.cbo.TabIndex = 1
        Me.cbo.Text = "Change UI Language"
        '
        'cbo_home_lang
        '
        Me.cbo_home_lang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_home_lang.FormattingEnabled = True
        Me.cbo_home_lang.Items.AddRange(New Object() {"English", "French", "German", "Japanese", "Simplified Chinese", "Spanish", "Swedish", "Traditional Chinese"})
        Me.cbo_home_lang.Location = New System.Drawing.Point(157, 56)
        Me.cbo_home_lang.Name = "cbo_home_lang"
        Me.cbo_home_lang.Size = New System.Drawing.Size(143, 21)
        Me.cbo_home_lang.TabIndex = 1
        '
        'rtxt_des
        '
        Me.rtxt_des.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtxt_des.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rtxt_des.Location = New System.Drawing.Point(6, 274)
        Me.rtxt_des.Name = "rtxt_des"
        Me.rtxt_des.ReadOnly = True
        Me.rtxt_des.Size = New System.Drawing.Size(531, 216)
        Me.rtxt_des.TabIndex = 3
        Me.rtxt_des.Tag = "" & Global.Microsoft.VisualBasic.ChrW(10) & "" & Global.Microsoft.VisualBasic.ChrW(10) & "" & Global.Microsoft.VisualBasic.ChrW(10) & "" & Global.Microsoft.VisualBasic.ChrW(10) & "" & Global.Microsoft.VisualBasic.ChrW(10) & "" & Global.Microsoft.VisualBasic.ChrW(10) & "" & Global.Microsoft.VisualBasic.ChrW(10) & "" & Global.Microsoft.VisualBasic.ChrW(10) & "" & Global.Microsoft.VisualBasic.ChrW(10) & "" & Global.Microsoft.VisualBasic.ChrW(10) & "" & Global.Microsoft.VisualBasic.ChrW(10) & ""
        Me.rtxt_des.Text = "" & Global.Microsoft.VisualBasic.ChrW(10) & "" & Global.Microsoft.VisualBasic.ChrW(10) & "" & Global.Microsoft.VisualBasic.ChrW(10) & "" & Global.Microsoft.VisualBasic.ChrW(10) & "" & Global.Microsoft.VisualBasic.ChrW(10) & "" & Global.Microsoft.VisualBasic.ChrW(10) & "" & Global.Microsoft.VisualBasic.ChrW(10) & "" & Global.Microsoft.VisualBasic.ChrW(10) & "" & Global.Microsoft.VisualBasic.ChrW(10) & "" & Global.Microsoft.VisualBasic.ChrW(10) & "" & Global.Microsoft.VisualBasic.ChrW(10) & "* Supports all 32-bit and 64-bit version of windows 7 "
        '
        'lbl_Home_Note
        '
        Me.lbl_Home_Note.AutoSize = True
        Me.lbl_Home_Note.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_Home_Note.Location = New System.Drawing.Point(437, 253)
        Me.lbl_Home_Note.Name = "lbl_Home_Note"
        Me.lbl_Home_Note.Size = New System.Drawing.Size(330, 13)
        Me.lbl_Home_Note.TabIndex = 10
        Me.lbl_Home_Note.Text = "Note: Select the folder where windows 7 installation files are located "
        '
        'lbl_Home_Des
        '
        Me.lbl_Home_Des.AutoSize = True
        Me.lbl_Home_Des.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lbl_Home_Des.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_Home_Des.Location = New System.Drawing.Point(1, 253)
        Me.lbl_Home_Des.Name = "lbl_Home_Des"
        Me.lbl_Home_Des.Size = New System.Drawing.Size(96, 13)
        Me.lbl_Home_Des.TabIndex = 9
        Me.lbl_Home_Des.Text = "OS Description:"
        '
        'lbl_Home_Mounting
        '
        Me.lbl_Home_Mounting.AutoSize = True
        Me.lbl_Home_Mounting.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_Home_Mounting.Location = New System.Drawing.Point(8, 518)
        Me.lbl_Home_Mounting.Name = "lbl_Home_Mounting"
        Me.lbl_Home_Mounting.Size = New System.Drawing.Size(89, 13)
        Me.lbl_Home_Mounting.TabIndex = 8
        Me.lbl_Home_Mounting.Text = "Loading Image...."
        Me.lbl_Home_Mounting.Visible = False
        '
        'lbl_Home_RemaningTime
        '
        Me.lbl_Home_RemaningTime.AutoSize = True
        Me.lbl_Home_RemaningTime.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_Home_RemaningTime.Location = New System.Drawing.Point(406, 521)
        Me.lbl_Home_RemaningTime.Name = "lbl_Home_RemaningTime"
        Me.lbl_Home_RemaningTime.Size = New System.Drawing.Size(0, 13)
        Me.lbl_Home_RemaningTime.TabIndex = 7
        Me.lbl_Home_RemaningTime.Visible = False
        '
        'lbl_Home_percentage
        '
        Me.lbl_Home_percentage.AutoSize = True
        Me.lbl_Home_percentage.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_Home_percentage.Location = New System.Drawing.Point(803, 501)
        Me.lbl_Home_percentage.Name = "lbl_Home_percentage"
        Me.lbl_Home_percentage.Size = New System.Drawing.Size(0, 13)
        Me.lbl_Home_percentage.TabIndex = 6
        Me.lbl_Home_percentage.Visible = False
        '
        'pb_Home
        '
        Me.pb_Home.ForeColor = System.Drawing.Color.Lime
        Me.pb_Home.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pb_Home.Location = New System.Drawing.Point(8, 497)
        Me.pb_Home.Name = "pb_Home"
        Me.pb_Home.Size = New System.Drawing.Size(789, 18)
        Me.pb_Home.Step = 1
        Me.pb_Home.TabIndex = 5
        Me.pb_Home.Visible = False
        '
        'cbo_Browse
        '
        Me.cbo_Browse.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cbo_Browse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Browse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbo_Browse.FormattingEnabled = True
        Me.cbo_Browse.Location = New System.Drawing.Point(107, 225)
        Me.cbo_Browse.Name = "cbo_Browse"
        Me.cbo_Browse.Size = New System.Drawing.Size(758, 21)
        Me.cbo_Browse.TabIndex = 2
        '
        'cbo_home_browse
        '
        Me.cbo_home_browse.FormattingEnabled = True
        Me.cbo_home_browse.Items.AddRange(New Object() {"Select OS path", "Select ISO file"})
        Me.cbo_home_browse.Location = New System.Drawing.Point(6, 224)
        Me.cbo_home_browse.Name = "cbo_home_browse"
        Me.cbo_home_browse.Size = New System.Drawing.Size(88, 21)
        Me.cbo_home_browse.TabIndex = 16
        '
        'tbp_Task
        '
        Me.tbp_Task.BackColor = System.Drawing.SystemColors.Window
        Me.tbp_Task.Controls.Add(Me.pic_task)
        Me.tbp_Task.Controls.Add(Me.grb_Select)
        Me.tbp_Task.Location = New System.Drawing.Point(104, 4)
        Me.tbp_Task.Name = "tbp_Task"
        Me.tbp_Task.Padding = New System.Windows.Forms.Padding(3)
        Me.tbp_Task.Size = New System.Drawing.Size(868, 544)
        Me.tbp_Task.TabIndex = 1
        Me.tbp_Task.Text = "Task"
        '
        'pic_task
        '
        Me.pic_task.BackgroundImage = My.Resources.Resources.main
        Me.pic_task.Location = New System.Drawing.Point(1, 3)
        Me.pic_task.Name = "pic_task"
        Me.pic_task.Size = New System.Drawing.Size(865, 212)
        Me.pic_task.TabIndex = 7
        Me.pic_task.TabStop = False
        '
        'grb_Select
        '
        Me.grb_Select.BackColor = System.Drawing.SystemColors.Window
        Me.grb_Select.Controls.Add(Me.pic_task_refresh)
        Me.grb_Select.Controls.Add(Me.btn_refresh)
        Me.grb_Select.Controls.Add(Me.cbo_task_Settings)
        Me.grb_Select.Controls.Add(Me.lbl_task_Settings)
        Me.grb_Select.Controls.Add(Me.rtxt_Task_des)
        Me.grb_Select.Controls.Add(Me.chk_SelectAll)
        Me.grb_Select.Controls.Add(Me.chk_ISOBootable)
        Me.grb_Select.Controls.Add(Me.chk_UnAttended)
        Me.grb_Select.Controls.Add(Me.chk_Integration)
        Me.grb_Select.Controls.Add(Me.chk_Customization)
        Me.grb_Select.Controls.Add(Me.chk_Components)
        Me.grb_Select.Controls.Add(Me.chk_Tweaks)
        Me.grb_Select.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grb_Select.Location = New System.Drawing.Point(1, 217)
        Me.grb_Select.Name = "grb_Select"
        Me.grb_Select.Size = New System.Drawing.Size(867, 321)
        Me.grb_Select.TabIndex = 6
        Me.grb_Select.TabStop = False
        Me.grb_Select.Text = "Task selection"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
    End Sub
End Class
