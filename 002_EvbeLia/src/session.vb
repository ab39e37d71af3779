''' <summary>
''' Collects two preset paths through file dialogs: an existing .inf file to open and an .inf path
''' to save to. Each path goes into its text box only when the dialog returns OK, so cancelling
''' keeps the earlier text. No file is read or written here. The OK and Cancel buttons only set
''' DialogResult, which closes the form when it is shown modally and tells the caller which button
''' was pressed.
''' </summary>
Public Class session

    Private Sub btn_browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_browse.Click
        ' Presets are kept in the Preset folder beside the program.
        Using dlg As New OpenFileDialog
            dlg.Filter = "Session settings (*.inf)|*.inf"
            dlg.InitialDirectory = Application.StartupPath & "\Preset"
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txt_browse.Text = dlg.FileName
            End If
        End Using
    End Sub

    Private Sub btn_saveas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_saveas.Click
        ' Only the path is kept here; the preset is written at commit time.
        Using dlg As New SaveFileDialog
            dlg.Filter = "Session settings (*.inf)|*.inf"
            dlg.InitialDirectory = Application.StartupPath & "\Preset"
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txt_saveas.Text = dlg.FileName
            End If
        End Using
    End Sub

    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
