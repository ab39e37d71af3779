''' <summary>
''' A dialog form that closes with an OK or Cancel DialogResult and adds keyboard selection to the
''' lb_MultipleUpdates list: Ctrl+A selects every item, Shift+Down adds the item after the last
''' selected index, and Shift+Up deselects that last index.
''' </summary>
Public Class MultipleUpdates

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lb_MultipleUpdates_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lb_MultipleUpdates.KeyDown
        If e.Control Then
            If e.KeyValue = Keys.A Then
                For iSelectAll As Integer = 0 To lb_MultipleUpdates.Items.Count - 1
                    lb_MultipleUpdates.SelectedIndices.Add(iSelectAll)
                Next
            End If
        ElseIf e.Shift Then
            ' The value -1 means nothing is selected; Shift+Down then adds index 0, while on an
            ' empty list Count - 1 is also -1, so nothing is added.
            Dim LastIndex As Integer = -1
            For Each LastSelectedIndex As Integer In lb_MultipleUpdates.SelectedIndices
                LastIndex = LastSelectedIndex
            Next
            If e.KeyCode = Keys.Down Then
                If LastIndex <> lb_MultipleUpdates.Items.Count - 1 Then
                    lb_MultipleUpdates.SelectedIndices.Add(LastIndex + 1)
                End If
            End If
            If e.KeyCode = Keys.Up Then
                If LastIndex <> -1 And LastIndex <> lb_MultipleUpdates.Items.Count Then
                    ' The index removed is the last one in the collection's enumeration, so
                    ' repeated Shift+Up shrinks the selection from that end.
                    lb_MultipleUpdates.SelectedIndices.Remove(LastIndex)
                End If
            End If
        End If
    End Sub
End Class
