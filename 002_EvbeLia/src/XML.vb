Public Class XML

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' MakeXML writes autounattend.xml at the root of the setup folder.
        If CheckBox1.Checked Then
            Process.Start(New ProcessStartInfo("explorer", NormeBexHome.OSFolder) With {.UseShellExecute = False})
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
