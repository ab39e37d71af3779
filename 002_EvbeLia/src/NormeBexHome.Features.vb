Imports System.IO
Imports Microsoft.Win32

Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Groups of tv_Features, "parent:child,child". Every name is an ht_Features key, a DISM feature
    ''' name; a name that ht_Features lacks is passed over.
    ''' </summary>
    Private featureGroups() As String = {"InboxGames:Chess,FreeCell,Hearts,Internet Games,Minesweeper,More Games,PurblePlace,Shanghai,Solitaire,SpiderSolitaire",
        "Internet Games:Internet Backgammon,Internet Checkers,Internet Spades",
        "IIS-WebServerRole:IIS-FTPServer,IIS-WebServerManagementTools,IIS-WebServer",
        "IIS-FTPServer:IIS-FTPSvc,IIS-FTPExtensibility",
        "IIS-WebServerManagementTools:IIS-IIS6ManagementCompatibility,IIS-ManagementConsole,IIS-ManagementScriptingTools,IIS-ManagementService",
        "IIS-IIS6ManagementCompatibility:IIS-Metabase,IIS-WMICompatibility,IIS-LegacyScripts,IIS-LegacySnapIn",
        "IIS-WebServer:IIS-ApplicationDevelopment,IIS-CommonHttpFeatures,IIS-HealthAndDiagnostics,IIS-Performance,IIS-Security",
        "IIS-ApplicationDevelopment:IIS-NetFxExtensibility,IIS-ASP,IIS-ASPNET,IIS-CGI,IIS-ISAPIExtensions,IIS-ISAPIFilter,IIS-ServerSideIncludes",
        "IIS-CommonHttpFeatures:IIS-DefaultDocument,IIS-DirectoryBrowsing,IIS-HttpErrors,IIS-HttpRedirect,IIS-StaticContent,IIS-WebDAV",
        "IIS-HealthAndDiagnostics:IIS-CustomLogging,IIS-HttpLogging,IIS-LoggingLibraries,IIS-ODBCLogging,IIS-RequestMonitor,IIS-HttpTracing",
        "IIS-Performance:IIS-HttpCompressionDynamic,IIS-HttpCompressionStatic",
        "IIS-Security:IIS-BasicAuthentication,IIS-ClientCertificateMappingAuthentication,IIS-DigestAuthentication,IIS-IISCertificateMappingAuthentication,IIS-IPSecurity,IIS-RequestFiltering,IIS-URLAuthorization,IIS-WindowsAuthentication",
        "MediaPlayback:MediaCenter,OpticalMediaDisc,WindowsMediaPlayer",
        "NetFx3:WCF-HTTP-Activation,WCF-NonHTTP-Activation",
        "MSMQ-Container:MSMQ-Server,MSMQ-DCOMProxy",
        "MSMQ-Server:MSMQ-ADIntegration,MSMQ-HTTP,MSMQ-Multicast,MSMQ-Triggers",
        "Printing-Foundation-Features:Printing-Foundation-InternetPrinting-Client,Printing-Foundation-LPDPrintService,Printing-Foundation-LPRPortMonitor,FaxServicesClientPackage,ScanManagementConsole",
        "ServicesForNFS-ClientOnly:ClientForNFS-Infrastructure,NFS-Administration",
        "SNMP:WMISnmpProvider",
        "WAS-WindowsActivationService:WAS-ProcessModel,WAS-NetFxEnvironment,WAS-ConfigurationAPI"}

    ''' <summary>
    ''' Nodes of tv_PermanentlyRemove, each "parent|name|paths", a parent before its children. The
    ''' names are the keys that checkPermanentlyremove, the tree handlers and the presets look up:
    ''' DISM feature names (InboxGames), service names (wuauserv) or labels (Calculator); driver
    ''' vendors carry their category's prefix (D_, M_, MO_, N_, P_, S_, SC_, SYS_, TV_). "System"
    ''' and "network" each name a top category and a driver category, so a parent is the node of
    ''' that name added last. The ";"-separated paths, relative to the mounted image, are what
    ''' permanentlyRemove deletes; a "*" in the last part matches folders and files.
    ''' </summary>
    Private componentNodes() As String = {
        "|Accessories|",
        "Accessories|Calculator|Windows\System32\calc.exe",
        "Accessories|Character Map|Windows\System32\charmap.exe",
        "Accessories|Clear Type Tuner|Windows\System32\cttune.exe",
        "Accessories|Connect to Network Projector|Windows\System32\NetProj.exe",
        "Accessories|Default Computer Program Access|Windows\System32\ComputerDefaults.exe",
        "Accessories|Diagnostics Troubleshooting Wizard|Windows\System32\msdt.exe",
        "Accessories|Disk Cleanup|Windows\System32\cleanmgr.exe",
        "Accessories|Ease of Access Center|ProgramData\Microsoft\Windows\Start Menu\Programs\Accessories\Accessibility;Windows\System32\utilman.exe",
        "Accessories|FaxServicesClientPackage|Windows\System32\WFS.exe",
        "Accessories|Infrared File Transfer Application|Windows\System32\irftp.exe",
        "Accessories|Mobile PC Presentation|Windows\System32\PresentationSettings.exe",
        "Accessories|Mobility Center|Windows\System32\mblctr.exe",
        "Accessories|Narrator|Windows\System32\Narrator.exe",
        "Accessories|Notepad|Windows\notepad.exe",
        "Accessories|On-Screen Keyboard|Windows\System32\osk.exe",
        "Accessories|On-Screen Magnifier|Windows\System32\Magnify.exe",
        "Accessories|Paint|Windows\System32\mspaint.exe",
        "Accessories|Projector connectivity|Windows\System32\DisplaySwitch.exe",
        "Accessories|Speech Recognition|Windows\Speech;Windows\System32\Speech",
        "Accessories|Sticky Notes|Windows\System32\StikyNot.exe",
        "Accessories|System informations|Windows\System32\systeminfo.exe",
        "Accessories|TabletPCOC|Windows\system32\SnippingTool.exe",
        "Accessories|Welcome Center|Windows\System32\GettingStarted.exe",
        "Accessories|Windows Contacts|Users\Administrator\Contacts",
        "Accessories|Windows Easy Transfer|Windows\System32\MigAutoPlay.exe",
        "Accessories|Windows Repair Disc|Windows\System32\recdisc.exe",
        "Accessories|WindowsGadgetPlatform|Windows\Winsxs\*microsoft-windows-sidebar*;Program Files\Windows Sidebar",
        "Accessories|Wordpad|Program Files\Windows NT\Accessories",
        "Accessories|Write|Windows\write.exe",
        "Accessories|Xps-Foundation-Xps-Viewer|Windows\System32\xpsrchvw.exe",
        "|Drivers|",
        "Drivers|1394 Driver|Windows\inf\1394.inf",
        "Drivers|D_Bluetooth|Windows\inf\bth.inf",
        "Drivers|Digital Media Devices|Windows\inf\digitalmediadevice.inf",
        "Drivers|Diva Client|Windows\inf\divacx86.inf;Windows\inf\divacx64.inf",
        "Drivers|FAX|Windows\inf\faxca003.inf",
        "Drivers|Floppy Drive|Windows\inf\flpydisk.inf",
        "Drivers|Smart Card Drivers|Windows\inf\smartcrd.inf",
        "Drivers|USB|Windows\inf\angelusb.inf;Windows\inf\angelu64.inf",
        "Drivers|Display|",
        "Display|D_ATI Technologies|Windows\inf\atiilhag.inf",
        "Display|D_Intel Corporation|Windows\inf\igdlh.inf",
        "Display|D_NVIDIA|Windows\inf\nv_lh.inf",
        "Display|D_Standard VGA Graphics Adapter|Windows\inf\display.inf",
        "Drivers|Audio|",
        "Audio|High Definition Audio Driver (Default)|Windows\inf\hdaudio.inf",
        "Audio|Creative Technology|Windows\inf\wave.inf",
        "Audio|Microsoft Audio Home Theatre Effects|Windows\inf\wdma_usb.inf",
        "Audio|WDM Audio Drivers|Windows\inf\wdmaudio.inf",
        "Drivers|Media Managers|",
        "Media Managers|M_Afa Technologies|Windows\inf\af9035bda.inf",
        "Media Managers|M_ATI Technologies|Windows\inf\atiriolh.inf;Windows\inf\atiriol6.inf",
        "Media Managers|M_AVer Media TECHNOLOGIES|Windows\inf\averfx2h826d_noaverir.inf;Windows\inf\averfx2hbh826d_noaverir_x64.inf",
        "Media Managers|M_Conexant|Windows\inf\cxfalcon_ibv32.inf;Windows\inf\cxfalcon_ibv64.inf",
        "Media Managers|M_IEEE 1394 Tape Subunit devices|Windows\inf\mstape.inf",
        "Media Managers|M_Hauppauge|Windows\inf\hcw72bda.inf;Windows\inf\hcw72b64.inf",
        "Media Managers|M_Luminate-Angel Devices|Windows\inf\angel.inf;Windows\inf\angel64.inf",
        "Media Managers|M_Microsoft Media Manager|Windows\inf\ks.inf",
        "Media Managers|M_ViXS|Windows\inf\xcbdav.inf",
        "Media Managers|M_Windows Sideshow Driver|Windows\inf\windowssideshowenhanceddriver.inf",
        "Media Managers|1394 Desktop Camera|Windows\inf\hpoa1ss.inf",
        "Media Managers|IEEE 1394 DV Camera|Windows\inf\msdv.inf",
        "Drivers|Modem|Windows\inf\mdmgl001.inf",
        "Modem|MO_Agere Systems|Windows\inf\mdmagrm.inf;Windows\inf\mdmags64.inf",
        "Modem|MO_AIWA|Windows\inf\mdmaiwa.inf",
        "Modem|MO_Anchor Datacom BV|Windows\inf\mdmadc.inf",
        "Modem|MO_Archtek Telecom|Windows\inf\mdmarch.inf",
        "Modem|MO_ARN|Windows\inf\mdmarn.inf",
        "Modem|MO_Askey and Cardinal|Windows\inf\mdmrock5.inf",
        "Modem|MO_ATI Technologies|Windows\inf\mdmati.inf",
        "Modem|MO_Banksia,Meastro|Windows\inf\mdmaus.inf",
        "Modem|MO_Boca Research|Windows\inf\mdmboca.inf",
        "Modem|MO_Brother|Windows\inf\brmfcmdm.inf",
        "Modem|MO_BSB Datentechnik|Windows\inf\mdmbsb.inf",
        "Modem|MO_Compaq|Windows\inf\mdmcpq.inf",
        "Modem|MO_Conexant|Windows\inf\mdmcxav3.inf;Windows\inf\mdmcxpv6.inf",
        "Modem|MO_Creatix Polymedia|Windows\inf\mdmcrtix.inf",
        "Modem|MO_CPV-Stollmann Datensysteme|Windows\inf\mdmcpv.inf",
        "Modem|MO_Digicom|Windows\inf\mdmdgitn.inf",
        "Modem|MO_Dynalinks and Todos|Windows\inf\mdmdyna.inf",
        "Modem|MO_Eiger Labs|Windows\inf\mdmeiger.inf",
        "Modem|MO_E-Tech|Windows\inf\mdmetech.inf",
        "Modem|MO_ELSA|Windows\inf\mdmelsa.inf",
        "Modem|MO_Fujtisu|Windows\inf\mdmfj2.inf",
        "Modem|MO_Gateway 2000|Windows\inf\mdmgatew.inf",
        "Modem|MO_GSM cellular|Windows\inf\mdmgsm.inf",
        "Modem|MO_Haeussler DK & NO|Windows\inf\mdmhaeu.inf",
        "Modem|MO_Hayes Accura|Windows\inf\mdm5674a.inf",
        "Modem|MO_Hayes|Windows\inf\mdmhay2.inf",
        "Modem|MO_Hot Line Export AB|Windows\inf\mdmhandy.inf",
        "Modem|MO_I-O DATA DEVICE|Windows\inf\mdmiodat.inf",
        "Modem|MO_Infotel|Windows\inf\mdminfot.inf",
        "Modem|MO_Intertex|Windows\inf\mdmwhql0.inf",
        "Modem|MO_ke Kommunikations Elektronic|Windows\inf\mdmke.inf",
        "Modem|MO_KORTEX|Windows\inf\mdmar1.inf",
        "Modem|MO_LASAT COMMUNICATIONS|Windows\inf\mdmlasat.inf",
        "Modem|MO_Lucent|Windows\inf\mdmlucnt.inf",
        "Modem|MO_MegaSoft|Windows\inf\mdmmega.inf",
        "Modem|MO_Megahertz Corporation|Windows\inf\mdmmhrtz.inf",
        "Modem|MO_Metricom|Windows\inf\mdmmetri.inf",
        "Modem|MO_Microcom|Windows\inf\mdmmcom.inf",
        "Modem|MO_MICRO RESEARCH|Windows\inf\mdmmc288.inf",
        "Modem|MO_Motorola|Windows\inf\mdmcodex.inf",
        "Modem|MO_Modular Technology|Windows\inf\mdmmod.inf",
        "Modem|MO_MultiTech Systems|Windows\inf\mdmmts.inf",
        "Modem|MO_NEC|Windows\inf\mdmatm2k.inf",
        "Modem|MO_Neuhaus Telekommunikation|Windows\inf\mdmneuhs.inf",
        "Modem|MO_NISSEI|Windows\inf\mdmnis1u.inf",
        "Modem|MO_Nokia|Windows\inf\mdmnokia.inf",
        "Modem|MO_NovaLink Technologies|Windows\inf\mdmnova.inf",
        "Modem|MO_NTT DoCoMo|Windows\inf\mdmcomp.inf",
        "Modem|MO_OLITEC|Windows\inf\mdmolic.inf",
        "Modem|MO_OMRON|Windows\inf\mdmomrn3.inf",
        "Modem|MO_OPTION INTERNATIONAL|Windows\inf\mdmoptn.inf",
        "Modem|MO_Ositech Communications|Windows\inf\mdmosi.inf",
        "Modem|MO_Pace|Windows\inf\mdmpace.inf",
        "Modem|MO_Panasonic|Windows\inf\mdmcdp.inf",
        "Modem|MO_Penril Datability Networks|Windows\inf\mdmpenr.inf",
        "Modem|MO_Practical Peripherals|Windows\inf\mdmpp.inf",
        "Modem|MO_Psion Dacom|Windows\inf\mdmpsion.inf",
        "Modem|MO_Racal-Airtech|Windows\inf\mdmairte.inf",
        "Modem|MO_Rockwell & Cirrus|Windows\inf\mdmrock.inf",
        "Modem|MO_Sierra Semiconductor|Windows\inf\mdmsier.inf",
        "Modem|MO_SONY|Windows\inf\mdmsonyu.inf",
        "Modem|MO_Sony Ericsson|Windows\inf\mdmeric.inf",
        "Modem|MO_Sony Ericsson and Motorola-Bluetooth Modem|Windows\inf\mdmbtmdm.inf",
        "Modem|MO_Standard Modem Drivers|Windows\inf\mdmbug3.inf",
        "Modem|MO_Suntac|Windows\inf\mdmsun1.inf",
        "Modem|MO_Supra Corporation|Windows\inf\mdmsupr3.inf",
        "Modem|MO_TDK Corporation|Windows\inf\mdmdf56f.inf",
        "Modem|MO_TOSHIBA|Windows\inf\mdmc26a.inf",
        "Modem|MO_Texas Instrument|Windows\inf\mdmtexas.inf",
        "Modem|MO_TKR|Windows\inf\mdmtkr.inf",
        "Modem|MO_TRON B.V. Datacommunicatie|Windows\inf\mdmtron.inf",
        "Modem|MO_U.S. Robotics-France|Windows\inf\mdmusrf.inf",
        "Modem|MO_U.S. Robotics-Europe|Windows\inf\mdmusrg.inf",
        "Modem|MO_U.S. Robotics-Sportster|Windows\inf\mdmusrsp.inf",
        "Modem|MO_U.S. Robotics,Telepath,IBM|Windows\inf\mdm3com.inf",
        "Modem|MO_V.DOT|Windows\inf\mdmvdot.inf",
        "Modem|MO_Xircom|Windows\inf\mdmcm28.inf",
        "Modem|MO_Zoom Telephonics|Windows\inf\mdmzoom.inf",
        "Modem|MO_Zypcom|Windows\inf\mdmzyp.inf",
        "Modem|MO_ZyXEL|Windows\inf\mdmzyxel.inf",
        "Drivers|network|",
        "network|N_AIO Network driver (Global driver)|Windows\inf\netefe32.inf;Windows\inf\netefe3e.inf",
        "network|N_ATI Technologies|Windows\inf\msdri.inf",
        "network|N_Atheros|Windows\inf\netl1c86.inf;Windows\inf\netl1c64.inf",
        "network|N_Atheros and Gigabyte|Windows\inf\netathr.inf;Windows\inf\netathrx.inf",
        "network|N_AVM|Windows\inf\avmisdnc.inf;Windows\inf\avmx64c.inf",
        "network|N_Broadcom|Windows\inf\net44x32.inf;Windows\inf\net44amd.inf",
        "network|N_IBM|Windows\inf\netimm.inf",
        "network|N_Intel corporation|Windows\inf\dc21x4vm.inf",
        "network|N_Marvell Yukon|Windows\inf\netmyk01.inf;Windows\inf\netmyk00.inf",
        "network|N_Nvidia|Windows\inf\netnvm32.inf;Windows\inf\netnvm64.inf",
        "network|N_Realtek|Windows\inf\net8185.inf",
        "network|N_SiS|Windows\inf\netgb6.inf;Windows\inf\netg664.inf",
        "network|N_VIA Technologies|Windows\inf\netvg62.inf;Windows\inf\netvg62a.inf",
        "Drivers|printers|",
        "printers|P_Brother|Windows\inf\prnbr00a.inf",
        "printers|P_Canon|Windows\inf\prnca00a.inf",
        "printers|P_Epson|Windows\inf\prnep00a.inf",
        "printers|P_Fuji Xerox|Windows\inf\prnfx002.inf",
        "printers|P_Gestetner|Windows\inf\prngt002.inf",
        "printers|P_Hewlett-Packard|Windows\inf\prnhp002.inf",
        "printers|P_Infotec|Windows\inf\prnin002.inf",
        "printers|P_KONICA MINOLTA|Windows\inf\prnkm002.inf",
        "printers|P_Kyocera|Windows\inf\prnky002.inf",
        "printers|P_Lanier|Windows\inf\prnle002.inf",
        "printers|P_Lexmark International|Windows\inf\prnlx00a.inf",
        "printers|P_Microsoft|Windows\inf\prnge001.inf",
        "printers|P_Okidata|Windows\inf\prnod002.inf",
        "printers|P_Ricoh|Windows\inf\prnnr002.inf",
        "printers|P_Samsung|Windows\inf\prnsa002.inf",
        "printers|P_Savin|Windows\inf\prnsv002.inf",
        "printers|P_Sharp|Windows\inf\prnsh002.inf",
        "printers|P_Sony|Windows\inf\prnso002.inf",
        "printers|P_TOSHIBA|Windows\inf\prnts002.inf",
        "printers|P_Xerox|Windows\inf\prnxx002.inf",
        "printers|P_XPS Document Writer|Windows\inf\oem0.inf",
        "Drivers|Scanners|",
        "Scanners|S_Brother|Windows\inf\brmfcwia.inf",
        "Scanners|S_Canon|Windows\inf\wiaca00a.inf",
        "Scanners|S_Epson|Windows\inf\wiaep002.inf",
        "Scanners|S_Hewlett-Packard|Windows\inf\hpoa1sd.inf",
        "Scanners|S_Kyocera Mita|Windows\inf\wiaky002.inf",
        "Scanners|S_Lexmark|Windows\inf\wialx002.inf",
        "Scanners|S_Microsoft|Windows\inf\sti.inf",
        "Scanners|S_Ricoh|Windows\inf\ricoh.inf",
        "Scanners|S_Samsung|Windows\inf\wiasa002.inf",
        "Scanners|S_Xerox Corporation|Windows\inf\wiaxx002.inf",
        "Drivers|Storage Controllers|",
        "Storage Controllers|SC_Adaptec|Windows\inf\adp94xx.inf",
        "Storage Controllers|SC_ATI Technologies|Windows\inf\amdsbs.inf",
        "Storage Controllers|SC_Emulex|Windows\inf\elxstor.inf",
        "Storage Controllers|SC_Hewlett-Packard|Windows\inf\hpsamd.inf",
        "Storage Controllers|SC_ICP vortex|Windows\inf\iirsp.inf",
        "Storage Controllers|SC_Intel Corporation|Windows\inf\iastorv.inf",
        "Storage Controllers|SC_LSI Corporation|Windows\inf\lsi_fc.inf",
        "Storage Controllers|SC_Microsoft|Windows\inf\iscsi.inf",
        "Storage Controllers|SC_Nvidia|Windows\inf\nvraid.inf",
        "Storage Controllers|SC_Promise Technology|Windows\inf\stexstor.inf",
        "Storage Controllers|SC_QLogic Corporation|Windows\inf\ql40xx.inf",
        "Storage Controllers|SC_SiS Technologies|Windows\inf\sisraid2.inf",
        "Storage Controllers|SC_VIA Technologies|Windows\inf\vsmraid.inf",
        "Drivers|System|",
        "System|SYS_ACPI|Windows\inf\acpi.inf",
        "System|SYS_ACPI Power Meter|Windows\inf\acpipmi.inf",
        "System|SYS_AGP Filter|Windows\inf\agp.inf",
        "System|SYS_BLB Drive|Windows\inf\blbdrive.inf",
        "System|SYS_CIR Class enumerator|Windows\inf\circlass.inf",
        "System|SYS_Composite Bus Enumerator|Windows\inf\compositebus.inf",
        "System|SYS_EAP Host|Windows\inf\eaphost.inf",
        "System|SYS_Generic IPMI Compliant Device|Windows\inf\ipmidrv.inf",
        "System|SYS_Generic UM Pass device|Windows\inf\umpass.inf",
        "System|SYS_High Definition Audio Bus Driver|Windows\inf\hdaudbus.inf",
        "System|SYS_Hyper-V Integration Components|Windows\inf\wvmic.inf",
        "System|SYS_Hyper-V Synthetic Video|Windows\inf\wvmbusvideo.inf",
        "System|SYS_Hyper-V Virtual Disk acceleration filter|Windows\inf\wstorflt.inf",
        "System|SYS_IEEE 1667|Windows\inf\rawsilo.inf",
        "System|SYS_Intel Quick Data Technology device|Windows\inf\qd3x86.inf;Windows\inf\qd3x64.inf",
        "System|SYS_IOCTL Processor|Windows\inf\iirsp2.inf",
        "System|SYS_LSI RAID Virtual Device|Windows\inf\megasas2.inf",
        "System|SYS_Microsoft Emulated S3 Device Cap|Windows\inf\ws3cap.inf",
        "System|SYS_MSDSM Driver|Windows\inf\msdsm.inf",
        "System|SYS_PCMCIA controller|Windows\inf\pcmcia.inf",
        "System|SYS_QLogic NULL|Windows\inf\ql40xx2.inf",
        "System|SYS_RDP Device Redirector|Windows\inf\rdpbus.inf",
        "System|SYS_SCSI Device|Windows\inf\scsidev.inf",
        "System|SYS_UM Bus Enumerator|Windows\inf\umbus.inf",
        "System|SYS_Virtual AVC Device|Windows\inf\avc.inf",
        "System|SYS_Virtual Machine Bus|Windows\inf\wvmbus.inf",
        "System|SYS_Watchdog Timer Device|Windows\inf\wd.inf",
        "Drivers|TV Tuners|",
        "TV Tuners|TV_ADS Technologies|Windows\inf\ph3xibc5.inf",
        "TV Tuners|TV_ASUSTEK Computer|Windows\inf\ph3xibc2.inf",
        "TV Tuners|TV_AVer Media Technologies|Windows\inf\ph3xibc9.inf",
        "TV Tuners|TV_Bitland|Windows\inf\ph3xibc10.inf",
        "TV Tuners|TV_Creatix|Windows\inf\ph3xibc3.inf",
        "TV Tuners|TV_Compro Technology|Windows\inf\ph3xibc7.inf",
        "TV Tuners|TV_Hauppauge|Windows\inf\ph3xibc12.inf",
        "TV Tuners|TV_KNC ONE GmbH|Windows\inf\ph3xibc4.inf",
        "TV Tuners|TV_KWorld|Windows\inf\ph3xibc11.inf",
        "TV Tuners|TV_NXP Semiconductors|Windows\inf\ph6xib32c0.inf;Windows\inf\ph6xib64c0.inf",
        "TV Tuners|TV_Philips Semi-conductors|Windows\inf\ph3xibc0.inf",
        "TV Tuners|TV_Pinnacle Systems|Windows\inf\ph3xibc1.inf",
        "TV Tuners|TV_TerraTec Electronic GmbH|Windows\inf\ph3xibc8.inf",
        "TV Tuners|TV_Vidz Media|Windows\inf\ph3xibc6.inf",
        "|InboxGames|Windows\System32\gameux.dll;Program Files\Microsoft Games",
        "InboxGames|Chess|Windows\Winsxs\*microsoft-windows-s..iuminboxgames-chess*;Program Files\Microsoft Games\Chess",
        "InboxGames|FreeCell|Windows\Winsxs\*microsoft-windows-s..inboxgames-freecell*;Program Files\Microsoft Games\FreeCell",
        "InboxGames|Hearts|Windows\Winsxs\*microsoft-windows-s..l-inboxgames-hearts*;Program Files\Microsoft Games\Hearts",
        "InboxGames|Internet Games|",
        "Internet Games|Internet Backgammon|Windows\Winsxs\*microsoft-windows-s..ackgammon.resources*;Program Files\Microsoft Games\Multiplayer\Backgammon",
        "Internet Games|Internet Checkers|Windows\Winsxs\*microsoft-windows-s..inboxgames-checkers*;Program Files\Microsoft Games\Multiplayer\Checkers",
        "Internet Games|Internet Spades|Windows\Winsxs\*microsoft-windows-s..erinboxgames-spades*;Program Files\Microsoft Games\Multiplayer\Spades",
        "InboxGames|Minesweeper|Windows\Winsxs\*microsoft-windows-s..oxgames-minesweeper*;Program Files\Microsoft Games\Minesweeper",
        "InboxGames|More Games|Windows\Winsxs\*microsoft-windows-s..nboxgames-moregames*;Program Files\Microsoft Games\More Games",
        "InboxGames|PurblePlace|Windows\Winsxs\*microsoft-windows-s..oxgames-purbleplace*;Program Files\Microsoft Games\Purble Place",
        "InboxGames|Shanghai|Windows\Winsxs\*microsoft-windows-s..inboxgames-shanghai*;Program Files\Microsoft Games\Mahjong",
        "InboxGames|Solitaire|Windows\Winsxs\*microsoft-windows-s..nboxgames-solitaire*;Program Files\Microsoft Games\Solitaire",
        "InboxGames|SpiderSolitaire|Windows\Winsxs\*microsoft-windows-s..mes-spidersolitaire*;Program Files\Microsoft Games\SpiderSolitaire",
        "|Language Packs|",
        "Language Packs|ar-SA|Windows\System32\ar-SA",
        "Language Packs|bg-BG|Windows\System32\bg-BG",
        "Language Packs|cs-CZ|Windows\System32\cs-CZ",
        "Language Packs|da-DK|Windows\System32\da-DK",
        "Language Packs|de-DE|Windows\System32\de-DE",
        "Language Packs|el-GR|Windows\System32\el-GR",
        "Language Packs|es-ES|Windows\System32\es-ES",
        "Language Packs|et-EE|Windows\System32\et-EE",
        "Language Packs|fi-FI|Windows\System32\fi-FI",
        "Language Packs|fr-FR|Windows\System32\fr-FR",
        "Language Packs|he-IL|Windows\System32\he-IL",
        "Language Packs|hr-HR|Windows\System32\hr-HR",
        "Language Packs|hu-HU|Windows\System32\hu-HU",
        "Language Packs|it-IT|Windows\System32\it-IT",
        "Language Packs|ja-JP|Windows\System32\ja-JP",
        "Language Packs|ko-KR|Windows\System32\ko-KR",
        "Language Packs|lt-LT|Windows\System32\lt-LT",
        "Language Packs|lv-LV|Windows\System32\lv-LV",
        "Language Packs|nb-NO|Windows\System32\nb-NO",
        "Language Packs|nl-NL|Windows\System32\nl-NL",
        "Language Packs|pl-PL|Windows\System32\pl-PL",
        "Language Packs|pt-BR|Windows\System32\pt-BR",
        "Language Packs|pt-PT|Windows\System32\pt-PT",
        "Language Packs|ro-RO|Windows\System32\ro-RO",
        "Language Packs|ru-RU|Windows\System32\ru-RU",
        "Language Packs|sk-SK|Windows\System32\sk-SK",
        "Language Packs|sl-SI|Windows\System32\sl-SI",
        "Language Packs|sr-Latn-CS|Windows\System32\sr-Latn-CS",
        "Language Packs|sv-SE|Windows\System32\sv-SE",
        "Language Packs|th-TH|Windows\System32\th-TH",
        "Language Packs|tr-TR|Windows\System32\tr-TR",
        "Language Packs|uk-UA|Windows\System32\uk-UA",
        "Language Packs|zh-CN|Windows\System32\zh-CN",
        "Language Packs|zh-HK|Windows\System32\zh-HK",
        "Language Packs|zh-TW|Windows\System32\zh-TW",
        "|Microsoft Common Console Document|",
        "Microsoft Common Console Document|Authorization Manager|Windows\System32\azman.msc",
        "Microsoft Common Console Document|Certificates Manager|Windows\System32\certmgr.msc",
        "Microsoft Common Console Document|Component Services|Windows\System32\comexp.msc",
        "Microsoft Common Console Document|Computer Management|Windows\System32\compmgmt.msc",
        "Microsoft Common Console Document|Device Manager|Windows\System32\devmgmt.msc",
        "Microsoft Common Console Document|Disk Management|Windows\System32\diskmgmt.msc",
        "Microsoft Common Console Document|Even Viewer|Windows\System32\eventvwr.msc",
        "Microsoft Common Console Document|Local Security Policy|Windows\System32\secpol.msc",
        "Microsoft Common Console Document|Local User Management|Windows\System32\lusrmgr.msc",
        "Microsoft Common Console Document|NAP Client Configuration|Windows\System32\NAPCLCFG.msc",
        "Microsoft Common Console Document|Performance Monitor|Windows\System32\perfmon.msc",
        "Microsoft Common Console Document|Print Management|Windows\System32\printmanagement.msc",
        "Microsoft Common Console Document|Resultant set of policy and Group policy|Windows\System32\rsop.msc",
        "Microsoft Common Console Document|Shared folder Management|Windows\System32\fsmgmt.msc",
        "Microsoft Common Console Document|Task Scheduler|Windows\System32\taskschd.msc",
        "Microsoft Common Console Document|Trusted platform module Management|Windows\System32\tpm.msc",
        "Microsoft Common Console Document|Windows Management Instrumentation|Windows\System32\WmiMgmt.msc",
        "|Multi-Media|",
        "Multi-Media|Aero Cursors|Windows\Cursors\aero_arrow.cur",
        "Multi-Media|Aero Theme|Windows\resources\themes\Aero;Windows\resources\themes\aero.theme",
        "Multi-Media|Autoplay|Windows\System32\autoplay.dll",
        "Multi-Media|IMAPIv2 Burning Support|Windows\System32\imapi2.dll",
        "Multi-Media|MediaCenter|Windows\Winsxs\*microsoft.mediacenter*;Windows\ehome",
        "Multi-Media|OpticalMediaDisc|Windows\Winsxs\*microsoft-windows-o..sc-wizard.resources*;Program Files\DVD Maker",
        "Multi-Media|Sample Music and Videos|Users\Public\Music\Sample Music;Users\Public\Videos\Sample Videos",
        "Multi-Media|Sample Pictures|Users\Public\Pictures\Sample Pictures",
        "Multi-Media|Screensavers|Windows\System32\*.scr",
        "Multi-Media|Sound Recorder|Windows\System32\SoundRecorder.exe",
        "Multi-Media|Windows Codec packages|Windows\System32\ir32_32.dll;Windows\SysWOW64\ir32_32.dll",
        "Multi-Media|Windows ISO Burn|Windows\System32\isoburn.exe",
        "Multi-Media|Windows Media Encoders and Decoders|Windows\System32\WMSPDMOD.DLL",
        "Multi-Media|Windows Photo Gallery (shimgvw)|Windows\System32\shimgvw.dll",
        "Multi-Media|Windows Photo Viewer|Program Files\Windows Photo Viewer",
        "Multi-Media|Windows Picture Acquisition Wizard|Windows\System32\wiaacmgr.exe",
        "Multi-Media|Windows Sounds|Windows\Media",
        "Multi-Media|Windows wallpapers|Windows\Web",
        "Multi-Media|WindowsMediaPlayer|Windows\system32\wmploc.dll;Program Files\Windows Media Player",
        "|network|",
        "network|BITS|Windows\System32\bitsadmin.exe",
        "network|IIS-WebServerRole|Windows\Winsxs\*microsoft-windows-iis-*;Windows\System32\inetsrv",
        "network|Internet Explorer|Windows\System32\inetcpl.cpl;Program Files\Internet Explorer",
        "network|MpsSvc|Windows\System32\WF.msc",
        "network|Network Explorer|Windows\System32\networkexplorer.dll",
        "network|People Near Me|Windows\System32\p2phost.exe",
        "network|Remote Desktop Connection|Windows\System32\mstsc.exe",
        "network|TapiSrv|Windows\System32\dialer.exe",
        "network|TCP/IP Applications|Windows\System32\TCPSVCS.EXE",
        "network|TelnetClient|Windows\Winsxs\*microsoft-windows-telnet-client*;Windows\System32\telnet.exe",
        "network|TelnetServer|Windows\Winsxs\*microsoft-windows-telnet-server*;Windows\System32\tlntsvr.exe",
        "network|Windows Mail|Program Files\Windows Mail",
        "network|Windows Remote Assistance|Windows\System32\msra.exe",
        "network|Workspace Runtime|Windows\System32\wksprt.exe",
        "network|wuauserv|Windows\System32\wusa.exe",
        "|Services|",
        "|System|",
        "System|Action Center|Windows\System32\ActionCenter.dll",
        "System|Adapter Troubleshooter|Windows\System32\AdapterTroubleshooter.exe",
        "System|Advanced UAC|Windows\System32\Netplwiz.exe",
        "System|Auto File System Converter|Windows\System32\autoconv.exe",
        "System|Auto File System Format Utility|Windows\System32\Autofmt.exe",
        "System|Corrupted File Recovery|Windows\System32\cofire.exe",
        "System|defragsvc|Windows\System32\Defrag.exe",
        "System|Device Pairing Application|Windows\System32\DevicePairingWizard.exe",
        "System|Disk Quotta|Windows\System32\dskquoui.dll",
        "System|Display Color Calibration|Windows\System32\dccw.exe",
        "System|DPI Scaling|Windows\System32\DpiScaling.exe",
        "System|Eventing Command Line Utility|Windows\System32\wevtutil.exe",
        "System|Extended copy utility|Windows\System32\xcopy.exe",
        "System|idsvc|Windows\System32\icardagt.exe",
        "System|Location and Mobile PC sensor|Windows\System32\LocationNotifications.exe",
        "System|Manual windows setup|",
        "System|Microsoft Custom Dictionary|",
        "System|Microsoft Sync Center|Windows\System32\mobsync.exe",
        "System|Natural language|Windows\System32\NlsData0000.dll",
        "System|Optional Features|Windows\System32\OptionalFeatures.exe",
        "System|Recovery|Windows\system32\recovery",
        "System|SDRSVC|Windows\System32\sdclt.exe",
        "System|SearchEngine-Client-Package|Windows\System32\SearchIndexer.exe",
        "System|SQL Client Configuration Utility|Windows\System32\cliconfg.exe",
        "System|System properties|Windows\System32\systemcpl.dll",
        "System|Thumbnail Cache|Windows\System32\thumbcache.dll",
        "System|User Account Control|Windows\System32\UserAccountControlSettings.dll;Windows\System32\UserAccountControlSettings.exe",
        "System|VaultSvc|Windows\System32\credwiz.exe",
        "System|WcsPlugInService|Windows\System32\colorcpl.exe",
        "System|WerSvc|ProgramData\Microsoft\Windows\WER",
        "System|WinDefend|Program Files\Windows Defender;Program Files (x86)\Windows Defender",
        "System|Windows Anytime Upgrade|Windows\System32\WindowsAnytimeUpgrade.exe;Windows\SysWOW64\WindowsAnytimeUpgrade.exe",
        "System|Windows Cabinet Maker|Windows\System32\diantz.exe",
        "System|Windows cache (Winsxs)|Windows\Winsxs\backup",
        "System|Windows Fault detector (Dr.Watson)|Windows\System32\DRWATSON.exe",
        "System|Windows Font Viewer|Windows\System32\fontview.exe",
        "System|Windows Help|Windows\HelpPane.exe",
        "System|Windows logon reminder|Windows\System32\wlrmdr.exe",
        "System|Windows Memory Diagnostic|Windows\System32\MdRes.exe",
        "System|Windows Portable Device|Program Files\Windows Portable Devices",
        "System|Windows Powershell|Windows\System32\WindowsPowerShell",
        "System|Windows Presentation Foundation Host|Windows\System32\PresentationHost.exe",
        "System|Windows script host|Windows\System32\wscript.exe",
        "System|Windows SQM Consolidater|Windows\System32\wsqmcons.exe",
        "System|Windows System Assessment Tool(WINSAT)|Windows\System32\WinSAT.exe",
        "System|Windows System Restore|Windows\System32\rstrui.exe",
        "System|Windows Time Zone and Date|Windows\System32\tzutil.exe",
        "System|WindowsSideshow|Windows\System32\AuxiliaryDisplayCpl.dll",
        "System|WPCSvc|Windows\System32\wpccpl.dll",
        "System|Zip Folder|Windows\System32\zipfldr.dll"}

    ''' <summary>
    ''' Fills both trees of the Features Removal tab. tv_Features gets one node per ht_Features key,
    ''' sorted by text and grouped by featureGroups. tv_PermanentlyRemove gets componentNodes and,
    ''' under Services, every ht_RegServices service that is not a node yet. A removal node's Tag is
    ''' {size, description}; a service's description stays blank for checkPermanentlyremove to fill.
    ''' </summary>
    Private Sub add_Features()
        ' Both trees are cleared and rebuilt from the tables, so calling this again gives no
        ' duplicate nodes.
        tv_Features.Nodes.Clear()
        ' Each key is the display text followed by the feature name. The list therefore orders
        ' nodes by what the user reads, and the appended name stops two features with equal text
        ' from colliding, since SortedList.Add throws on a duplicate key. For example, text
        ' "Games" and name "InboxGames" give the key "GamesInboxGames".
        Dim sorted As New SortedList
        For Each entry As DictionaryEntry In ht_Features
            sorted.Add(entry.Value & entry.Key, entry.Key)
        Next
        For Each entry As DictionaryEntry In sorted
            ' Add(key, text) makes the feature name the node's Name and the description its Text.
            ' The group moves, setFeatureState and ht_components all match on Name.
            tv_Features.Nodes.Add(entry.Value, ht_Features(entry.Value))
        Next
        ' Nodes are first added flat, then moved under their parents in featureGroups order. Find
        ' searches the whole tree, so a parent that was itself moved, like Internet Games under
        ' InboxGames, is still found.
        For Each group As String In featureGroups
            Dim part() As String = group.Split(":")
            For Each child As String In part(1).Split(",")
                ' Both lookups run once per child. If either node is absent because ht_Features
                ' lacks its name, the child stays where it already is.
                Dim pnode() As TreeNode = tv_Features.Nodes.Find(part(0), True)
                Dim cnode() As TreeNode = tv_Features.Nodes.Find(child, True)
                If pnode.Length > 0 And cnode.Length > 0 Then
                    ' A node must leave its collection before it can join another. After the move,
                    ' children sit in the order featureGroups lists them, not sorted by text.
                    cnode(0).Remove()
                    pnode(0).Nodes.Add(cnode(0))
                End If
            Next
        Next

        tv_PermanentlyRemove.Nodes.Clear()
        ' parents maps a name to the last node created with that name. "Drivers|System|" makes the
        ' driver category the parent of the SYS_ entries, and the later "|System|" takes over for
        ' Action Center and the rest; "network" works the same way.
        Dim parents As New Hashtable
        For Each comp As String In componentNodes
            ' "|Accessories|" splits into "", "Accessories" and "", a top node with no paths.
            ' "Accessories|Notepad|Windows\notepad.exe" splits into parent, name and path.
            Dim part() As String = comp.Split("|")
            ' componentText chooses the shown text, so Text can differ from Name. Every later
            ' lookup goes by Name.
            Dim tn As New TreeNode(componentText(part(1)))
            tn.Name = part(1)
            ' Tag(0), the size, starts empty. Tag(1) lists the paths one per line, for example
            ' "Windows\Speech" and then "Windows\System32\Speech" for Speech Recognition.
            tn.Tag = New String() {"", IIf(ht_RegServices.ContainsKey(part(1)), "", part(2).Replace(";", vbNewLine))}
            If part(0) = "" Then
                tv_PermanentlyRemove.Nodes.Add(tn)
            Else
                ' The parent's entry must come earlier in componentNodes. An unknown parent yields
                ' Nothing, and the Add then throws.
                CType(parents(part(0)), TreeNode).Nodes.Add(tn)
            End If
            ' Every entry is registered, even a leaf, so any node can serve as a parent, as Modem
            ' does while also carrying its own path.
            parents(part(1)) = tn
        Next
        ' Services not yet placed by componentNodes, such as wuauserv under network, are added
        ' here. They are sorted by display name plus key, keeping keys unique for the same reason
        ' as above.
        sorted = New SortedList
        For Each entry As DictionaryEntry In ht_RegServices
            ' Each value is an array with the display name at index 1. The key is trimmed before
            ' Find, so a padded key still matches its node.
            If tv_PermanentlyRemove.Nodes.Find(entry.Key.ToString.Trim, True).Length < 1 Then sorted.Add(entry.Value(1) & entry.Key, entry.Key)
        Next
        For Each entry As DictionaryEntry In sorted
            Dim tn As New TreeNode(componentText(entry.Value))
            ' The service key becomes the Name, which permanentlyremove_services looks up when
            ' choosing which registry keys to delete.
            tn.Name = entry.Value
            ' These services carry no file paths, so both Tag fields start empty.
            tn.Tag = New String() {"", ""}
            ' This is the top "|Services|" node, which has no children in componentNodes and
            ' collects every service left over.
            CType(parents("Services"), TreeNode).Nodes.Add(tn)
        Next
    End Sub

    ''' <summary>
    ''' A removal node's text: its feature, service or language name from Form1_Load's tables, else
    ''' its name without the category prefix and with a capital first letter.
    ''' </summary>
    Private Function componentText(ByVal name As String) As String
        ' The tables are checked features first, then services, then languages, and the first hit
        ' wins. A name in two tables therefore takes its feature text.
        If ht_Features.ContainsKey(name) Then Return ht_Features(name)
        ' Service values are arrays with the display name at index 1, and Trim drops any padding
        ' around it.
        If ht_RegServices.ContainsKey(name) Then Return ht_RegServices(name)(1).ToString.Trim
        If ht_langdes.ContainsKey(name) Then Return ht_langdes(name)
        ' Only the text after the first underscore is kept. "MO_Agere Systems" gives "Agere
        ' Systems", and "SYS_ACPI Power Meter" gives "ACPI Power Meter".
        If name.Contains("_") Then name = name.Substring(name.IndexOf("_") + 1)
        ' Only the first letter is raised, so "printers" becomes "Printers". name must not be
        ' empty, since Substring(0, 1) needs one character.
        Return name.Substring(0, 1).ToUpper & name.Substring(1)
    End Function

    ''' <summary>
    ''' Reads the features of the mounted image from DISM ("Feature Name : X", then "State : Enabled"
    ''' or "Disabled") into ht_components, name to state, and sets each tv_Features node from it:
    ''' checked when enabled, with that first state kept in its Tag. Internet-Explorer-Optional-x86
    ''' or -amd64 is the "Internet Explorer" node.
    ''' </summary>
    Private Sub getFeatures()
        ' Clearing first keeps states from an earlier image out of this one.
        ht_components.Clear()
        ' procinfo is a form-level field, not a local, and process_priority is called only after
        ' Start, once the process exists.
        procinfo = New Process()
        With procinfo.StartInfo
            ' Dism.exe runs from the Tools folder under the user's AppData, the same folder
            ' Cleaning deletes.
            .FileName = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Tools\Dism.exe"
            ' /English keeps the labels "Feature Name" and "State" in English whatever the system
            ' language, because the parser below matches them literally. MountDir is quoted so
            ' that paths with spaces survive.
            .Arguments = "/Image:""" & MountDir & """ /English /Get-Features"
            .CreateNoWindow = True
            ' UseShellExecute must be False to redirect output, and CreateNoWindow hides the
            ' console.
            .UseShellExecute = False
            .RedirectStandardOutput = True
        End With
        procinfo.Start()
        process_priority()
        Dim feature As String = ""
        ' Output is read line by line until ReadLine returns Nothing at the end of the stream.
        Dim line As String = procinfo.StandardOutput.ReadLine
        While line IsNot Nothing
            ' DoEvents keeps the form painting and responding while DISM's output is read on this
            ' thread.
            Application.DoEvents()
            If line.Contains(":") Then
                ' value is everything after the first colon, trimmed. "Feature Name :
                ' TelnetClient" gives "TelnetClient", and "State : Disabled" gives "Disabled".
                Dim value As String = line.Substring(line.IndexOf(":") + 1).Trim
                If line.Trim.StartsWith("Feature Name") Then
                    ' Both IE optional names, -x86 and -amd64, collapse into the single tree node
                    ' name.
                    feature = IIf(value.StartsWith("Internet-Explorer-Optional"), "Internet Explorer", value)
                ElseIf line.Trim.StartsWith("State") And feature <> "" Then
                    ' Assignment through the indexer, not Add, so a name seen twice keeps its last
                    ' state instead of throwing.
                    ht_components(feature) = value
                    feature = ""
                End If
            End If
            line = procinfo.StandardOutput.ReadLine
        End While
        ' Waiting only after the output has been read to its end keeps DISM from blocking on a
        ' full output pipe.
        procinfo.WaitForExit()
        procinfo.Close()
        ' Once all states are known, the whole tree is updated in one pass.
        setFeatureState(tv_Features.Nodes)
    End Sub

    ''' <summary>
    ''' A parent is set before its children, so each child's own state wins over what the parent's
    ''' AfterCheck cascades to it.
    ''' </summary>
    Private Sub setFeatureState(ByVal nodes As TreeNodeCollection)
        For Each tn As TreeNode In nodes
            ' A node whose feature the image does not list keeps its Tag and check unchanged.
            If ht_components.ContainsKey(tn.Name) Then
                ' The Tag becomes a Boolean: any state starting with "Enable" counts as on, so
                ' "Enabled" gives True and "Disabled" gives False. The load-time state is kept
                ' there after the user changes the check.
                tn.Tag = ht_components(tn.Name).ToString.StartsWith("Enable")
                ' Setting Checked raises AfterCheck. The children are set afterwards by the
                ' recursion below.
                tn.Checked = CBool(tn.Tag)
            End If
            ' The recursion reaches every depth, for example InboxGames, then Internet Games, then
            ' Internet Spades.
            setFeatureState(tn.Nodes)
        Next
    End Sub

    ''' <summary>
    ''' bgw_Deletion's work: deletes the paths of every ticked, not greyed tv_PermanentlyRemove node
    ''' from the mounted image. increment counts the nodes for permanentlyRemove1's progress.
    ''' </summary>
    Private Sub permanentlyRemove()
        ' The loop walks componentNodes, not the tree, because the paths live only in the array.
        ' Services added under Services have no paths here; permanentlyremove_services handles
        ' them.
        For Each comp As String In componentNodes
            Dim part() As String = comp.Split("|")
            ' Find searches the whole tree by Name and uses the first match. The duplicate names
            ' System and network are category rows with no paths, so the next check skips them
            ' anyway.
            Dim tn() As TreeNode = tv_PermanentlyRemove.Nodes.Find(part(1), True)
            ' The counter rises for every entry, removed or not, so progress ends at the number of
            ' componentNodes entries.
            increment = increment + 1
            ' An entry with no paths, such as a category row, deletes nothing.
            If tn.Length > 0 And part(2) <> "" Then
                ' A grey node is passed over even when ticked.
                If tn(0).Checked And tn(0).ForeColor <> Color.Gray Then
                    For Each path As String In part(2).Split(";")
                        ' Each ";"-separated path is joined to the mount folder, for example temp
                        ' & "RT_Mount\Windows\notepad.exe".
                        removePath(temp & "RT_Mount\" & path)
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes a folder; or a file and its .mui in the language folders beside it; or, with a "*"
    ''' in the last part, every match. A file named in RT_Backup (the Secure files list) is kept. An
    ''' .inf also takes its DriverStore\FileRepository folders.
    ''' </summary>
    Private Sub removePath(ByVal path As String)
        ' InStrRev gives the 1-based position p of the last backslash. The first p-1 characters
        ' are the folder, and everything from 0-based index p on is the name. For example,
        ' "C:\T\RT_Mount\Windows\notepad.exe" splits into "C:\T\RT_Mount\Windows" and
        ' "notepad.exe".
        Dim folder As String = path.Substring(0, InStrRev(path, "\") - 1)
        Dim name As String = path.Substring(InStrRev(path, "\"))
        ' A wildcard is honoured only in the last part, and the folder before it must be literal,
        ' as in Windows\Winsxs\*microsoft-windows-sidebar*.
        If name.Contains("*") Then
            If Directory.Exists(folder) Then
                ' Matching folders go first, with their contents, and then matching files, both
                ' only at the folder's top level. For example, "*.scr" under System32 takes each
                ' screensaver file there.
                For Each x As String In Directory.GetDirectories(folder, name)
                    If Directoryx.Exists(x) Then Directory.Delete(x, True)
                Next
                For Each x As String In Directory.GetFiles(folder, name)
                    If Filex.Exists(x) Then File.Delete(x)
                Next
            End If
        ElseIf Directoryx.Exists(path) Then
            ' A whole folder, such as Windows\Web, is deleted recursively.
            Directory.Delete(path, True)
        ElseIf Filex.Exists(path) And Not File.Exists(temp & "RT_Backup\" & name) Then
            File.Delete(path)
            ' Language resources sit in subfolders beside the file, for example
            ' Windows\System32\en-US\calc.exe.mui. Each subfolder is checked for name.mui.
            For Each x As String In Directory.GetDirectories(folder)
                If Filex.Exists(x & "\" & name & ".mui") Then File.Delete(x & "\" & name & ".mui")
            Next
            ' Driver package folders are named after the .inf plus a suffix, so the recursive call
            ' takes the wildcard branch with a pattern such as "bth.inf_*".
            If name.ToLower.EndsWith(".inf") Then removePath(temp & "RT_Mount\Windows\System32\DriverStore\FileRepository\" & name & "_*")
        End If
    End Sub

    ''' <summary>
    ''' Deletes the key of every ticked, not greyed service node from the image's SYSTEM hive, loaded
    ''' at HKLM\NormeBex1. A key with a note, "PerfHost (64-Bit Windows Only)", is the service
    ''' PerfHost. A key that is not there is passed over.
    ''' </summary>
    Private Sub permanentlyremove_services()
        ' Every known service is checked, not only those under Services. A ticked service that
        ' componentNodes placed elsewhere, like wuauserv, is therefore removed too.
        For Each entry As DictionaryEntry In ht_RegServices
            ' The trimmed key is the lookup, matching the Name that add_Features gave the node.
            Dim tn() As TreeNode = tv_PermanentlyRemove.Nodes.Find(entry.Key.ToString.Trim, True)
            If tn.Length > 0 Then
                If tn(0).Checked And tn(0).ForeColor <> Color.Gray Then
                    Try
                        ' Only the key's first word is used as the service name. ControlSet001 is
                        ' named directly because a hive loaded from a file has no
                        ' CurrentControlSet link, and DeleteSubKeyTree takes the whole subtree.
                        Registry.LocalMachine.DeleteSubKeyTree("NormeBex1\ControlSet001\services\" & entry.Key.ToString.Split(" ")(0))
                    Catch ex As Exception
                    End Try
                End If
            End If
        Next
    End Sub
End Class
