''' <summary>
''' A modal dialog. Its link opens a download page by starting explorer with the address and shell
''' execute turned off. Its button closes the dialog by setting DialogResult to OK.
''' </summary>
Public Class WaikTool

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The Windows AIK for Windows 7 download page.
        Process.Start(New ProcessStartInfo("explorer", "https://www.microsoft.com/en-us/download/details.aspx?id=5753") With {.UseShellExecute = False})
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
