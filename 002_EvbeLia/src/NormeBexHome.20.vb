Imports System.Text
Imports System.IO
Imports System.ComponentModel
Imports System.Threading
Imports System.Management
Imports System.Security.AccessControl
Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prunes tv_PermanentlyRemove down to what the image mounted at temp &amp; "RT_Mount" actually
    ''' contains. It then disables tweak options whose component is gone and adds the
    ''' permanent-removal note to the service nodes that remain. Every Nodes.Find(...)(0) assumes a
    ''' node with that key is still in the tree; an empty result makes the (0) index throw
    ''' IndexOutOfRangeException. This makes the method one-shot per freshly built tree, because a
    ''' second call would look up nodes it already removed. temp must end with a path separator:
    ''' temp = "C:\Work\" gives "C:\Work\RT_Mount\Windows\System32\calc.exe".
    ''' </summary>
    Private Sub checkPermanentlyremove()
        ' Each check below has the same shape. It tests for a file or folder in the mounted image
        ' and, when that test fails, runs a tree-wide Find and removes the first hit. Remove
        ' detaches the node together with all of its children. If a parent were removed before one
        ' of its children was checked, that child's Find would come back empty and throw. This is
        ' why the empty-category checks come after the item checks.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\ActionCenter.dll") Then tv_PermanentlyRemove.Nodes.Find("Action Center", True)(0).Remove()
        ' Aero Cursors rests on the single file aero_arrow.cur. No other file in Windows\Cursors
        ' is consulted, so deleting just that file from the image is enough to drop the node.
        If Not File.Exists(temp & "RT_Mount\Windows\Cursors\aero_arrow.cur") Then tv_PermanentlyRemove.Nodes.Find("Aero Cursors", True)(0).Remove()
        ' File.Exists returns False instead of throwing for a path it cannot see, such as a
        ' malformed path or a file it has no permission to read. Such a file is therefore treated
        ' as absent, and its node is removed.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\calc.exe") Then tv_PermanentlyRemove.Nodes.Find("Calculator", True)(0).Remove()
        ' Find compares the whole key, not a substring. "Character Map" would not match a node
        ' named, say, "Character Map Tool". Renaming a node key in the tree means changing the
        ' same text on its line here.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\charmap.exe") Then tv_PermanentlyRemove.Nodes.Find("Character Map", True)(0).Remove()
        ' The Clear Type Tuner node also gates the font smoothing tweak near the end. Removing it
        ' here is what later disables that entry.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\cttune.exe") Then tv_PermanentlyRemove.Nodes.Find("Clear Type Tuner", True)(0).Remove()
        ' The node key is the service name wcspluginservice, judged by colorcpl.exe. Color
        ' management is disabled further down when this node is gone.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\colorcpl.exe") Then tv_PermanentlyRemove.Nodes.Find("wcspluginservice", True)(0).Remove()
        ' VaultSvc is judged by credwiz.exe.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\credwiz.exe") Then tv_PermanentlyRemove.Nodes.Find("VaultSvc", True)(0).Remove()
        ' Each If stands alone. A missing file removes only its own node, and every later check
        ' still runs in order.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\ComputerDefaults.exe") Then tv_PermanentlyRemove.Nodes.Find("Default Computer Program Access", True)(0).Remove()
        ' The Diagnostics Troubleshooting Wizard node is judged by msdt.exe alone.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\msdt.exe") Then tv_PermanentlyRemove.Nodes.Find("Diagnostics Troubleshooting Wizard", True)(0).Remove()
        ' Disk Cleanup is judged by cleanmgr.exe. When the node is gone, the lowercase lookup near
        ' the end disables the "disk clean up" tweak.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\cleanmgr.exe") Then tv_PermanentlyRemove.Nodes.Find("Disk Cleanup", True)(0).Remove()
        ' A game counts as present when at least one Winsxs folder matches the wildcard pattern.
        ' Apart from the asterisks, the pattern text is matched as written, and ">= 1" means one
        ' match is enough. GetDirectories throws DirectoryNotFoundException when Windows\Winsxs is
        ' absent, so these lines require it to exist. Only the IIS, Telnet and Winsxs-cache checks
        ' further down test for it first.
        If Not Directory.GetDirectories(temp & "RT_Mount\Windows\Winsxs", "*microsoft-windows-s..iuminboxgames-chess*").Length >= 1 Then tv_PermanentlyRemove.Nodes.Find("Chess", True)(0).Remove()
        ' GetDirectories with a pattern searches only the immediate subfolders of Winsxs, not
        ' deeper levels. A match must therefore be a direct child folder, and each line enumerates
        ' Winsxs afresh.
        If Not Directory.GetDirectories(temp & "RT_Mount\Windows\Winsxs", "*microsoft-windows-s..inboxgames-freecell*").Length >= 1 Then tv_PermanentlyRemove.Nodes.Find("FreeCell", True)(0).Remove()
        ' By VB precedence, comparison binds tighter than Not, so the condition reads Not (Length
        ' >= 1) and is true only for zero matches. Example: two matching Hearts folders give
        ' Length 2, the test becomes Not True, and the node stays.
        If Not Directory.GetDirectories(temp & "RT_Mount\Windows\Winsxs", "*microsoft-windows-s..l-inboxgames-hearts*").Length >= 1 Then tv_PermanentlyRemove.Nodes.Find("Hearts", True)(0).Remove()
        If Not Directory.GetDirectories(temp & "RT_Mount\Windows\Winsxs", "*microsoft-windows-s..inboxgames-shanghai*").Length >= 1 Then tv_PermanentlyRemove.Nodes.Find("Shanghai", True)(0).Remove()
        If Not Directory.GetDirectories(temp & "RT_Mount\Windows\Winsxs", "*microsoft-windows-s..oxgames-minesweeper*").Length >= 1 Then tv_PermanentlyRemove.Nodes.Find("Minesweeper", True)(0).Remove()
        ' More Games has its own Winsxs pattern. It is not derived from how many of the other game
        ' nodes survive.
        If Not Directory.GetDirectories(temp & "RT_Mount\Windows\Winsxs", "*microsoft-windows-s..nboxgames-moregames*").Length >= 1 Then tv_PermanentlyRemove.Nodes.Find("More Games", True)(0).Remove()
        ' Internet Backgammon is matched through its resources folder. The same pattern is queried
        ' again in the Internet Games parent check a few lines below.
        If Not Directory.GetDirectories(temp & "RT_Mount\Windows\Winsxs", "*microsoft-windows-s..ackgammon.resources*").Length >= 1 Then tv_PermanentlyRemove.Nodes.Find("Internet Backgammon", True)(0).Remove()
        If Not Directory.GetDirectories(temp & "RT_Mount\Windows\Winsxs", "*microsoft-windows-s..inboxgames-checkers*").Length >= 1 Then tv_PermanentlyRemove.Nodes.Find("Internet Checkers", True)(0).Remove()
        ' After this line all three Internet game children have been decided. The parent check
        ' that follows relies on that.
        If Not Directory.GetDirectories(temp & "RT_Mount\Windows\Winsxs", "*microsoft-windows-s..erinboxgames-spades*").Length >= 1 Then tv_PermanentlyRemove.Nodes.Find("Internet Spades", True)(0).Remove()
        ' The parent "Internet Games" goes only when all three of its games are absent. This line
        ' runs after their own lines, so those children are already removed. And does not
        ' short-circuit, so all three folder lookups run again.
        If Not Directory.GetDirectories(temp & "RT_Mount\Windows\Winsxs", "*microsoft-windows-s..ackgammon.resources*").Length >= 1 And Not Directory.GetDirectories(temp & "RT_Mount\Windows\Winsxs", "*microsoft-windows-s..inboxgames-checkers*").Length >= 1 And Not Directory.GetDirectories(temp & "RT_Mount\Windows\Winsxs", "*microsoft-windows-s..erinboxgames-spades*").Length >= 1 Then tv_PermanentlyRemove.Nodes.Find("Internet Games", True)(0).Remove()
        If Not Directory.GetDirectories(temp & "RT_Mount\Windows\Winsxs", "*microsoft-windows-s..oxgames-purbleplace*").Length >= 1 Then tv_PermanentlyRemove.Nodes.Find("PurblePlace", True)(0).Remove()
        If Not Directory.GetDirectories(temp & "RT_Mount\Windows\Winsxs", "*microsoft-windows-s..nboxgames-solitaire*").Length >= 1 Then tv_PermanentlyRemove.Nodes.Find("Solitaire", True)(0).Remove()
        ' The InboxGames category near the end is decided by gameux.dll. Removing every single
        ' game here does not by itself remove that category.
        If Not Directory.GetDirectories(temp & "RT_Mount\Windows\Winsxs", "*microsoft-windows-s..mes-spidersolitaire*").Length >= 1 Then tv_PermanentlyRemove.Nodes.Find("SpiderSolitaire", True)(0).Remove()
        ' Infrared File Transfer Application is judged by irftp.exe only.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\irftp.exe") Then tv_PermanentlyRemove.Nodes.Find("Infrared File Transfer Application", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\mblctr.exe") Then tv_PermanentlyRemove.Nodes.Find("Mobility Center", True)(0).Remove()
        ' notepad.exe is looked for in the Windows folder itself, not System32. This node later
        ' gates both the "open with notepad" and "notepad settings" tweaks.
        If Not File.Exists(temp & "RT_Mount\Windows\notepad.exe") Then tv_PermanentlyRemove.Nodes.Find("Notepad", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\Magnify.exe") Then tv_PermanentlyRemove.Nodes.Find("On-Screen Magnifier", True)(0).Remove()
        ' Paint is judged by mspaint.exe alone.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\mspaint.exe") Then tv_PermanentlyRemove.Nodes.Find("Paint", True)(0).Remove()
        ' WPCSvc is judged by wpccpl.dll; parental controls are disabled further down when it is
        ' gone.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\wpccpl.dll") Then tv_PermanentlyRemove.Nodes.Find("WPCSvc", True)(0).Remove()
        ' People Near Me is judged by p2phost.exe.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\p2phost.exe") Then tv_PermanentlyRemove.Nodes.Find("People Near Me", True)(0).Remove()
        ' Projector connectivity is judged by DisplaySwitch.exe. The separate "Connect to Network
        ' Projector" node has its own check on NetProj.exe further down, so the two can differ.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\DisplaySwitch.exe") Then tv_PermanentlyRemove.Nodes.Find("Projector connectivity", True)(0).Remove()
        ' The Speech folder existing is enough to keep the node, even if the folder is empty.
        If Not Directory.Exists(temp & "RT_Mount\Windows\Speech") Then tv_PermanentlyRemove.Nodes.Find("Speech Recognition", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\StikyNot.exe") Then tv_PermanentlyRemove.Nodes.Find("Sticky Notes", True)(0).Remove()
        ' The key "System informations" must equal the node's Name apart from case. Its spelling
        ' here is bound to the key used when the tree was built.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\systeminfo.exe") Then tv_PermanentlyRemove.Nodes.Find("System informations", True)(0).Remove()
        ' SDRSVC is judged by sdclt.exe; backup and restore is disabled further down when it is
        ' gone.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\sdclt.exe") Then tv_PermanentlyRemove.Nodes.Find("SDRSVC", True)(0).Remove()
        ' idsvc is judged by icardagt.exe; windows card space is disabled further down when it is
        ' gone.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\icardagt.exe") Then tv_PermanentlyRemove.Nodes.Find("idsvc", True)(0).Remove()
        ' Welcome Center is judged by GettingStarted.exe. The node later decides the "welcome
        ' center" tweak.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\GettingStarted.exe") Then tv_PermanentlyRemove.Nodes.Find("Welcome Center", True)(0).Remove()
        ' Contacts is looked up under the Administrator profile only.
        If Not Directory.Exists(temp & "RT_Mount\Users\Administrator\Contacts") Then tv_PermanentlyRemove.Nodes.Find("Windows Contacts", True)(0).Remove()
        ' The fax client package is judged by WFS.exe. The "FAX" driver node further down has its
        ' own inf check, so one can stay while the other goes.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\WFS.exe") Then tv_PermanentlyRemove.Nodes.Find("FaxServicesClientPackage", True)(0).Remove()
        ' Windows Repair Disc is judged by recdisc.exe.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\recdisc.exe") Then tv_PermanentlyRemove.Nodes.Find("Windows Repair Disc", True)(0).Remove()
        ' This pattern is broader than the game patterns. Any top-level Winsxs folder whose name
        ' contains the sidebar text keeps WindowsGadgetPlatform, and that node later gates three
        ' sidebar tweaks.
        If Not Directory.GetDirectories(temp & "RT_Mount\Windows\Winsxs", "*microsoft-windows-sidebar*").Length >= 1 Then tv_PermanentlyRemove.Nodes.Find("WindowsGadgetPlatform", True)(0).Remove()
        ' Wordpad is judged by the whole Windows NT\Accessories folder; the folder existing is
        ' enough, even if it is empty.
        If Not Directory.Exists(temp & "RT_Mount\Program Files\Windows NT\Accessories") Then tv_PermanentlyRemove.Nodes.Find("Wordpad", True)(0).Remove()
        ' write.exe, like notepad.exe, is looked for in the Windows folder root rather than
        ' System32.
        If Not File.Exists(temp & "RT_Mount\Windows\write.exe") Then tv_PermanentlyRemove.Nodes.Find("Write", True)(0).Remove()
        ' Because Find matches the full key, "1394 Driver" is never confused with "1394 Desktop
        ' Camera" or "IEEE 1394 DV Camera" below. Each of these has its own inf file.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\1394.inf") Then tv_PermanentlyRemove.Nodes.Find("1394 Driver", True)(0).Remove()
        ' The D_, M_, MO_, N_, P_, S_, SC_, SYS_ and TV_ prefixes keep vendor keys distinct across
        ' categories. Without them, a name like "ATI Technologies" would match several nodes, and
        ' Find(...)(0) would always take the first one in tree order.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\atiilhag.inf") Then tv_PermanentlyRemove.Nodes.Find("D_ATI Technologies", True)(0).Remove()
        ' The display driver keys share the D_ prefix with D_Bluetooth further down. Each still
        ' maps to its own inf file.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\igdlh.inf") Then tv_PermanentlyRemove.Nodes.Find("D_Intel Corporation", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\nv_lh.inf") Then tv_PermanentlyRemove.Nodes.Find("D_NVIDIA", True)(0).Remove()
        ' display.inf decides only the standard VGA node. The Display category is dropped later
        ' only if its child count reaches zero.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\display.inf") Then tv_PermanentlyRemove.Nodes.Find("D_Standard VGA Graphics Adapter", True)(0).Remove()
        ' The audio driver keys carry no prefix, so each must be unique in the whole tree on its
        ' own. Otherwise Find(...)(0) would take whichever matching node comes first.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\hdaudio.inf") Then tv_PermanentlyRemove.Nodes.Find("High Definition Audio Driver (Default)", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\wave.inf") Then tv_PermanentlyRemove.Nodes.Find("Creative Technology", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\wdma_usb.inf") Then tv_PermanentlyRemove.Nodes.Find("Microsoft Audio Home Theatre Effects", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\wdmaudio.inf") Then tv_PermanentlyRemove.Nodes.Find("WDM Audio Drivers", True)(0).Remove()
        ' The M_ prefix keeps this group's keys apart from same-named vendors under other
        ' prefixes, such as MO_ATI Technologies and N_ATI Technologies.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\af9035bda.inf") Then tv_PermanentlyRemove.Nodes.Find("M_Afa Technologies", True)(0).Remove()
        ' Either of the two inf files keeps the node; it is removed only when both are missing.
        If Not (File.Exists(temp & "RT_Mount\Windows\inf\atiriolh.inf") Or File.Exists(temp & "RT_Mount\Windows\inf\atiriol6.inf")) Then tv_PermanentlyRemove.Nodes.Find("M_ATI Technologies", True)(0).Remove()
        ' Or evaluates both File.Exists calls even when the first is already True, so both paths
        ' are always probed. Example: only the x64 inf present gives False Or True = True; Not
        ' True is False, and the node stays.
        If Not (File.Exists(temp & "RT_Mount\Windows\inf\averfx2h826d_noaverir.inf") Or File.Exists(temp & "RT_Mount\Windows\inf\averfx2hbh826d_noaverir_x64.inf")) Then tv_PermanentlyRemove.Nodes.Find("M_AVer Media TECHNOLOGIES", True)(0).Remove()
        If Not (File.Exists(temp & "RT_Mount\Windows\inf\cxfalcon_ibv32.inf") Or File.Exists(temp & "RT_Mount\Windows\inf\cxfalcon_ibv64.inf")) Then tv_PermanentlyRemove.Nodes.Find("M_Conexant", True)(0).Remove()
        ' The 1394 Desktop Camera node is judged by hpoa1ss.inf. The S_Hewlett-Packard scanner
        ' node below uses hpoa1sd.inf, and the two are checked separately.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\hpoa1ss.inf") Then tv_PermanentlyRemove.Nodes.Find("1394 Desktop Camera", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\msdv.inf") Then tv_PermanentlyRemove.Nodes.Find("IEEE 1394 DV Camera", True)(0).Remove()
        ' The tape subunit key carries the M_ prefix while the DV camera key above does not. Both
        ' are searched exactly as written.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mstape.inf") Then tv_PermanentlyRemove.Nodes.Find("M_IEEE 1394 Tape Subunit devices", True)(0).Remove()
        ' Hauppauge appears twice in the tree, as M_Hauppauge here and TV_Hauppauge further down.
        ' Each has its own file check.
        If Not (File.Exists(temp & "RT_Mount\Windows\inf\hcw72bda.inf") Or File.Exists(temp & "RT_Mount\Windows\inf\hcw72b64.inf")) Then tv_PermanentlyRemove.Nodes.Find("M_Hauppauge", True)(0).Remove()
        If Not (File.Exists(temp & "RT_Mount\Windows\inf\angel.inf") Or File.Exists(temp & "RT_Mount\Windows\inf\angel64.inf")) Then tv_PermanentlyRemove.Nodes.Find("M_Luminate-Angel Devices", True)(0).Remove()
        ' The media manager node is judged by ks.inf. A separate "Media Managers" category check
        ' near the end reads its own child count later.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\ks.inf") Then tv_PermanentlyRemove.Nodes.Find("M_Microsoft Media Manager", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\xcbdav.inf") Then tv_PermanentlyRemove.Nodes.Find("M_ViXS", True)(0).Remove()
        ' This sideshow driver node is independent of the WindowsSideshow node, which is judged by
        ' AuxiliaryDisplayCpl.dll further down.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\windowssideshowenhanceddriver.inf") Then tv_PermanentlyRemove.Nodes.Find("M_Windows Sideshow Driver", True)(0).Remove()
        ' The MO_ modem vendor checks run through MO_ZyXEL. All of them come before the Modem
        ' category check near the end, which is tied to mdmgl001.inf.
        If Not (File.Exists(temp & "RT_Mount\Windows\inf\mdmagrm.inf") Or File.Exists(temp & "RT_Mount\Windows\inf\mdmags64.inf")) Then tv_PermanentlyRemove.Nodes.Find("MO_Agere Systems", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmaiwa.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_AIWA", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmadc.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Anchor Datacom BV", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmarch.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Archtek Telecom", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmarn.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_ARN", True)(0).Remove()
        ' Askey and Cardinal uses mdmrock5.inf, while Rockwell & Cirrus further down uses
        ' mdmrock.inf. File.Exists matches the whole file name, so one file never stands in for
        ' the other.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmrock5.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Askey and Cardinal", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmati.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_ATI Technologies", True)(0).Remove()
        ' The key "MO_Banksia,Meastro" contains a comma. Find treats it as plain text, so the key
        ' must match character for character, apart from case.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmaus.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Banksia,Meastro", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmboca.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Boca Research", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\brmfcmdm.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Brother", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmbsb.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_BSB Datentechnik", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmcpq.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Compaq", True)(0).Remove()
        If Not (File.Exists(temp & "RT_Mount\Windows\inf\mdmcxav3.inf") Or File.Exists(temp & "RT_Mount\Windows\inf\mdmcxpv6.inf")) Then tv_PermanentlyRemove.Nodes.Find("MO_Conexant", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmcrtix.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Creatix Polymedia", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmcpv.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_CPV-Stollmann Datensysteme", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmdgitn.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Digicom", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmdyna.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Dynalinks and Todos", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmeiger.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Eiger Labs", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmetech.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_E-Tech", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmelsa.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_ELSA", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmfj2.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Fujtisu", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmgatew.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Gateway 2000", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmgsm.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_GSM cellular", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmhaeu.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Haeussler DK & NO", True)(0).Remove()
        ' MO_Hayes and MO_Hayes Accura are separate keys. Since Find compares whole names, a
        ' lookup of "MO_Hayes" never returns the Accura node.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdm5674a.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Hayes Accura", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmhay2.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Hayes", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmhandy.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Hot Line Export AB", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmiodat.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_I-O DATA DEVICE", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdminfot.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Infotel", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmwhql0.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Intertex", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmke.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_ke Kommunikations Elektronic", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmar1.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_KORTEX", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmlasat.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_LASAT COMMUNICATIONS", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmlucnt.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Lucent", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmmega.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_MegaSoft", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmmhrtz.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Megahertz Corporation", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmmetri.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Metricom", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmmcom.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Microcom", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmmc288.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_MICRO RESEARCH", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmcodex.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Motorola", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmmod.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Modular Technology", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmmts.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_MultiTech Systems", True)(0).Remove()
        ' MO_NEC is judged by mdmatm2k.inf. Key text and file name share no common pattern here,
        ' so each pair has to be kept in step by hand.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmatm2k.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_NEC", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmneuhs.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Neuhaus Telekommunikation", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmnis1u.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_NISSEI", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmnokia.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Nokia", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmnova.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_NovaLink Technologies", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmcomp.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_NTT DoCoMo", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmolic.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_OLITEC", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmomrn3.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_OMRON", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmoptn.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_OPTION INTERNATIONAL", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmosi.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Ositech Communications", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmpace.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Pace", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmcdp.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Panasonic", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmpenr.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Penril Datability Networks", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmpp.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Practical Peripherals", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmpsion.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Psion Dacom", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmairte.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Racal-Airtech", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmrock.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Rockwell & Cirrus", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmsier.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Sierra Semiconductor", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmsonyu.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_SONY", True)(0).Remove()
        ' "MO_Sony Ericsson" and the Bluetooth modem key on the next line share a leading text but
        ' are distinct whole keys, each with its own inf file.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmeric.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Sony Ericsson", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmbtmdm.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Sony Ericsson and Motorola-Bluetooth Modem", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmbug3.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Standard Modem Drivers", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmsun1.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Suntac", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmsupr3.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Supra Corporation", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmdf56f.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_TDK Corporation", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmc26a.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_TOSHIBA", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmtexas.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Texas Instrument", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmtkr.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_TKR", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmtron.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_TRON B.V. Datacommunicatie", True)(0).Remove()
        ' The four U.S. Robotics keys differ only after the vendor text. Dots, commas and hyphens
        ' in them are matched literally.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmusrf.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_U.S. Robotics-France", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmusrg.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_U.S. Robotics-Europe", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmusrsp.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_U.S. Robotics-Sportster", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdm3com.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_U.S. Robotics,Telepath,IBM", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmvdot.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_V.DOT", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmcm28.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Xircom", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmzoom.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Zoom Telephonics", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmzyp.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_Zypcom", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmzyxel.inf") Then tv_PermanentlyRemove.Nodes.Find("MO_ZyXEL", True)(0).Remove()
        ' The N_ network keys follow. Many of them join two inf files with Or, so either file
        ' keeps the node.
        If Not (File.Exists(temp & "RT_Mount\Windows\inf\netefe32.inf") Or File.Exists(temp & "RT_Mount\Windows\inf\netefe3e.inf")) Then tv_PermanentlyRemove.Nodes.Find("N_AIO Network driver (Global driver)", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\msdri.inf") Then tv_PermanentlyRemove.Nodes.Find("N_ATI Technologies", True)(0).Remove()
        If Not (File.Exists(temp & "RT_Mount\Windows\inf\netl1c86.inf") Or File.Exists(temp & "RT_Mount\Windows\inf\netl1c64.inf")) Then tv_PermanentlyRemove.Nodes.Find("N_Atheros", True)(0).Remove()
        If Not (File.Exists(temp & "RT_Mount\Windows\inf\netathr.inf") Or File.Exists(temp & "RT_Mount\Windows\inf\netathrx.inf")) Then tv_PermanentlyRemove.Nodes.Find("N_Atheros and Gigabyte", True)(0).Remove()
        If Not (File.Exists(temp & "RT_Mount\Windows\inf\avmisdnc.inf") Or File.Exists(temp & "RT_Mount\Windows\inf\avmx64c.inf")) Then tv_PermanentlyRemove.Nodes.Find("N_AVM", True)(0).Remove()
        If Not (File.Exists(temp & "RT_Mount\Windows\inf\net44x32.inf") Or File.Exists(temp & "RT_Mount\Windows\inf\net44amd.inf")) Then tv_PermanentlyRemove.Nodes.Find("N_Broadcom", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\netimm.inf") Then tv_PermanentlyRemove.Nodes.Find("N_IBM", True)(0).Remove()
        ' N_Intel corporation differs in case from SC_Intel Corporation and D_Intel Corporation.
        ' Case does not matter to Find; the prefix is what keeps them apart.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\dc21x4vm.inf") Then tv_PermanentlyRemove.Nodes.Find("N_Intel corporation", True)(0).Remove()
        If Not (File.Exists(temp & "RT_Mount\Windows\inf\netmyk01.inf") Or File.Exists(temp & "RT_Mount\Windows\inf\netmyk00.inf")) Then tv_PermanentlyRemove.Nodes.Find("N_Marvell Yukon", True)(0).Remove()
        If Not (File.Exists(temp & "RT_Mount\Windows\inf\netnvm32.inf") Or File.Exists(temp & "RT_Mount\Windows\inf\netnvm64.inf")) Then tv_PermanentlyRemove.Nodes.Find("N_Nvidia", True)(0).Remove()
        ' N_Realtek rests on net8185.inf alone.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\net8185.inf") Then tv_PermanentlyRemove.Nodes.Find("N_Realtek", True)(0).Remove()
        If Not (File.Exists(temp & "RT_Mount\Windows\inf\netgb6.inf") Or File.Exists(temp & "RT_Mount\Windows\inf\netg664.inf")) Then tv_PermanentlyRemove.Nodes.Find("N_SiS", True)(0).Remove()
        If Not (File.Exists(temp & "RT_Mount\Windows\inf\netvg62.inf") Or File.Exists(temp & "RT_Mount\Windows\inf\netvg62a.inf")) Then tv_PermanentlyRemove.Nodes.Find("N_VIA Technologies", True)(0).Remove()
        ' The P_ printer keys follow, one inf each. The lowercase "printers" category check near
        ' the end runs only after all of them.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\prnbr00a.inf") Then tv_PermanentlyRemove.Nodes.Find("P_Brother", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\prnca00a.inf") Then tv_PermanentlyRemove.Nodes.Find("P_Canon", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\prnep00a.inf") Then tv_PermanentlyRemove.Nodes.Find("P_Epson", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\prnfx002.inf") Then tv_PermanentlyRemove.Nodes.Find("P_Fuji Xerox", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\prngt002.inf") Then tv_PermanentlyRemove.Nodes.Find("P_Gestetner", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\prnhp002.inf") Then tv_PermanentlyRemove.Nodes.Find("P_Hewlett-Packard", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\prnin002.inf") Then tv_PermanentlyRemove.Nodes.Find("P_Infotec", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\prnkm002.inf") Then tv_PermanentlyRemove.Nodes.Find("P_KONICA MINOLTA", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\prnky002.inf") Then tv_PermanentlyRemove.Nodes.Find("P_Kyocera", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\prnle002.inf") Then tv_PermanentlyRemove.Nodes.Find("P_Lanier", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\prnlx00a.inf") Then tv_PermanentlyRemove.Nodes.Find("P_Lexmark International", True)(0).Remove()
        ' P_Microsoft, S_Microsoft and SC_Microsoft are three different nodes. This one is judged
        ' by prnge001.inf.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\prnge001.inf") Then tv_PermanentlyRemove.Nodes.Find("P_Microsoft", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\prnod002.inf") Then tv_PermanentlyRemove.Nodes.Find("P_Okidata", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\prnnr002.inf") Then tv_PermanentlyRemove.Nodes.Find("P_Ricoh", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\prnsa002.inf") Then tv_PermanentlyRemove.Nodes.Find("P_Samsung", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\prnsv002.inf") Then tv_PermanentlyRemove.Nodes.Find("P_Savin", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\prnsh002.inf") Then tv_PermanentlyRemove.Nodes.Find("P_Sharp", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\prnso002.inf") Then tv_PermanentlyRemove.Nodes.Find("P_Sony", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\prnts002.inf") Then tv_PermanentlyRemove.Nodes.Find("P_TOSHIBA", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\prnxx002.inf") Then tv_PermanentlyRemove.Nodes.Find("P_Xerox", True)(0).Remove()
        ' The XPS Document Writer node is judged by oem0.inf, a file name that shares no text with
        ' its key.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\oem0.inf") Then tv_PermanentlyRemove.Nodes.Find("P_XPS Document Writer", True)(0).Remove()
        ' The S_ scanner keys follow. Several reuse printer vendor names from the P_ group, and
        ' the different prefix lets each side stay or go on its own.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\brmfcwia.inf") Then tv_PermanentlyRemove.Nodes.Find("S_Brother", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\wiaca00a.inf") Then tv_PermanentlyRemove.Nodes.Find("S_Canon", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\wiaep002.inf") Then tv_PermanentlyRemove.Nodes.Find("S_Epson", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\hpoa1sd.inf") Then tv_PermanentlyRemove.Nodes.Find("S_Hewlett-Packard", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\wiaky002.inf") Then tv_PermanentlyRemove.Nodes.Find("S_Kyocera Mita", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\wialx002.inf") Then tv_PermanentlyRemove.Nodes.Find("S_Lexmark", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\sti.inf") Then tv_PermanentlyRemove.Nodes.Find("S_Microsoft", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\ricoh.inf") Then tv_PermanentlyRemove.Nodes.Find("S_Ricoh", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\wiasa002.inf") Then tv_PermanentlyRemove.Nodes.Find("S_Samsung", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\wiaxx002.inf") Then tv_PermanentlyRemove.Nodes.Find("S_Xerox Corporation", True)(0).Remove()
        ' The SC_ storage controller keys follow. The "Storage Controllers" category check near
        ' the end runs only after every one of them.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\adp94xx.inf") Then tv_PermanentlyRemove.Nodes.Find("SC_Adaptec", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\amdsbs.inf") Then tv_PermanentlyRemove.Nodes.Find("SC_ATI Technologies", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\elxstor.inf") Then tv_PermanentlyRemove.Nodes.Find("SC_Emulex", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\hpsamd.inf") Then tv_PermanentlyRemove.Nodes.Find("SC_Hewlett-Packard", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\iirsp.inf") Then tv_PermanentlyRemove.Nodes.Find("SC_ICP vortex", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\iastorv.inf") Then tv_PermanentlyRemove.Nodes.Find("SC_Intel Corporation", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\lsi_fc.inf") Then tv_PermanentlyRemove.Nodes.Find("SC_LSI Corporation", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\iscsi.inf") Then tv_PermanentlyRemove.Nodes.Find("SC_Microsoft", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\nvraid.inf") Then tv_PermanentlyRemove.Nodes.Find("SC_Nvidia", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\stexstor.inf") Then tv_PermanentlyRemove.Nodes.Find("SC_Promise Technology", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\ql40xx.inf") Then tv_PermanentlyRemove.Nodes.Find("SC_QLogic Corporation", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\sisraid2.inf") Then tv_PermanentlyRemove.Nodes.Find("SC_SiS Technologies", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\vsmraid.inf") Then tv_PermanentlyRemove.Nodes.Find("SC_VIA Technologies", True)(0).Remove()
        ' The SYS_ system device keys follow. All of them run before the two "System" category
        ' nodes are pruned near the end.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\acpi.inf") Then tv_PermanentlyRemove.Nodes.Find("SYS_ACPI", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\acpipmi.inf") Then tv_PermanentlyRemove.Nodes.Find("SYS_ACPI Power Meter", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\agp.inf") Then tv_PermanentlyRemove.Nodes.Find("SYS_AGP Filter", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\blbdrive.inf") Then tv_PermanentlyRemove.Nodes.Find("SYS_BLB Drive", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\circlass.inf") Then tv_PermanentlyRemove.Nodes.Find("SYS_CIR Class enumerator", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\compositebus.inf") Then tv_PermanentlyRemove.Nodes.Find("SYS_Composite Bus Enumerator", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\eaphost.inf") Then tv_PermanentlyRemove.Nodes.Find("SYS_EAP Host", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\ipmidrv.inf") Then tv_PermanentlyRemove.Nodes.Find("SYS_Generic IPMI Compliant Device", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\umpass.inf") Then tv_PermanentlyRemove.Nodes.Find("SYS_Generic UM Pass device", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\hdaudbus.inf") Then tv_PermanentlyRemove.Nodes.Find("SYS_High Definition Audio Bus Driver", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\wvmic.inf") Then tv_PermanentlyRemove.Nodes.Find("SYS_Hyper-V Integration Components", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\wvmbusvideo.inf") Then tv_PermanentlyRemove.Nodes.Find("SYS_Hyper-V Synthetic Video", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\wstorflt.inf") Then tv_PermanentlyRemove.Nodes.Find("SYS_Hyper-V Virtual Disk acceleration filter", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\rawsilo.inf") Then tv_PermanentlyRemove.Nodes.Find("SYS_IEEE 1667", True)(0).Remove()
        ' Either of the two inf files keeps the Quick Data node, and Or probes both.
        If Not (File.Exists(temp & "RT_Mount\Windows\inf\qd3x86.inf") Or File.Exists(temp & "RT_Mount\Windows\inf\qd3x64.inf")) Then tv_PermanentlyRemove.Nodes.Find("SYS_Intel Quick Data Technology device", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\iirsp2.inf") Then tv_PermanentlyRemove.Nodes.Find("SYS_IOCTL Processor", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\megasas2.inf") Then tv_PermanentlyRemove.Nodes.Find("SYS_LSI RAID Virtual Device", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\ws3cap.inf") Then tv_PermanentlyRemove.Nodes.Find("SYS_Microsoft Emulated S3 Device Cap", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\msdsm.inf") Then tv_PermanentlyRemove.Nodes.Find("SYS_MSDSM Driver", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\pcmcia.inf") Then tv_PermanentlyRemove.Nodes.Find("SYS_PCMCIA controller", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\ql40xx2.inf") Then tv_PermanentlyRemove.Nodes.Find("SYS_QLogic NULL", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\rdpbus.inf") Then tv_PermanentlyRemove.Nodes.Find("SYS_RDP Device Redirector", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\scsidev.inf") Then tv_PermanentlyRemove.Nodes.Find("SYS_SCSI Device", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\umbus.inf") Then tv_PermanentlyRemove.Nodes.Find("SYS_UM Bus Enumerator", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\avc.inf") Then tv_PermanentlyRemove.Nodes.Find("SYS_Virtual AVC Device", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\wvmbus.inf") Then tv_PermanentlyRemove.Nodes.Find("SYS_Virtual Machine Bus", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\wd.inf") Then tv_PermanentlyRemove.Nodes.Find("SYS_Watchdog Timer Device", True)(0).Remove()
        ' The TV_ tuner keys each map to one numbered ph3xibc inf file. File names are matched
        ' whole, so ph3xibc1.inf and ph3xibc10.inf are different files.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\ph3xibc5.inf") Then tv_PermanentlyRemove.Nodes.Find("TV_ADS Technologies", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\ph3xibc2.inf") Then tv_PermanentlyRemove.Nodes.Find("TV_ASUSTEK Computer", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\ph3xibc9.inf") Then tv_PermanentlyRemove.Nodes.Find("TV_AVer Media Technologies", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\ph3xibc10.inf") Then tv_PermanentlyRemove.Nodes.Find("TV_Bitland", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\ph3xibc3.inf") Then tv_PermanentlyRemove.Nodes.Find("TV_Creatix", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\ph3xibc7.inf") Then tv_PermanentlyRemove.Nodes.Find("TV_Compro Technology", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\ph3xibc12.inf") Then tv_PermanentlyRemove.Nodes.Find("TV_Hauppauge", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\ph3xibc4.inf") Then tv_PermanentlyRemove.Nodes.Find("TV_KNC ONE GmbH", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\ph3xibc11.inf") Then tv_PermanentlyRemove.Nodes.Find("TV_KWorld", True)(0).Remove()
        ' NXP is the only tuner key that accepts either of two inf files.
        If Not (File.Exists(temp & "RT_Mount\Windows\inf\ph6xib32c0.inf") Or File.Exists(temp & "RT_Mount\Windows\inf\ph6xib64c0.inf")) Then tv_PermanentlyRemove.Nodes.Find("TV_NXP Semiconductors", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\ph3xibc0.inf") Then tv_PermanentlyRemove.Nodes.Find("TV_Philips Semi-conductors", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\ph3xibc1.inf") Then tv_PermanentlyRemove.Nodes.Find("TV_Pinnacle Systems", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\ph3xibc8.inf") Then tv_PermanentlyRemove.Nodes.Find("TV_TerraTec Electronic GmbH", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\ph3xibc6.inf") Then tv_PermanentlyRemove.Nodes.Find("TV_Vidz Media", True)(0).Remove()
        ' D_Bluetooth carries the D_ prefix like the display keys, although it is checked after
        ' the tuners.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\bth.inf") Then tv_PermanentlyRemove.Nodes.Find("D_Bluetooth", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\digitalmediadevice.inf") Then tv_PermanentlyRemove.Nodes.Find("Digital Media Devices", True)(0).Remove()
        If Not (File.Exists(temp & "RT_Mount\Windows\inf\divacx86.inf") Or File.Exists(temp & "RT_Mount\Windows\inf\divacx64.inf")) Then tv_PermanentlyRemove.Nodes.Find("Diva Client", True)(0).Remove()
        ' The "FAX" driver node is judged by faxca003.inf, independently of the fax client package
        ' checked near the top.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\faxca003.inf") Then tv_PermanentlyRemove.Nodes.Find("FAX", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\flpydisk.inf") Then tv_PermanentlyRemove.Nodes.Find("Floppy Drive", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\inf\smartcrd.inf") Then tv_PermanentlyRemove.Nodes.Find("Smart Card Drivers", True)(0).Remove()
        ' "USB" is a short, generic key. Find(...)(0) takes the first node anywhere in the tree
        ' whose name is exactly that, apart from case.
        If Not (File.Exists(temp & "RT_Mount\Windows\inf\angelusb.inf") Or File.Exists(temp & "RT_Mount\Windows\inf\angelu64.inf")) Then tv_PermanentlyRemove.Nodes.Find("USB", True)(0).Remove()
        ' Each language pack node is keyed by its culture name. It is kept when the System32
        ' subfolder of that name exists, and an empty folder is enough.
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\ar-SA") Then tv_PermanentlyRemove.Nodes.Find("ar-SA", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\bg-BG") Then tv_PermanentlyRemove.Nodes.Find("bg-BG", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\cs-CZ") Then tv_PermanentlyRemove.Nodes.Find("cs-CZ", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\da-DK") Then tv_PermanentlyRemove.Nodes.Find("da-DK", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\de-DE") Then tv_PermanentlyRemove.Nodes.Find("de-DE", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\el-GR") Then tv_PermanentlyRemove.Nodes.Find("el-GR", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\es-ES") Then tv_PermanentlyRemove.Nodes.Find("es-ES", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\et-EE") Then tv_PermanentlyRemove.Nodes.Find("et-EE", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\fi-FI") Then tv_PermanentlyRemove.Nodes.Find("fi-FI", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\fr-FR") Then tv_PermanentlyRemove.Nodes.Find("fr-FR", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\he-IL") Then tv_PermanentlyRemove.Nodes.Find("he-IL", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\hr-HR") Then tv_PermanentlyRemove.Nodes.Find("hr-HR", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\hu-HU") Then tv_PermanentlyRemove.Nodes.Find("hu-HU", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\it-IT") Then tv_PermanentlyRemove.Nodes.Find("it-IT", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\ja-JP") Then tv_PermanentlyRemove.Nodes.Find("ja-JP", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\ko-KR") Then tv_PermanentlyRemove.Nodes.Find("ko-KR", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\lt-LT") Then tv_PermanentlyRemove.Nodes.Find("lt-LT", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\lv-LV") Then tv_PermanentlyRemove.Nodes.Find("lv-LV", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\nb-NO") Then tv_PermanentlyRemove.Nodes.Find("nb-NO", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\nl-NL") Then tv_PermanentlyRemove.Nodes.Find("nl-NL", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\pl-PL") Then tv_PermanentlyRemove.Nodes.Find("pl-PL", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\pt-BR") Then tv_PermanentlyRemove.Nodes.Find("pt-BR", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\pt-PT") Then tv_PermanentlyRemove.Nodes.Find("pt-PT", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\ro-RO") Then tv_PermanentlyRemove.Nodes.Find("ro-RO", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\ru-RU") Then tv_PermanentlyRemove.Nodes.Find("ru-RU", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\sk-SK") Then tv_PermanentlyRemove.Nodes.Find("sk-SK", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\sl-SI") Then tv_PermanentlyRemove.Nodes.Find("sl-SI", True)(0).Remove()
        ' The culture folder name is matched exactly, so this node needs a folder with the full
        ' three-part name sr-Latn-CS.
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\sr-Latn-CS") Then tv_PermanentlyRemove.Nodes.Find("sr-Latn-CS", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\sv-SE") Then tv_PermanentlyRemove.Nodes.Find("sv-SE", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\th-TH") Then tv_PermanentlyRemove.Nodes.Find("th-TH", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\tr-TR") Then tv_PermanentlyRemove.Nodes.Find("tr-TR", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\uk-UA") Then tv_PermanentlyRemove.Nodes.Find("uk-UA", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\zh-CN") Then tv_PermanentlyRemove.Nodes.Find("zh-CN", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\zh-HK") Then tv_PermanentlyRemove.Nodes.Find("zh-HK", True)(0).Remove()
        ' After zh-TW every culture node has been decided. The "Language Packs" parent check near
        ' the end relies on that.
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\zh-TW") Then tv_PermanentlyRemove.Nodes.Find("zh-TW", True)(0).Remove()
        ' Natural language is judged by NlsData0000.dll.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\NlsData0000.dll") Then tv_PermanentlyRemove.Nodes.Find("Natural language", True)(0).Remove()
        ' Autoplay is judged by autoplay.dll. The node later gates the "auto play" tweak.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\autoplay.dll") Then tv_PermanentlyRemove.Nodes.Find("Autoplay", True)(0).Remove()
        ' Mobile PC Presentation is judged by PresentationSettings.exe.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\PresentationSettings.exe") Then tv_PermanentlyRemove.Nodes.Find("Mobile PC Presentation", True)(0).Remove()
        ' hasfile starts False. A missing folder, or one with no file matching any listed
        ' extension, therefore removes the node.
        Dim hasfile As Boolean = False
        ' Each pattern is queried on its own, because GetFiles takes a single search pattern per
        ' call.
        Dim extensionarray() As String = {"*.jpeg", "*.jpg", "*.gif", "*.bmp", "*.png"}
        ' The Directory.Exists guard is needed because GetFiles throws DirectoryNotFoundException
        ' for a missing folder. With the guard, a missing folder simply leaves hasfile False.
        If Directory.Exists(temp & "RT_Mount\Users\Public\Pictures\Sample Pictures") Then
            ' Patterns are tried in array order, *.jpeg first and *.png last. The first pattern
            ' that returns anything ends the search.
            For Each extension In extensionarray
                ' GetFiles searches only the top level of Sample Pictures. Images kept in a
                ' subfolder do not count.
                Dim fileArray As String() = Directory.GetFiles(temp & "RT_Mount\Users\Public\Pictures\Sample Pictures", extension)
                For Each filename In fileArray
                    ' One file is enough. This leaves the inner loop, and the check below leaves
                    ' the outer loop, so no further patterns are queried.
                    hasfile = True
                    Exit For
                Next
                If hasfile = True Then Exit For
            Next
        End If
        ' Example: a Sample Pictures folder holding only a.png and notes.txt. The first four
        ' patterns return nothing, *.png returns one file, hasfile becomes True, and the node is
        ' kept; notes.txt matches no pattern.
        If hasfile = False Then tv_PermanentlyRemove.Nodes.Find("Sample Pictures", True)(0).Remove()

        ' One flag is shared by music and videos. The "Sample Music and Videos" node is kept if
        ' either folder has a matching file.
        hasfile = False
        ' Assigning a new array replaces the picture patterns before the music loop uses the same
        ' variable.
        extensionarray = (New String() {"*.wma", "*.mp3"})
        ' As with pictures, the guard keeps GetFiles away from a missing folder.
        If Directory.Exists(temp & "RT_Mount\Users\Public\Music\Sample Music") Then
            For Each extension In extensionarray
                ' Only the top level of Sample Music is searched.
                Dim fileArray As String() = Directory.GetFiles(temp & "RT_Mount\Users\Public\Music\Sample Music", extension)
                For Each filename In fileArray
                    hasfile = True
                    Exit For
                Next
                If hasfile = True Then Exit For
            Next
        End If
        ' If music already matched, this loop makes only its first GetFiles call and then exits,
        ' because hasfile is still True.
        extensionarray = (New String() {"*.wmv", "*.mpeg", "*.avi", "*.mpg", "*.mov"})
        ' This guard likewise skips GetFiles when Sample Videos is absent.
        If Directory.Exists(temp & "RT_Mount\Users\Public\Videos\Sample Videos") Then
            For Each extension In extensionarray
                ' Only the top level of Sample Videos is searched.
                Dim fileArray As String() = Directory.GetFiles(temp & "RT_Mount\Users\Public\Videos\Sample Videos", extension)
                For Each filename In fileArray
                    hasfile = True
                    Exit For
                Next
                If hasfile = True Then Exit For
            Next
        End If

        ' Example: no Sample Music folder and a Sample Videos folder holding only clip.avi. The
        ' music block is skipped, *.wmv and *.mpeg return nothing, *.avi returns one file, hasfile
        ' becomes True, and the node stays.
        If hasfile = False Then tv_PermanentlyRemove.Nodes.Find("Sample Music and Videos", True)(0).Remove()
        ' A three-letter extension pattern such as "*.scr" also matches longer extensions that
        ' begin with ".scr". Any match keeps the Screensavers node; the node goes only when
        ' nothing matches at all.
        If Directory.GetFiles(temp & "RT_Mount\Windows\System32", "*.scr").Length < 1 Then tv_PermanentlyRemove.Nodes.Find("Screensavers", True)(0).Remove()
        ' Sound Recorder is judged by SoundRecorder.exe.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\SoundRecorder.exe") Then tv_PermanentlyRemove.Nodes.Find("Sound Recorder", True)(0).Remove()
        ' Only the folder's existence is checked, so an empty themes folder keeps Aero Theme.
        ' Together with a "themes" node, this node decides the theme tweaks near the end.
        If Not Directory.Exists(temp & "RT_Mount\Windows\resources\themes") Then tv_PermanentlyRemove.Nodes.Find("Aero Theme", True)(0).Remove()

        ' The node goes only if ir32_32.dll is in neither System32 nor SysWOW64; a copy in either
        ' folder keeps it.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\ir32_32.dll") And Not File.Exists(temp & "RT_Mount\Windows\SysWOW64\ir32_32.dll") Then tv_PermanentlyRemove.Nodes.Find("Windows Codec packages", True)(0).Remove()
        ' OpticalMediaDisc uses an unguarded Winsxs pattern, like the game checks, and matches
        ' top-level folders only.
        If Not Directory.GetDirectories(temp & "RT_Mount\Windows\Winsxs", "*microsoft-windows-o..sc-wizard.resources*").Length >= 1 Then tv_PermanentlyRemove.Nodes.Find("OpticalMediaDisc", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\isoburn.exe") Then tv_PermanentlyRemove.Nodes.Find("Windows ISO Burn", True)(0).Remove()
        ' MediaCenter later gates the "mediacenter" tweak.
        If Not Directory.GetDirectories(temp & "RT_Mount\Windows\Winsxs", "*microsoft.mediacenter*").Length >= 1 Then tv_PermanentlyRemove.Nodes.Find("MediaCenter", True)(0).Remove()
        ' Windows Media Encoders and Decoders is judged by WMSPDMOD.DLL.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\WMSPDMOD.DLL") Then tv_PermanentlyRemove.Nodes.Find("Windows Media Encoders and Decoders", True)(0).Remove()
        ' Windows paths compare case-insensitively, so "system32" here finds the same folder as
        ' "System32" elsewhere.
        If Not File.Exists(temp & "RT_Mount\Windows\system32\wmploc.dll") Then tv_PermanentlyRemove.Nodes.Find("WindowsMediaPlayer", True)(0).Remove()
        ' Photo Gallery is judged by a System32 dll, while Photo Viewer on the next line is judged
        ' by a Program Files folder. The two nodes are independent.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\shimgvw.dll") Then tv_PermanentlyRemove.Nodes.Find("Windows Photo Gallery (shimgvw)", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Program Files\Windows Photo Viewer") Then tv_PermanentlyRemove.Nodes.Find("Windows Photo Viewer", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\wiaacmgr.exe") Then tv_PermanentlyRemove.Nodes.Find("Windows Picture Acquisition Wizard", True)(0).Remove()
        ' Windows Sounds needs only the Media folder to exist. The node later gates the "windows
        ' sounds" tweak.
        If Not Directory.Exists(temp & "RT_Mount\Windows\Media") Then tv_PermanentlyRemove.Nodes.Find("Windows Sounds", True)(0).Remove()
        ' Windows wallpapers needs only the Web folder to exist.
        If Not Directory.Exists(temp & "RT_Mount\Windows\Web") Then tv_PermanentlyRemove.Nodes.Find("Windows wallpapers", True)(0).Remove()
        ' Connect to Network Projector is judged by NetProj.exe.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\NetProj.exe") Then tv_PermanentlyRemove.Nodes.Find("Connect to Network Projector", True)(0).Remove()
        ' inetcpl.cpl alone decides the Internet Explorer node.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\inetcpl.cpl") Then tv_PermanentlyRemove.Nodes.Find("Internet Explorer", True)(0).Remove()
        ' These checks test for Winsxs first. With no Winsxs folder, the node is removed outright
        ' instead of being looked up by GetDirectories.
        If Directory.Exists(temp & "RT_Mount\Windows\Winsxs") Then
            ' The surrounding guard rules out the missing-folder case, so GetDirectories here only
            ' decides whether a matching top-level folder exists.
            If Not Directory.GetDirectories(temp & "RT_Mount\Windows\Winsxs", "*microsoft-windows-iis-adm.resources*").Length >= 1 Then tv_PermanentlyRemove.Nodes.Find("IIS-WebServerRole", True)(0).Remove()
        Else
            ' With no Winsxs folder at all, the IIS node goes without any lookup, the same outcome
            ' zero matches would give.
            tv_PermanentlyRemove.Nodes.Find("IIS-WebServerRole", True)(0).Remove()
        End If
        ' Network Explorer is judged by networkexplorer.dll. The node later gates the "network and
        ' sharing center" tweak.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\networkexplorer.dll") Then tv_PermanentlyRemove.Nodes.Find("Network Explorer", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\msra.exe") Then tv_PermanentlyRemove.Nodes.Find("Windows Remote Assistance", True)(0).Remove()
        ' Remote Desktop Connection is judged by mstsc.exe. The node later gates the "workspace
        ' center" tweak.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\mstsc.exe") Then tv_PermanentlyRemove.Nodes.Find("Remote Desktop Connection", True)(0).Remove()
        ' TCP/IP Applications is judged by TCPSVCS.EXE.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\TCPSVCS.EXE") Then tv_PermanentlyRemove.Nodes.Find("TCP/IP Applications", True)(0).Remove()
        If Directory.Exists(temp & "RT_Mount\Windows\Winsxs") Then
            ' The Telnet client and server use separate patterns, each under its own guard, so one
            ' may stay while the other goes.
            If Not Directory.GetDirectories(temp & "RT_Mount\Windows\Winsxs", "*microsoft-windows-telnet-client*").Length >= 1 Then tv_PermanentlyRemove.Nodes.Find("TelnetClient", True)(0).Remove()
        Else
            tv_PermanentlyRemove.Nodes.Find("TelnetClient", True)(0).Remove()
        End If
        If Directory.Exists(temp & "RT_Mount\Windows\Winsxs") Then
            If Not Directory.GetDirectories(temp & "RT_Mount\Windows\Winsxs", "*microsoft-windows-telnet-server*").Length >= 1 Then tv_PermanentlyRemove.Nodes.Find("TelnetServer", True)(0).Remove()
        Else
            tv_PermanentlyRemove.Nodes.Find("TelnetServer", True)(0).Remove()
        End If


        ' MpsSvc is judged by WF.msc; the firewall option and tweak are disabled further down when
        ' it is gone.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\WF.msc") Then tv_PermanentlyRemove.Nodes.Find("MpsSvc", True)(0).Remove()
        ' Windows Mail needs only its Program Files folder to exist.
        If Not Directory.Exists(temp & "RT_Mount\Program Files\Windows Mail") Then tv_PermanentlyRemove.Nodes.Find("Windows Mail", True)(0).Remove()
        ' TapiSrv is judged by dialer.exe; phone and modem is disabled further down when it is
        ' gone.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\dialer.exe") Then tv_PermanentlyRemove.Nodes.Find("TapiSrv", True)(0).Remove()
        ' Windows Presentation Foundation Host is judged by PresentationHost.exe.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\PresentationHost.exe") Then tv_PermanentlyRemove.Nodes.Find("Windows Presentation Foundation Host", True)(0).Remove()
        ' The .msc checks from here to WmiMgmt.msc all run before the "Microsoft Common Console
        ' Document" child-count check near the end.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\azman.msc") Then tv_PermanentlyRemove.Nodes.Find("Authorization Manager", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\certmgr.msc") Then tv_PermanentlyRemove.Nodes.Find("Certificates Manager", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\compmgmt.msc") Then tv_PermanentlyRemove.Nodes.Find("Computer Management", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\comexp.msc") Then tv_PermanentlyRemove.Nodes.Find("Component Services", True)(0).Remove()
        ' Device Manager later gates both the "device manager" and "add device manager" tweaks.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\devmgmt.msc") Then tv_PermanentlyRemove.Nodes.Find("Device Manager", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\diskmgmt.msc") Then tv_PermanentlyRemove.Nodes.Find("Disk Management", True)(0).Remove()
        ' The key is spelled "Even Viewer" and is searched exactly that way.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\eventvwr.msc") Then tv_PermanentlyRemove.Nodes.Find("Even Viewer", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\secpol.msc") Then tv_PermanentlyRemove.Nodes.Find("Local Security Policy", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\lusrmgr.msc") Then tv_PermanentlyRemove.Nodes.Find("Local User Management", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\NAPCLCFG.msc") Then tv_PermanentlyRemove.Nodes.Find("NAP Client Configuration", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\perfmon.msc") Then tv_PermanentlyRemove.Nodes.Find("Performance Monitor", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\printmanagement.msc") Then tv_PermanentlyRemove.Nodes.Find("Print Management", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\rsop.msc") Then tv_PermanentlyRemove.Nodes.Find("Resultant set of policy and Group policy", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\fsmgmt.msc") Then tv_PermanentlyRemove.Nodes.Find("Shared folder Management", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\taskschd.msc") Then tv_PermanentlyRemove.Nodes.Find("Task Scheduler", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\tpm.msc") Then tv_PermanentlyRemove.Nodes.Find("Trusted platform module Management", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\WmiMgmt.msc") Then tv_PermanentlyRemove.Nodes.Find("Windows Management Instrumentation", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\AdapterTroubleshooter.exe") Then tv_PermanentlyRemove.Nodes.Find("Adapter Troubleshooter", True)(0).Remove()
        ' Advanced UAC is judged by Netplwiz.exe.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\Netplwiz.exe") Then tv_PermanentlyRemove.Nodes.Find("Advanced UAC", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\autoconv.exe") Then tv_PermanentlyRemove.Nodes.Find("Auto File System Converter", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\Autofmt.exe") Then tv_PermanentlyRemove.Nodes.Find("Auto File System Format Utility", True)(0).Remove()
        ' The BITS node is judged by bitsadmin.exe.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\bitsadmin.exe") Then tv_PermanentlyRemove.Nodes.Find("BITS", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\cofire.exe") Then tv_PermanentlyRemove.Nodes.Find("Corrupted File Recovery", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\DevicePairingWizard.exe") Then tv_PermanentlyRemove.Nodes.Find("Device Pairing Application", True)(0).Remove()
        ' defragsvc is judged by Defrag.exe. The node later gates the "defragment" tweak.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\Defrag.exe") Then tv_PermanentlyRemove.Nodes.Find("defragsvc", True)(0).Remove()
        ' The key is spelled "Disk Quotta" and is looked up as written.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\dskquoui.dll") Then tv_PermanentlyRemove.Nodes.Find("Disk Quotta", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\dccw.exe") Then tv_PermanentlyRemove.Nodes.Find("Display Color Calibration", True)(0).Remove()
        ' DPI Scaling later gates the tweak of the same name.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\DpiScaling.exe") Then tv_PermanentlyRemove.Nodes.Find("DPI Scaling", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\wevtutil.exe") Then tv_PermanentlyRemove.Nodes.Find("Eventing Command Line Utility", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\xcopy.exe") Then tv_PermanentlyRemove.Nodes.Find("Extended copy utility", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\imapi2.dll") Then tv_PermanentlyRemove.Nodes.Find("IMAPIv2 Burning Support", True)(0).Remove()
        ' The location sensor node later gates the "sensor - locator and other sensors" tweak.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\LocationNotifications.exe") Then tv_PermanentlyRemove.Nodes.Find("Location and Mobile PC sensor", True)(0).Remove()
        ' This checks the source folder OSFolder, not the mounted image. OSFolder is used without
        ' a trailing separator, so "D:\Src" gives "D:\Src\setup.exe".
        If Not File.Exists(OSFolder & "\setup.exe") Then tv_PermanentlyRemove.Nodes.Find("Manual windows setup", True)(0).Remove()
        ' This node and the next are both keyed off mobsync.exe, so they stay or go together.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\mobsync.exe") Then tv_PermanentlyRemove.Nodes.Find("Microsoft Custom Dictionary", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\mobsync.exe") Then tv_PermanentlyRemove.Nodes.Find("Microsoft Sync Center", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\Narrator.exe") Then tv_PermanentlyRemove.Nodes.Find("Narrator", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\osk.exe") Then tv_PermanentlyRemove.Nodes.Find("On-Screen Keyboard", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\OptionalFeatures.exe") Then tv_PermanentlyRemove.Nodes.Find("Optional Features", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\cliconfg.exe") Then tv_PermanentlyRemove.Nodes.Find("SQL Client Configuration Utility", True)(0).Remove()
        ' System properties is judged by systemcpl.dll. The node later gates the tweak of the same
        ' name.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\systemcpl.dll") Then tv_PermanentlyRemove.Nodes.Find("System properties", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\rstrui.exe") Then tv_PermanentlyRemove.Nodes.Find("Windows System Restore", True)(0).Remove()
        ' SnippingTool.exe decides the TabletPCOC node, which later gates the "tablet pc setting"
        ' tweak.
        If Not File.Exists(temp & "RT_Mount\Windows\system32\SnippingTool.exe") Then tv_PermanentlyRemove.Nodes.Find("TabletPCOC", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\thumbcache.dll") Then tv_PermanentlyRemove.Nodes.Find("Thumbnail Cache", True)(0).Remove()
        ' Losing this node also disables the UAC option among the Security tweaks.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\UserAccountControlSettings.dll") Then
            ' The node is removed and then the option is disabled, both only when the dll is
            ' missing. Nothing in this method sets Enabled back to True.
            tv_PermanentlyRemove.Nodes.Find("User Account Control", True)(0).Remove()
            cbo_Security_UAC.Enabled = False
        End If
        ' As with the codec check, a copy in either System32 or SysWOW64 keeps the Anytime Upgrade
        ' node.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\WindowsAnytimeUpgrade.exe") And Not File.Exists(temp & "RT_Mount\Windows\SysWOW64\WindowsAnytimeUpgrade.exe") Then tv_PermanentlyRemove.Nodes.Find("Windows Anytime Upgrade", True)(0).Remove()
        ' Windows Cabinet Maker is judged by diantz.exe.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\diantz.exe") Then tv_PermanentlyRemove.Nodes.Find("Windows Cabinet Maker", True)(0).Remove()
        ' A Windows Defender folder under either Program Files tree keeps the node. When both are
        ' missing, the anti-spyware option is disabled as well.
        If Not Directory.Exists(temp & "RT_Mount\Program Files\Windows Defender") And Not Directory.Exists(temp & "RT_Mount\Program Files (x86)\Windows Defender") Then
            ' If WinDefend sits under Services, removing it here means the Services loop below
            ' never sees it. The anti-spyware option is disabled on this path as well.
            tv_PermanentlyRemove.Nodes.Find("WinDefend", True)(0).Remove()
            cbo_Security_AntiSpyware.Enabled = False
        End If
        If Not File.Exists(temp & "RT_Mount\Windows\System32\DRWATSON.exe") Then tv_PermanentlyRemove.Nodes.Find("Windows Fault detector (Dr.Watson)", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\MigAutoPlay.exe") Then tv_PermanentlyRemove.Nodes.Find("Windows Easy Transfer", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\wlrmdr.exe") Then tv_PermanentlyRemove.Nodes.Find("Windows logon reminder", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Program Files\Windows Portable Devices") Then tv_PermanentlyRemove.Nodes.Find("Windows Portable Device", True)(0).Remove()
        If Not Directory.Exists(temp & "RT_Mount\Windows\System32\WindowsPowerShell") Then tv_PermanentlyRemove.Nodes.Find("Windows Powershell", True)(0).Remove()
        ' WerSvc is judged by a folder under ProgramData rather than by a file in System32.
        If Not Directory.Exists(temp & "RT_Mount\ProgramData\Microsoft\Windows\WER") Then tv_PermanentlyRemove.Nodes.Find("WerSvc", True)(0).Remove()
        ' HelpPane.exe is looked for in the Windows folder root.
        If Not File.Exists(temp & "RT_Mount\Windows\HelpPane.exe") Then tv_PermanentlyRemove.Nodes.Find("Windows Help", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\wscript.exe") Then tv_PermanentlyRemove.Nodes.Find("Windows script host", True)(0).Remove()
        ' This is the only check that can remove SearchEngine-Client-Package, because the Services
        ' loop below skips that key.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\SearchIndexer.exe") Then tv_PermanentlyRemove.Nodes.Find("SearchEngine-Client-Package", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\fontview.exe") Then tv_PermanentlyRemove.Nodes.Find("Windows Font Viewer", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\MdRes.exe") Then tv_PermanentlyRemove.Nodes.Find("Windows Memory Diagnostic", True)(0).Remove()
        ' Recovery needs only the recovery folder to exist.
        If Not Directory.Exists(temp & "RT_Mount\Windows\system32\recovery") Then tv_PermanentlyRemove.Nodes.Find("Recovery", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\wsqmcons.exe") Then tv_PermanentlyRemove.Nodes.Find("Windows SQM Consolidater", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\WinSAT.exe") Then tv_PermanentlyRemove.Nodes.Find("Windows System Assessment Tool(WINSAT)", True)(0).Remove()
        ' The time zone node later gates the "date and time" and "change date and time" tweaks.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\tzutil.exe") Then tv_PermanentlyRemove.Nodes.Find("Windows Time Zone and Date", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\wksprt.exe") Then tv_PermanentlyRemove.Nodes.Find("Workspace Runtime", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\xpsrchvw.exe") Then tv_PermanentlyRemove.Nodes.Find("Xps-Foundation-Xps-Viewer", True)(0).Remove()
        If Not File.Exists(temp & "RT_Mount\Windows\System32\zipfldr.dll") Then tv_PermanentlyRemove.Nodes.Find("Zip Folder", True)(0).Remove()
        ' The Winsxs cache node needs Windows\Winsxs\backup to exist, not just Winsxs itself.
        If Directory.Exists(temp & "RT_Mount\Windows\Winsxs") Then
            ' Inside the guard, a Winsxs folder without a backup subfolder removes the cache node.
            If Not Directory.Exists(temp & "RT_Mount\Windows\Winsxs\backup") Then tv_PermanentlyRemove.Nodes.Find("Windows cache (Winsxs)", True)(0).Remove()
        Else
            tv_PermanentlyRemove.Nodes.Find("Windows cache (Winsxs)", True)(0).Remove()
        End If
        ' WindowsSideshow later gates the "windows side show" tweak.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\AuxiliaryDisplayCpl.dll") Then tv_PermanentlyRemove.Nodes.Find("WindowsSideshow", True)(0).Remove()
        ' wusa.exe decides wuauserv, which later gates the "windows update" tweak.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\wusa.exe") Then tv_PermanentlyRemove.Nodes.Find("wuauserv", True)(0).Remove()
        ' Category nodes are dropped when they hold no children. These lines must stay after every
        ' child check above, because the child count is read only once, at this point.
        If tv_PermanentlyRemove.Nodes.Find("Microsoft Common Console Document", True)(0).Nodes.Count < 1 Then tv_PermanentlyRemove.Nodes.Find("Microsoft Common Console Document", True)(0).Remove()
        ' InboxGames is tied to gameux.dll, not to how many game nodes remain.
        If Not File.Exists(temp & "RT_Mount\Windows\System32\gameux.dll") Then tv_PermanentlyRemove.Nodes.Find("InboxGames", True)(0).Remove()
        ' Nodes.Count counts direct children only. A category whose only children are empty
        ' subcategories still counts them and stays. Find(...)(0) also requires the category
        ' itself to still be in the tree.
        If tv_PermanentlyRemove.Nodes.Find("Storage Controllers", True)(0).Nodes.Count < 1 Then tv_PermanentlyRemove.Nodes.Find("Storage Controllers", True)(0).Remove()
        ' Scanners is dropped only when no direct child remains after the S_ checks.
        If tv_PermanentlyRemove.Nodes.Find("Scanners", True)(0).Nodes.Count < 1 Then tv_PermanentlyRemove.Nodes.Find("Scanners", True)(0).Remove()
        If tv_PermanentlyRemove.Nodes.Find("printers", True)(0).Nodes.Count < 1 Then tv_PermanentlyRemove.Nodes.Find("printers", True)(0).Remove()
        If tv_PermanentlyRemove.Nodes.Find("Multi-Media", True)(0).Nodes.Count < 1 Then tv_PermanentlyRemove.Nodes.Find("Multi-Media", True)(0).Remove()
        ' TV Tuners is dropped only when no direct child remains after the TV_ checks.
        If tv_PermanentlyRemove.Nodes.Find("TV Tuners", True)(0).Nodes.Count < 1 Then tv_PermanentlyRemove.Nodes.Find("TV Tuners", True)(0).Remove()
        ' "System" names two nodes in the tree. Index 1 is handled before index 0 because each
        ' line repeats Find. Once node 1 is removed, Find returns a single node and (0) still
        ' points at the other one. In the reverse order, the later lookup of (1) would find only
        ' one node and throw. If the count is not exactly 2, neither node is pruned.
        If tv_PermanentlyRemove.Nodes.Find("System", True).Length = 2 Then
            ' Example: Find returns two nodes, A and B, and B has no children. B is removed, the
            ' next Find returns only A, and A is kept if it has children.
            If tv_PermanentlyRemove.Nodes.Find("System", True)(1).Nodes.Count < 1 Then tv_PermanentlyRemove.Nodes.Find("System", True)(1).Remove()
            If tv_PermanentlyRemove.Nodes.Find("System", True)(0).Nodes.Count < 1 Then tv_PermanentlyRemove.Nodes.Find("System", True)(0).Remove()
        End If
        ' "network" names two nodes too; the same order applies, index 1 before index 0, so the
        ' second lookup still finds the remaining node.
        If tv_PermanentlyRemove.Nodes.Find("network", True).Length = 2 Then
            If tv_PermanentlyRemove.Nodes.Find("network", True)(1).Nodes.Count < 1 Then tv_PermanentlyRemove.Nodes.Find("network", True)(1).Remove()
            If tv_PermanentlyRemove.Nodes.Find("network", True)(0).Nodes.Count < 1 Then tv_PermanentlyRemove.Nodes.Find("network", True)(0).Remove()
        End If
        ' This lookup is guarded by Length > 0, so when no node carries the m_Image_defult name,
        ' nothing is removed and nothing throws.
        If tv_PermanentlyRemove.Nodes.Find(m_Image_defult, True).Length > 0 Then tv_PermanentlyRemove.Nodes.Find(m_Image_defult, True)(0).Remove()
        ' Each language pack node was removed above when its culture folder was missing; the
        ' parent goes once none are left.
        If tv_PermanentlyRemove.Nodes.Find("Language Packs", True)(0).Nodes.Count < 1 Then tv_PermanentlyRemove.Nodes.Find("Language Packs", True)(0).Remove()

        ' The Modem category is tied to mdmgl001.inf, not to how many modem vendor nodes remain.
        If Not File.Exists(temp & "RT_Mount\Windows\inf\mdmgl001.inf") Then tv_PermanentlyRemove.Nodes.Find("Modem", True)(0).Remove()
        ' Audio is dropped only when it has no direct children left.
        If tv_PermanentlyRemove.Nodes.Find("Audio", True)(0).Nodes.Count < 1 Then tv_PermanentlyRemove.Nodes.Find("Audio", True)(0).Remove()
        ' Media Managers is dropped only when it has no direct children left.
        If tv_PermanentlyRemove.Nodes.Find("Media Managers", True)(0).Nodes.Count < 1 Then tv_PermanentlyRemove.Nodes.Find("Media Managers", True)(0).Remove()
        ' Ease of Access Center is judged by an Accessibility folder in the Start Menu. The node
        ' later gates the "ease of access" tweak.
        If Not Directory.Exists(temp & "RT_Mount\ProgramData\Microsoft\Windows\Start Menu\Programs\Accessories\Accessibility") Then tv_PermanentlyRemove.Nodes.Find("Ease of Access Center", True)(0).Remove()
        If tv_PermanentlyRemove.Nodes.Find("Display", True)(0).Nodes.Count < 1 Then tv_PermanentlyRemove.Nodes.Find("Display", True)(0).Remove()
        ' Any of the categories above that sit under Drivers have already been removed by this
        ' point, so only the surviving ones count.
        If tv_PermanentlyRemove.Nodes.Find("Drivers", True)(0).Nodes.Count < 1 Then tv_PermanentlyRemove.Nodes.Find("Drivers", True)(0).Remove()
        ' Accessories is checked after the Ease of Access check above. If that node sits under
        ' Accessories, its removal is already reflected in the count.
        If tv_PermanentlyRemove.Nodes.Find("Accessories", True)(0).Nodes.Count < 1 Then tv_PermanentlyRemove.Nodes.Find("Accessories", True)(0).Remove()
        ' The Services category must exist at this point; Find(...)(0) throws if it does not.
        Dim parentnode As TreeNode = tv_PermanentlyRemove.Nodes.Find("Services", True)(0)
        ' Example: Services children A, B, C, with lv_Services keys A and C. At i=0, A is kept and
        ' i becomes 1. B is removed, leaving A, C, and i stays 1. C is kept and i becomes 2. The
        ' bound is now 1, so the loop ends with two children.
        Dim i As Integer = 0
        ' i advances only when the current child stays. Remove shifts the next child down into
        ' index i, so incrementing after a removal would skip it. The bound is re-read on each
        ' pass because Count shrinks as children go.
        While i <= parentnode.Nodes.Count - 1
            ' A service child stays only if lv_Services holds an item whose key equals the node
            ' name.
            If Not lv_Services.Items.ContainsKey(parentnode.Nodes(i).Name) Then
                ' SearchEngine-Client-Package is kept here even without an lv_Services item. Its
                ' presence was already decided by the SearchIndexer.exe check above, and the
                ' search tweak below reads it.
                If Not parentnode.Nodes(i).Name.ToLower = "searchengine-client-package" Then
                    ' The anti-spyware option is disabled whenever the WinDefend node goes, both
                    ' here and in the Defender folder check above.
                    If parentnode.Nodes(i).Name.ToLower = "windefend" Then cbo_Security_AntiSpyware.Enabled = False
                    ' Removal goes through a tree-wide Find by name, so it removes the first node
                    ' anywhere in the tree with this key.
                    tv_PermanentlyRemove.Nodes.Find(parentnode.Nodes(i).Name, True)(0).Remove()
                Else
                    ' The search package stays without an lv_Services item, so i must move past
                    ' it.
                    i = i + 1
                End If
            Else
                ' An lv_Services item with this key keeps the child, so i moves on to the next
                ' one.
                i = i + 1
            End If
        End While
        ' The Services category is dropped once the loop has emptied it.
        If tv_PermanentlyRemove.Nodes.Find("Services", True).Length > 0 Then
            ' Services is removed only when the loop left it no direct children.
            If tv_PermanentlyRemove.Nodes.Find("Services", True)(0).Nodes.Count < 1 Then tv_PermanentlyRemove.Nodes.Find("Services", True)(0).Remove()
        End If
        ' From here on, a missing node means the component was pruned above, so the related tweak
        ' entries are passed to disableListitem3. Nodes.Find compares keys case-insensitively.
        ' That is why these lowercase keys match nodes such as "Windows Time Zone and Date".
        If tv_PermanentlyRemove.Nodes.Find("windows time zone and date", True).Length < 1 Then disableListitem3("date and time", "change date and time")
        ' Remote Desktop Connection gates the "workspace center" tweak.
        If tv_PermanentlyRemove.Nodes.Find("remote desktop connection", True).Length < 1 Then disableListitem3("workspace center")
        ' This node survives the Services loop. Only the SearchIndexer.exe check above can have
        ' removed it.
        If tv_PermanentlyRemove.Nodes.Find("SearchEngine-Client-Package", True).Length < 1 Then disableListitem3("search")
        ' The lowercase "sdrsvc" still finds the "SDRSVC" node removed by the sdclt.exe check.
        If tv_PermanentlyRemove.Nodes.Find("sdrsvc", True).Length < 1 Then disableListitem3("backup and restore")
        ' Speech Recognition, kept by the Speech folder, gates the "speech recognizer" tweak.
        If tv_PermanentlyRemove.Nodes.Find("speech recognition", True).Length < 1 Then disableListitem3("speech recognizer")
        ' Device Manager gates two tweak entries at once.
        If tv_PermanentlyRemove.Nodes.Find("device manager", True).Length < 1 Then disableListitem3("device manager", "add device manager")
        ' Besides the tweak entry, the Windows Firewall option among the Security tweaks is
        ' disabled.
        If tv_PermanentlyRemove.Nodes.Find("mpssvc", True).Length < 1 Then
            ' The firewall option is turned off together with its tweak entry.
            cbo_Security_WindowsFirewall.Enabled = False
            disableListitem3("windows firewall")
        End If
        ' A single node gates all four Internet Explorer related entries.
        If tv_PermanentlyRemove.Nodes.Find("internet explorer", True).Length < 1 Then disableListitem3("internet option", "change internet option", "internet explorer", "faster browsing with internet explorer")
        ' Each lookup below tests one node. A node removed either by a file check or by the
        ' Services loop counts as absent.
        If tv_PermanentlyRemove.Nodes.Find("welcome center", True).Length < 1 Then disableListitem3("welcome center")
        If tv_PermanentlyRemove.Nodes.Find("mobility center", True).Length < 1 Then disableListitem3("mobility center")
        ' wuauserv can be gone either because wusa.exe was missing or, if it is a Services child,
        ' because lv_Services had no item for it.
        If tv_PermanentlyRemove.Nodes.Find("wuauserv", True).Length < 1 Then disableListitem3("windows update")
        If tv_PermanentlyRemove.Nodes.Find("tapisrv", True).Length < 1 Then disableListitem3("phone and modem")
        If tv_PermanentlyRemove.Nodes.Find("idsvc", True).Length < 1 Then disableListitem3("windows card space")
        If tv_PermanentlyRemove.Nodes.Find("location and mobile pc sensor", True).Length < 1 Then disableListitem3("sensor - locator and other sensors")
        If tv_PermanentlyRemove.Nodes.Find("windowssideshow", True).Length < 1 Then disableListitem3("windows side show")
        If tv_PermanentlyRemove.Nodes.Find("tabletpcoc", True).Length < 1 Then disableListitem3("tablet pc setting")
        ' wcspluginservice, judged by colorcpl.exe, gates the "color management" tweak.
        If tv_PermanentlyRemove.Nodes.Find("wcspluginservice", True).Length < 1 Then disableListitem3("color management")
        If tv_PermanentlyRemove.Nodes.Find("autoplay", True).Length < 1 Then disableListitem3("auto play")
        If tv_PermanentlyRemove.Nodes.Find("ease of access center", True).Length < 1 Then disableListitem3("ease of access")
        If tv_PermanentlyRemove.Nodes.Find("network explorer", True).Length < 1 Then disableListitem3("network and sharing center")
        If tv_PermanentlyRemove.Nodes.Find("wpcsvc", True).Length < 1 Then disableListitem3("parental controls")
        ' WindowsGadgetPlatform gates three sidebar entries in one call.
        If tv_PermanentlyRemove.Nodes.Find("windowsgadgetplatform", True).Length < 1 Then disableListitem3("windows side bar", "windows sidebar on startup", "windowsgadgetplatform")
        ' No file check above targets gpsvc. Only the Services loop can remove it, when
        ' lv_Services has no item with that key.
        If tv_PermanentlyRemove.Nodes.Find("gpsvc", True).Length < 1 Then disableListitem3("group policy", "add group policy")
        ' Clear Type Tuner, judged by cttune.exe, gates the "font smoothing" tweak.
        If tv_PermanentlyRemove.Nodes.Find("clear type tuner", True).Length < 1 Then disableListitem3("font smoothing")
        ' Screensavers, kept by any *.scr match in System32, gates the "screensaver timeout"
        ' tweak.
        If tv_PermanentlyRemove.Nodes.Find("screensavers", True).Length < 1 Then disableListitem3("screensaver timeout")
        ' The theme tweaks are disabled only when both the "aero theme" and the "themes" nodes are
        ' absent; either one keeps them all enabled.
        If tv_PermanentlyRemove.Nodes.Find("aero theme", True).Length < 1 And tv_PermanentlyRemove.Nodes.Find("themes", True).Length < 1 Then disableListitem3("aero peek", "change theme", "windows colorization", "avalon effects", "transparent glass", "slow motion windows effects", "aero snap", "aero shake", "drag from maximize", "colorization opaque blend", "minimize and maximize animation", "drag from full windows", "aero theme", "windows dreamscenes")
        If tv_PermanentlyRemove.Nodes.Find("dpi scaling", True).Length < 1 Then disableListitem3("dpi scaling")
        ' Notepad gates two tweak entries.
        If tv_PermanentlyRemove.Nodes.Find("notepad", True).Length < 1 Then disableListitem3("open with notepad", "notepad settings")
        If tv_PermanentlyRemove.Nodes.Find("disk cleanup", True).Length < 1 Then disableListitem3("disk clean up")
        If tv_PermanentlyRemove.Nodes.Find("defragsvc", True).Length < 1 Then disableListitem3("defragment")
        If tv_PermanentlyRemove.Nodes.Find("system properties", True).Length < 1 Then disableListitem3("system properties")
        ' MediaCenter, judged by its Winsxs pattern, gates the "mediacenter" tweak.
        If tv_PermanentlyRemove.Nodes.Find("mediacenter", True).Length < 1 Then disableListitem3("mediacenter")
        If tv_PermanentlyRemove.Nodes.Find("windows sounds", True).Length < 1 Then disableListitem3("windows sounds")
        ' "advanced uac" is keyed off Netplwiz.exe above, so this entry follows that file, not
        ' UserAccountControlSettings.dll.
        If tv_PermanentlyRemove.Nodes.Find("advanced uac", True).Length < 1 Then disableListitem3("user account 2")

        ' Each ht_RegServices key is a node name. Its value is indexed late-bound: element 1 is
        ' the tweak entry to disable when the node is gone, and element 2 is the description used
        ' for the note. Keys are trimmed before lookup, so surrounding spaces in a key do not stop
        ' the match.
        For Each entry As DictionaryEntry In ht_RegServices
            ' This loop runs after the Services loop, so service nodes dropped there count as gone
            ' here. Example: a key " WPCSvc " trims to "WPCSvc"; if wpccpl.dll was missing, Length
            ' is 0 and element 1 of its value is disabled. ht_RegServices(entry.Key) is the same
            ' value as entry.Value, and indexing it late-bound requires Option Strict Off.
            If tv_PermanentlyRemove.Nodes.Find(entry.Key.ToString.Trim, True).Length < 1 Then
                ' The node was pruned or never listed, so the tweak entry tied to this service is
                ' disabled.
                disableListitem3(CStr(ht_RegServices(entry.Key)(1)))
            Else
                ' The node is present here. Its Tag is read late-bound as an indexable, and
                ' element 1 is taken as the existing note, so Tag must already hold at least two
                ' elements. Only a blank note is replaced, which keeps any note set elsewhere. The
                ' new Tag leaves element 0 empty. Element 1 gets the description, a line break,
                ' and the localized permanent-removal text from rm.
                If tv_PermanentlyRemove.Nodes.Find(entry.Key.ToString.Trim, True)(0).Tag(1).ToString.Trim = "" Then tv_PermanentlyRemove.Nodes.Find(entry.Key.ToString.Trim, True)(0).Tag = New String() {"", ht_RegServices(entry.Key)(2).ToString & ControlChars.NewLine & rm.GetString("Note: This will be removed permanently")}
            End If
        Next
    End Sub

End Class
