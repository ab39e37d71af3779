' Handles choosing an image source on the home form, and closing the form. The second browse
' option opens an extraction dialog and runs 7z.exe from the startup folder to unpack the chosen
' image into the destination folder. While it runs, the form locks its controls and shows a
' time-based progress estimate. A nonzero exit code restores the controls; otherwise the
' destination becomes OSFolder and is passed to write_temp_path. Closing asks for confirmation,
' kills helper processes, calls regUnMount and shows a cleaning dialog on temp; answering No
' cancels the close.
Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    Private Sub btn_Home_Iso_Click()


        ' Nothing below runs unless the dialog returns OK.
        If extract.ShowDialog = Windows.Forms.DialogResult.OK Then


            cbo_home_browse.Enabled = False
            cbo_Browse.Enabled = False
            btn_Browse.Enabled = False
            cbo_home_lang.Enabled = False
            btn_home_session.Enabled = False
            cbo_home_setPriority.Enabled = False
            chk_home_lastsession.Enabled = False
            btn_home_changetemp.Enabled = False
            chk_home_changetemp.Enabled = False
            chk_home_SytemRestore.Enabled = False


            lbl_Home_percentage.Visible = True
            lbl_Home_RemaningTime.Visible = True
            lbl_Home_Mounting.Visible = True
            pb_Home.Visible = True


            procinfo = New Process
            With procinfo.StartInfo
                .FileName = Application.StartupPath & "\7z.exe"
                ' Quotes are stripped from both paths before they are wrapped in quotes, so a path
                ' typed with its own quotes still forms one argument; -aoa and -y overwrite
                ' existing files without prompting.
                .Arguments = "x """ & extract.txt_ISO.Text.Trim.Replace("""", "") & """ -aoa -y -o""" & extract.txt_destination.Text.Trim.Replace("""", "") & """"
                .CreateNoWindow = True
                .UseShellExecute = False
            End With
            procinfo.Start()
            ' Called after Start, so it can act on the running process.
            process_priority()

            increment = 1
            pb_Home.Value = 0
            sw_ProgressBar.Reset()
            sw_ProgressBar.Start()
            pb_Home.Visible = True
            ' DoEvents keeps the form responsive, and each pass waits at most 100 ms; the loop
            ' ends only when WaitForExit returns True.
            Do
                Application.DoEvents()
                increment = CInt(sw_ProgressBar.Elapsed.TotalSeconds)
                ' Whole seconds divisible by 4 show one text and all other seconds show the other,
                ' so the label appears to animate.
                If increment Mod 4 = 0 Then
                    lbl_Home_Mounting.Text = rm.GetString("Extracting Image .")
                Else
                    lbl_Home_Mounting.Text = rm.GetString("Extracting Image .....")
                End If

                If (sw_ProgressBar.Elapsed.Minutes < 5) Then
                    lbl_Home_Mounting.Visible = True
                    ' The estimate assumes a 300-second extraction: at 150 s, Ceiling(150 / 300 *
                    ' 100) = 50. It is capped at 99 so 100 only shows after five minutes.
                    pb_Home.Value = CInt(IIf(CInt(Math.Ceiling((increment / 300) * 100)) < 100, CInt(Math.Ceiling((increment / 300) * 100)), 99))
                    lbl_Home_percentage.Text = pb_Home.Value.ToString & "%"

                    ' At 2 minutes elapsed this shows 3 minutes; in the fifth minute it switches
                    ' to seconds, so 4:45 elapsed shows 15 seconds.
                    If (sw_ProgressBar.Elapsed.Minutes < 4) Then
                        lbl_Home_RemaningTime.Text = "Remaining Time " & (5 - sw_ProgressBar.Elapsed.Minutes).ToString & " Minutes..."
                    Else
                        lbl_Home_RemaningTime.Text = "Remaining Time " & (60 - sw_ProgressBar.Elapsed.Seconds).ToString & " Seconds..."
                    End If
                Else
                    ' After five minutes the process may still be running, so the bar is filled
                    ' and a wait message replaces the estimate.
                    pb_Home.Value = 100
                    lbl_Home_percentage.Text = pb_Home.Value.ToString & "%"
                    lbl_Home_RemaningTime.Text = rm.GetString("Please wait until the current proccess is finished!")
                End If
            Loop While procinfo.WaitForExit(100) = False

            sw_ProgressBar.Stop()
            cbo_home_browse.Enabled = True
            ' The exit code is read before Close, which releases the process.
            Dim exitCode As Integer = procinfo.ExitCode
            procinfo.Close()
            If exitCode <> 0 Then
                pb_Home.Value = 0
                lbl_Home_percentage.Text = ""
                lbl_Home_RemaningTime.Text = ""
                lbl_Home_Mounting.Visible = False
                cbo_Browse.Enabled = True
                btn_Browse.Enabled = True
                cbo_home_lang.Enabled = True
                ' Session controls follow ismounted and the temp button follows its checkbox, so
                ' restoring them does not enable actions that were unavailable before.
                btn_home_session.Enabled = ismounted
                cbo_home_setPriority.Enabled = True
                chk_home_lastsession.Enabled = ismounted
                btn_home_changetemp.Enabled = chk_home_changetemp.Checked
                chk_home_changetemp.Enabled = True
                chk_home_SytemRestore.Enabled = True
                MessageBox.Show("The image could not be extracted.", Me.ProductName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                Exit Sub
            End If
            lbl_Home_RemaningTime.Text = ""
            completeProgress(pb_Home, lbl_Home_percentage)
            pb_Home.Value = 0
            lbl_Home_percentage.Text = ""
            lbl_Home_RemaningTime.Text = ""
            lbl_Home_Mounting.Text = rm.GetString("Loading Image....")

            ' OSFolder is set before write_temp_path fills cbo_Browse from it.
            OSFolder = extract.txt_destination.Text.Trim

            write_temp_path(OSFolder, cbo_Browse)
            cbo_home_lang.Enabled = True
            If cbo_Browse.Items.Count > 0 Then
                ' The array is sized to exactly the item count.
                Dim File_Items(cbo_Browse.Items.Count - 1) As Object
                cbo_Browse.Items.CopyTo(File_Items, 0)

            End If
        End If

    End Sub


    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_home_browse.SelectedIndexChanged
        ' Index 0 runs btn_Browse_Click1 and index 1 runs the extraction; any other index does
        ' nothing.
        If cbo_home_browse.SelectedIndex = 0 Then
            btn_Browse_Click1()
        ElseIf cbo_home_browse.SelectedIndex = 1 Then
            btn_Home_Iso_Click()
        End If


    End Sub



    Private Sub NormeBexHome_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        picb_log_processingimage.Enabled = False

        If MessageBox.Show(rm.GetString("Are you sure want to close NormeBex?"), Me.ProductName, Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            ' Processes are matched by name only, so every running process with one of these names
            ' is killed where it can be.
            Dim procName() As String = {"dism", "internal", "oscdimg", "subinacl", "expand", "imagex", "reg"}

            For Each procses As String In procName
                Dim proc() As Process = Process.GetProcessesByName(procses)
                For Each pr As Process In proc
                    Try
                        ' A process that cannot be killed, or has already exited, raises an
                        ' exception that is ignored so the remaining processes are still handled.
                        pr.Kill()
                    Catch ex As System.ComponentModel.Win32Exception
                    Catch ex As InvalidOperationException
                    End Try

                Next
            Next

            ' Unmounting happens only after the helper processes are killed.
            regUnMount()
            Dim clean As New Cleaning(temp)
            clean.ShowDialog(Me)

        Else
            picb_log_processingimage.Enabled = True
            e.Cancel = True
        End If

    End Sub
End Class
