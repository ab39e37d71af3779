' Part of a Windows Forms form that checks for a newer release and keeps a list of settings items
' in step with a tree of removable components. DownloadFile fetches a version text, compares it
' with the Version value stored under the current user's registry key, and shows a new-version
' link and starts Timer1 when the stored value is not found in it. isEnableList goes from a list
' item's text to the tree node that governs it and returns that node's checked state.
' disableListitem1 goes the other way, from a node name to the list item names it hands to
' disableListitem2 with a flag. The two mappings mirror each other, so a pairing added to one
' belongs in the other too.
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Net
Imports System.Management
Imports IWshRuntimeLibrary
Imports System.Text.RegularExpressions
Imports System.Xml.XPath
Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing unless the connectivity check passes. Any exception from the download, the file
    ''' read or the registry access is caught and ignored, so a failed check leaves the form
    ''' unchanged and raises no error.
    ''' </summary>
    Public Sub DownloadFile(ByVal uri As String, ByVal destFile As String)
        ' Holds the whole content of the downloaded file, not just its first line.
        Dim NetVersion As String
        If InternetConnectionAvailable() = True Then
            Try
                ''''''''''download file version info
                Dim client = New WebClient()
                ' Saves the response to destFile, replacing any file already there, and the text
                ' is then read back from that file.
                client.DownloadFile(uri, destFile)

                Dim reader As New StreamReader(destFile)

                NetVersion = reader.ReadToEnd

                reader.Close()
                ' CreateSubKey opens the key or creates it when absent, so on a first run GetValue
                ' returns Nothing instead of failing on a missing key.
                registrykey1 = Registry.CurrentUser.CreateSubKey("software\TelraVio\NormeBex")
                Dim curVer As String = CStr(registrykey1.GetValue("Version"))
                registrykey1.Close()

                ''''''''''end download file version info

                curVer = CStr(IIf(curVer Is Nothing, "", curVer))
                ' The line above turns a missing Version value into an empty string. Since every
                ' string contains the empty string, having no stored version means the notice is
                ' never shown.
                If NetVersion IsNot Nothing Then
                    If NetVersion.Trim <> "" Then
                        ' This is a substring test, not an equality test, and it ignores case. For
                        ' example, remote "1.2.0" with local "1.1" gives Contains = False, so the
                        ' notice appears. Remote "1.10" with local "1.1" gives True, so it does
                        ' not.
                        If (NetVersion.ToLower.Contains(curVer.ToLower.Trim) = False) Then
                            ' Revealing the link and enabling Timer1 are the only visible results
                            ' of the check.
                            llbl_NewVersion.Visible = True
                            Timer1.Enabled = True
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try

        End If
    End Sub
    Private Function InternetConnectionAvailable() As Boolean
        ' In the WinInet API a flag value of 1 asks for a real connection attempt to the given
        ' URL. The last argument is reserved and passed as 0.
        Return InternetCheckConnection("http://www.google.com", 1, 0)
    End Function



#Region "3.disable 8000 item"

    ''' <summary>
    ''' Pointer size gives the bitness of the running process, not of Windows. A 32-bit process on
    ''' 64-bit Windows has a size of 4 and gets False.
    ''' </summary>
    Private Function b64() As Boolean
        'http://support.microsoft.com/kb/827059
        'Returns True in a 64-bit process, False otherwise
        Return (IntPtr.Size <> 4)
    End Function


#End Region

    ''' <summary>
    ''' Removes every currently selected item from the given list. If nothing is selected, the loop
    ''' does nothing.
    ''' </summary>
    Public Sub RemoveListViewItem(ByRef listv As ListView)
        For Each lvi As ListViewItem In listv.SelectedItems
            lvi.Remove()
        Next

    End Sub
    ''' <summary>
    ''' Trims and lowercases the item's text and compares it with fixed names. Each name is tied to
    ''' a tree node key, searched at all depths (second argument True), and the first match's
    ''' Checked state is returned. Indexing (0) expects that node to exist; an empty Find result
    ''' throws. If no branch applies, the function ends without a Return and yields False.
    ''' </summary>
    Private Function isEnableList(ByRef lvi As ListViewItem) As Boolean
        ' Example: text " Change Date and Time " becomes "change date and time", which matches
        ' here, so the result is the Checked state of the "windows time zone and date" node.
        If lvi.Text.ToLower.Trim = "date and time" Or lvi.Text.ToLower.Trim = "change date and time" Then
            Return tv_PermanentlyRemove.Nodes.Find("windows time zone and date", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "workspace center" Then
            Return tv_PermanentlyRemove.Nodes.Find("remote desktop connection", True)(0).Checked

        ElseIf lvi.Text.ToLower.Trim = "search" Then
            Return tv_PermanentlyRemove.Nodes.Find("SearchEngine-Client-Package", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "backup and restore" Then
            Return tv_PermanentlyRemove.Nodes.Find("sdrsvc", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "speech recognizer" Then
            Return tv_PermanentlyRemove.Nodes.Find("Speech Recognition", True)(0).Checked

        ElseIf lvi.Text.ToLower.Trim = "device manager" Or lvi.Text.ToLower.Trim = "add device manager" Then
            Return tv_PermanentlyRemove.Nodes.Find("device manager", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "windows firewall" Then 'MpsSvc
            Return tv_PermanentlyRemove.Nodes.Find("mpssvc", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "internet option" Or lvi.Text.ToLower.Trim = "change internet option" Or lvi.Text.ToLower.Trim = "internet explorer" Or lvi.Text.ToLower.Trim = "faster browsing with internet explorer" Then
            Return tv_PermanentlyRemove.Nodes.Find("internet explorer", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "welcome center" Then
            Return tv_PermanentlyRemove.Nodes.Find("welcome center", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "mobility center" Then
            Return tv_PermanentlyRemove.Nodes.Find("mobility center", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "windows update" Then
            Return tv_PermanentlyRemove.Nodes.Find("wuauserv", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "phone and modem" Then
            Return tv_PermanentlyRemove.Nodes.Find("tapisrv", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "windows card space" Then
            Return tv_PermanentlyRemove.Nodes.Find("idsvc", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "sensor - locator and other sensors" Then
            Return tv_PermanentlyRemove.Nodes.Find("location and mobile pc sensor", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "windows side show" Then
            Return tv_PermanentlyRemove.Nodes.Find("windowssideshow", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "tablet pc setting" Then
            Return tv_PermanentlyRemove.Nodes.Find("tabletpcoc", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "color management" Then
            Return tv_PermanentlyRemove.Nodes.Find("wcspluginservice", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "auto play" Then
            Return tv_PermanentlyRemove.Nodes.Find("autoplay", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "ease of access" Then
            Return tv_PermanentlyRemove.Nodes.Find("ease of access center", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "network and sharing center" Then
            Return tv_PermanentlyRemove.Nodes.Find("network explorer", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "parental controls" Then
            Return tv_PermanentlyRemove.Nodes.Find("wpcsvc", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "windows side bar" Or lvi.Text.ToLower.Trim = "windows sidebar on startup" Then
            Return tv_PermanentlyRemove.Nodes.Find("windowsgadgetplatform", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "group policy" Or lvi.Text.ToLower.Trim = "add group policy" Then
            Return tv_PermanentlyRemove.Nodes.Find("gpsvc", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "font smoothing" Then
            Return tv_PermanentlyRemove.Nodes.Find("clear type tuner", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "screensaver timeout" Then
            Return tv_PermanentlyRemove.Nodes.Find("screensavers", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "aero peek" Or lvi.Text.ToLower.Trim = "change theme" Or lvi.Text.ToLower.Trim = "windows colorization" Or lvi.Text.ToLower.Trim = "avalon effects" _
            Or lvi.Text.ToLower.Trim = "transparent glass" Or lvi.Text.ToLower.Trim = "slow motion windows effects" Or lvi.Text.ToLower.Trim = "aero snap" Or lvi.Text.ToLower.Trim = "aero shake" Or lvi.Text.ToLower.Trim = "drag from maximize" _
            Or lvi.Text.ToLower.Trim = "colorization opaque blend" Or lvi.Text.ToLower.Trim = "minimize and maximize animation" Or lvi.Text.ToLower.Trim = "drag from full windows" Or lvi.Text.ToLower.Trim = "windows dreamscenes" Then
            ' These effects stay governed when either of two nodes is checked, so the result is
            ' True if "aero theme" or "themes" is ticked.
            Return tv_PermanentlyRemove.Nodes.Find("aero theme", True)(0).Checked Or tv_PermanentlyRemove.Nodes.Find("themes", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "dpi scaling" Then
            Return tv_PermanentlyRemove.Nodes.Find("DPI Scaling", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "open with notepad" Or lvi.Text.ToLower.Trim = "notepad settings" Then
            Return tv_PermanentlyRemove.Nodes.Find("notepad", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "disk clean up" Then
            Return tv_PermanentlyRemove.Nodes.Find("disk cleanup", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "defragment" Then
            Return tv_PermanentlyRemove.Nodes.Find("defragsvc", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "system properties" Then
            Return tv_PermanentlyRemove.Nodes.Find("system properties", True)(0).Checked
        ElseIf lvi.Text.ToLower.Trim = "user account 2" Then
            Return tv_PermanentlyRemove.Nodes.Find("advanced uac", True)(0).Checked
        ElseIf tv_PermanentlyRemove.Nodes.Find(lvi.Name, True).Count > 0 Then
            Return tv_PermanentlyRemove.Nodes.Find(lvi.Name, True)(0).Checked
        End If
    End Function
    ''' <summary>
    ''' Maps a tree node name to the list item names it controls and passes them, with ischeck, to
    ''' disableListitem2. The named branches compare str_temp exactly, so case and surrounding
    ''' spaces must match. The fallback trims both sides but lowercases only the table key.
    ''' </summary>
    Private Sub disableListitem1(ByVal str_temp As String, ByVal ischeck As Boolean)
        If str_temp = "windows time zone and date" Then
            ' One node can control several list items. Here both date-and-time entries are passed
            ' in one array.
            disableListitem2(New String() {"date and time", "change date and time"}, ischeck)
        ElseIf str_temp = "remote desktop connection" Then
            disableListitem2(New String() {"workspace center"}, ischeck)

        ElseIf str_temp = "SearchEngine-Client-Package" Then
            disableListitem2(New String() {"search"}, ischeck)
        ElseIf str_temp = "sdrsvc" Then
            disableListitem2(New String() {"backup and restore"}, ischeck)
        ElseIf str_temp = "speech recognition" Then
            disableListitem2(New String() {"speech recognizer"}, ischeck)

        ElseIf str_temp = "device manager" Then
            disableListitem2(New String() {"device manager", "add device manager"}, ischeck)
        ElseIf str_temp = "mpssvc" Then 'MpsSvc
            disableListitem2(New String() {"windows firewall"}, ischeck)
        ElseIf str_temp = "internet explorer" Then
            disableListitem2(New String() {"internet option", "change internet option", "internet explorer", "faster browsing with internet explorer"}, ischeck)
        ElseIf str_temp = "welcome center" Then
            disableListitem2(New String() {"welcome center"}, ischeck)
        ElseIf str_temp = "mobility center" Then
            disableListitem2(New String() {"mobility center"}, ischeck)
        ElseIf str_temp = "wuauserv" Then
            disableListitem2(New String() {"windows update"}, ischeck)
        ElseIf str_temp = "tapisrv" Then
            disableListitem2(New String() {"phone and modem"}, ischeck)
        ElseIf str_temp = "idsvc" Then
            disableListitem2(New String() {"windows card space"}, ischeck)
        ElseIf str_temp = "location and mobile pc sensor" Then
            disableListitem2(New String() {"sensor - locator and other sensors"}, ischeck)
        ElseIf str_temp = "windowssideshow" Then
            disableListitem2(New String() {"windows side show"}, ischeck)
        ElseIf str_temp = "tabletpcoc" Then
            disableListitem2(New String() {"tablet pc setting"}, ischeck)
        ElseIf str_temp = "wcspluginservice" Then
            disableListitem2(New String() {"color management"}, ischeck)
        ElseIf str_temp = "autoplay" Then
            disableListitem2(New String() {"auto play"}, ischeck)
        ElseIf str_temp = "ease of access center" Then
            disableListitem2(New String() {"ease of access"}, ischeck)
        ElseIf str_temp = "network explorer" Then
            disableListitem2(New String() {"network and sharing center"}, ischeck)
        ElseIf str_temp = "wpcsvc" Then
            disableListitem2(New String() {"parental controls"}, ischeck)
        ElseIf str_temp = "windowsgadgetplatform" Then
            disableListitem2(New String() {"windows side bar", "windows sidebar on startup"}, ischeck)
        ElseIf str_temp = "gpsvc" Then
            disableListitem2(New String() {"group policy", "add group policy"}, ischeck)
        ElseIf str_temp = "clear type tuner" Then
            disableListitem2(New String() {"font smoothing"}, ischeck)

        ElseIf str_temp = "screensavers" Then
            disableListitem2(New String() {"screensaver timeout"}, ischeck)
        ElseIf str_temp = "aero theme" Or str_temp = "themes" Then
            ' Either theme node yields the same thirteen effect names, matching the combined check
            ' in isEnableList.
            disableListitem2(New String() {"aero peek", "change theme", "windows colorization", "avalon effects", "transparent glass", "slow motion windows effects", "aero snap", "aero shake" _
                                       , "drag from maximize", "colorization opaque blend", "minimize and maximize animation", "drag from full windows", "windows dreamscenes"}, ischeck)
        ElseIf str_temp = "dpi scaling" Then
            disableListitem2(New String() {"dpi scaling"}, ischeck)
        ElseIf str_temp = "notepad" Then
            disableListitem2(New String() {"open with notepad", "notepad settings"}, ischeck)
        ElseIf str_temp = "disk cleanup" Then
            disableListitem2(New String() {"disk clean up"}, ischeck)
        ElseIf str_temp = "defragsvc" Then
            disableListitem2(New String() {"defragment"}, ischeck)
        ElseIf str_temp = "system properties" Then
            disableListitem2(New String() {"system properties"}, ischeck)
        ElseIf str_temp = "advanced uac" Then
            disableListitem2(New String() {"user account 2"}, ischeck)
        Else
            ' Fallback: looks through ht_RegServices for a key equal to str_temp. For example, a
            ' key "Foo " becomes "foo", which matches str_temp "foo" but not "Foo". An unmatched
            ' name leaves the list untouched.
            For Each kvp As DictionaryEntry In ht_RegServices
                If kvp.Key.ToString.ToLower.Trim = str_temp.Trim Then
                    ' The entry's value is indexed at 1 to get the list item name. Every matching
                    ' key makes its own call, so several keys that match after trimming and
                    ' lowercasing each pass their own name.
                    disableListitem2(New String() {CStr(ht_RegServices(kvp.Key)(1))}, ischeck)
                End If

            Next
        End If


    End Sub

#Region "Timer1"


#End Region


End Class
