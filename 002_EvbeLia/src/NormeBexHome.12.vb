' Manages this form's lists of update packages, drivers and feature items for an image. Each
' chosen .msu is unpacked with 7z.exe so its embedded text properties can be read. INF files are
' scanned line by line for class, version and manufacturer entries. Both kinds become rows in
' lv_NewUpdates and lv_NewDriver, tinted RosyBrown when their architecture does not fit
' image_is_64. Drivers can be gathered from a folder tree through the MultipleDrivers dialog, and
' drivers listed in lv_OldDriver are removed by running Dism.EXE against MountDir. Two helpers
' gray out or remove named entries in the twelve feature list views, and the up and down buttons
' reorder update rows in place.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.AccessControl
Imports System.Diagnostics
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Collections
Imports System.Text

Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grays (ischeck True) or blackens the named entries in every feature list view.
    ''' FindItemWithText is a case-insensitive prefix match, so a name also catches a longer item
    ''' that begins with it, and only the first such item in each list is changed. Any matched item
    ''' must have a sub-item at index 1. When graying, a string kept in that sub-item's Tag replaces
    ''' its shown text; blackening does not put the old text back.
    ''' </summary>
    Private Sub disableListitem2(ByVal str_temp() As String, ByVal ischeck As Boolean)
        For Each lv_temp As ListView In New Object() {lv_ControlPanel_Add, lv_ControlPanel_Remove, lv_Desktop, lv_Desktop_Taskbar, lv_Explorer_Context, lv_Explorer_Shortcuts, lv_Explorer_Views, lv_Services, lv_System, lv_VisualEffects, lv_InternetExplorer, lv_MediaCenter}
            For Each str_search As String In str_temp
                If Not lv_temp.FindItemWithText(str_search) Is Nothing Then
                    If ischeck = True Then
                        lv_temp.FindItemWithText(str_search).ForeColor = Color.Gray
                        If Not lv_temp.FindItemWithText(str_search).SubItems(1).Tag Is Nothing Then
                            lv_temp.FindItemWithText(str_search).SubItems(1).Text = CType(lv_temp.FindItemWithText(str_search).SubItems(1).Tag, String)
                        End If
                        lv_temp.FindItemWithText(str_search).SubItems(1).ForeColor = Color.Gray
                    Else
                        lv_temp.FindItemWithText(str_search).ForeColor = Color.Black
                        lv_temp.FindItemWithText(str_search).SubItems(1).ForeColor = Color.Black
                    End If
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Removes each named entry from all twelve feature lists, only the first prefix match in each
    ''' list. Some names, compared trimmed and case-insensitively, also disable a whole tab page;
    ''' for example " MediaCenter " disables tp_MediaCenter. Those checks repeat for every list but
    ''' only ever set Enabled to False.
    ''' </summary>
    Private Sub disableListitem3(ByVal ParamArray str_temp() As String)
        For Each lv_temp As ListView In New Object() {lv_ControlPanel_Add, lv_ControlPanel_Remove, lv_Desktop, lv_Desktop_Taskbar, lv_Explorer_Context, lv_Explorer_Shortcuts, lv_Explorer_Views, lv_Services, lv_System, lv_VisualEffects, lv_InternetExplorer, lv_MediaCenter}
            For Each str_search As String In str_temp
                If str_search.ToLower.Trim = "internet explorer" Then
                    Me.tp_InternetExplorer.Enabled = False
                ElseIf str_search.ToLower.Trim = "mediacenter" Then
                    Me.tp_MediaCenter.Enabled = False
                ElseIf str_search.ToLower.Trim = "aero theme" Then
                    Me.tp_Themes.Enabled = False
                ElseIf str_search.ToLower.Trim = "windowsgadgetplatform" Then
                    Me.tp_Gadgets.Enabled = False
                ElseIf str_search.ToLower.Trim = "windows sounds" Then
                    Me.tb_Mediasounds.Enabled = False
                End If
                If Not lv_temp.FindItemWithText(str_search) Is Nothing Then
                    lv_temp.FindItemWithText(str_search).Remove()
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Handles each chosen .msu in turn. 7z.exe extracts only its .txt members into temp, and the
    ''' console output names the extracted files. Each file is read for four Key="value" properties
    ''' and then deleted. The values become one lv_NewUpdates row, which is skipped with a message
    ''' when another row already holds the same KB number. Any exception ends the whole batch with
    ''' an error box, so packages after the failing one are not added.
    ''' </summary>
    Private Sub btn_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Add.Click
        Dim pName As String
        Dim pSSU As Boolean
        Dim NewEntry As ListViewItem

        Try
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Filter = "Microsoft Update Standalone Package(*.msu)|*.MSU"
            OpenFileDialog1.FilterIndex = 0
            OpenFileDialog1.Multiselect = True
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim str_temp() As String = OpenFileDialog1.FileNames
                For Each pName In str_temp
                    pSSU = False
                    procinfo = New Process
                    With procinfo.StartInfo
                        .FileName = Application.StartupPath & "\7z.exe"
                        ' -aoa overwrites an earlier extraction of the same name without asking,
                        ' -y answers any prompt, and -o sends the output into temp.
                        .Arguments = "x """ & pName & """ *.txt -aoa -y -o" & """" & temp & """"
                        .CreateNoWindow = True
                        .RedirectStandardOutput = True
                        .RedirectStandardError = True
                        .UseShellExecute = False
                    End With
                    procinfo.Start()
                    process_priority()
                    Dim procoutput As StreamReader = procinfo.StandardOutput
                    Dim str As String = ""
                    ' Holds up to eleven extracted text file paths; unused slots stay Nothing and
                    ' are passed over by the File.Exists check below.
                    Dim txtfile(10) As String
                    Dim aa As Integer = 0
                    Do
                        str = procoutput.ReadLine
                        If Not str Is Nothing Then
                            ' A console line that mentions a .txt file carries its name as the
                            ' last space-separated token. That token is joined straight onto temp,
                            ' so temp must end in a path separator for File.Exists to find the
                            ' file.
                            If str.ToUpper.Contains(".TXT") Then
                                Dim str2() As String = str.Split(CChar(" "))
                                If File.Exists(temp & str2(str2.Length - 1)) Then
                                    txtfile(aa) = temp & str2(str2.Length - 1)
                                    aa = aa + 1
                                End If
                            End If
                        End If
                    Loop Until str Is Nothing
                    procoutput.Close()
                    procinfo.Close()
                    ' Shared by all text files of one package, so a key found in a later file
                    ' overwrites the same key taken from an earlier one.
                    Dim details(4) As String
                    For Each pKBfile As String In txtfile
                        If File.Exists(pKBfile) Then
                            procoutput = New StreamReader(pKBfile)
                            str = ""
                            Dim ex_count As Integer = 0
                            Do
                                str = procoutput.ReadLine

                                If Not str Is Nothing Then

                                    If str.ToUpper.Contains("APPLICABILITYINFO=") Then
                                        ' Drops the '=' and the surrounding quotes. For KB Article
                                        ' Number="1234567", InStr gives 18 and the length is 27,
                                        ' so Mid starts at 20 and takes 27 - 18 - 2 = 7
                                        ' characters, giving 1234567.
                                        details(0) = Mid(str.ToString, InStr(str, "=") + 2, str.Length - InStr(str, "=") - 2)
                                        ex_count = ex_count + 1
                                    ElseIf str.ToUpper.Contains("KB ARTICLE NUMBER=") Then
                                        details(1) = Mid(str.ToString, InStr(str, "=") + 2, str.Length - InStr(str, "=") - 2)
                                        ex_count = ex_count + 1
                                    ElseIf str.ToUpper.Contains("PACKAGE TYPE=") Then
                                        details(2) = Mid(str.ToString, InStr(str, "=") + 2, str.Length - InStr(str, "=") - 2)
                                        ex_count = ex_count + 1
                                    ElseIf str.ToUpper.Contains("PROCESSOR ARCHITECTURE=") Then
                                        details(3) = Mid(str.ToString, InStr(str, "=") + 2, str.Length - InStr(str, "=") - 2)
                                        ex_count = ex_count + 1
                                    ElseIf ex_count = 4 Then
                                        Exit Do
                                    End If
                                End If

                            Loop Until str Is Nothing

                            If Not procoutput Is Nothing Then
                                procoutput.Close()
                            End If
                            File.Delete(pKBfile)
                        End If
                    Next
                    NewEntry = New ListViewItem(pName)
                    ' A property that was not found shows as Un-known. The columns hold
                    ' applicability, KB number, package type, architecture and a fifth detail.
                    NewEntry.SubItems.Add(IIf(details(0) Is Nothing, "Un-known", details(0)))

                    NewEntry.SubItems.Add(IIf(details(1) Is Nothing, "Un-known", details(1)))

                    NewEntry.SubItems.Add(IIf(details(2) Is Nothing, "Un-known", details(2)))

                    NewEntry.SubItems.Add(IIf(details(3) Is Nothing, "Un-known", details(3)))

                    NewEntry.SubItems.Add(IIf(details(4) Is Nothing, "Un-known", details(4)))

                    ' The first row is added without a duplicate check. Later rows are checked
                    ' only when a KB number was found; otherwise they are always added.
                    If lv_NewUpdates.Items.Count = 0 Then
                        If details(3) Is Nothing Then details(3) = ""
                        ' A row is tinted RosyBrown when its architecture names x86 on a 64-bit
                        ' image, names AMD64 on a 32-bit image, or is blank; for example "amd64"
                        ' with image_is_64 False is tinted. A missing architecture is therefore
                        ' shown as Un-known and also tinted.
                        If (details(3).ToUpper.Contains("X86") And image_is_64) Or (details(3).ToUpper.Contains("AMD64") And Not image_is_64) _
                            Or details(3).Trim = "" Then
                            NewEntry.BackColor = Color.RosyBrown
                        End If

                        If pSSU = True Then NewEntry.BackColor = Color.Yellow
                        lv_NewUpdates.Items.Add(NewEntry)
                    Else
                        If details(1) Is Nothing Then
                            If details(3) Is Nothing Then details(3) = ""
                            If (details(3).ToUpper.Contains("X86") And image_is_64) Or (details(3).ToUpper.Contains("AMD64") And Not image_is_64) _
                                Or details(3).Trim = "" Then
                                NewEntry.BackColor = Color.RosyBrown
                            End If
                            If pSSU = True Then NewEntry.BackColor = Color.Yellow
                            lv_NewUpdates.Items.Add(NewEntry)
                        Else
                            ' The search covers sub-items (True) from row 0 and is a prefix match
                            ' on any cell, so a shorter KB number also matches a row whose cell
                            ' begins with it.
                            If lv_NewUpdates.FindItemWithText(details(1), True, 0) Is Nothing Then
                                If details(3) Is Nothing Then details(3) = ""
                                If (details(3).ToUpper.Contains("X86") And image_is_64) Or (details(3).ToUpper.Contains("AMD64") And Not image_is_64) _
                                    Or details(3).Trim = "" Then
                                    NewEntry.BackColor = Color.RosyBrown
                                End If
                                If pSSU = True Then NewEntry.BackColor = Color.Yellow
                                lv_NewUpdates.Items.Add(NewEntry)
                            Else
                                MessageBox.Show("This package (KB" & details(1) & ") is already in queue", Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End If
                    End If

                    ' Closes the reader of the last text file read; closing a reader that is
                    ' already closed has no effect.
                    If Not procoutput Is Nothing Then procoutput.Close()
                Next

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try

    End Sub
    Private Sub btn_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Remove.Click
        RemoveListViewItem(Me.lv_NewUpdates)
    End Sub

    ''' <summary>
    ''' Opens a multi-select INF picker and passes all chosen paths to setDriverDetails at once.
    ''' </summary>
    Private Sub btn_Driver_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Driver_Add.Click
        Try
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Filter = "Setup Information(*.inf)|*.INF"
            OpenFileDialog1.Multiselect = True
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim NIF_Files() As String = OpenFileDialog1.FileNames
                setDriverDetails(NIF_Files)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Builds one lv_NewDriver row per INF from getDriverInfo: path, class, DriverVer date,
    ''' DriverVer version and the manufacturer line, with "-" for anything missing. The provider in
    ''' slot 1 is read but not shown. A path already in the list is reported instead of added; that
    ''' check is a prefix match on the first column.
    ''' </summary>
    Private Sub setDriverDetails(ByVal NIF_Files() As String)
        Dim infFile As String
        Dim details() As String
        For Each infFile In NIF_Files
            details = getDriverInfo(infFile)
            'Check for duplicated

            If (lv_NewDriver.FindItemWithText(infFile) Is Nothing) Then
                Dim NewEntry As New ListViewItem(infFile)

                If Not details(0) Is Nothing Then
                    NewEntry.SubItems.Add(details(0))
                Else
                    NewEntry.SubItems.Add("-")
                End If

                If Not details(2) Is Nothing Then
                    NewEntry.SubItems.Add(details(2))
                Else
                    NewEntry.SubItems.Add("-")
                End If

                If Not details(3) Is Nothing Then
                    NewEntry.SubItems.Add(details(3))
                Else
                    NewEntry.SubItems.Add("-")
                End If

                If Not details(4) Is Nothing Then
                    NewEntry.SubItems.Add(details(4))
                Else
                    ' Set to empty so the architecture test below can run for a driver without a
                    ' manufacturer entry; such a driver counts as blank and its row is tinted.
                    details(4) = ""
                    NewEntry.SubItems.Add("-")
                End If

                ' The manufacturer line carries the platform decorations. For example,
                ' "%Mfg%=Models,NTamd64" on a 32-bit image is tinted, while
                ' "%Mfg%=Models,NTx86,NTamd64" names both platforms and is never tinted. A blank
                ' value is also tinted.
                If (details(4).ToUpper.Contains("X86") And image_is_64) Or (details(4).ToUpper.Contains("AMD64") And Not image_is_64) _
                     Or details(4).Trim = "" Then
                    If Not (details(4).ToUpper.Contains("X86") And details(4).ToUpper.Contains("AMD64")) Then
                        NewEntry.BackColor = Color.RosyBrown
                    End If
                End If

                Me.lv_NewDriver.Items.Add(NewEntry)
            Else
                MessageBox.Show(rm.GetString("This driver is already in queue"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Next
    End Sub
    ''' <summary>
    ''' Reads an INF from top to bottom and returns five slots: 0 class, 1 provider, 2 DriverVer
    ''' date, 3 DriverVer version, and 4 the first non-empty line after [Manufacturer]. Keys are
    ''' matched by a case-insensitive substring test, so a later line containing the same key
    ''' overwrites the earlier value. Values keep all text after '=' as written, including spaces
    ''' and %tokens%.
    ''' </summary>
    Private Function getDriverInfo(ByVal filename As String) As String()
        Dim DriverInfo(4) As String

        Dim oFile1 As New IO.StreamReader(filename)
        Dim str As String = ""
        Dim ex_count As Integer = 0
        Do
            str = oFile1.ReadLine
            If Not str Is Nothing Then
                If str.ToUpper.Contains("CLASS=") Then
                    DriverInfo(0) = Mid(str.ToString, InStr(str, "=") + 1)
                    ex_count = ex_count + 1
                ElseIf str.ToUpper.Contains("PROVIDER=") Then
                    DriverInfo(1) = Mid(str.ToString, InStr(str, "=") + 1)
                    ex_count = ex_count + 1
                ElseIf str.ToUpper.Contains("DRIVERVER=") Then
                    ' DriverVer holds a date and a version separated by a comma, which are split
                    ' into slots 2 and 3; a value without a comma fills only slot 2.
                    Dim str_temp() As String = Mid(str.ToString, InStr(str, "=") + 1).Split(","c)
                    If str_temp.Length > 0 Then
                        DriverInfo(2) = str_temp(0)
                        ex_count = ex_count + 1
                        If str_temp.Length > 1 Then
                            DriverInfo(3) = str_temp(1)
                            ex_count = ex_count + 1
                        End If
                    End If
                ElseIf str.ToUpper.Contains("[MANUFACTURER]") Then
                    str = oFile1.ReadLine
                    ' Only empty lines are skipped, so a line holding just spaces or a comment is
                    ' taken as the manufacturer entry. The Mid below takes the whole line when it
                    ' has no '='.
                    Do While (Not str Is Nothing AndAlso str = "")
                        str = oFile1.ReadLine
                    Loop
                    If Not str Is Nothing Then
                        DriverInfo(4) = Mid(str.ToString, InStr(str, "=") + 1)
                        ex_count = ex_count + 1
                    End If
                ElseIf ex_count = 5 Then
                    Exit Do
                End If
            End If
        Loop Until str Is Nothing
        oFile1.Close()
        Return DriverInfo
    End Function
    ''' <summary>
    ''' Lists the chosen folder (when it holds INF files) in MultipleDrivers, along with every
    ''' subfolder that does. On OK, it adds each INF of each selected folder except autorun.inf, one
    ''' file at a time through setDriverDetails, so duplicates are reported file by file. Only each
    ''' selected folder's own files are read, because every subfolder with INF files appears as its
    ''' own entry.
    ''' </summary>
    Private Sub btn_drivers_folder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_drivers_folder.Click
        FolderBrowserDialog1.SelectedPath = ""
        MultipleDrivers.lb_driverlist.Items.Clear()
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If Directory.GetFiles(FolderBrowserDialog1.SelectedPath, "*.inf").Length > 0 Then
                MultipleDrivers.lb_driverlist.Items.Add(CType(FolderBrowserDialog1.SelectedPath, Object))
            End If

            FindDriver(FolderBrowserDialog1.SelectedPath)
            If MultipleDrivers.ShowDialog = Windows.Forms.DialogResult.OK Then
                For Each item_selected As String In MultipleDrivers.lb_driverlist.SelectedItems
                    For Each infFile As String In Directory.GetFiles(item_selected, "*.inf")
                        If New FileInfo(infFile).Name.ToLower.Trim <> "autorun.inf" Then
                            Dim NIF_Fullpath() As String = {infFile}
                            setDriverDetails(NIF_Fullpath)
                        End If
                    Next
                Next

            End If
        End If
    End Sub
    ''' <summary>
    ''' Recurses depth-first, adding every subfolder that directly contains an INF file. An
    ''' exception for one folder, such as denied access, is swallowed. That also skips the folder's
    ''' own subtree, but its siblings are still searched.
    ''' </summary>
    Private Sub FindDriver(ByVal str_temp As String)
        For Each deep_dir As String In Directory.GetDirectories(str_temp, "*.*")
            Try
                If Directory.GetFiles(deep_dir, "*.inf").Length > 0 Then
                    MultipleDrivers.lb_driverlist.Items.Add(CType(deep_dir, Object))
                End If
                If Directory.GetDirectories(deep_dir, "*.*").Length > 0 Then
                    FindDriver(deep_dir)
                End If
            Catch ex As Exception

            End Try

        Next
    End Sub
    Private Sub btn_Driver_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Driver_Remove.Click
        RemoveListViewItem(Me.lv_NewDriver)
    End Sub
    ''' <summary>
    ''' Runs Dism.EXE from the ApplicationData Tools folder against MountDir for each selected old
    ''' driver that has a Tag. The driver name passed is the last backslash-separated part of the
    ''' Tag, so a Tag ending in \oem3.inf passes oem3.inf. Items without a Tag are left alone.
    ''' </summary>
    Private Sub btn_olddriver_remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_olddriver_remove.Click

        For Each item As ListViewItem In lv_OldDriver.SelectedItems
            If Not item.Tag Is Nothing Then
                procinfo = New Process
                Dim str_temp() As String = item.Tag.ToString.Split("\"c)
                With procinfo.StartInfo
                    .FileName = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Tools\Dism.EXE"
                    .Arguments = "/image:""" & MountDir & """ /remove-driver /driver:" & str_temp(str_temp.Length - 1).Trim
                    .CreateNoWindow = True
                    .UseShellExecute = False
                    .RedirectStandardOutput = False
                End With
                procinfo.Start()
                process_priority()
                ' Polls every 100 ms and calls DoEvents so the form stays responsive during
                ' removal. The row is removed once the process exits, whatever its exit code.
                Do
                    Application.DoEvents()
                Loop Until procinfo.WaitForExit(100) = True
                procinfo.Close()
                item.Remove()
            End If
        Next

    End Sub

    Private Sub btn_up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_up.Click
        MoveListViewItem(lv_NewUpdates, True)
    End Sub

    Private Sub btn_Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Down.Click
        MoveListViewItem(lv_NewUpdates, False)
    End Sub
    ''' <summary>
    ''' Swaps the first selected row with its neighbor above (moveUp) or below. For example,
    ''' selected index 2 moving up swaps rows 2 and 1 and leaves row 1 selected. The cell loop uses
    ''' the selected row's sub-item count, so the neighbor must have at least that many cells.
    ''' </summary>
    Private Sub MoveListViewItem(ByRef lv As ListView, ByVal moveUp As Boolean)
        If lv.SelectedItems.Count > 0 Then
            Dim swapWith As Int32 = 0
            If moveUp Then
                swapWith = -1
            Else
                swapWith = 1
            End If
            With lv
                ' Fetch the index once to save some function calls.
                ' Used a lot in this method.
                Dim selectedIndex As Int32 = .SelectedItems(0).Index

                If (selectedIndex = 0 And swapWith = -1) Or _
                   (selectedIndex = (.Items.Count - 1) And swapWith = 1) Then
                    ' Already first item moving up or
                    ' already last item moving down.
                    Exit Sub
                End If


                ' Cell texts and the row BackColor are swapped, not the items, so Tag stays at its
                ' row position. Only the first selected item moves.
                Dim totalSubItems As Int32 = .Items(selectedIndex).SubItems.Count - 1
                For subItemCount As Int32 = 0 To totalSubItems
                    Dim subItemText As String = .Items(selectedIndex + swapWith).SubItems(subItemCount).Text
                    .Items(selectedIndex + swapWith).SubItems(subItemCount).Text = .Items(selectedIndex).SubItems(subItemCount).Text
                    .Items(selectedIndex).SubItems(subItemCount).Text = subItemText
                Next
                Dim itemBackColor As Color = .Items(selectedIndex + swapWith).BackColor
                .Items(selectedIndex + swapWith).BackColor = .Items(selectedIndex).BackColor
                .Items(selectedIndex).BackColor = itemBackColor

                ' Restore selection
                .Items(selectedIndex).Selected = False
                .Items(selectedIndex + swapWith).Selected = True

                ' Update form
                .Refresh()
                .Focus()
            End With
        End If
    End Sub

End Class
