' Handlers for a form that manages language packs and installer programs for a mounted Windows
' image. For adding a language pack, a chosen .cab is passed to Expand.EXE to pull out update.mum,
' and that file's assemblyIdentity tokens fill a row in lv_LanguagePacks and the language combo
' boxes. Installed packs are removed through Dism.EXE against MountDir, and each one's source
' folders are then deleted. Installer rows are collected in lv_Application. Application_Process
' rebuilds SetupComplete.cmd under the mounted image from the component choices in
' tv_PermanentlyRemove and tv_Features.
Imports System.IO

Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

#Region " Language packs "

    ''' <summary>
    ''' Asks for one .cab file, extracts its update.mum into the temp folder and reads the pack's
    ''' language, architecture and version from it. A new row is added only if neither the queued
    ''' list nor the installed list already has an item with that language text. The combo box
    ''' selections are reset even when the dialog is cancelled.
    ''' </summary>
    Private Sub btn_Language_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Language_Add.Click

        Dim sr As StreamReader = Nothing
        Dim Lang As String = ""
        Try
            ' Four slots, 0 to 3, of which only 0 to 2 are filled; all four become subitems of the
            ' new row.
            Dim Tag(3) As String
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Filter = "Cabinet File(*.cab)|*.CAB"
            OpenFileDialog1.Multiselect = False
            OpenFileDialog1.FilterIndex = 0
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

                Dim LP_file As String = OpenFileDialog1.FileName.ToString
                procinfo = New Process
                With procinfo.StartInfo
                    .FileName = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Tools\Expand.EXE"
                    ' The last character of temp is dropped because temp ends in a separator
                    ' (update.mum is appended directly to it later), so the quoted destination
                    ' folder does not end with a backslash just before its closing quote.
                    .Arguments = Chr(34) & LP_file & Chr(34) & " -F:update.mum " & """" & temp.Remove(temp.Length - 1, 1) & """"
                    .CreateNoWindow = True
                    .RedirectStandardOutput = True
                    .RedirectStandardError = False
                    .UseShellExecute = False
                End With
                procinfo.Start()
                process_priority()
                ' Polling in 100 ms steps with DoEvents keeps the form responsive while Expand
                ' runs; update.mum is read only after the process has exited.
                Do
                    Application.DoEvents()
                Loop While procinfo.WaitForExit(100) = False
                procinfo.Close()
                sr = New StreamReader(temp & "update.mum")
                Dim line As String = ""
                Do
                    line = sr.ReadLine
                    If Not line Is Nothing Then
                        If line.ToUpper.Contains("<ASSEMBLYIDENTITY") Then
                            ' Splitting on spaces gives tokens such as language="en-US" whose
                            ' value sits between the quotes.
                            Dim tempStrings As String() = line.Split(" ")
                            For Each TS As String In tempStrings
                                If TS.ToUpper.Contains("LANGUAGE=") Then

                                    ' Value extraction: for language="en-US" (16 chars) InStr
                                    ' finds "=" at 9, so Mid starts at 11 and takes 16-9-2 = 5
                                    ' chars, giving en-US. Tag(0) shows the ht_langdes description
                                    ' when that code is a key, otherwise the raw code.
                                    Tag(0) = IIf(ht_langdes.ContainsKey(Mid(TS.ToString, InStr(TS, "=") + 2, TS.Length - InStr(TS, "=") - 2)), ht_langdes.Item(Mid(TS.ToString, InStr(TS, "=") + 2, TS.Length - InStr(TS, "=") - 2)), Mid(TS.ToString, InStr(TS, "=") + 2, TS.Length - InStr(TS, "=") - 2))

                                    ' The raw language code is kept separately; it becomes the
                                    ' row's Tag and the combo box entry, and the remove handler
                                    ' later uses it.
                                    Lang = Mid(TS.ToString, InStr(TS, "=") + 2, TS.Length - InStr(TS, "=") - 2)
                                ElseIf TS.ToUpper.Contains("PROCESSORARCHITECTURE=") Then

                                    Tag(1) = Mid(TS.ToString, InStr(TS, "=") + 2, TS.Length - InStr(TS, "=") - 2)

                                ElseIf TS.ToUpper.Contains("VERSION=") Then

                                    ' Subtracting 4 instead of 2 also drops two trailing
                                    ' characters, e.g. version="1.0"/> (15 chars): start 10, count
                                    ' 15-8-4 = 3, giving 1.0. Exit Do then leaves the read loop,
                                    ' so reading stops at the first version token found.
                                    Tag(2) = Mid(TS.ToString, InStr(TS, "=") + 2, TS.Length - InStr(TS, "=") - 4)
                                    Exit Do

                                End If
                            Next
                        End If
                    End If
                Loop While Not (line Is Nothing)

                ' Duplicates are detected by the display text in Tag(0), checked against both the
                ' queued and the installed lists.
                If lv_LanguagePacks.FindItemWithText(Tag(0)) Is Nothing And lv_Languagepacks_Old.FindItemWithText(Tag(0)) Is Nothing Then
                    Dim temp2 As New ListViewItem(LP_file)
                    temp2.SubItems.AddRange(Tag)
                    temp2.Tag = Lang
                    If Tag(1) Is Nothing Then Tag(1) = ""
                    ' Rows are coloured RosyBrown when the architecture does not fit the image
                    ' (x86 on a 64-bit image, amd64 on a 32-bit one) or when no architecture was
                    ' found.
                    If (Tag(1).ToUpper.Contains("X86") And image_is_64 = True) Or (Tag(1).ToUpper.Contains("AMD64") And image_is_64 = False) Or Tag(1).Trim = "" Then temp2.BackColor = Color.RosyBrown
                    ' Blank or already-listed codes are not added, so each language appears at
                    ' most once in each combo box.
                    If cbo_Regional_UILanguage.Items.Contains(Lang) = False And Lang.Trim <> "" Then cbo_Regional_UILanguage.Items.Add(Lang)
                    If cbo_General_SetupLanguage.Items.Contains(Lang) = False And Lang.Trim <> "" Then cbo_General_SetupLanguage.Items.Add(Lang)
                    lv_LanguagePacks.Items.Add(temp2)
                Else
                    MessageBox.Show(rm.GetString("This language pack is already in queue"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            End If
            If cbo_Regional_UILanguage.Items.Count > 0 Then
                cbo_Regional_UILanguage.SelectedIndex = 0
            End If
            If cbo_General_SetupLanguage.Items.Count > 0 Then
                ' The setup language falls back to m_Image_defult; if that value is not in the
                ' list, no item is selected.
                cbo_General_SetupLanguage.SelectedItem = m_Image_defult
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Not (sr Is Nothing) Then
                sr.Close()
            End If
            ' The extracted update.mum is deleted even after a failure, so the next add starts
            ' without a leftover file.
            If File.Exists(temp & "update.mum") Then
                File.Delete(temp & "update.mum")
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Removes the selected queued language packs and their language codes from both combo boxes.
    ''' The combo entries are taken out first, while the loop still sees the selected rows.
    ''' </summary>
    Private Sub btn_Language_remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Language_remove.Click
        For Each temp As ListViewItem In lv_LanguagePacks.SelectedItems
            If Not temp.Tag Is Nothing Then
                If cbo_Regional_UILanguage.Items.Contains(temp.Tag) Then cbo_Regional_UILanguage.Items.Remove(temp.Tag)
                If cbo_General_SetupLanguage.Items.Contains(temp.Tag) Then cbo_General_SetupLanguage.Items.Remove(temp.Tag)
            End If
        Next
        RemoveListViewItem(lv_LanguagePacks)
    End Sub


    ''' <summary>
    ''' Runs DISM /Remove-Package on the mounted image once per selected installed pack, using the
    ''' row's Tag as the package name. It then deletes the pack's language folders and removes the
    ''' row. Progress is an estimate only, since DISM output is not read.
    ''' </summary>
    Private Sub btn_Language_Old_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Language_Old_Remove.Click
        Try
            If lv_Languagepacks_Old.SelectedItems.Count > 0 Then
                procinfo = New Process
                procinfo.StartInfo.FileName = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Tools\Dism.EXE"
                With procinfo.StartInfo
                    .CreateNoWindow = True
                    .RedirectStandardOutput = False
                    .UseShellExecute = False
                End With
                lbl_lang_per.Visible = True
                lbl_lang_time.Visible = True
                pb_lang.Visible = True
                pb_lang.Value = 0

                For Each li As ListViewItem In lv_Languagepacks_Old.SelectedItems
                    sw_ProgressBar.Reset()
                    sw_ProgressBar.Start()
                    If Not li.Tag Is Nothing Then
                        ' Rows with no Tag are skipped entirely: no DISM call, no folder cleanup,
                        ' and the row stays in the list.
                        procinfo.StartInfo.Arguments = "/Image:" & Chr(34) & MountDir & Chr(34) & " /Remove-Package /Packagename:" & Chr(34) & li.Tag.ToString & Chr(34)
                        procinfo.Start()
                        process_priority()
                        Do
                            Application.DoEvents()
                            increment = sw_ProgressBar.Elapsed.TotalSeconds

                            ' The estimate assumes 3 minutes (180 s) per selected pack. With 2
                            ' packs and 90 s elapsed: 90/360*100 = 25%. The bar is capped at 99
                            ' until the estimate has run out, and then shows 100 with a wait
                            ' message.
                            If sw_ProgressBar.Elapsed.Minutes < 3 * lv_Languagepacks_Old.SelectedItems.Count Then
                                pb_lang.Value = IIf(CInt(Math.Ceiling((increment) / (180.0 * lv_Languagepacks_Old.SelectedItems.Count) * 100)) < 100, CInt(Math.Ceiling((increment) / (180.0 * lv_Languagepacks_Old.SelectedItems.Count) * 100)), 99)
                                lbl_lang_per.Text = CInt(pb_lang.Value).ToString & "%"

                                ' Remaining time is shown in minutes until the last estimated
                                ' minute, then as 60 minus the seconds. With one pack: at minute 0
                                ' it shows 3 Minutes, and from minute 2 it counts down seconds.
                                If sw_ProgressBar.Elapsed.Minutes < 3 * lv_Languagepacks_Old.SelectedItems.Count - 1 Then
                                    lbl_lang_time.Text = "Remaining Time " & (3 * lv_Languagepacks_Old.SelectedItems.Count - sw_ProgressBar.Elapsed.Minutes).ToString & " Minutes..."
                                Else
                                    lbl_lang_time.Text = "Remaining Time " & (60 - sw_ProgressBar.Elapsed.Seconds).ToString & " Seconds..."
                                End If
                            Else
                                pb_lang.Value = 100
                                lbl_lang_per.Text = CInt(pb_lang.Value).ToString & "%"
                                lbl_lang_time.Text = rm.GetString("Please wait until the current proccess is finished!")
                            End If
                        Loop While procinfo.WaitForExit(100) = False

                        lbl_lang_time.Text = ""
                        completeProgress(pb_lang, lbl_lang_per)
                        If cbo_Regional_UILanguage.Items.Contains(li.Text) Then cbo_Regional_UILanguage.Items.Remove(li.Text)
                        If cbo_General_SetupLanguage.Items.Contains(li.Text) Then cbo_General_SetupLanguage.Items.Remove(li.Text)
                        ' Each of the three folders named after the row text is first deleted
                        ' through Directory.Delete. If that throws, a hidden cmd rmdir /Q /S is
                        ' tried instead, and its result is not checked.
                        If Directory.Exists(OSFolder & "\sources\license\" & li.Text) Then
                            Try
                                Directory.Delete(OSFolder & "\sources\license\" & li.Text, True)
                            Catch ex As Exception
                                Shell("cmd /c rmdir " & Chr(34) & OSFolder & "\sources\license\" & li.Text & Chr(34) & " /Q /S", AppWinStyle.Hide)

                            End Try
                        End If
                        If Directory.Exists(OSFolder & "\sources\" & li.Text) Then
                            Try
                                Directory.Delete(OSFolder & "\sources\" & li.Text, True)
                            Catch ez As Exception
                                Shell("cmd /c rmdir " & Chr(34) & OSFolder & "\sources\" & li.Text & Chr(34) & " /Q /S", AppWinStyle.Hide)
                            End Try
                        End If

                        If Directory.Exists(temp & "RT_Mount_Boot\sources\" & li.Text) Then
                            Try
                                Directory.Delete(temp & "RT_Mount_Boot\sources\" & li.Text, True)
                            Catch ez As Exception
                                Shell("cmd /c rmdir " & Chr(34) & temp & "RT_Mount_Boot\sources\" & li.Text & Chr(34) & " /Q /S", AppWinStyle.Hide)
                            End Try
                        End If

                        ' The row is removed only after DISM has exited and the folder cleanup has
                        ' run.
                        li.Remove()
                        lbl_lang_time.Text = rm.GetString("Completed")
                        pb_lang.Value = 0
                        sw_ProgressBar.Stop()
                        procinfo.Close()
                    End If
                Next
            Else
                MessageBox.Show(rm.GetString("Please select a language"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            lbl_lang_per.Visible = False
            lbl_lang_time.Visible = False
            pb_lang.Visible = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            sw_ProgressBar.Stop()
        End Try
    End Sub

#End Region

#Region "Application Installation"

    ''' <summary>
    ''' Adds one .exe to lv_Application, skipping it if either application list already has an item
    ''' with that file name. Subitems are, in order: display name, switch text, full path, file
    ''' name, and size in MB.
    ''' </summary>
    Private Sub btn_Application_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Application_Add.Click
        Try
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Filter = "Installer files(*.exe)|*.EXE"
            OpenFileDialog1.Multiselect = False
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                If lv_Application.FindItemWithText(OpenFileDialog1.SafeFileName.Trim) Is Nothing And lv_Application_old.FindItemWithText(OpenFileDialog1.SafeFileName.Trim) Is Nothing Then
                    ' Substring drops the last 4 characters, i.e. the ".exe" extension: setup.exe
                    ' becomes setup.
                    ApplicationDetails.txt_Appname.Text = OpenFileDialog1.SafeFileName.ToString.Substring(0, OpenFileDialog1.SafeFileName.ToString.Length - 4)
                    ApplicationDetails.txt_switch.Text = ""
                    Dim temp As ListViewItem
                    If ApplicationDetails.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' If the dialog is confirmed with a blank name, the name falls back to the
                        ' file name without extension. If the dialog is cancelled, the item is
                        ' still added with an empty switch.
                        temp = New ListViewItem(IIf(ApplicationDetails.txt_Appname.Text.Trim = "", OpenFileDialog1.SafeFileName.ToString.Substring(0, OpenFileDialog1.SafeFileName.ToString.Length - 4), ApplicationDetails.txt_Appname.Text).ToString)
                        temp.SubItems.Add(ApplicationDetails.txt_switch.Text)
                    Else
                        temp = New ListViewItem(OpenFileDialog1.SafeFileName.ToString.Substring(0, OpenFileDialog1.SafeFileName.ToString.Length - 4))
                        temp.SubItems.Add("")
                    End If
                    temp.SubItems.Add(OpenFileDialog1.FileName)

                    temp.SubItems.Add(OpenFileDialog1.SafeFileName)
                    Dim tempinfo As New IO.FileInfo(OpenFileDialog1.FileName)
                    ' Size in MB to two decimals: 5,242,880 bytes / 1048576 = 5, shown as "5 MB".
                    temp.SubItems.Add(Math.Round(tempinfo.Length / 1048576, 2).ToString & " MB")
                    lv_Application.Items.Add(temp)
                Else
                    MessageBox.Show(rm.GetString("This application is already in queue"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Private Sub btn_Application_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Application_Remove.Click
        Me.RemoveListViewItem(lv_Application)
    End Sub

    ''' <summary>
    ''' After a Yes confirmation, deletes the file named in subitem 2 of each selected row from the
    ''' mounted image's setup\scripts folder, then drops the row. A failing delete throws out of the
    ''' handler before that row is removed.
    ''' </summary>
    Private Sub btn_Application_Old_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Application_Old_Remove.Click
        If lv_Application_old.SelectedItems.Count > 0 Then
            If MessageBox.Show(rm.GetString("Do you want to remove this application permanently?"), Me.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                For Each li As ListViewItem In lv_Application_old.SelectedItems
                    File.Delete(temp & "RT_Mount\Windows\setup\scripts\" & li.SubItems(2).Text)
                    li.Remove()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds SetupComplete.cmd in the mounted image from the current choices. Any failure is
    ''' shown in a message box and leaves whatever was written so far.
    ''' </summary>
    Private Sub Application_Process()
        Try
            If Filex.Exists(temp & "RT_Mount\Windows\setup\scripts\SetupComplete.cmd") Then
                ' The old script is deleted first because FileMode.OpenOrCreate does not truncate;
                ' without this, a shorter new script would leave the tail of the old one.
                System.IO.File.Delete(temp & "RT_Mount\Windows\setup\scripts\SetupComplete.cmd")
            End If
            If Not Directory.Exists(temp & "RT_Mount\Windows\setup\scripts") Then
                Directory.CreateDirectory(temp & "RT_Mount\Windows\Setup\scripts")
            End If


            Dim fstr As New FileStream(temp & "RT_Mount\Windows\Setup\scripts\SetupComplete.cmd", FileMode.OpenOrCreate, FileAccess.Write)
            Dim sw As New StreamWriter(fstr)
            Dim x As Integer = 1

            If IO.File.Exists(txt_customreg_browse.Text.Trim) Then
                ' The regedit line is written only when the path in txt_customreg_browse names an
                ' existing file, and it comes before @echo off.
                sw.WriteLine("Regedit /s C:\Windows\system32\Custom_reg.reg")
            End If
            sw.WriteLine("@echo off")
            If chk_Components.Checked = True Then


                ' For each shortcut below, the delete line is written when the node in
                ' tv_PermanentlyRemove is checked, or when that tree has no such node at all.
                If tv_PermanentlyRemove.Nodes.Find("TabletPCOC", True).Length > 0 Then

                    If tv_PermanentlyRemove.Nodes.Find("TabletPCOC", True)(0).Checked = True Then
                        sw.WriteLine("del ""C:\ProgramData\Microsoft\Windows\Start Menu\Programs\Accessories\Snipping Tool.lnk"" /F /Q")

                    ElseIf tv_Features.Nodes.Find("TabletPCOC", True).Length > 0 Then
                        ' If the permanent-removal node exists but is unchecked, the shortcut is
                        ' still deleted when the tv_Features node is unchecked and differs from
                        ' the boolean stored in its Tag, meaning the feature was switched off.
                        If tv_Features.Nodes.Find("TabletPCOC", True)(0).Checked = False And tv_Features.Nodes.Find("TabletPCOC", True)(0).Checked <> CBool(tv_Features.Nodes.Find("TabletPCOC", True)(0).Tag) Then
                            sw.WriteLine("del ""C:\ProgramData\Microsoft\Windows\Start Menu\Programs\Accessories\Snipping Tool.lnk"" /F /Q")
                        End If
                    End If
                Else
                    ' If tv_PermanentlyRemove has no TabletPCOC node, only the tv_Features test
                    ' decides; if neither tree has the node, nothing is written for it.
                    If tv_Features.Nodes.Find("TabletPCOC", True).Length > 0 Then
                        If tv_Features.Nodes.Find("TabletPCOC", True)(0).Checked = False And tv_Features.Nodes.Find("TabletPCOC", True)(0).Checked <> CBool(tv_Features.Nodes.Find("TabletPCOC", True)(0).Tag) Then
                            sw.WriteLine("del ""C:\ProgramData\Microsoft\Windows\Start Menu\Programs\Accessories\Snipping Tool.lnk"" /F /Q")
                        End If
                    End If
                End If
                If tv_PermanentlyRemove.Nodes.Find("Connect to Network Projector", True).Length > 0 Then
                    If tv_PermanentlyRemove.Nodes.Find("Connect to Network Projector", True)(0).Checked = True Then
                        sw.WriteLine("del ""C:\ProgramData\Microsoft\Windows\Start Menu\Programs\Accessories\NetworkProjection.lnk"" /F /Q")
                    End If
                Else
                    sw.WriteLine("del ""C:\ProgramData\Microsoft\Windows\Start Menu\Programs\Accessories\NetworkProjection.lnk"" /F /Q")
                End If

                If tv_PermanentlyRemove.Nodes.Find("Mobility Center", True).Length > 0 Then
                    If tv_PermanentlyRemove.Nodes.Find("Mobility Center", True)(0).Checked = True Then
                        sw.WriteLine("del ""C:\ProgramData\Microsoft\Windows\Start Menu\Programs\Accessories\Mobility Center.lnk"" /F /Q")
                    End If
                Else
                    sw.WriteLine("del ""C:\ProgramData\Microsoft\Windows\Start Menu\Programs\Accessories\Mobility Center.lnk"" /F /Q")
                End If
                If tv_PermanentlyRemove.Nodes.Find("Ease of Access Center", True).Length > 0 Then
                    If tv_PermanentlyRemove.Nodes.Find("Ease of Access Center", True)(0).Checked = True Then
                        sw.WriteLine("del ""C:\ProgramData\Microsoft\Windows\Start Menu\Programs\Accessories\Accessibility\Ease of Access.lnk"" /F /Q")
                    End If
                Else
                    sw.WriteLine("del ""C:\ProgramData\Microsoft\Windows\Start Menu\Programs\Accessories\Accessibility\Ease of Access.lnk"" /F /Q")
                End If

                If tv_PermanentlyRemove.Nodes.Find("Sticky Notes", True).Length > 0 Then
                    If tv_PermanentlyRemove.Nodes.Find("Sticky Notes", True)(0).Checked = True Then
                        sw.WriteLine("del ""C:\ProgramData\Microsoft\Windows\Start Menu\Programs\Accessories\Sticky Notes.lnk"" /F /Q")
                    End If
                Else
                    sw.WriteLine("del ""C:\ProgramData\Microsoft\Windows\Start Menu\Programs\Accessories\Sticky Notes.lnk"" /F /Q")
                End If

                ' For windows help, the script registers hhctrl.ocx and itss.dll silently instead
                ' of deleting a shortcut.
                If tv_PermanentlyRemove.Nodes.Find("windows help", True).Length > 0 Then
                    If tv_PermanentlyRemove.Nodes.Find("windows help", True)(0).Checked = True Then
                        sw.WriteLine("regsvr32 /s %systemroot%\system32\hhctrl.ocx")
                        sw.WriteLine("regsvr32 /s %systemroot%\system32\itss.dll")
                    End If
                Else
                    sw.WriteLine("regsvr32 /s %systemroot%\system32\hhctrl.ocx")
                    sw.WriteLine("regsvr32 /s %systemroot%\system32\itss.dll")
                End If
            End If
            ' Exit ends every generated script, including one where chk_Components is unchecked
            ' and only the optional regedit line was written.
            sw.WriteLine("Exit")
            sw.Close()
            fstr.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
