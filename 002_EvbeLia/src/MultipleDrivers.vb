' A modal dialog whose OK and Cancel buttons set DialogResult, which closes the form and reports
' the choice to the caller. The list box adds keyboard selection on top of its own. Ctrl+A selects
' every item. Shift+Down extends the selection past the last selected index, and Shift+Up drops
' that index.
Imports System.Windows.Forms

Public Class MultipleDrivers
 
    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

   

    Private Sub lb_driverlist_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lb_driverlist.KeyDown

        If e.Control Then
            ' 65 is the key value of A.
            If e.KeyValue = 65 Then

                For i As Integer = 0 To lb_driverlist.Items.Count - 1
                    lb_driverlist.SelectedIndices.Add(i)
                Next
            End If

        ElseIf e.Shift Then
            Dim selectedIndex As Integer = -1


            ' Leaves selectedIndex as the last index enumerated, or -1 when nothing is selected.
            For Each i As Integer In lb_driverlist.SelectedIndices
                selectedIndex = i
            Next

            If e.KeyCode = Keys.Down Then
                ' At the final item nothing is added. With no selection, selectedIndex is -1, so
                ' item 0 gets selected.
                If selectedIndex <> lb_driverlist.Items.Count - 1 Then
                    lb_driverlist.SelectedIndices.Add(selectedIndex + 1)
                End If
            End If

            If e.KeyCode = Keys.Up Then
                ' Removal needs an existing selection; -1 means none.
                If Not selectedIndex = -1 And Not selectedIndex = lb_driverlist.Items.Count Then
                    lb_driverlist.SelectedIndices.Remove(selectedIndex)
                End If
            End If
        End If

    End Sub
End Class
