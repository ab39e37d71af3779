' Event handlers for a multi-tab form that connect combo boxes and list views to refresh and
' persist routines. Each combo box takes its value in two ways: when it passes validation on
' losing focus, and when Enter (KeyCode 13) is released in it. Either way it calls that tab's
' refresh routine. List views save their contents through SaveRegionListView2XML into a "Lists"
' folder under EvbeLia.MySettings.TempDir, triggered by mouse capture changes, column resizing,
' right-clicks and Enter. The Control Panel remove list is the one list here that also deletes a
' row, and it shrinks aXtra_TEMP and aXtra_TEMP2 by one element in the same step.
Imports System.ServiceProcess, System.Management
Imports System.IO, System.Xml
Imports System.Runtime.InteropServices

Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

#Region "--> TAB Control Panel"

#Region "ComboBoxes"

#Region "TAB --> Control Panel - REMOVE"

    ''' <summary>
    ''' Validated fires only after focus leaves the box and validation succeeds, so cp_REMOVE_Items
    ''' runs each time the user moves off this combo box with a valid entry.
    ''' </summary>
    Private Sub cbo_ControlPanel_Remove_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_ControlPanel_Remove.Validated
        cp_REMOVE_Items()
    End Sub

    Private Sub cbo_ControlPanel_Remove_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbo_ControlPanel_Remove.KeyUp
        ' KeyCode 13 is Enter. In a single-line If, every statement after Then joined by a colon
        ' is conditional, so SuppressKeyPress is set only on Enter. That stops the Enter keystroke
        ' from also raising KeyPress on the combo box.
        If e.KeyCode = 13 Then cp_REMOVE_Items() : e.SuppressKeyPress = True
    End Sub

#End Region

#End Region

#Region "TAB --> Control Panel - ADD"

    ''' <summary>
    ''' Right-click is the user's explicit "save now" gesture for this list; the other handlers
    ''' below save implicitly during ordinary interaction.
    ''' </summary>
    Private Sub lv_ControlPanel_Add_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv_ControlPanel_Add.MouseUp

        If e.Button = Windows.Forms.MouseButtons.Right Then

            ' "Xtra" is passed as a third argument only for this Add list; every other list in
            ' this form calls the two-argument form.
            SaveRegionListView2XML(Me.lv_ControlPanel_Add, EvbeLia.MySettings.TempDir & "\Lists\", "Xtra") : Exit Sub
        End If

    End Sub

    Private Sub lv_ControlPanel_Add_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lv_ControlPanel_Add.KeyUp

        If e.KeyCode = 13 Then SaveRegionListView2XML(Me.lv_ControlPanel_Add, EvbeLia.MySettings.TempDir & "\Lists\", "Xtra") : e.SuppressKeyPress = True

    End Sub
    ''' <summary>
    ''' MouseCaptureChanged fires when the list gains or loses mouse capture, for example at the
    ''' start and end of a click or a drag. The list is therefore saved after ordinary mouse
    ''' interaction even without a right-click.
    ''' </summary>
    Private Sub lv_ControlPanel_Add_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv_ControlPanel_Add.MouseCaptureChanged
        SaveRegionListView2XML(Me.lv_ControlPanel_Add, EvbeLia.MySettings.TempDir & "\Lists\", "Xtra")
    End Sub
    ''' <summary>
    ''' ColumnWidthChanging is raised while a column divider is being dragged, and can fire many
    ''' times in one drag. Each time triggers a complete save of the list.
    ''' </summary>
    Private Sub lv_ControlPanel_Add_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles lv_ControlPanel_Add.ColumnWidthChanging
        SaveRegionListView2XML(Me.lv_ControlPanel_Add, EvbeLia.MySettings.TempDir & "\Lists\", "Xtra")
    End Sub

#End Region

#Region "TAB --> Control Panel - REMOVE"
    ''' <summary>
    ''' Same Enter pattern as the combo boxes: the save and SuppressKeyPress both run only when
    ''' Enter is released.
    ''' </summary>
    Private Sub lv_ControlPanel_Remove_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lv_ControlPanel_Remove.KeyUp

        If e.KeyCode = 13 Then SaveRegionListView2XML(Me.lv_ControlPanel_Remove, EvbeLia.MySettings.TempDir & "\Lists\") : e.SuppressKeyPress = True
    End Sub
    Private Sub lv_ControlPanel_Remove_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv_ControlPanel_Remove.MouseCaptureChanged
        SaveRegionListView2XML(Me.lv_ControlPanel_Remove, EvbeLia.MySettings.TempDir & "\Lists\")
    End Sub
    Private Sub lv_ControlPanel_Remove_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles lv_ControlPanel_Remove.ColumnWidthChanging
        SaveRegionListView2XML(Me.lv_ControlPanel_Remove, EvbeLia.MySettings.TempDir & "\Lists\")
    End Sub
    ''' <summary>
    ''' Right-click here deletes instead of only saving. The row, the two parallel arrays and the
    ''' saved file are all updated in a single handler.
    ''' </summary>
    Private Sub lv_ControlPanel_Remove_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv_ControlPanel_Remove.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then

            With Me.lv_ControlPanel_Remove

                ' With nothing selected the click does nothing at all. When several rows are
                ' selected, only SelectedIndices(0), the lowest selected index, is removed.
                If .SelectedIndices.Count > 0 Then
                    .Items.RemoveAt(.SelectedIndices.Item(0))
                    ' ReDim Preserve keeps elements 0 to Ubound-1, which always drops the array's
                    ' last element, not the element matching the removed row. For example, five
                    ' elements (0..4) become four (0..3). A one-element array becomes empty (0 To
                    ' -1), and calling this on an already empty array gives an upper bound of -2,
                    ' which throws.
                    ReDim Preserve aXtra_TEMP(0 To Ubound(aXtra_TEMP) - 1)
                    ReDim Preserve aXtra_TEMP2(0 To Ubound(aXtra_TEMP2) - 1)
                    ' The save comes after both the row removal and the array resizing, so the
                    ' written list no longer contains the removed row.
                    SaveRegionListView2XML(Me.lv_ControlPanel_Remove, EvbeLia.MySettings.TempDir & "\Lists\")

                End If
            End With

        End If

    End Sub

#End Region

#End Region

#Region "--> TAB Desktop"

#Region "CONTROL GROUP BOXES"

#Region "ComboBoxes"

    ''' <summary>
    ''' Leaving the Desktop combo box with a valid entry reruns RT7L_Desktop, the same routine that
    ''' Enter triggers below.
    ''' </summary>
    Private Sub cbo_Desktop_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_Desktop.Validated
        RT7L_Desktop()
    End Sub

    Private Sub cbo_Desktop_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbo_Desktop.KeyUp
        If e.KeyCode = 13 Then RT7L_Desktop() : e.SuppressKeyPress = True
    End Sub

#End Region

#Region "ListViews"

    Private Sub lv_Desktop_Taskbar_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv_Desktop_Taskbar.MouseUp

        If e.Button = Windows.Forms.MouseButtons.Right Then

            SaveRegionListView2XML(lv_Desktop_Taskbar, EvbeLia.MySettings.TempDir & "\Lists\")
        End If

    End Sub

    ''' <summary>
    ''' Unlike the other MouseCaptureChanged handlers, this one checks Enabled first, so capture
    ''' changes on a disabled taskbar list do not save it.
    ''' </summary>
    Private Sub lv_Desktop_Taskbar_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv_Desktop_Taskbar.MouseCaptureChanged

        If lv_Desktop_Taskbar.Enabled = True Then SaveRegionListView2XML(lv_Desktop_Taskbar, EvbeLia.MySettings.TempDir & "\Lists\")

    End Sub

    Private Sub lv_Desktop_Taskbar_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lv_Desktop_Taskbar.KeyUp
        If e.KeyCode = 13 Then SaveRegionListView2XML(lv_Desktop_Taskbar, EvbeLia.MySettings.TempDir & "\Lists\") : e.SuppressKeyPress = True
    End Sub

    ''' <summary>
    ''' Saves the Desktop list whenever it gains or loses mouse capture, as the Control Panel lists
    ''' do.
    ''' </summary>
    Private Sub lv_Desktop_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv_Desktop.MouseCaptureChanged
        SaveRegionListView2XML(lv_Desktop, EvbeLia.MySettings.TempDir & "\Lists\")
    End Sub

    Private Sub lv_Desktop_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles lv_Desktop.ColumnWidthChanging
        SaveRegionListView2XML(lv_Desktop, EvbeLia.MySettings.TempDir & "\Lists\")
    End Sub

    Private Sub lv_Desktop_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lv_Desktop.KeyUp
        If e.KeyCode = 13 Then SaveRegionListView2XML(lv_Desktop, EvbeLia.MySettings.TempDir & "\Lists\") : e.SuppressKeyPress = True
    End Sub

    Private Sub lv_Desktop_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv_Desktop.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            SaveRegionListView2XML(lv_Desktop, EvbeLia.MySettings.TempDir & "\Lists\")
        End If
    End Sub

#End Region

#End Region

#End Region

#Region "--> TAB Explorer"

#Region "CONTROL GROUP BOXES"

#Region "LISTVIEWS"

#Region "EXPLORER SHORTCUTS"

    ''' <summary>
    ''' Each resize step of an Explorer Shortcuts column triggers a complete save.
    ''' </summary>
    Private Sub lv_Explorer_Shortcuts_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles lv_Explorer_Shortcuts.ColumnWidthChanging
        SaveRegionListView2XML(Me.lv_Explorer_Shortcuts, EvbeLia.MySettings.TempDir & "\Lists\")
    End Sub

    Private Sub lv_Explorer_Shortcuts_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lv_Explorer_Shortcuts.KeyUp
        If e.KeyCode = 13 Then SaveRegionListView2XML(Me.lv_Explorer_Shortcuts, EvbeLia.MySettings.TempDir & "\Lists\") : e.SuppressKeyPress = True
    End Sub

    Private Sub lv_Explorer_Shortcuts_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv_Explorer_Shortcuts.MouseCaptureChanged

        SaveRegionListView2XML(Me.lv_Explorer_Shortcuts, EvbeLia.MySettings.TempDir & "\Lists\")

    End Sub

    Private Sub lv_Explorer_Shortcuts_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv_Explorer_Shortcuts.MouseUp

        If e.Button = Windows.Forms.MouseButtons.Right Then

            SaveRegionListView2XML(Me.lv_Explorer_Shortcuts, EvbeLia.MySettings.TempDir & "\Lists\")

        End If

    End Sub

#End Region

#Region "EXPLORER CONTEXT MENU"
    Private Sub lv_Explorer_Context_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles lv_Explorer_Context.ColumnWidthChanging
        SaveRegionListView2XML(Me.lv_Explorer_Context, EvbeLia.MySettings.TempDir & "\Lists\")
    End Sub

    Private Sub lv_Explorer_Context_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lv_Explorer_Context.KeyUp
        If e.KeyCode = 13 Then SaveRegionListView2XML(Me.lv_Explorer_Context, EvbeLia.MySettings.TempDir & "\Lists\") : e.SuppressKeyPress = True
    End Sub

    ''' <summary>
    ''' The handler's name does not match the control, but the Handles clause is what binds it, so
    ''' it still runs for lv_Explorer_Context.
    ''' </summary>
    Private Sub v_Explorer_Context_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv_Explorer_Context.MouseCaptureChanged
        SaveRegionListView2XML(Me.lv_Explorer_Context, EvbeLia.MySettings.TempDir & "\Lists\")

    End Sub

    Private Sub lv_Explorer_Context_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv_Explorer_Context.MouseUp

        With Me.lv_Explorer_Context
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ' Only a right-click saves here; the With block adds nothing to the call, which
                ' names the list directly.
                SaveRegionListView2XML(Me.lv_Explorer_Context, EvbeLia.MySettings.TempDir & "\Lists\")
            End If
        End With

    End Sub

#End Region

#Region "EXPLORER VIEWS"

    ''' <summary>
    ''' Leaving the view combo box with a valid entry reruns RT7L_Explorer_Views, the same routine
    ''' that Enter triggers.
    ''' </summary>
    Private Sub cbo_Explorer_View_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_Explorer_View.Validated

        RT7L_Explorer_Views()

    End Sub

    Private Sub cbo_Explorer_View_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbo_Explorer_View.KeyUp
        If e.KeyCode = 13 Then RT7L_Explorer_Views() : e.SuppressKeyPress = True

    End Sub

    Private Sub lv_Explorer_Views_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv_Explorer_Views.MouseCaptureChanged

        SaveRegionListView2XML(Me.lv_Explorer_Views, EvbeLia.MySettings.TempDir & "\Lists\")

    End Sub
    Private Sub lv_Explorer_Views_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles lv_Explorer_Views.ColumnWidthChanging
        SaveRegionListView2XML(Me.lv_Explorer_Views, EvbeLia.MySettings.TempDir & "\Lists\")
    End Sub
    Private Sub lv_Explorer_Views_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lv_Explorer_Views.KeyUp
        If e.KeyCode = 13 Then SaveRegionListView2XML(Me.lv_Explorer_Views, EvbeLia.MySettings.TempDir & "\Lists\") : e.SuppressKeyPress = True
    End Sub
    Private Sub lv_Explorer_Views_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv_Explorer_Views.MouseUp

        If e.Button = Windows.Forms.MouseButtons.Right Then
            SaveRegionListView2XML(Me.lv_Explorer_Views, EvbeLia.MySettings.TempDir & "\Lists\")
        End If

    End Sub

#End Region

#End Region

#End Region

#End Region

#Region "--> TAB Security Settings"

#Region "ComboBoxes"
#End Region

#End Region

#Region "--> TAB SERVICES"

#Region "ComboBoxes"

    ''' <summary>
    ''' The Services tab's combo box refreshes through rTv_Display_Check_Add_Remove rather than an
    ''' RT7L routine.
    ''' </summary>
    Private Sub cbo_Service_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_Service.Validated

        rTv_Display_Check_Add_Remove()

    End Sub

    Private Sub cbo_Service_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbo_Service.KeyUp
        If e.KeyCode = 13 Then rTv_Display_Check_Add_Remove() : e.SuppressKeyPress = True
    End Sub

#End Region

#Region "ListViews"

#Region "TAB --> SERVICES"

    Private Sub lv_Services_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv_Services.MouseCaptureChanged

        SaveRegionListView2XML(Me.lv_Services, EvbeLia.MySettings.TempDir & "\Lists\")


    End Sub

    Private Sub lv_Services_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles lv_Services.ColumnWidthChanging

        SaveRegionListView2XML(Me.lv_Services, EvbeLia.MySettings.TempDir & "\Lists\")

    End Sub

    Private Sub lv_Services_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lv_Services.KeyUp

        ' Block form of the Enter check: the save and SuppressKeyPress both sit inside the If.
        If e.KeyCode = 13 Then
            SaveRegionListView2XML(Me.lv_Services, EvbeLia.MySettings.TempDir & "\Lists\")
            e.SuppressKeyPress = True
        End If

    End Sub


    Private Sub lv_Services_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv_Services.MouseUp


        ' A right-click saves first, so the refresh on the next line runs after the list has been
        ' written.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            SaveRegionListView2XML(Me.lv_Services, EvbeLia.MySettings.TempDir & "\Lists\")
        End If
        ' Outside the If, so rTv_Display_Check_Add_Remove runs on every mouse button release over
        ' the list, whichever button is used.
        rTv_Display_Check_Add_Remove()

    End Sub

    ''' <summary>
    ''' ItemMouseHover fires when the pointer rests over an item, so the same refresh also runs
    ''' while the user merely hovers over the services list.
    ''' </summary>
    Private Sub lv_Services_ItemMouseHover(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemMouseHoverEventArgs) Handles lv_Services.ItemMouseHover
        rTv_Display_Check_Add_Remove()
    End Sub

#End Region

#End Region

#End Region

#Region "--> TAB System"

#Region "ComboBoxes"

    ''' <summary>
    ''' Leaving the System combo box with a valid entry reruns RT7L_System, the same routine that
    ''' Enter triggers below.
    ''' </summary>
    Private Sub cbo_System_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_System.Validated

        RT7L_System()

    End Sub

    Private Sub cbo_System_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbo_System.KeyUp
        If e.KeyCode = 13 Then RT7L_System() : e.SuppressKeyPress = True
    End Sub

#End Region

#Region "ListViews"

#Region "TAB -> SYSTEM"

    Private Sub lv_System_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv_System.MouseCaptureChanged

        ' Saves the System list whenever it gains or loses mouse capture.
        SaveRegionListView2XML(Me.lv_System, EvbeLia.MySettings.TempDir & "\Lists\")

    End Sub
    Private Sub lv_System_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles lv_System.ColumnWidthChanging
        SaveRegionListView2XML(Me.lv_System, EvbeLia.MySettings.TempDir & "\Lists\")

    End Sub
    Private Sub lv_System_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lv_System.KeyUp

        If e.KeyCode = 13 Then SaveRegionListView2XML(Me.lv_System, EvbeLia.MySettings.TempDir & "\Lists\") : e.SuppressKeyPress = True


    End Sub

    Private Sub lv_System_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv_System.MouseUp
        ' Single-line If: the save runs only for a right-button release.
        If e.Button = Windows.Forms.MouseButtons.Right Then SaveRegionListView2XML(Me.lv_System, EvbeLia.MySettings.TempDir & "\Lists\")
    End Sub

#End Region

#End Region

#Region "TAB -> SYSTEM OPTIONAL"

#Region "ComboBoxes"

    ''' <summary>
    ''' Changing the selection runs nothing here; RT7L_System is reached only through the Validated
    ''' and Enter handlers above.
    ''' </summary>
    Private Sub cbo_System_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_System.SelectedIndexChanged

    End Sub

#End Region
#End Region

#End Region

End Class
