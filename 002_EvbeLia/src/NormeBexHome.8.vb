' Paints the owner-drawn main tab strip with a caption and a per-tab icon, both grayed when a page
' is disabled, and keeps tab access in step with the option check boxes. Each option box enables
' or disables its page and repaints the strip. The Selecting handler cancels moves to pages whose
' option, mount or apply state does not allow them. The select-all box fans out to the six option
' boxes, and its Tag acts as a one-shot flag so that clearing one option does not clear the rest.
' Helpers walk the two feature trees recursively to clear or restore check states, and a folder
' browser checks the chosen source and copies it off non-fixed drives.
Imports System.IO
Imports System.Windows.Forms
Imports System.Collections.Generic
Imports System.Text
Imports Microsoft.Win32
Imports OpticalImage4
Imports System
Imports System.Resources
Imports System.Management

Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form


#Region "Other"


    ''' <summary>
    ''' Runs once per tab each time the strip paints, with e.Index selecting the page being drawn.
    ''' </summary>
    Private Sub tbc_NormeBex_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles tbc_NormeBex.DrawItem
        Try

            Dim objTab As TabControl = sender
            Dim objBounds As SizeF, objPage() As String
            Dim intTop As Integer, intCenter As Integer
            Dim objGraphics As Graphics = e.Graphics, objFormat As New StringFormat

            objPage = {objTab.TabPages(e.Index).Text}
            ' The measured text height is used only to center the caption vertically.
            objBounds = objGraphics.MeasureString(objPage(0), objTab.Font)

            objFormat.Alignment = StringAlignment.Center

            ' This places the left edge of the 30-pixel icon 15 pixels before half the tab width,
            ' so on a 120-pixel-wide tab the icon spans x 45 to 75.
            intCenter = CInt(e.Bounds.Width / 2) - 15
            ' For a tab 80 high at Top 0 with 15-pixel text, this is 4 + 32.5, and the Integer
            ' assignment rounds it to 36. The caption then goes 10 below it at 46 and the icon 17
            ' above it at 19.
            intTop = 4 + e.Bounds.Top + (e.Bounds.Height - objBounds.Height) / 2

            ' The caption is black for enabled pages and gray for disabled ones. With Center
            ' alignment, the x of Int(width / 4) + 28 (58 for a 120-pixel tab) is the caption's
            ' midpoint.
            If tbc_NormeBex.TabPages(e.Index).Enabled = True Then
                objGraphics.DrawString(objPage(0), objTab.Font, Brushes.Black, Int(e.Bounds.Width / 4) + 28, intTop + 10, objFormat)
            Else
                objGraphics.DrawString(objPage(0), objTab.Font, Brushes.Gray, Int(e.Bounds.Width / 4) + 28, intTop + 10, objFormat)
            End If

            ' Indexes 0 through 8 each have their own icon, drawn normally or grayed to match the
            ' page's Enabled state. An index outside that range gets a caption only.
            If e.Index = 0 Then
                If tbc_NormeBex.TabPages(e.Index).Enabled = False Then
                    DrawTabIcon(objGraphics, My.Resources.Home1, intCenter, intTop - 17, False)

                Else
                    DrawTabIcon(objGraphics, My.Resources.Home1, intCenter, intTop - 17, True)

                End If

            ElseIf e.Index = 1 Then
                If tbc_NormeBex.TabPages(e.Index).Enabled = False Then
                    DrawTabIcon(objGraphics, My.Resources.Task1, intCenter, intTop - 17, False)

                Else
                    DrawTabIcon(objGraphics, My.Resources.Task1, intCenter, intTop - 17, True)

                End If

            ElseIf e.Index = 2 Then
                If tbc_NormeBex.TabPages(e.Index).Enabled = False Then
                    DrawTabIcon(objGraphics, My.Resources.Integration1, intCenter, intTop - 17, False)

                Else
                    DrawTabIcon(objGraphics, My.Resources.Integration1, intCenter, intTop - 17, True)

                End If

            ElseIf e.Index = 3 Then
                If tbc_NormeBex.TabPages(e.Index).Enabled = False Then
                    DrawTabIcon(objGraphics, My.Resources.Components1, intCenter, intTop - 17, False)

                Else
                    DrawTabIcon(objGraphics, My.Resources.Components1, intCenter, intTop - 17, True)

                End If

            ElseIf e.Index = 4 Then
                If tbc_NormeBex.TabPages(e.Index).Enabled = False Then
                    DrawTabIcon(objGraphics, My.Resources.Registry, intCenter, intTop - 17, False)

                Else
                    DrawTabIcon(objGraphics, My.Resources.Registry, intCenter, intTop - 17, True)

                End If

            ElseIf e.Index = 5 Then
                If tbc_NormeBex.TabPages(e.Index).Enabled = False Then
                    DrawTabIcon(objGraphics, My.Resources.Unattended1, intCenter, intTop - 17, False)

                Else
                    DrawTabIcon(objGraphics, My.Resources.Unattended1, intCenter, intTop - 17, True)

                End If
            ElseIf e.Index = 6 Then
                If tbc_NormeBex.TabPages(e.Index).Enabled = False Then
                    DrawTabIcon(objGraphics, My.Resources.Customization1, intCenter, intTop - 17, False)

                Else
                    DrawTabIcon(objGraphics, My.Resources.Customization1, intCenter, intTop - 17, True)

                End If


            ElseIf e.Index = 7 Then
                If tbc_NormeBex.TabPages(e.Index).Enabled = False Then
                    DrawTabIcon(objGraphics, My.Resources.log_icon, intCenter, intTop - 17, False)

                Else
                    DrawTabIcon(objGraphics, My.Resources.log_icon, intCenter, intTop - 17, True)

                End If
            ElseIf e.Index = 8 Then
                If tbc_NormeBex.TabPages(e.Index).Enabled = False Then
                    DrawTabIcon(objGraphics, My.Resources.ISO, intCenter, intTop - 17, False)

                Else
                    DrawTabIcon(objGraphics, My.Resources.ISO, intCenter, intTop - 17, True)

                End If

            End If

        Catch ex As Exception
            ' Any drawing error is shown in a message box instead of escaping the paint event.
            MessageBox.Show(ex.Message, ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The image is disposed when this method returns, so each caller passes a value fetched from
    ''' My.Resources for this call only. Both branches draw at 30 by 30 pixels; the disabled branch
    ''' first scales the image to a 30 by 30 thumbnail and lets ControlPaint render it grayed.
    ''' </summary>
    Private Sub DrawTabIcon(ByVal objGraphics As Graphics, ByVal objImage As System.Drawing.Image, ByVal intLeft As Integer, ByVal intTop As Integer, ByVal blnEnabled As Boolean)
        Using objImage
            If blnEnabled Then
                objGraphics.DrawImage(objImage, intLeft, intTop, 30, 30)
            Else
                Using objThumb As System.Drawing.Image = objImage.GetThumbnailImage(30, 30, Nothing, Nothing)
                    ControlPaint.DrawImageDisabled(objGraphics, objThumb, intLeft, intTop, System.Drawing.Color.Gray)
                End Using
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Each option box handler follows the same pattern: checking enables the page, and unchecking
    ''' disables it and clears select-all. Tag is set False before Checked so that
    ''' chk_SelectAll_CheckedChanged skips its cascade and the other options keep their state. The
    ''' final Refresh repaints the strip so the tab icon turns gray or normal.
    ''' </summary>
    Private Sub chk_Tweaks_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Tweaks.CheckedChanged
        If chk_Tweaks.Checked = True Then
            tbp_Tweaks.Enabled = True
        Else
            tbp_Tweaks.Enabled = False
            chk_SelectAll.Tag = False
            chk_SelectAll.Checked = False
        End If
        tbc_NormeBex.Refresh()
    End Sub

    ''' <summary>
    ''' Besides disabling the page, unchecking clears every node in tv_PermanentlyRemove and sets
    ''' tv_Features back to the states stored in its node tags.
    ''' </summary>
    Private Sub chk_Components_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Components.CheckedChanged
        If chk_Components.Checked = True Then
            tbp_FeaturesRemoval.Enabled = True
        Else
            ' ismounted is cleared while both trees are reset and then restored to the value it
            ' had before.
            Dim wasMounted As Boolean = ismounted
            ismounted = False
            ' reset_Components(False) unchecks the removal tree and calls disableCheckBox for each
            ' parent node there. reset_Features then restores tv_Features from its tags.
            reset_Components(False)
            tbp_FeaturesRemoval.Enabled = False
            chk_SelectAll.Tag = False
            chk_SelectAll.Checked = False
            reset_Features()
            ismounted = wasMounted

        End If
        tbc_NormeBex.Refresh()
    End Sub

    Private Sub chk_Customization_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Customization.CheckedChanged
        If chk_Customization.Checked = True Then
            tbp_Customization.Enabled = True
        Else
            tbp_Customization.Enabled = False
            chk_SelectAll.Tag = False
            chk_SelectAll.Checked = False
        End If
        tbc_NormeBex.Refresh()
    End Sub

 
    Private Sub chk_ISOBootable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_ISOBootable.CheckedChanged
        If chk_ISOBootable.Checked = True Then
            tbp_ISOBootable.Enabled = True
        Else
            ' Here Tag is cleared before the page is disabled, and it still comes before the
            ' Checked change that the select-all handler reacts to.
            chk_SelectAll.Tag = False
            tbp_ISOBootable.Enabled = False
            chk_SelectAll.Checked = False
        End If
        tbc_NormeBex.Refresh()
    End Sub

    Private Sub chk_UnAttended_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_UnAttended.CheckedChanged
        If chk_UnAttended.Checked = True Then
            tbp_Unattended.Enabled = True
        Else
            tbp_Unattended.Enabled = False
            chk_SelectAll.Tag = False
            chk_SelectAll.Checked = False
        End If
        tbc_NormeBex.Refresh()
    End Sub
    Private Sub chk_Integration_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Integration.CheckedChanged
        If chk_Integration.Checked = True Then
            tbp_Integration.Enabled = True
        Else
            tbp_Integration.Enabled = False
            chk_SelectAll.Tag = False
            chk_SelectAll.Checked = False
        End If
        tbc_NormeBex.Refresh()
    End Sub

    ''' <summary>
    ''' Branch order matters. The first test looks at the target, e.TabPageIndex, so Home can be
    ''' reached from any tab while isapply is False. Tab indexes are 0 Home, 1
    ''' Task, 2 Integration, 3 Features, 4 Tweaks, 5 Unattended, 6 Customization, 7 Log, 8 ISO. Any
    ''' target that no branch matches is cancelled.
    ''' </summary>
    Private Sub tbc_NormeBex_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tbc_NormeBex.Selecting

        ' Home and Task can only be reached while isapply is False, and Task also needs ismounted.
        ' Tabs 2 to 6 and 8 depend only on their option box.
        If e.TabPageIndex = 0 And isapply = False Then
            tbc_NormeBex.SelectedTab = tbp_Home
            Exit Sub
        ElseIf ismounted = True And e.TabPageIndex = 1 And isapply = False Then
            tbc_NormeBex.SelectedTab = tbp_Task
            Exit Sub
        ElseIf chk_Integration.Checked = True And e.TabPageIndex = 2 Then
            tbc_NormeBex.SelectedTab = tbp_Integration
            Exit Sub
        ElseIf chk_Components.Checked = True And e.TabPageIndex = 3 Then
            tbc_NormeBex.SelectedTab = tbp_FeaturesRemoval
            Exit Sub
        ElseIf chk_Tweaks.Checked = True And e.TabPageIndex = 4 Then
            tbc_NormeBex.SelectedTab = tbp_Tweaks
            Exit Sub
        ElseIf chk_UnAttended.Checked = True And e.TabPageIndex = 5 Then
            tbc_NormeBex.SelectedTab = tbp_Unattended
            Exit Sub

        ElseIf chk_Customization.Checked = True And e.TabPageIndex = 6 Then
            tbc_NormeBex.SelectedTab = tbp_Customization
            Exit Sub
        ElseIf chk_ISOBootable.Checked = True And e.TabPageIndex = 8 Then
            ' Before the ISO page opens, its label shows the current source folder. With no
            ' OSFolder, the label's own text is used as the format string, so a {0} placeholder in
            ' it becomes an empty string.
            If Not OSFolder Is Nothing Then
                lbl_ISO_image.Text = String.Format("Source: {0}", OSFolder)

            Else
                lbl_ISO_image.Text = String.Format(lbl_ISO_image.Text, "")

            End If
            tbc_NormeBex.SelectedTab = tbp_ISOBootable
            Exit Sub

        ElseIf isapply = True And e.TabPageIndex = 7 Then
            tbc_NormeBex.SelectedTab = tbp_Log
            Exit Sub
        Else
            ' Cancelling keeps the current tab. This covers unchecked options, an unmounted Task
            ' tab, Home or Task during apply, and Log outside apply.
            e.Cancel = True
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' A user check always cascades to all six options. An uncheck cascades only if Tag is True;
    ''' because an option handler sets Tag False before clearing this box, that clear leaves the
    ''' remaining options checked.
    ''' </summary>
    Private Sub chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_SelectAll.CheckedChanged
        If CBool(chk_SelectAll.Tag) Or chk_SelectAll.Checked Then
            If chk_SelectAll.Checked = True Then
                chk_Components.Checked = True
                chk_Customization.Checked = True
                chk_ISOBootable.Checked = True
                chk_Integration.Checked = True
                chk_UnAttended.Checked = True
                chk_Tweaks.Checked = True
            Else
                chk_Components.Checked = False
                chk_Customization.Checked = False
                chk_ISOBootable.Checked = False
                chk_Integration.Checked = False
                chk_UnAttended.Checked = False
                chk_Tweaks.Checked = False
            End If
        End If
        ' Tag is reset on every call, including after an uncheck cascade, during which each option
        ' handler will have set it back to False.
        chk_SelectAll.Tag = True
    End Sub

    ''' <summary>
    ''' With changestag True, rewrites element 1 of each node's tag array; with False, unchecks
    ''' every node. Root nodes are handled here, and descendants by reset_components1, which repeats
    ''' the same logic.
    ''' </summary>
    Private Sub reset_Components(ByVal changestag As Boolean)
        Dim tagParts() As String
        For Each node As TreeNode In tv_PermanentlyRemove.Nodes
            If changestag = True Then
                If Not node.Tag Is Nothing Then
                    ' node.Tag is read as a String array and element 1 is overwritten in place
                    ' from rm.GetString using "Lag_" plus element 2. A tag with fewer than three
                    ' elements is left unchanged.
                    tagParts = node.Tag
                    If tagParts.Length > 2 Then
                        node.Tag(1) = rm.GetString("Lag_" & tagParts(2))
                    End If
                End If
                If node.Nodes.Count > 0 Then
                    reset_components1(node, changestag)
                End If
            Else
                ' Only parent nodes go through disableCheckBox, which receives the now-False
                ' Checked value and tv_Features. Leaf nodes are just unchecked.
                node.Checked = False
                If node.Nodes.Count > 0 Then
                    disableCheckBox(node, node.Checked, tv_Features)
                    reset_components1(node, changestag)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Walks every descendant of node1 depth-first under the same rules as reset_Components, so the
    ''' whole tree is covered whatever its depth.
    ''' </summary>
    Private Sub reset_components1(ByVal node1 As TreeNode, ByVal changestag As Boolean)
        Dim tagParts() As String
        For Each node As TreeNode In node1.Nodes
            If changestag = True Then
                If Not node.Tag Is Nothing Then
                    tagParts = node.Tag
                    If tagParts.Length > 2 Then
                        node.Tag(1) = rm.GetString("Lag_" & tagParts(2))
                    End If
                End If
                If node.Nodes.Count > 0 Then
                    reset_components1(node, changestag)
                End If
            Else
                node.Checked = False
                If node.Nodes.Count > 0 Then
                    disableCheckBox(node, node.Checked, tv_Features)
                    reset_components1(node, changestag)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Restores each node's Checked from its Tag read as a Boolean. Nodes with no tag keep their
    ''' current state, but their children are still visited through reset_Features1.
    ''' </summary>
    Private Sub reset_Features()
        For Each node As TreeNode In tv_Features.Nodes
            If Not node.Tag Is Nothing Then
                ' CBool accepts a Boolean or a convertible string such as "True"; a tag that
                ' cannot convert throws here.
                node.Checked = CBool(node.Tag)
            End If
            If node.Nodes.Count > 0 Then
                reset_Features1(node)
            End If
        Next
    End Sub

    Private Sub reset_Features1(ByVal node1 As TreeNode)
        For Each node As TreeNode In node1.Nodes
            If Not node.Tag Is Nothing Then
                node.Checked = CBool(node.Tag)
            End If
            If node.Nodes.Count > 0 Then
                reset_Features1(node)
            End If
        Next
    End Sub

    ''' <summary>
    ''' When a source is mounted, any preset other than index 0 first empties the session form's
    ''' path box and unchecks last-session, and clear() runs for every selection. Any non-zero index
    ''' builds a Recommended_settings from that index; index 0 builds none. GetRTSLCS runs last,
    ''' again only when mounted.
    ''' </summary>
    Private Sub cbo_task_Settings_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_task_Settings.SelectedIndexChanged
        Dim settings As Recommended_settings
        If ismounted = True Then
            If cbo_task_Settings.SelectedIndex <> 0 Then
                My.Forms.session.txt_browse.Text = ""
                chk_home_lastsession.Checked = False
            End If
            clear()
        End If
        If cbo_task_Settings.SelectedIndex <> 0 Then
            settings = New Recommended_settings(cbo_task_Settings.SelectedIndex)
        End If
        If ismounted = True Then
            GetRTSLCS()
        End If
    End Sub

    ''' <summary>
    ''' Not wired to a control event. Disables the home-page controls while the user picks a source
    ''' folder, then accepts the folder only if sources\install.wim exists under it.
    ''' </summary>
    Private Sub btn_Browse_Click1()
        FolderBrowserDialog1.SelectedPath = ""
        FolderBrowserDialog1.Description = "RT seven lite"
        cbo_Browse.Enabled = False
        btn_Browse.Enabled = False
        cbo_home_lang.Enabled = False
        btn_home_session.Enabled = False
        cbo_home_setPriority.Enabled = False
        chk_home_lastsession.Enabled = False
        btn_home_changetemp.Enabled = False
        chk_home_changetemp.Enabled = False
        chk_home_SytemRestore.Enabled = False

        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            OSFolder = FolderBrowserDialog1.SelectedPath
            If File.Exists(OSFolder & "\sources\install.wim") Then
                Dim drives() As DriveInfo = DriveInfo.GetDrives()
                For Each drive As DriveInfo In drives
                    If drive.DriveType <> DriveType.Fixed Then
                        ' Compares the text before the first backslash of OSFolder with each
                        ' non-fixed drive's root. For E:\Win7 that text is E:, which E:\ contains,
                        ' so a match asks the user to copy the files to a local destination.
                        If drive.RootDirectory.ToString().ToUpper().Contains(OSFolder.Split("\"c)(0).ToUpper()) Then
                            ' The Replace turns the literal text " + vbNewLine + " inside the
                            ' resource string into a real line break.
                            If DialogResult.OK = MessageBox.Show(rm.GetString("This operation cannot be performed,first save the files on your local disk").Replace(""" + vbNewLine + """, vbNewLine), ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) Then
                                FolderBrowserDialog1.Description = "RT seven lite"
                                FolderBrowserDialog1.SelectedPath = ""
                                FolderBrowserDialog1.Description = "Please select your destination path:"
                                If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                                    iscopy = True
                                    ' If CopyDirectory reports failure, clear() runs and the
                                    ' method returns with the controls still disabled.
                                    If Not CopyDirectory(OSFolder, FolderBrowserDialog1.SelectedPath) Then
                                        clear()
                                        Exit Sub
                                    End If
                                    ' The new OSFolder is the destination plus the source's last
                                    ' path segment, so E:\Win7 copied to D:\Work becomes
                                    ' D:\Work\Win7. A drive root such as E:\ splits into E: and an
                                    ' empty segment, so the drive's volume label is used as the
                                    ' folder name instead.
                                    Dim folderParts() As String = OSFolder.Split("\"c, "/"c)
                                    Dim destPath As String = FolderBrowserDialog1.SelectedPath
                                    If destPath.Substring(destPath.Length - 1, 1) <> "\" Then
                                        destPath &= "\"
                                    End If
                                    If folderParts(folderParts.Length - 1).Trim() = "" Or folderParts.Length = 1 Then
                                        OSFolder = destPath.Trim() & drive.VolumeLabel.Trim()
                                    Else
                                        OSFolder = destPath.Trim() & folderParts(folderParts.Length - 1).Trim()
                                    End If
                                    ' Leaving the loop skips the re-enable block below and goes on
                                    ' to write_temp_path with the new path.
                                    Exit For
                                End If
                            End If
                            ' The copy prompt or the destination dialog was cancelled. Controls are
                            ' re-enabled and the method returns without recording a path.
                            cbo_Browse.Enabled = True
                            btn_Browse.Enabled = True
                            cbo_home_lang.Enabled = True
                            btn_home_session.Enabled = ismounted
                            cbo_home_setPriority.Enabled = True
                            chk_home_lastsession.Enabled = ismounted
                            btn_home_changetemp.Enabled = chk_home_changetemp.Checked
                            chk_home_changetemp.Enabled = True
                            chk_home_SytemRestore.Enabled = True
                            Exit Sub
                        End If
                    End If
                Next
                ' Reached when no non-fixed drive matched or after a successful copy.
                write_temp_path(OSFolder, cbo_Browse)
            Else
                cbo_Browse.Enabled = True
                btn_Browse.Enabled = True
                btn_home_changetemp.Enabled = chk_home_changetemp.Checked
                chk_home_changetemp.Enabled = True
                cbo_home_setPriority.Enabled = True
                chk_home_SytemRestore.Enabled = True
                MessageBox.Show(rm.GetString("Select bootable Windows 7 operating system"), ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            ' The folder dialog was cancelled, so OSFolder keeps its earlier value.
            cbo_Browse.Enabled = True
            btn_Browse.Enabled = True
            btn_home_changetemp.Enabled = chk_home_changetemp.Checked
            chk_home_changetemp.Enabled = True
            cbo_home_setPriority.Enabled = True
            chk_home_SytemRestore.Enabled = True
        End If
        ' cbo_home_lang is re-enabled on every path that reaches here, including the success path,
        ' where this method does not re-enable the other home controls.
        cbo_home_lang.Enabled = True
        Dim items(cbo_Browse.Items.Count - 1) As Object
        cbo_Browse.Items.CopyTo(items, 0)
    End Sub

    ''' <summary>
    ''' The Browse button only opens the cbo_home_browse drop-down; it does not call
    ''' btn_Browse_Click1.
    ''' </summary>
    Private Sub btn_Brows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Browse.Click
        cbo_home_browse.DroppedDown = True
    End Sub

#End Region
End Class
