' Keeps two linked feature trees of a form in step: one marks features to keep or turn on, the
' other marks components to remove permanently, and it also drives an in-place combo editor for
' Control Panel item lists. A check in either tree is pushed to child nodes, and for removal also
' to parent nodes, and is mirrored onto the node of the same name in the other tree. There a Gray
' fore color marks the node as locked against user checks. Removal checks also enable or disable
' the matching settings controls and rebuild the language combos. The flag treeaction and the Tag
' of cbo_task_Settings carry state between nested AfterCheck events raised by programmatic Checked
' assignments.
Imports System.Security.Permissions
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Imports System
Imports System.Text
Imports Etier.IconHelper
Imports System.Resources
Imports Trinet.Core.IconHelper
Imports System.Media
Imports Srudge.CabLib
Imports CreateOpticalImage
Imports System.Security.AccessControl
Imports System.Management

Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles checks in the feature tree and shades the node of the same name in the removal tree
    ''' Gray while the feature is kept.
    ''' </summary>
    Private Sub tv_Features_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv_Features.AfterCheck
        ' A user click on a Gray node is undone at once, so a feature whose component is marked
        ' for removal cannot be chosen.
        If (e.Action <> TreeViewAction.Unknown) And (e.Node.ForeColor = Color.Gray) Then
            e.Node.Checked = False
            Exit Sub
        End If
        ' Checks set by code, which arrive with Action Unknown, are ignored while the image is
        ' mounted.
        If (e.Action = TreeViewAction.Unknown) And ismounted Then
            Exit Sub
        End If
        ' Clearing treeaction makes CheckAllChildNodes only cascade the check, without the
        ' removal-only updates to settings controls and languages.
        treeaction = False
        If (e.Node.ForeColor <> Color.Gray) Then
            CheckAllChildNodes(e.Node, e.Node.Checked)
            Dim tmp() As TreeNode = tv_PermanentlyRemove.Nodes.Find((e.Node.Name), True)
            If tmp.Length > 0 Then
                tv_PermanentlyRemove.DrawMode = TreeViewDrawMode.OwnerDrawAll
                tmp(0).ForeColor = IIf(e.Node.Checked = True, Color.Gray, Color.Black)

            End If
            disableCheckBox(e.Node, e.Node.Checked, tv_PermanentlyRemove)
        End If
    End Sub

    ''' <summary>
    ''' Paints feature nodes over the form's background color using the removal tree's font, so both
    ''' trees render text alike.
    ''' </summary>
    Private Sub tv_Features_DrawNode(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.DrawTreeNodeEventArgs) Handles tv_Features.DrawNode


        ' Change the background color of each node.
        Dim mySolidBrush As New SolidBrush(Me.BackColor)
        e.Graphics.FillRectangle(mySolidBrush, e.Node.Bounds)
        mySolidBrush.Dispose()
        TextRenderer.DrawText(e.Graphics, _
            e.Node.Text, _
            tv_PermanentlyRemove.Font, _
            e.Node.Bounds, _
            e.Node.ForeColor, e.Node.BackColor)
        ' Draw a focus rectangle around the selected nodes.
        If e.Node.ForeColor = Color.Gray Then
            ' Gray nodes are drawn by hand with a focus rectangle and DrawDefault off; all other
            ' nodes fall back to default drawing.
            ControlPaint.DrawFocusRectangle( _
             e.Graphics, e.Node.Bounds, e.Node.ForeColor, e.Node.BackColor)
            e.DrawDefault = False
        Else
            e.DrawDefault = True
        End If
    End Sub

    Private Sub tv_Features_NodeMouseHover(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseHoverEventArgs) _
Handles tv_Features.NodeMouseHover
        If e.Node.ForeColor <> Color.Gray Then Exit Sub
    End Sub

    ''' <summary>
    ''' Handles checks in the removal tree: enables or disables the settings tied to the component,
    ''' updates language choices, propagates the state up and down the tree and mirrors it onto the
    ''' feature tree.
    ''' </summary>
    Private Sub tv_PermanentlyRemove_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv_PermanentlyRemove.AfterCheck
        ' As in the feature tree, a user check on a Gray node is reverted.
        If (e.Action <> TreeViewAction.Unknown) And (e.Node.ForeColor = Color.Gray) Then
            e.Node.Checked = False
            Exit Sub
        End If
        ' Each known component name switches off the control or tab page for settings that no
        ' longer apply once it is removed; names are compared lowercased and trimmed.
        If e.Node.Name.ToLower.Trim = "windefend" Then
            cbo_Security_AntiSpyware.Enabled = (Not e.Node.Checked)
        ElseIf e.Node.Name.ToLower.Trim = "user account control" Then
            cbo_Security_UAC.Enabled = (Not e.Node.Checked)
        ElseIf e.Node.Name.ToLower.Trim = "mpssvc" Then
            cbo_Security_WindowsFirewall.Enabled = (Not e.Node.Checked)
        ElseIf e.Node.Name.ToLower.Trim = "internet explorer" Then
            tp_InternetExplorer.Enabled = (Not e.Node.Checked)
        ElseIf e.Node.Name.ToLower.Trim = "mediacenter" Then
            tp_MediaCenter.Enabled = (Not e.Node.Checked)
        ElseIf e.Node.Name.ToLower.Trim = "aero theme" Then
            tp_Themes.Enabled = (Not e.Node.Checked)
        ElseIf e.Node.Name.ToLower.Trim = "windowsgadgetplatform" Then
            tp_Gadgets.Enabled = (Not e.Node.Checked)
        ElseIf e.Node.Name.ToLower.Trim = "services" Then
            tp_Services.Enabled = (Not e.Node.Checked)
        ElseIf e.Node.Name.ToLower.Trim = "windows sounds" Then
            tb_Mediasounds.Enabled = Not e.Node.Checked
        ElseIf e.Node.Name.ToLower.Trim = "windows cache (winsxs)" Then
            ' The optimize option stays enabled whenever the task setting has index 3; otherwise
            ' it follows whether the WinSxS node is marked.
            rb_log_Optimize.Enabled = IIf(cbo_task_Settings.SelectedIndex = 3, True, e.Node.Checked)
            ' A non-Nothing Tag means the check came from its parent node (set further down before
            ' the cascade), so the .NET question is skipped once and the flag cleared.
            If (cbo_task_Settings.Tag Is Nothing) Then
                dot_net = False
                If (e.Node.Checked = True) Then
                    If (MessageBox.Show(rm.GetString("Do you also want to remove Microsoft .NET FrameWork 3.5?").Replace(""" + vbNewLine + """, vbNewLine), Me.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes) Then
                        dot_net = True
                    Else
                        dot_net = False
                    End If
                End If
            Else
                cbo_task_Settings.Tag = Nothing
            End If
        End If


        ' For a language pack: removing it drops the name from both language combos; unmarking it
        ' rebuilds both lists from the old and new language pack views plus the image default.
        If ht_langdes.ContainsKey(e.Node.Name) Then
            If e.Node.Checked = True Then
                If cbo_Regional_UILanguage.Items.Contains(e.Node.Name) Then
                    cbo_Regional_UILanguage.Items.Remove(e.Node.Name)
                End If
                If cbo_General_SetupLanguage.Items.Contains(e.Node.Name) Then
                    cbo_General_SetupLanguage.Items.Remove(e.Node.Name)
                End If
            Else
                cbo_Regional_UILanguage.Items.Clear()
                cbo_General_SetupLanguage.Items.Clear()
                For Each _item As ListViewItem In lv_Languagepacks_Old.Items
                    cbo_Regional_UILanguage.Items.Add(_item.SubItems(0).Text)
                Next
                For Each _item As ListViewItem In lv_LanguagePacks.Items
                    If Not _item.Tag Is Nothing Then
                        cbo_Regional_UILanguage.Items.Add(_item.Tag)
                    End If
                Next
                ' The image default is always offered; the setup combo gets a copy of the UI list
                ' and selects the default, while the UI combo selects its first entry.
                If Not cbo_Regional_UILanguage.Items.Contains(m_Image_defult) Then cbo_Regional_UILanguage.Items.Add(m_Image_defult)
                If cbo_Regional_UILanguage.Items.Count > 0 Then
                    cbo_Regional_UILanguage.SelectedIndex = 0
                    Dim tmp(cbo_Regional_UILanguage.Items.Count - 1) As Object
                    cbo_Regional_UILanguage.Items.CopyTo(tmp, 0)
                    cbo_General_SetupLanguage.Items.AddRange(tmp)
                    cbo_General_SetupLanguage.SelectedItem = m_Image_defult
                End If
            End If
        End If

        disableListitem1(e.Node.Name.ToLower.Trim, e.Node.Checked)

        ' Code-driven unchecks, such as a parent cleared by the upward walk below, stop here so
        ' they do not cascade onto children.
        If (e.Action <> TreeViewAction.Unknown) Or (e.Node.Checked = True) Then
            If tv_PermanentlyRemove.Nodes.Find("windows cache (winsxs)", True).Length > 0 Then
                ' Checking the parent of the WinSxS node flags the coming cascade so its child
                ' does not prompt about .NET.
                If e.Node Is tv_PermanentlyRemove.Nodes.Find("windows cache (winsxs)", True)(0).Parent Then
                    cbo_task_Settings.Tag = True
                End If
            End If
            ' After a user click, each ancestor becomes checked only when all of its children are
            ' checked; e.g. checking the last unchecked child of a group checks the group node
            ' too.
            If (e.Action <> TreeViewAction.Unknown) Then
                Dim pnode As TreeNode = e.Node.Parent
                While Not pnode Is Nothing
                    pnode.Checked = checksubnode(pnode)
                    pnode = pnode.Parent
                End While
            End If



            ' treeaction True lets CheckAllChildNodes apply the settings and language updates to
            ' each descendant as well.
            treeaction = True
            CheckAllChildNodes(e.Node, e.Node.Checked)


            ' Only the first feature node found by name is mirrored: it is unchecked and Gray
            ' while the component is marked for removal.
            Dim tmp() As TreeNode = tv_Features.Nodes.Find((e.Node.Name), True)
            If tmp.Length > 0 Then
                tv_Features.DrawMode = TreeViewDrawMode.OwnerDrawAll
                tmp(0).ForeColor = IIf(e.Node.Checked = True, Color.Gray, Color.Black)
                If e.Node.Checked = False Then
                    If tmp(0).Checked = False Then
                        ' When removal is cleared, an unchecked feature node gets back the Boolean
                        ' kept in its Tag (False if the Tag is empty), and this node is recolored,
                        ' except when it is DarkRed.
                        tmp(0).Checked = IIf(tmp(0).Tag Is Nothing, False, CBool(tmp(0).Tag))
                        If Not e.Node.ForeColor = Color.DarkRed Then e.Node.ForeColor = IIf(tmp(0).Checked, Color.Gray, Color.Black)
                    End If
                Else
                    tmp(0).Checked = False
                End If

            End If
            disableCheckBox(e.Node, e.Node.Checked, tv_Features)
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the feature tree's DrawNode, using the feature tree's font so both trees look the
    ''' same.
    ''' </summary>
    Private Sub tv_PermanentlyRemove_DrawNode(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.DrawTreeNodeEventArgs) Handles tv_PermanentlyRemove.DrawNode
        ' Change the background color of each node.
        Dim mySolidBrush As New SolidBrush(Me.BackColor)
        e.Graphics.FillRectangle(mySolidBrush, e.Node.Bounds)
        mySolidBrush.Dispose()
        TextRenderer.DrawText(e.Graphics, _
            e.Node.Text, _
            tv_Features.Font, _
            e.Node.Bounds, _
            e.Node.ForeColor, e.Node.BackColor)
        ' Draw a focus rectangle around the selected nodes.
        If e.Node.ForeColor = Color.Gray Then
            ControlPaint.DrawFocusRectangle( _
             e.Graphics, e.Node.Bounds, e.Node.ForeColor, e.Node.BackColor)
            e.DrawDefault = False
        Else
            e.DrawDefault = True
        End If
    End Sub


    ''' <summary>
    ''' Recursively sets Checked on every descendant that is not Gray; Gray nodes and their subtrees
    ''' keep their state.
    ''' </summary>
    Private Sub CheckAllChildNodes(ByVal treeNode As System.Windows.Forms.TreeNode, ByVal nodeChecked As Boolean)
        For Each tmp As TreeNode In treeNode.Nodes

            ' Only when treeaction is set, the same name-based updates as in the removal
            ' AfterCheck handler run for each child, reading the child's Checked value as it
            ' stands before this loop changes it.
            If treeaction = True Then
                If tmp.Name.ToLower.Trim = "windefend" Then
                    cbo_Security_AntiSpyware.Enabled = (Not tmp.Checked)
                ElseIf tmp.Name.ToLower.Trim = "user account control" Then
                    cbo_Security_UAC.Enabled = (Not tmp.Checked)
                ElseIf tmp.Name.ToLower.Trim = "mpssvc" Then
                    cbo_Security_WindowsFirewall.Enabled = (Not tmp.Checked)
                ElseIf tmp.Name.ToLower.Trim = "internet explorer" Then
                    tp_InternetExplorer.Enabled = (Not tmp.Checked)
                ElseIf tmp.Name.ToLower.Trim = "mediacenter" Then
                    tp_MediaCenter.Enabled = (Not tmp.Checked)
                ElseIf tmp.Name.ToLower.Trim = "aero theme" Then
                    tp_Themes.Enabled = (Not tmp.Checked)
                ElseIf tmp.Name.ToLower.Trim = "windowsgadgetplatform" Then
                    tp_Gadgets.Enabled = (Not tmp.Checked)
                ElseIf tmp.Name.ToLower.Trim = "services" Then
                    tp_Services.Enabled = (Not tmp.Checked)
                ElseIf tmp.Name.ToLower.Trim = "windows cache (winsxs)" Then
                    rb_log_Optimize.Enabled = IIf(cbo_task_Settings.SelectedIndex = 3, True, tmp.Checked)
                End If
                If ht_langdes.ContainsKey(tmp.Name) Then
                    If tmp.Checked = True Then
                        If cbo_Regional_UILanguage.Items.Contains(tmp.Name) Then
                            cbo_Regional_UILanguage.Items.Remove(tmp.Name)
                        End If
                        If cbo_General_SetupLanguage.Items.Contains(tmp.Name) Then
                            cbo_General_SetupLanguage.Items.Remove(tmp.Name)
                        End If
                    Else
                        cbo_Regional_UILanguage.Items.Clear()
                        cbo_General_SetupLanguage.Items.Clear()
                        For Each _item As ListViewItem In lv_Languagepacks_Old.Items
                            cbo_Regional_UILanguage.Items.Add(_item.SubItems(0).Text)
                        Next
                        For Each _item As ListViewItem In lv_LanguagePacks.Items
                            If Not _item.Tag Is Nothing Then
                                cbo_Regional_UILanguage.Items.Add(_item.Tag)
                            End If
                        Next

                        If Not cbo_Regional_UILanguage.Items.Contains(m_Image_defult) Then cbo_Regional_UILanguage.Items.Add(m_Image_defult)
                        If cbo_Regional_UILanguage.Items.Count > 0 Then
                            cbo_Regional_UILanguage.SelectedIndex = 0
                            Dim tmp1(cbo_Regional_UILanguage.Items.Count - 1) As Object
                            cbo_Regional_UILanguage.Items.CopyTo(tmp1, 0)
                            cbo_General_SetupLanguage.Items.AddRange(tmp1)
                            cbo_General_SetupLanguage.SelectedItem = m_Image_defult
                        End If
                    End If
                End If

                disableListitem1(tmp.Name.ToLower.Trim, tmp.Checked)

            End If

            If tmp.ForeColor <> Color.Gray Then
                ' Assigning Checked raises AfterCheck for the child with Action Unknown, so the
                ' handlers above also run for each descendant.
                tmp.Checked = nodeChecked
                If tmp.Nodes.Count > 0 Then
                    ' If the current node has child nodes, call the CheckAllChildsNodes method recursively.
                    Me.CheckAllChildNodes(tmp, nodeChecked)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Walks every descendant of node, sets it to bool and recolors its namesake in tv_temp, the
    ''' other tree. Black and Gray descendants are reset to Black first, while DarkRed ones keep
    ''' their color.
    ''' </summary>
    Private Sub disableCheckBox(ByVal node As TreeNode, ByVal bool As Boolean, ByRef tv_temp As TreeView)
        For Each tmp In node.Nodes
            If DirectCast(tmp, TreeNode).ForeColor = Color.Black Or DirectCast(tmp, TreeNode).ForeColor = Color.Gray Then DirectCast(tmp, TreeNode).ForeColor = Color.Black
            DirectCast(tmp, TreeNode).Checked = bool
            Dim _node() As TreeNode = tv_temp.Nodes.Find(tmp.Name, True)
            If _node.Length > 0 Then
                ' The target tree is identified by its control name: in tv_Features the namesake
                ' always turns Gray or Black, while in the removal tree a DarkRed namesake keeps
                ' its color.
                If tv_temp.Name.Trim = "tv_Features" Then
                    _node(0).ForeColor = IIf(bool = True, Color.Gray, Color.Black)
                Else
                    If _node(0).ForeColor <> Color.DarkRed Then _node(0).ForeColor = IIf(bool = True, Color.Gray, Color.Black)
                End If
                tv_temp.DrawMode = TreeViewDrawMode.OwnerDrawAll
                If DirectCast(tmp, TreeNode).Checked = False Then
                    ' Restoring from the Tag happens only when mirroring into the feature tree and
                    ' the namesake there is unchecked; a checked descendant always unchecks its
                    ' namesake.
                    If (tv_temp.Name.Trim = "tv_Features") And _node(0).Checked = False Then
                        _node(0).Checked = IIf(_node(0).Tag Is Nothing, False, CBool(_node(0).Tag))
                        If Not DirectCast(tmp, TreeNode).ForeColor = Color.DarkRed Then DirectCast(tmp, TreeNode).ForeColor = IIf(_node(0).Checked, Color.Gray, Color.Black)
                    End If
                Else
                    _node(0).Checked = False
                End If

            End If
            If tmp.Nodes.Count > 0 Then
                disableCheckBox(tmp, bool, tv_temp)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns True only when every direct child is checked; a node with no children yields True.
    ''' Grandchildren are not inspected.
    ''' </summary>
    Private Function checksubnode(ByVal parentNode As TreeNode) As Boolean
        Dim tmp As TreeNode = parentNode.FirstNode
        While Not tmp Is Nothing
            If tmp.Checked = False Then Return False
            tmp = tmp.NextNode
        End While
        Return True
    End Function
    ''' <summary>
    ''' Shows the hovered component's description and size. The node Tag is indexed, with element 0
    ''' as the size and element 1 as the description text.
    ''' </summary>
    Private Sub tv_PermanentlyRemove_NodeMouseHover(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseHoverEventArgs) _
Handles tv_PermanentlyRemove.NodeMouseHover
        If e.Node IsNot Nothing Then
            ' Hovering resets the tree to normal drawing; the AfterCheck handlers turn owner
            ' drawing back on when they recolor nodes.
            tv_PermanentlyRemove.DrawMode = TreeViewDrawMode.Normal
            ' The literal text " + vbNewLine + " stored in descriptions is turned into real line
            ' breaks; the same replacement is used for the .NET prompt above.
            rtb_comp_desc.Text = e.Node.Tag(1).ToString.Replace(""" + vbNewLine + """, vbNewLine)
            lbl_size.Text = CStr(e.Node.Tag(0))
        End If
    End Sub

    ''' <summary>
    ''' Fills the two Control Panel lists from ht_Explorer_View: keys starting with S_ go to the
    ''' remove list and keys starting with A_ to the add list. Every key needs at least two
    ''' characters, or Substring(0, 2) throws.
    ''' </summary>
    Private Sub loadControlPanel()

        For Each _item As DictionaryEntry In ht_Explorer_View
            If _item.Key.ToString.Substring(0, 2) = "S_" Then
                ' The two-character prefix is stripped and ampersands are doubled; the second
                ' column starts as Default, both as text and as Tag.
                Dim tmp1 As New ListViewItem(_item.Key.ToString.Substring(2).Replace("&", "&&"))
                tmp1.SubItems.Add("Default")
                tmp1.SubItems(1).Tag = "Default"
                lv_ControlPanel_Remove.Items.Add(tmp1)
            ElseIf _item.Key.ToString.Substring(0, 2) = "A_" Then
                Dim tmp2 As New ListViewItem(_item.Key.ToString.Substring(2).Replace("&", "&&"))
                tmp2.SubItems.Add("Default")
                tmp2.SubItems(1).Tag = "Default"
                lv_ControlPanel_Add.Items.Add(tmp2)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Keeps the editor combo over the second column of the selected item while a column is
    ''' resized.
    ''' </summary>
    Private Sub lv_ControlPanel_Remove_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles lv_ControlPanel_Remove.ColumnWidthChanging
        If Not myServiceitem Is Nothing Then
            Dim rect As Rectangle = myServiceitem.SubItems(1).Bounds
            ' Sub-item bounds are relative to the list, so the list's Left and Top are added to
            ' place the combo in the same parent coordinates.
            rect.X += lv_ControlPanel_Remove.Left
            rect.Y += lv_ControlPanel_Remove.Top

            ' Caps the combo width so it stays inside the list; e.g. list width 420, first column
            ' 340, sub-item width 100 gives 100 + 340 + 15 = 455 > 420, so the width becomes 420 -
            ' 340 - 20 = 60.
            If (rect.Width + lv_ControlPanel_Remove.Columns(0).Width + 15) > lv_ControlPanel_Remove.Width Then
                rect.Width = lv_ControlPanel_Remove.Width - lv_ControlPanel_Remove.Columns(0).Width - 20
            End If
            cbo_ControlPanel_Remove.Bounds = rect
        End If


    End Sub

    ''' <summary>
    ''' Once mouse capture ends with the cursor outside the list, both editor combos are hidden.
    ''' </summary>
    Private Sub lv_ControlPanel_Remove_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv_ControlPanel_Remove.MouseCaptureChanged
        If Not lv_ControlPanel_Remove.ClientRectangle.Contains(lv_ControlPanel_Remove.PointToClient(Cursor.Position)) Then
            cbo_ControlPanel_Remove.Visible = False
            cbo_ControlPanel_Add.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Escape in the list hides the editor without writing its value back.
    ''' </summary>
    Private Sub lv_ControlPanel_Remove_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lv_ControlPanel_Remove.KeyUp
        If e.KeyCode = Keys.Escape Then
            cbo_ControlPanel_Remove.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the editor combo over the clicked item's second column. myServiceitem is shared by
    ''' both Control Panel lists and, in this code, is set only here.
    ''' </summary>
    Private Sub lv_ControlPanel_Remove_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv_ControlPanel_Remove.MouseUp

        ' Owner drawing is turned off while the columns are reset to 340 and 60 pixels, then
        ' turned back on.
        lv_ControlPanel_Remove.OwnerDraw = False
        lv_ControlPanel_Remove.Columns(0).Width = 340
        lv_ControlPanel_Remove.Columns(1).Width = 60
        lv_ControlPanel_Remove.OwnerDraw = True
        myServiceitem = lv_ControlPanel_Remove.GetItemAt(e.X, e.Y)
        If myServiceitem IsNot Nothing Then

            ' The combo appears only when isEnableList returns False for the item; otherwise any
            ' open editor is hidden.
            If Not isEnableList(myServiceitem) Then
                Dim rect As Rectangle = myServiceitem.SubItems(1).Bounds
                rect.X += lv_ControlPanel_Remove.Left
                rect.Y += lv_ControlPanel_Remove.Top

                If (rect.Width + lv_ControlPanel_Remove.Columns(0).Width + 15) > lv_ControlPanel_Remove.Width Then
                    rect.Width = lv_ControlPanel_Remove.Width - lv_ControlPanel_Remove.Columns(0).Width - 20
                End If
                cbo_ControlPanel_Remove.Bounds = rect
                ' Preselects the item's current value, trimmed, so the combo opens on what the
                ' cell shows.
                cbo_ControlPanel_Remove.SelectedItem = myServiceitem.SubItems(1).Text.Trim
                cbo_ControlPanel_Remove.Visible = True
                cbo_ControlPanel_Remove.BringToFront()
                cbo_ControlPanel_Remove.Focus()
            Else
                cbo_ControlPanel_Remove.Visible = False
            End If

        End If
    End Sub


    ''' <summary>
    ''' Escape, Enter and Tab all write the combo text back to the item and close the editor, then
    ''' give focus back to the item.
    ''' </summary>
    Private Sub cbo_ControlPanel_Remove_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbo_ControlPanel_Remove.KeyUp
        If ((e.KeyCode = Keys.Escape) Or (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Tab)) Then
            myServiceitem.SubItems(1).Text = cbo_ControlPanel_Remove.Text
            cbo_ControlPanel_Remove.Visible = False
            myServiceitem.Focused = True
        End If
    End Sub

    ''' <summary>
    ''' Leaving the combo commits its text too, so every way out of the editor saves the value.
    ''' </summary>
    Private Sub cbo_ControlPanel_Remove_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_ControlPanel_Remove.Validated
        myServiceitem.SubItems(1).Text = cbo_ControlPanel_Remove.Text
        cbo_ControlPanel_Remove.Visible = False
    End Sub

    ''' <summary>
    ''' Maps an action name to 1 for "delete" (any case, no surrounding spaces) or "add" (any case,
    ''' spaces trimmed); every other value, e.g. "Default", gives -1.
    ''' </summary>
    Private Function getControlPanelValue(ByVal str As String) As Integer
        If str.ToUpper = "DELETE" Or str.ToUpper.Trim = "ADD" Then
            Return 1
        Else
            Return -1
        End If
    End Function

    ''' <summary>
    ''' Same repositioning and width cap as for the remove list, using myServiceitem and the add
    ''' list's geometry.
    ''' </summary>
    Private Sub lv_ControlPanel_Add_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles lv_ControlPanel_Add.ColumnWidthChanging
        If Not myServiceitem Is Nothing Then
            Dim rect As Rectangle = myServiceitem.SubItems(1).Bounds
            rect.X += lv_ControlPanel_Add.Left
            rect.Y += lv_ControlPanel_Add.Top

            If (rect.Width + lv_ControlPanel_Add.Columns(0).Width + 15) > lv_ControlPanel_Add.Width Then
                rect.Width = lv_ControlPanel_Add.Width - lv_ControlPanel_Add.Columns(0).Width - 20
            End If
            cbo_ControlPanel_Add.Bounds = rect
        End If


    End Sub

    ''' <summary>
    ''' Same hiding rule as for the remove list: if capture ends outside this list, both editor
    ''' combos close.
    ''' </summary>
    Private Sub lv_ControlPanel_Add_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv_ControlPanel_Add.MouseCaptureChanged
        If Not lv_ControlPanel_Add.ClientRectangle.Contains(lv_ControlPanel_Add.PointToClient(Cursor.Position)) Then
            cbo_ControlPanel_Add.Visible = False
            cbo_ControlPanel_Remove.Visible = False
        End If
    End Sub
End Class
