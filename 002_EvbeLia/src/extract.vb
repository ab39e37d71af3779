''' <summary>
''' A modal dialog that collects an ISO image file and a destination folder. The browse buttons fill
''' the two text boxes. OK closes the dialog with DialogResult.OK only when the trimmed file path
''' exists and the trimmed folder exists. Otherwise it shows a localized warning and leaves the
''' dialog open. The caller reads txt_ISO and txt_destination afterwards.
''' </summary>
Public Class extract

    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click

        ' The non-short-circuit And checks both paths every time; both must exist on disk at the
        ' moment of clicking.
        If (IO.File.Exists(txt_ISO.Text.Trim()) And IO.Directory.Exists(txt_destination.Text.Trim())) Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            MessageBox.Show(NormeBexHome.rm.GetString("Please select valid file and directory"), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub btn_ISO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ISO.Click
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.Filter = "ISO Image (*.ISO) |*.iso"
        Dim result As Windows.Forms.DialogResult = OpenFileDialog1.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then
            txt_ISO.Text = OpenFileDialog1.FileName
        End If
        OpenFileDialog1.Dispose()

    End Sub

    Private Sub btn_Destination_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Destination.Click
        Dim result As Windows.Forms.DialogResult = FolderBrowserDialog1.ShowDialog()
        ' A cancelled folder browser still copies SelectedPath, so the text box keeps or receives
        ' whatever path the dialog last held.
        If result <> Windows.Forms.DialogResult.None Then
            txt_destination.Text = FolderBrowserDialog1.SelectedPath
        End If


    End Sub

End Class
