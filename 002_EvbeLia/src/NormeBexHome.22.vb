' Lets the user edit the second column of several settings lists in place, by laying a drop-down
' combo over the clicked row's second cell and writing the chosen text back into that cell. A
' mouse-up on a list picks the row, resets the column widths, places and fills the matching combo,
' and shows it. Enter, Escape, Tab or leaving the combo copies its text into the row. All lists
' share the field myServiceitem, which holds the row under edit and must be set by a mouse-up
' before any combo handler runs. Loaders build the rows from hashtables, and helpers convert
' service start-type text to and from the numbers 1 to 4.
Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

#Region "Control Panel Add"

    ''' <summary>
    ''' Escape on the list only hides the editor. The cell keeps whatever was last written into it.
    ''' </summary>
    Private Sub lv_ControlPanel_Add_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lv_ControlPanel_Add.KeyUp
        If e.KeyCode = Keys.Escape Then
            cbo_ControlPanel_Add.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the in-place editor for the clicked row. Clicks that land on no row leave the combo as
    ''' it was.
    ''' </summary>
    Private Sub lv_ControlPanel_Add_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv_ControlPanel_Add.MouseUp

        ' Both column widths are forced back to fixed values on every click, undoing any drag by
        ' the user, so the placement math below always starts from known widths.
        lv_ControlPanel_Add.OwnerDraw = False
        lv_ControlPanel_Add.Columns.Item(0).Width = 340
        lv_ControlPanel_Add.Columns.Item(1).Width = 60
        lv_ControlPanel_Add.OwnerDraw = True

        ' The row is stored in the shared field so the combo's KeyUp and Validated handlers know
        ' which cell to write into.
        myServiceitem = lv_ControlPanel_Add.GetItemAt(e.X, e.Y)

        If myServiceitem IsNot Nothing Then


            ' The editor opens only when isEnableList returns False for the row. Otherwise any
            ' open combo is hidden.
            If isEnableList(myServiceitem) = False Then
                ' Subitem bounds are relative to the ListView's client area. Adding the list's
                ' Left and Top moves them into the parent container's coordinates, which assumes
                ' the combo sits in the same container as the list.
                Dim rect As Rectangle = myServiceitem.SubItems.Item(1).Bounds
                rect.X = rect.X + lv_ControlPanel_Add.Left
                rect.Y = rect.Y + lv_ControlPanel_Add.Top
                ' Narrows the combo so it does not run past the list's right edge. Example: list
                ' width 400, column 0 width 340, cell width 60: 60+340+15 = 415 > 400, so the
                ' width becomes 400-340-20 = 40.
                If rect.Width + lv_ControlPanel_Add.Columns.Item(0).Width + 15 > lv_ControlPanel_Add.Width Then
                    rect.Width = lv_ControlPanel_Add.Width - lv_ControlPanel_Add.Columns.Item(0).Width - 20
                End If

                cbo_ControlPanel_Add.Bounds = rect
                ' Preselects the cell's current value. The text is trimmed first so padded cell
                ' text can still match a combo entry.
                cbo_ControlPanel_Add.SelectedItem = myServiceitem.SubItems.Item(1).Text.Trim
                cbo_ControlPanel_Add.Visible = True
                cbo_ControlPanel_Add.BringToFront()
                cbo_ControlPanel_Add.Focus()

            Else
                cbo_ControlPanel_Add.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Commits the combo text back into the row under edit and returns focus to that row.
    ''' </summary>
    Private Sub cbo_ControlPanel_Add_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbo_ControlPanel_Add.KeyUp
        ' Escape commits the same way Enter and Tab do. It does not cancel the edit.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            myServiceitem.SubItems.Item(1).Text = cbo_ControlPanel_Add.Text
            cbo_ControlPanel_Add.Visible = False
            myServiceitem.Focused = True
        End If
    End Sub

    ''' <summary>
    ''' Runs when focus leaves the combo, so clicking elsewhere also commits the current text before
    ''' the combo is hidden.
    ''' </summary>
    Private Sub cbo_ControlPanel_Add_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_ControlPanel_Add.Validated
        myServiceitem.SubItems.Item(1).Text = cbo_ControlPanel_Add.Text
        cbo_ControlPanel_Add.Visible = False
    End Sub

#End Region

#Region "Services"

    ''' <summary>
    ''' While the user drags a column edge, the combo follows the edited cell, using the same offset
    ''' and width clamp as the mouse-up handler.
    ''' </summary>
    Private Sub lv_Services_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles lv_Services.ColumnWidthChanging

        If myServiceitem IsNot Nothing Then
            Dim rect As Rectangle = myServiceitem.SubItems.Item(1).Bounds
            rect.X = rect.X + lv_Services.Left
            rect.Y = rect.Y + lv_Services.Top
            If rect.Width + lv_Services.Columns.Item(0).Width + 15 > lv_Services.Width Then
                rect.Width = lv_Services.Width - lv_Services.Columns.Item(0).Width - 20
            End If
            cbo_Service.Bounds = rect
        End If

    End Sub

    ''' <summary>
    ''' When mouse capture changes while the cursor is outside the list's client area, the service
    ''' editor is hidden.
    ''' </summary>
    Private Sub lv_Services_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv_Services.MouseCaptureChanged
        If lv_Services.ClientRectangle.Contains(lv_Services.PointToClient(Cursor.Position)) = False Then
            cbo_Service.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' On hover, looks up the row by its trimmed Name in ht_RegServices and shows element 2 of the
    ''' stored entry in the text box. Rows with no entry leave the text unchanged.
    ''' </summary>
    Private Sub lv_Services_ItemMouseHover(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemMouseHoverEventArgs) Handles lv_Services.ItemMouseHover
        If e.Item IsNot Nothing Then
            If ht_RegServices.ContainsKey(e.Item.Name.Trim) = True Then
                ' The stored value must be indexable with at least three elements. Element 2 is
                ' converted with ToString before display.
                rtxt_Services.Text = ht_RegServices(e.Item.Name.Trim)(2).ToString
            End If
        End If
    End Sub

    Private Sub lv_Services_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lv_Services.KeyUp
        If e.KeyCode = Keys.Escape Then
            cbo_Service.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same in-place editor flow as the control panel list, but with wider fixed columns (650 and
    ''' 200) and the cbo_Service combo.
    ''' </summary>
    Private Sub lv_Services_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv_Services.MouseUp

        lv_Services.OwnerDraw = False
        lv_Services.Columns.Item(0).Width = 650
        lv_Services.Columns.Item(1).Width = 200
        lv_Services.OwnerDraw = True

        ' The shared row field is overwritten here. Any edit still open in another list's combo
        ' will now write into this row if that combo later fires KeyUp or Validated.
        myServiceitem = lv_Services.GetItemAt(e.X, e.Y)

        If myServiceitem IsNot Nothing Then


            ' Only rows for which isEnableList returns False get the editor.
            If isEnableList(myServiceitem) = False Then
                Dim rect As Rectangle = myServiceitem.SubItems.Item(1).Bounds
                rect.X = rect.X + lv_Services.Left
                rect.Y = rect.Y + lv_Services.Top

                ' The width clamp is the same as the other lists, but with the 650-pixel first
                ' column it only triggers when the list is narrower than the cell plus 665.
                If rect.Width + lv_Services.Columns.Item(0).Width + 15 > lv_Services.Width Then
                    rect.Width = lv_Services.Width - lv_Services.Columns.Item(0).Width - 20
                End If
                cbo_Service.Bounds = rect


                ' The combo's item list is not rebuilt here, so it keeps whatever entries it
                ' already holds. The current cell text is selected among them.
                cbo_Service.SelectedItem = myServiceitem.SubItems.Item(1).Text.Trim
                cbo_Service.Visible = True
                cbo_Service.BringToFront()
                cbo_Service.Focus()
            Else
                cbo_Service.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Escape or Tab copies the service combo text into the row and refocuses that row.
    ''' </summary>
    Private Sub cbo_Service_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbo_Service.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            myServiceitem.SubItems.Item(1).Text = cbo_Service.Text
            cbo_Service.Visible = False
            myServiceitem.Focused = True
        End If
    End Sub

    ''' <summary>
    ''' Losing focus also writes the combo text into the row, so every exit from the editor commits.
    ''' </summary>
    Private Sub cbo_Service_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_Service.Validated
        myServiceitem.SubItems.Item(1).Text = cbo_Service.Text
        cbo_Service.Visible = False
    End Sub

    ''' <summary>
    ''' Maps start-type text to a number, ignoring case. "Automatic(Delayed Start)" gives 1,
    ''' "Automatic" 2, "Manual" 3, "Disable" 4, and anything else -1. For example, "manual" returns
    ''' 3.
    ''' </summary>
    Private Function getRegSerValue(ByVal str As String) As Integer
        If str.ToUpper = "AUTOMATIC(DELAYED START)" Then
            Return 1
        ElseIf str.ToUpper = "AUTOMATIC" Then
            Return 2
        ElseIf str.ToUpper = "MANUAL" Then
            Return 3
        ElseIf str.ToUpper = "DISABLE" Then
            Return 4
        Else
            Return -1
        End If
    End Function

    ''' <summary>
    ''' Inverse of getRegSerValue. It maps "1" to "4" back to display text and returns the string
    ''' "-1" for anything else. ToUpper has no effect on digits.
    ''' </summary>
    Private Function getRegSerText(ByVal str As String) As String
        If str.ToUpper = "1" Then
            Return "Automatic(Delayed Start)"
        ElseIf str.ToUpper = "2" Then
            Return "Automatic"
        ElseIf str.ToUpper = "3" Then
            Return "Manual"
        ElseIf str.ToUpper = "4" Then
            Return "Disable"
        Else
            Return "-1"
        End If
    End Function

    ''' <summary>
    ''' Applies a preset to the whole services list. Index 0 restores every row's original value,
    ''' and higher indexes take values from the preset table.
    ''' </summary>
    Private Sub cbo_services_preset_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_services_preset.SelectedIndexChanged

        ' Each row's second subitem must carry a non-null Tag holding its original text, or
        ' ToString fails here.
        If cbo_services_preset.SelectedIndex = 0 Then
            For Each LV As ListViewItem In lv_Services.Items
                LV.SubItems.Item(1).Text = LV.SubItems.Item(1).Tag.ToString
            Next
        Else
            Dim str_Value As String = ""
            ' Rows whose Name is missing from the preset table keep their current value.
            For Each LV As ListViewItem In lv_Services.Items
                If ht_BlackViper.ContainsKey(LV.Name) Then
                    ' Rows drawn in gray are skipped and keep their current value.
                    If LV.ForeColor = Color.Gray Then
                        'Not Work
                    Else
                        ' The preset table stores one value per preset, and combo index N reads
                        ' element N-1. Example: selecting index 2 reads element 1; if that is "3",
                        ' getRegSerText gives "Manual".
                        str_Value = getRegSerText(ht_BlackViper(LV.Name)(cbo_services_preset.SelectedIndex - 1).ToString)
                        ' A code that getRegSerText cannot map comes back as "-1", and the row
                        ' then falls back to its original value from the Tag.
                        LV.SubItems.Item(1).Text = IIf(str_Value = "-1", LV.SubItems.Item(1).Tag.ToString, str_Value)
                    End If
                End If
            Next
        End If

    End Sub

#End Region

#Region "System"

    ''' <summary>
    ''' Adds one row to lv_System for each entry in ht_System. Row order follows the hashtable's
    ''' enumeration order, not insertion order.
    ''' </summary>
    Private Sub loadSystem()
        Dim objResizable As DictionaryEntry
        For Each objResizable In ht_System
            ' The entry's value becomes the row text, with each & doubled. The labels compared in
            ' lv_System_MouseUp contain no &, so those comparisons are unaffected.
            Dim lvRes As New ListViewItem(objResizable.Value.ToString.Replace("&", "&&"))
            lvRes.SubItems.Add("Default")
            ' The Tag stores the baseline value "Default" next to the shown text.
            lvRes.SubItems.Item(1).Tag = "Default"
            lv_System.Items.Add(lvRes)
        Next
    End Sub

    ''' <summary>
    ''' Enter, Escape or Tab commits the System combo text into the row under edit.
    ''' </summary>
    Private Sub cbo_System_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbo_System.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            myServiceitem.SubItems.Item(1).Text = cbo_System.Text
            cbo_System.Visible = False
            myServiceitem.Focused = True
        End If
    End Sub

    ''' <summary>
    ''' Choosing "Change settings" opens the NotePad_Font dialog. Cancel puts the selection back to
    ''' "Default"; accepting adds a "Save settings" entry and selects it.
    ''' </summary>
    Private Sub cbo_System_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_System.SelectedIndexChanged

        If cbo_System.SelectedItem = "Change settings" Then
            ' Setting SelectedItem here raises this handler again. Neither "Default" nor "Save
            ' settings" equals "Change settings", so the nested call does nothing.
            If NotePad_Font.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                cbo_System.SelectedItem = "Default"
            Else
                ' "Save settings" exists only until the next mouse-up on lv_System, which clears
                ' and refills the combo's items.
                cbo_System.Items.Add("Save settings")
                cbo_System.SelectedItem = "Save settings"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Leaving the System combo writes its text into the row and hides the combo.
    ''' </summary>
    Private Sub cbo_System_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_System.Validated
        myServiceitem.SubItems.Item(1).Text = cbo_System.Text
        cbo_System.Visible = False
    End Sub

    ''' <summary>
    ''' Moves the System combo along with the edited cell during a column drag. Unlike the other
    ''' lists, its width is not clamped.
    ''' </summary>
    Private Sub lv_System_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles lv_System.ColumnWidthChanging
        If myServiceitem IsNot Nothing Then
            Dim rect As Rectangle = myServiceitem.SubItems.Item(1).Bounds
            rect.X = rect.X + lv_System.Left
            rect.Y = rect.Y + lv_System.Top
            cbo_System.Bounds = rect
        End If
    End Sub

    ''' <summary>
    ''' Hides the System editor when capture changes with the cursor outside the list.
    ''' </summary>
    Private Sub lv_System_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv_System.MouseCaptureChanged
        If lv_System.ClientRectangle.Contains(lv_System.PointToClient(Cursor.Position)) = False Then
            cbo_System.Visible = False
        End If
    End Sub

    Private Sub lv_System_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lv_System.KeyUp
        If e.KeyCode = Keys.Escape Then
            cbo_System.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the System editor and fills it with choices that depend on the clicked row's label.
    ''' </summary>
    Private Sub lv_System_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv_System.MouseUp

        lv_System.OwnerDraw = False
        lv_System.Columns.Item(0).Width = 650
        lv_System.Columns.Item(1).Width = 200
        lv_System.OwnerDraw = True

        myServiceitem = lv_System.GetItemAt(e.X, e.Y)

        If myServiceitem IsNot Nothing Then


            ' When isEnableList returns True, nothing is shown or hidden. Only a click on empty
            ' space reaches the hide branch below.
            If isEnableList(myServiceitem) = False Then
                Dim rect As Rectangle = myServiceitem.SubItems.Item(1).Bounds
                rect.X = rect.X + lv_System.Left
                rect.Y = rect.Y + lv_System.Top
                cbo_System.Bounds = rect

                ' Items are rebuilt on each click, because the allowed values differ per setting.
                cbo_System.Items.Clear()
                If myServiceitem.SubItems.Item(0).Text.Trim = "Auto Restart in the event of BSOD" Then
                    cbo_System.Items.AddRange(New Object() {"Default", "Enable", "Disable"})
                ElseIf myServiceitem.SubItems.Item(0).Text.Trim = "Command Window Text Colour" Or myServiceitem.SubItems.Item(0).Text.Trim = "Command Window Background Colour" Then
                    cbo_System.Items.AddRange(New Object() {"Default", "Green", "Blue", "Red", "Pink", "Yellow", "White"})
                    ' Text colour and background colour may not share a value. Whatever colour one
                    ' of them holds is removed from the other's choices. Example: if text colour
                    ' is "Green", the background list omits "Green". FindItemWithText matches the
                    ' first row whose text begins with the given label.
                    If myServiceitem.SubItems.Item(0).Text.Trim = "Command Window Background Colour" And lv_System.FindItemWithText("Command Window Text Colour").SubItems.Item(1).Text.Trim <> "Default" Then
                        cbo_System.Items.Remove(lv_System.FindItemWithText("Command Window Text Colour").SubItems.Item(1).Text.Trim)
                    End If
                    If myServiceitem.SubItems.Item(0).Text.Trim = "Command Window Text Colour" And lv_System.FindItemWithText("Command Window Background Colour").SubItems.Item(1).Text.Trim <> "Default" Then
                        cbo_System.Items.Remove(lv_System.FindItemWithText("Command Window Background Colour").SubItems.Item(1).Text.Trim)
                    End If
                ElseIf myServiceitem.SubItems.Item(0).Text.Trim = "Hibernation" Then
                    cbo_System.Items.AddRange(New Object() {"Default", "Disable"})
                ElseIf myServiceitem.SubItems.Item(0).Text.Trim = "Windows Update" Or myServiceitem.SubItems.Item(0).Text.Trim = "Low disk space warning" Then
                    cbo_System.Items.AddRange(New Object() {"Default", "Disable"})
                ElseIf myServiceitem.SubItems.Item(0).Text.Trim = "Beep Sound" Or myServiceitem.SubItems.Item(0).Text.Trim = "System Prefetcher" Then
                    cbo_System.Items.AddRange(New Object() {"Default", "Disable"})
                ElseIf myServiceitem.SubItems.Item(0).Text.Trim = "Number of recent items to display in jump list" Then
                    ' Jump-list length offers "Default" plus the counts 1 through 20 as strings.
                    cbo_System.Items.AddRange(New Object() {"Default", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"})
                ElseIf myServiceitem.SubItems.Item(0).Text.Trim = "Notepad settings" Then
                    cbo_System.Items.AddRange(New Object() {"Default", "Change settings"})
                Else
                    cbo_System.Items.AddRange(New Object() {"Default", "Enable"})
                End If

                ' If the cell text is not among the rebuilt items, the combo does not show it as
                ' selected.
                cbo_System.SelectedItem = myServiceitem.SubItems.Item(1).Text.Trim
                cbo_System.Visible = True
                cbo_System.BringToFront()
                cbo_System.Focus()
            End If
        Else
            cbo_System.Visible = False
        End If

        ' The list is re-sorted after every click, whether or not an editor opened.
        lv_System.Sort()

    End Sub

#End Region

#Region "Explorer"

    ''' <summary>
    ''' Converts "Disable" to "0" and "Enable" to "1", ignoring case. Any other text, including
    ''' "Default", gives an empty string.
    ''' </summary>
    Private Function getSecurityVal(ByVal str As String) As String
        If str.ToUpper = "DISABLE" Then
            Return "0"
        ElseIf str.ToUpper = "ENABLE" Then
            Return "1"
        Else
            Return ""
        End If
    End Function

#Region "Views"

    ''' <summary>
    ''' Sorts the ht_Explorer_View entries into three lists by a two-character key prefix: V_ to
    ''' views, C_ to context, S_ to shortcuts. Every key must be at least two characters long for
    ''' Substring to work.
    ''' </summary>
    Private Sub loadExplorer()
        Dim objLoop As DictionaryEntry
        For Each objLoop In ht_Explorer_View
            ' View rows show the key without its prefix, and the Tag holds the baseline "Default".
            If objLoop.Key.ToString.Substring(0, 2) = "V_" Then
                Dim lvRes As New ListViewItem(objLoop.Key.ToString.Substring(2).Replace("&", "&&"))
                lvRes.SubItems.Add("Default")
                lvRes.SubItems.Item(1).Tag = "Default"
                lv_Explorer_Views.Items.Add(lvRes)
            ElseIf objLoop.Key.ToString.Substring(0, 2) = "C_" Then
                Dim lvTitle As New ListViewItem(objLoop.Key.ToString.Substring(2).Replace("&", "&&"))
                lvTitle.SubItems.Add("")
                lv_Explorer_Context.Items.Add(lvTitle)
                ' A C_ entry produces a title row with an empty second column and no Tag, then one
                ' child row for each string in the entry's value, which must be enumerable as
                ' strings.
                For Each item As String In objLoop.Value
                    Dim lvRes As New ListViewItem(item.Replace("&", "&&"))
                    ' The child row's Name combines the full key and the item. Example: key
                    ' "C_Folder" and item "Open" give "C_Folder_Open".
                    lvRes.Name = objLoop.Key.ToString.Trim & "_" & item.Trim
                    lvRes.SubItems.Add("Default")
                    lvRes.SubItems.Item(1).Tag = "Default"
                    lv_Explorer_Context.Items.Add(lvRes)
                Next
            ElseIf objLoop.Key.ToString.Substring(0, 2) = "S_" Then
                Dim lvRes As New ListViewItem(objLoop.Key.ToString.Substring(2).Replace("&", "&&"))
                lvRes.SubItems.Add("Default")
                lvRes.SubItems.Item(1).Tag = "Default"
                lv_Explorer_Shortcuts.Items.Add(lvRes)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Keeps cbo_Explorer_View aligned with the edited cell during a column drag on the views list.
    ''' </summary>
    Private Sub lv_Explorer_Views_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles lv_Explorer_Views.ColumnWidthChanging
        If myServiceitem IsNot Nothing Then
            Dim rect As Rectangle = myServiceitem.SubItems.Item(1).Bounds
            rect.X = rect.X + lv_Explorer_Views.Left
            rect.Y = rect.Y + lv_Explorer_Views.Top
            If rect.Width + lv_Explorer_Views.Columns.Item(0).Width + 15 > lv_Explorer_Views.Width Then
                rect.Width = lv_Explorer_Views.Width - lv_Explorer_Views.Columns.Item(0).Width - 20
            End If
            cbo_Explorer_View.Bounds = rect
        End If
    End Sub

    Private Sub lv_Explorer_Views_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv_Explorer_Views.MouseCaptureChanged
        If lv_Explorer_Views.ClientRectangle.Contains(lv_Explorer_Views.PointToClient(Cursor.Position)) = False Then
            cbo_Explorer_View.Visible = False
        End If
    End Sub

    Private Sub lv_Explorer_Views_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lv_Explorer_Views.KeyUp
        If e.KeyCode = Keys.Escape Then
            cbo_Explorer_View.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Opens cbo_Explorer_View on the views list. The combo is shared with the context and
    ''' shortcuts lists, so its items are refilled on each open.
    ''' </summary>
    Private Sub lv_Explorer_Views_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv_Explorer_Views.MouseUp

        lv_Explorer_Views.OwnerDraw = False
        lv_Explorer_Views.Columns.Item(0).Width = 340
        lv_Explorer_Views.Columns.Item(1).Width = 60
        lv_Explorer_Views.OwnerDraw = True

        myServiceitem = lv_Explorer_Views.GetItemAt(e.X, e.Y)

        If myServiceitem IsNot Nothing Then


            If isEnableList(myServiceitem) = False Then
                Dim rect As Rectangle = myServiceitem.SubItems.Item(1).Bounds
                rect.X = rect.X + lv_Explorer_Views.Left
                rect.Y = rect.Y + lv_Explorer_Views.Top

                If rect.Width + lv_Explorer_Views.Columns.Item(0).Width + 15 > lv_Explorer_Views.Width Then
                    rect.Width = lv_Explorer_Views.Width - lv_Explorer_Views.Columns.Item(0).Width - 20
                End If

                cbo_Explorer_View.Bounds = rect

                cbo_Explorer_View.Items.Clear()
                ' Labels are compared exactly and case-sensitively. These two settings offer
                ' "Disable" as their only change, while every other view setting offers "Enable".
                If myServiceitem.SubItems.Item(0).Text.Trim = "hide Drives with No Media" Or myServiceitem.SubItems.Item(0).Text.Trim = "Hide File Extensions" Then
                    cbo_Explorer_View.Items.AddRange(New Object() {"Default", "Disable"})
                Else
                    cbo_Explorer_View.Items.AddRange(New Object() {"Default", "Enable"})
                End If

                cbo_Explorer_View.SelectedItem = myServiceitem.SubItems.Item(1).Text.Trim
                cbo_Explorer_View.Visible = True
                cbo_Explorer_View.BringToFront()
                cbo_Explorer_View.Focus()
            Else
                cbo_Explorer_View.Visible = False
            End If
        End If

    End Sub

#End Region

#Region "Explorer Context"

    ''' <summary>
    ''' The context list moves the same shared combo as the views list when its columns are resized.
    ''' </summary>
    Private Sub lv_Explorer_Context_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles lv_Explorer_Context.ColumnWidthChanging
        If myServiceitem IsNot Nothing Then
            Dim rect As Rectangle = myServiceitem.SubItems.Item(1).Bounds
            rect.X = rect.X + lv_Explorer_Context.Left
            rect.Y = rect.Y + lv_Explorer_Context.Top
            If rect.Width + lv_Explorer_Context.Columns.Item(0).Width + 15 > lv_Explorer_Context.Width Then
                rect.Width = lv_Explorer_Context.Width - lv_Explorer_Context.Columns.Item(0).Width - 20
            End If
            cbo_Explorer_View.Bounds = rect
        End If
    End Sub

    Private Sub v_Explorer_Context_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv_Explorer_Context.MouseCaptureChanged
        If lv_Explorer_Context.ClientRectangle.Contains(lv_Explorer_Context.PointToClient(Cursor.Position)) = False Then
            cbo_Explorer_View.Visible = False
        End If
    End Sub

    Private Sub lv_Explorer_Context_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lv_Explorer_Context.KeyUp
        If e.KeyCode = Keys.Escape Then
            cbo_Explorer_View.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the shared combo on the context list, which mixes title rows and setting rows.
    ''' </summary>
    Private Sub lv_Explorer_Context_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv_Explorer_Context.MouseUp

        lv_Explorer_Context.OwnerDraw = False
        lv_Explorer_Context.Columns.Item(0).Width = 340
        lv_Explorer_Context.Columns.Item(1).Width = 60
        lv_Explorer_Context.OwnerDraw = True

        myServiceitem = lv_Explorer_Context.GetItemAt(e.X, e.Y)

        If myServiceitem IsNot Nothing Then


            If isEnableList(myServiceitem) = False Then
                Dim rect As Rectangle = myServiceitem.SubItems.Item(1).Bounds
                rect.X = rect.X + lv_Explorer_Context.Left
                rect.Y = rect.Y + lv_Explorer_Context.Top
                If rect.Width + lv_Explorer_Context.Columns.Item(0).Width + 15 > lv_Explorer_Context.Width Then
                    rect.Width = lv_Explorer_Context.Width - lv_Explorer_Context.Columns.Item(0).Width - 20
                End If

                cbo_Explorer_View.Bounds = rect

                cbo_Explorer_View.Items.Clear()
                cbo_Explorer_View.Items.AddRange(New Object() {"Default", "Enable"})

                cbo_Explorer_View.SelectedItem = myServiceitem.SubItems.Item(1).Text.Trim
                ' Title rows have an empty second column, so the combo is not made visible for
                ' them. It is still brought to the front and focused.
                If myServiceitem.SubItems.Item(1).Text.Trim <> "" Then
                    cbo_Explorer_View.Visible = True
                End If
                cbo_Explorer_View.BringToFront()
                cbo_Explorer_View.Focus()
            Else
                cbo_Explorer_View.Visible = False
            End If
        End If

    End Sub

#End Region

#Region "Explorer Shortcuts"

    Private Sub lv_Explorer_Shortcuts_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles lv_Explorer_Shortcuts.ColumnWidthChanging
        If myServiceitem IsNot Nothing Then
            Dim rect As Rectangle = myServiceitem.SubItems.Item(1).Bounds
            rect.X = rect.X + lv_Explorer_Shortcuts.Left
            rect.Y = rect.Y + lv_Explorer_Shortcuts.Top
            If rect.Width + lv_Explorer_Shortcuts.Columns.Item(0).Width + 15 > lv_Explorer_Shortcuts.Width Then
                rect.Width = lv_Explorer_Shortcuts.Width - lv_Explorer_Shortcuts.Columns.Item(0).Width - 20
            End If
            cbo_Explorer_View.Bounds = rect
        End If
    End Sub

    Private Sub lv_Explorer_Shortcuts_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv_Explorer_Shortcuts.MouseCaptureChanged
        If lv_Explorer_Shortcuts.ClientRectangle.Contains(lv_Explorer_Shortcuts.PointToClient(Cursor.Position)) = False Then
            cbo_Explorer_View.Visible = False
        End If
    End Sub

    Private Sub lv_Explorer_Shortcuts_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lv_Explorer_Shortcuts.KeyUp
        If e.KeyCode = Keys.Escape Then
            cbo_Explorer_View.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the shared combo on the shortcuts list. Every shortcut row offers only "Default" and
    ''' "Enable".
    ''' </summary>
    Private Sub lv_Explorer_Shortcuts_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv_Explorer_Shortcuts.MouseUp

        lv_Explorer_Shortcuts.OwnerDraw = False
        lv_Explorer_Shortcuts.Columns.Item(0).Width = 340
        lv_Explorer_Shortcuts.Columns.Item(1).Width = 60
        lv_Explorer_Shortcuts.OwnerDraw = True

        myServiceitem = lv_Explorer_Shortcuts.GetItemAt(e.X, e.Y)

        If myServiceitem IsNot Nothing Then


            If isEnableList(myServiceitem) = False Then
                Dim rect As Rectangle = myServiceitem.SubItems.Item(1).Bounds
                rect.X = rect.X + lv_Explorer_Shortcuts.Left
                rect.Y = rect.Y + lv_Explorer_Shortcuts.Top
                If rect.Width + lv_Explorer_Shortcuts.Columns.Item(0).Width + 15 > lv_Explorer_Shortcuts.Width Then
                    rect.Width = lv_Explorer_Shortcuts.Width - lv_Explorer_Shortcuts.Columns.Item(0).Width - 20
                End If

                cbo_Explorer_View.Bounds = rect


                cbo_Explorer_View.Items.Clear()
                ' The items are rebuilt so that choices left over from another list's use of this
                ' shared combo are discarded.
                cbo_Explorer_View.Items.AddRange(New Object() {"Default", "Enable"})
                cbo_Explorer_View.SelectedItem = myServiceitem.SubItems.Item(1).Text.Trim
                cbo_Explorer_View.Visible = True
                cbo_Explorer_View.BringToFront()
                cbo_Explorer_View.Focus()
            Else
                cbo_Explorer_View.Visible = False
            End If
        End If

    End Sub

#End Region

#End Region

End Class
