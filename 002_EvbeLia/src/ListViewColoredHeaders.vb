' Draws a ListView's column headers and cells itself. Headers get a gainsboro fill, ellipsised
' text and light separator lines. Column 0 cells show a hard-drive bitmap scaled to the cell, and
' the other cells use default drawing.
Imports System.Drawing
Imports System.Windows.Forms


Public Class ListViewColoredHeaders
    Inherits ListView
    Public Sub New()
        ' Without OwnerDraw the Draw* handlers below are never raised.
        Me.OwnerDraw = True
    End Sub

    Private Sub ListViewColoredHeaders_DrawColumnHeader(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs) Handles Me.DrawColumnHeader
        Dim g As Graphics = e.Graphics
        Dim b As Rectangle = e.Bounds
        g.FillRectangle(Brushes.Gainsboro, b)

        ' The separator pair sits at two pixels inside the right edge and at the edge itself,
        ' which reads as a raised divider.
        Dim x As Integer = b.Right - 2
        Dim y1 As Integer = b.Top
        Dim y2 As Integer = b.Bottom

        e.DrawText(TextFormatFlags.EndEllipsis Or TextFormatFlags.SingleLine Or TextFormatFlags.VerticalCenter)
        g.DrawLine(Pens.White, x, y1, x, y2)
        g.DrawLine(Pens.WhiteSmoke, x + 2, y1, x + 2, y2)

        ' False keeps the system from painting its own header over the custom fill.
        e.DrawDefault = False
    End Sub

    Private Sub ListViewColoredHeaders_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewItemEventArgs) Handles Me.DrawItem
        ' Whole-item painting is suppressed so the per-cell handler below controls what each cell
        ' shows.
        e.DrawDefault = False
    End Sub

    Private Sub ListViewColoredHeaders_DrawSubItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewSubItemEventArgs) Handles Me.DrawSubItem
        ' The image fills the blank first cell, where no default drawing runs after this handler
        ' returns; the other cells are drawn by default.
        If e.ColumnIndex = 0 Then
            Using img As Bitmap = My.Resources.Hard_drive_32
                e.Graphics.DrawImage(img, e.Bounds)
            End Using
            e.DrawDefault = False
        Else
            e.DrawDefault = True
        End If
    End Sub

End Class
