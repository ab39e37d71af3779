' A CheckBox that hot-tracks the mouse: on hover it turns sky blue, underlines its text and copies
' its Tag into an attached RichTextBox. On leave it restores the system text color and a plain
' font. Each swap creates a new Font and then disposes the one this class made before.
Imports System.Windows.Forms
Imports System.Drawing
Public Class hotTracking_Checkbox
    Inherits CheckBox

    Private rich As RichTextBox
    Private ownFont As Font
    ''' <summary>
    ''' Only a RichTextBox is kept; for any other control the Tag text is never shown anywhere.
    ''' </summary>
    Sub New(ByRef ctrl As Control)
        If (TypeOf ctrl Is RichTextBox) Then
            rich = ctrl
        End If
    End Sub
    Private Sub me_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseHover

        DirectCast(sender, CheckBox).ForeColor = Color.SkyBlue
        Dim temp As Font
        temp = New Font(Font.FontFamily, Font.Size, FontStyle.Underline)
        Dim old As Font = ownFont
        ownFont = temp
        Me.Font = temp
        ' The replaced font is disposed only after Me.Font points at the new one. It is built from
        ' the current font first, so it is never disposed while still in use.
        If old IsNot Nothing Then old.Dispose()
        If Not DirectCast(sender, CheckBox).Tag Is Nothing AndAlso rich IsNot Nothing Then
            rich.Text = DirectCast(sender, CheckBox).Tag.ToString()
        End If
    End Sub

    Private Sub me_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseLeave
        ' set fore color to the system control text color
        DirectCast(sender, CheckBox).ForeColor = SystemColors.ControlText
        Dim temp As Font
        temp = New Font(Font.FontFamily, Font.Size)
        Dim old As Font = ownFont
        ownFont = temp
        Me.Font = temp
        If old IsNot Nothing Then old.Dispose()
    End Sub

End Class
