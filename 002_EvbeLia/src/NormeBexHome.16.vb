' Copies the user's chosen customization files into the Windows image mounted under temp &
' "RT_Mount", and writes matching registry values under HKLM keys whose names start with NormeBex.
' customization runs one loop per list view, in order: screensavers, wallpapers, themes, gadgets,
' the logon background, public documents, sample music and system sounds. It then calls copyIcon,
' rewrites the theme files when the screensaver or wallpaper buttons have a Tag, and finishes with
' MoreOptions. The list items, the stopwatch, pb_log_Commit and the shared registrykey1 field are
' used throughout the class. The finish button kills the imaging tools, calls regUnMount, shows
' the Cleaning dialog and ends the program.
Imports System.IO
Imports System.Text
Imports System.Management
Imports System.Security
Imports Microsoft.Win32

Imports System.Runtime.InteropServices.Marshal


Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each loop converts the seconds elapsed on sw_ProgressBar into a progress percentage. A fixed
    ''' 300 seconds counts as 100%, and the value is capped at 99 until the process finishes. For
    ''' example, 150 seconds gives Ceiling(150 / 300 * 100) = 50%, and 420 seconds gives 140, which
    ''' is clamped to 99.
    ''' </summary>
    Private Sub customization()
        ' The stopwatch is restarted so that each run's percentage is measured from the start of
        ' this customization pass.
        sw_ProgressBar.Reset()
        sw_ProgressBar.Start()
        pb_log_Commit.Value = 0
        If txt_Screensaver_smORB.Text.Trim <> "" Then
            If Filex.Exists(txt_Screensaver_smORB.Text.Trim) Then

                If Filex.Exists(temp & "RT_Mount\Windows\explorer.exe") Then

                End If
                ' The chosen file replaces explorer.exe inside the mounted image, overwriting any
                ' existing copy.
                File.Copy(txt_Screensaver_smORB.Text.Trim, temp & "RT_Mount\Windows\explorer.exe", True)
            End If
        End If
        For Each item_ScreenSaver As ListViewItem In lv_ScreenSaver.Items
            increment = sw_ProgressBar.Elapsed.TotalSeconds
            If File.Exists(item_ScreenSaver.Text.Trim) Then
                ' The last piece after splitting on both kinds of slash is the bare file name,
                ' which becomes the target name in System32. For example, "D:\ss\Bubbles.scr"
                ' yields "Bubbles.scr".
                Dim splitSS() As String = item_ScreenSaver.SubItems.Item(0).Text.Split("\"c, "/"c)
                If Not Directory.Exists(temp & "RT_Mount\Windows\System32") Then Directory.CreateDirectory(temp & "RT_Mount\Windows\System32")
                If Filex.Exists(temp & "RT_Mount\Windows\System32\" & splitSS(splitSS.Length - 1)) Then

                End If
                File.Copy(item_ScreenSaver.Text.Trim, temp & "RT_Mount\Windows\System32\" & splitSS(splitSS.Length - 1), True)
                pb_log_Commit.Value = IIf((Math.Ceiling(increment / 300 * 100) < 100), Math.Ceiling(increment / 300 * 100), 99)
                lbl_Log_Percent.Text = pb_log_Commit.Value.ToString & "%"
            End If

            ' DoEvents lets the form repaint the progress bar and label between items, because the
            ' copy runs on the UI thread.
            Application.DoEvents()
        Next
        For Each item_WallPaper As ListViewItem In lv_WallPaper.Items
            increment = sw_ProgressBar.Elapsed.TotalSeconds
            Dim splitSS() As String = item_WallPaper.SubItems.Item(0).Text.Split("\"c, "/"c)
            ' A SkyBlue background marks an item already present in the image, whose text carries
            ' the "(Already installed)" suffix. Any other item is copied under its own file name.
            If item_WallPaper.BackColor <> Color.SkyBlue Then
                If File.Exists(item_WallPaper.Text.Trim) Then
                    If Not Directory.Exists(temp & "RT_Mount\Windows\Web\Wallpaper\Windows") Then Directory.CreateDirectory(temp & "RT_Mount\Windows\Web\Wallpaper\Windows")
                    If Filex.Exists(temp & "RT_Mount\Windows\Web\Wallpaper\Windows\" & splitSS(splitSS.Length - 1)) Then

                    End If
                    File.Copy(item_WallPaper.Text.Trim, temp & "RT_Mount\Windows\Web\Wallpaper\Windows\" & splitSS(splitSS.Length - 1), True)
                End If
            Else
                If File.Exists(item_WallPaper.Text.Replace("(Already installed)", "").Trim) Then
                    If Not Directory.Exists(temp & "RT_Mount\Windows\Web\Wallpaper\Windows") Then Directory.CreateDirectory(temp & "RT_Mount\Windows\Web\Wallpaper\Windows")
                    If Filex.Exists(temp & "RT_Mount\Windows\Web\Wallpaper\Windows\img1.jpg") Then

                    End If
                    ' The wallpaper marked SkyBlue is always stored as img1.jpg, the same path
                    ' that change_ThemeFile later writes into the wallpaper= line.
                    File.Copy(item_WallPaper.Text.Replace("(Already installed)", "").Trim, temp & "RT_Mount\Windows\Web\Wallpaper\Windows\img1.jpg", True)
                End If
            End If
            pb_log_Commit.Value = IIf((Math.Ceiling(increment / 300 * 100) < 100), Math.Ceiling(increment / 300 * 100), 99)
            lbl_Log_Percent.Text = pb_log_Commit.Value.ToString & "%"
            Application.DoEvents()
        Next
        For Each item_themes As ListViewItem In lv_themes.Items
            increment = sw_ProgressBar.Elapsed.TotalSeconds
            ' A theme is processed only if its .theme file exists and its SubItems(0).Tag names an
            ' existing folder, which holds the theme's visual style resources.
            If File.Exists(item_themes.Text.Replace("(Already installed)", "").Trim) And Directory.Exists(item_themes.SubItems(0).Tag.ToString.Trim) Then
                ' Registry defaults are written only for the SkyBlue theme, and only when its Tag
                ' holds the visual style path.
                If item_themes.BackColor = Color.SkyBlue Then
                    If Not item_themes.Tag Is Nothing Then
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Microsoft\Windows\CurrentVersion\Themes")
                        ' InStrRev returns the 1-based position of the last backslash, which
                        ' Substring treats as a 0-based start, so the result begins just after the
                        ' slash. For example, "D:\t\my.theme" gives position 5 and "my.theme",
                        ' stored as C:\Windows\resources\Themes\my.theme.
                        registrykey1.SetValue("InstallTheme", "C:\Windows\resources\Themes\" & item_themes.Text.Replace("(Already installed)", "").Trim.Substring(InStrRev(item_themes.Text.Replace("/", "\"), "\")), RegistryValueKind.String)
                        registrykey1.SetValue("InstallVisualStyle", item_themes.Tag.ToString, RegistryValueKind.String)
                        registrykey1.Close()
                        '----------------------------------------------
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Microsoft\Windows\CurrentVersion\ThemeManager")
                        ' The same visual style path is written as an ExpandString DllName to
                        ' three separate HKLM roots: NormeBex, NormeBex2 and NormeBex01.
                        registrykey1.SetValue("DllName", item_themes.Tag.ToString, RegistryValueKind.ExpandString)
                        registrykey1.Close()
                        '--------------------------------
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex2\software\Microsoft\Windows\CurrentVersion\ThemeManager")
                        registrykey1.SetValue("DllName", item_themes.Tag.ToString, RegistryValueKind.ExpandString)
                        registrykey1.Close()
                        '-----------------------------
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\software\Microsoft\Windows\CurrentVersion\ThemeManager")
                        registrykey1.SetValue("DllName", item_themes.Tag.ToString, RegistryValueKind.ExpandString)
                        registrykey1.Close()
                    End If
                End If
                Dim splitTheme() As String = item_themes.SubItems(0).Text.Split("\"c, "/"c)
                If Not Directory.Exists(temp & "RT_Mount\Windows\Resources\Themes") Then Directory.CreateDirectory(temp & "RT_Mount\Windows\Resources\Themes")
                If Filex.Exists(item_themes.Text.Trim) Then
                    If Filex.Exists(temp & "RT_Mount\Windows\Resources\Themes\" & splitTheme(splitTheme.Length - 1)) Then

                    End If
                    File.Copy(item_themes.Text.Trim, temp & "RT_Mount\Windows\Resources\Themes\" & splitTheme(splitTheme.Length - 1), True)

                    If Not item_themes.SubItems(0).Tag Is Nothing Then
                        ' splitTheme is reused to take the last folder name of the visual style
                        ' directory, which becomes its folder under Resources\Themes.
                        splitTheme = item_themes.SubItems(0).Tag.ToString.Split("\"c, "/"c)
                        If Not Directory.Exists(temp & "RT_Mount\Windows\Resources\Themes\" & splitTheme(splitTheme.Length - 1)) Then
                            ' The style folder is copied only when no folder of that name exists
                            ' yet in the image, so an existing one is left untouched.
                            Robocopy(item_themes.SubItems(0).Tag.ToString, temp & "RT_Mount\Windows\Resources\Themes\" & splitTheme(splitTheme.Length - 1), True)
                        End If
                    End If
                End If
                pb_log_Commit.Value = IIf((Math.Ceiling(increment / 300 * 100) < 100), Math.Ceiling(increment / 300 * 100), 99)
                lbl_Log_Percent.Text = pb_log_Commit.Value.ToString & "%"
            End If
            Application.DoEvents()
        Next
        For Each item_Gadgets As ListViewItem In lv_Gadgets.Items
            increment = sw_ProgressBar.Elapsed.TotalSeconds
            If Directory.Exists(item_Gadgets.Text.Trim) Then
                Dim splitGadget() As String = item_Gadgets.SubItems.Item(0).Text.Split("\"c, "/"c)
                If Not Directory.Exists(temp & "RT_Mount\Program Files\Windows Sidebar\Gadgets") Then
                    Directory.CreateDirectory(temp & "RT_Mount\Program Files\Windows Sidebar\Gadgets")
                End If
                If Directoryx.Exists(temp & "RT_Mount\Program Files\Windows Sidebar\Gadgets\" & splitGadget(splitGadget.Length - 1)) Then

                End If
                Robocopy(item_Gadgets.Text.Trim, temp & "RT_Mount\Program Files\Windows Sidebar\Gadgets\" & splitGadget(splitGadget.Length - 1), True)
                pb_log_Commit.Value = IIf((Math.Ceiling(increment / 300 * 100) < 100), Math.Ceiling(increment / 300 * 100), 99)
                lbl_Log_Percent.Text = pb_log_Commit.Value.ToString & "%"
            End If
            Application.DoEvents()
        Next
        ' Create_Gadgets runs only when the gadget list is not empty and at least one of the five
        ' default menu items carries a Tag.
        If lv_Gadgets.Items.Count > 0 Then
            If (tsmi_Default_1.Tag IsNot Nothing) Or (tsmi_Default_2.Tag IsNot Nothing) Or (tsmi_Default_3.Tag IsNot Nothing) Or (tsmi_Default_4.Tag IsNot Nothing) Or (tsmi_Default_5.Tag IsNot Nothing) Then
                Create_Gadgets()
            End If
        End If
        ''---------------Logon Screen-------------------
        If txt_customization_logonscreen.Text.Trim <> "" Then
            If File.Exists(txt_customization_logonscreen.Text.Trim) Then
                If Not Directory.Exists(temp & "RT_Mount\Windows\System32\oobe\Info\Backgrounds") Then
                    Directory.CreateDirectory(temp & "RT_Mount\Windows\System32\oobe\Info\Backgrounds")
                End If
                If Filex.Exists(temp & "RT_Mount\Windows\System32\oobe\Info\Backgrounds\backgroundDefault.jpg") Then

                End If
                ' The logon image is always saved as backgroundDefault.jpg in
                ' oobe\Info\Backgrounds. OEMBackground = 1 is set so that this image is used.
                File.Copy(txt_customization_logonscreen.Text.Trim, temp & "RT_Mount\Windows\System32\oobe\Info\Backgrounds\backgroundDefault.jpg", True)
                registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Microsoft\Windows\CurrentVersion\Authentication\LogonUI\Background")
                registrykey1.SetValue("OEMBackground", 1, RegistryValueKind.DWord)
                registrykey1.Close()
            End If
        End If
        For Each item_Documents As ListViewItem In lv_Customization_Documents.Items
            increment = sw_ProgressBar.Elapsed.TotalSeconds
            If File.Exists(item_Documents.Text.Trim) Then
                Dim splitDocuments() As String = item_Documents.SubItems.Item(0).Text.Split("\"c, "/"c)

                If Not Directory.Exists(temp & "RT_Mount\Users\Public\Documents") Then
                    Directory.CreateDirectory(temp & "RT_Mount\Users\Public\Documents")
                End If
                If Filex.Exists(temp & "RT_Mount\Users\Public\Documents\" & splitDocuments(splitDocuments.Length - 1)) Then

                End If
                File.Copy(item_Documents.Text.Trim, temp & "RT_Mount\Users\Public\Documents\" & splitDocuments(splitDocuments.Length - 1), True)
                pb_log_Commit.Value = IIf((Math.Ceiling(increment / 300 * 100) < 100), Math.Ceiling(increment / 300 * 100), 99)
                lbl_Log_Percent.Text = pb_log_Commit.Value.ToString & "%"
            End If
            Application.DoEvents()
        Next

        For Each item_SampleMus As ListViewItem In lv_Customization_SampleMus.Items
            increment = sw_ProgressBar.Elapsed.TotalSeconds
            If File.Exists(item_SampleMus.Text.Trim) Then
                Dim splitSampleMus() As String = item_SampleMus.SubItems.Item(0).Text.Split("\"c, "/"c)

                If Not Directory.Exists(temp & "RT_Mount\Users\Public\Music\Sample Music") Then
                    Directory.CreateDirectory(temp & "RT_Mount\Users\Public\Music\Sample Music")
                End If
                If Filex.Exists(temp & "RT_Mount\Users\Public\Music\Sample Music\" & splitSampleMus(splitSampleMus.Length - 1)) Then

                End If
                File.Copy(item_SampleMus.Text.Trim, temp & "RT_Mount\Users\Public\Music\Sample Music\" & splitSampleMus(splitSampleMus.Length - 1), True)
                pb_log_Commit.Value = IIf((Math.Ceiling(increment / 300 * 100) < 100), Math.Ceiling(increment / 300 * 100), 99)
                lbl_Log_Percent.Text = pb_log_Commit.Value.ToString & "%"
            End If
            Application.DoEvents()
        Next
        For Each item_mediasounds As ListViewItem In lv_mediasounds.Items
            increment = sw_ProgressBar.Elapsed.TotalSeconds
            ' The source path comes from the third column (SubItems(2)), and the target name comes
            ' from the item text plus ".wav". For example, the item "Windows Ding" is copied to
            ' Windows\Media\Windows Ding.wav.
            If File.Exists(item_mediasounds.SubItems(2).Text.Trim) Then
                If Not Directory.Exists(temp & "RT_Mount\Windows\Media") Then
                    Directory.CreateDirectory(temp & "RT_Mount\Windows\Media")
                End If
                If Filex.Exists(temp & "RT_Mount\Windows\Media\" & item_mediasounds.Text.Trim & ".wav") Then

                End If
                File.Copy(item_mediasounds.SubItems(2).Text.Trim, temp & "RT_Mount\Windows\Media\" & item_mediasounds.Text.Trim & ".wav", True)
                pb_log_Commit.Value = IIf((Math.Ceiling(increment / 300 * 100) < 100), Math.Ceiling(increment / 300 * 100), 99)
                lbl_Log_Percent.Text = pb_log_Commit.Value.ToString & "%"
            End If
            Application.DoEvents()
        Next
        Call copyIcon()

        ' The theme files are rewritten only when the screensaver or wallpaper buttons have a Tag.
        ' The InstallTheme value written in the theme loop decides which theme file is edited
        ' first.
        If btn_ScreenSaver_SAD.Tag IsNot Nothing Or btn_WallPaper_sd.Tag IsNot Nothing Then

            registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Microsoft\Windows\CurrentVersion\Themes")
            Dim ISModified As String = registrykey1.GetValue("InstallTheme")
            registrykey1.Close()
            Dim file_temp_themez As String
            If ISModified IsNot Nothing Then
                ' Substring(3) removes the drive prefix "C:\" so the path points into the mounted
                ' image. For example, C:\Windows\resources\Themes\my.theme becomes temp &
                ' "RT_Mount\Windows\resources\Themes\my.theme".
                file_temp_themez = temp & "RT_Mount\" & ISModified.Substring(3)
                If File.Exists(file_temp_themez) Then
                    Call change_ThemeFile(file_temp_themez)
                End If
            End If
            ' The two Ease of Access theme files are edited the same way whenever they exist in
            ' the image.
            file_temp_themez = temp & "RT_Mount\Windows\Resources\Ease of Access Themes\basic.theme"
            If File.Exists(file_temp_themez) Then
                Call change_ThemeFile(file_temp_themez)
            End If
            file_temp_themez = temp & "RT_Mount\Windows\Resources\Ease of Access Themes\classic.theme"
            If File.Exists(file_temp_themez) Then
                Call change_ThemeFile(file_temp_themez)
            End If

        End If

        ' MoreOptions runs last, after all files and theme edits are in place.
        Call MoreOptions()
    End Sub
    ''' <summary>
    ''' Rewrites a .theme file line by line into a sibling file, then copies that file back over the
    ''' original. Everything before the last dot is kept, so "X:\a\b.theme" uses "X:\a\b1.theme" as
    ''' its temporary copy. The original is read as ASCII, and each line is written out unchanged
    ''' unless its key before "=" matches one of the two keys handled below.
    ''' </summary>
    Private Sub change_ThemeFile(ByVal file_temp As String)
        If file_temp IsNot Nothing Then
            Dim file_temp_name As String = file_temp.Substring(0, InStrRev(file_temp, ".") - 1)
            If File.Exists(file_temp_name & "1.theme") Then
                File.Delete(file_temp_name & "1.theme")
            End If
            Dim aFile As FileStream = New FileStream(file_temp_name & "1.theme", FileMode.Create, FileAccess.Write)
            Dim outFile As StreamWriter = New StreamWriter(aFile)
            Dim inFile As StreamReader = New StreamReader(file_temp, System.Text.Encoding.ASCII)
            Dim line2 As String = inFile.ReadLine
            Dim separated_line_str As String()

            Do While line2 IsNot Nothing
                separated_line_str = line2.Split("=")
                If separated_line_str.Length > 1 Then
                    ' For the wallpaper key, one img1.jpg line is written for every SkyBlue
                    ' wallpaper item. If no item is marked, the original line is kept.
                    If separated_line_str(0).ToLower.Trim = "wallpaper" Then
                        Dim yes_Nothing As Boolean = True
                        For Each item_WallPaper As ListViewItem In lv_WallPaper.Items
                            If item_WallPaper.BackColor = Color.SkyBlue Then
                                outFile.WriteLine("wallpaper=%SystemRoot%\Web\Wallpaper\Windows\img1.jpg")
                                yes_Nothing = False
                            End If
                        Next
                        If yes_Nothing Then outFile.WriteLine(line2)
                    ElseIf separated_line_str(0).ToLower = "scrnsave.exe" Then
                        Dim yes_Nothing As Boolean = True
                        For Each item_ScreenSaver As ListViewItem In lv_ScreenSaver.Items
                            If item_ScreenSaver.BackColor = Color.SkyBlue Then
                                Dim SplitSS As String() = item_ScreenSaver.Text.Replace("(Already installed)", "").Trim.Split("\"c, "/"c)
                                outFile.WriteLine("SCRNSAVE.EXE=%SystemRoot%\system32\" & SplitSS(SplitSS.Length - 1))
                                yes_Nothing = False
                            End If
                        Next
                        If yes_Nothing Then outFile.WriteLine(line2)
                    Else
                        outFile.WriteLine(line2)
                    End If
                Else
                    outFile.WriteLine(line2)
                End If
                line2 = inFile.ReadLine
            Loop

            ' The writer is closed before the original file is deleted and replaced, so all
            ' buffered text reaches the temporary file first.
            If Not outFile Is Nothing Then outFile.Close()
            If Not inFile Is Nothing Then inFile.Close()
            aFile.Close()
            If Filex.Exists(file_temp) Then
                Try
                    File.Delete(file_temp)
                Catch ex As Exception
                    ' If File.Delete throws, a hidden forced cmd delete is started instead.
                    Shell("cmd /c del """ & file_temp & """ /F /Q", AppWinStyle.Hide)
                End Try
            End If
            ' This loop spins until the original path no longer exists, because the cmd delete
            ' started by Shell does not wait for completion. File.Copy afterwards therefore writes
            ' a fresh file.
            Do
            Loop Until Not File.Exists(file_temp)
            File.Copy(file_temp_name & "1.theme", file_temp, True)
            File.Delete(file_temp_name & "1.theme")
        End If
    End Sub

    ''' <summary>
    ''' After the user confirms, every running process named after one of the imaging tools is
    ''' killed. Processes that cannot be killed, or that have already exited, are skipped through
    ''' the empty Catch blocks. regUnMount and the Cleaning dialog for the temp folder follow, and
    ''' End then terminates the application.
    ''' </summary>
    Private Sub btn_iso_finish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_iso_finish.Click
        If MessageBox.Show(rm.GetString("Are you sure want to close NormeBex?"), Me.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim AL() As String = {"dism", "internal", "oscdimg", "subinacl", "expand", "imagex", "reg"}
            For Each item_AL As String In AL
                For Each ii As Process In Process.GetProcessesByName(item_AL)
                    Try
                        ii.Kill()
                    Catch ex As System.ComponentModel.Win32Exception
                    Catch ex As InvalidOperationException
                    End Try
                Next
            Next
            regUnMount()
            Dim clean_Up As New Cleaning(temp)
            clean_Up.ShowDialog(Me)
            End
        End If
    End Sub
    Private Sub registryPermission()

    End Sub
    ''' <summary>
    ''' Selects temp_str in the combo box if a matching entry exists, comparing case-insensitively
    ''' and ignoring surrounding spaces. Otherwise the path is appended as a new line to the file
    ''' named OSPATH in the system temp folder, then added to the combo box and selected. cbo_Browse
    ''' is disabled before the search.
    ''' </summary>
    Private Sub write_temp_path(ByVal temp_str As String, ByRef temp_cbo As ComboBox)
        cbo_Browse.Enabled = False
        Dim stop_Combo As Boolean = False
        For i As Integer = 0 To cbo_Browse.Items.Count - 1
            If temp_cbo.Items.Item(i).ToString.ToLower.Trim = temp_str.ToLower.Trim Then
                stop_Combo = True
                temp_cbo.SelectedIndex = i
                Exit For
            End If
        Next
        If stop_Combo = False Then
            stop_Combo = False
            Dim aFile As FileStream = New FileStream(Path.GetTempPath & OSPATH, FileMode.OpenOrCreate, FileAccess.ReadWrite)
            Dim outFile As StreamWriter = New StreamWriter(aFile)
            ' Seeking to the end appends the path to the file instead of overwriting its first
            ' bytes, since OpenOrCreate opens at position 0.
            outFile.BaseStream.Seek(0, SeekOrigin.End)
            outFile.WriteLine(temp_str)
            outFile.Close()
            aFile.Close()
            temp_cbo.Items.Add(temp_str)
            temp_cbo.SelectedItem = temp_str
        End If
    End Sub
End Class
