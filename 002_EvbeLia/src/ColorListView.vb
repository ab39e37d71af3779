Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' The tweak lists: the coloured headers of ListViewColoredHeaders, with rows drawn by default so
''' each item keeps its own ForeColor and BackColor.
''' </summary>
Public Class ColorListView
    Inherits ListView

    Private Sub ColorListView_DrawColumnHeader(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs) Handles Me.DrawColumnHeader
        e.Graphics.FillRectangle(Brushes.Gainsboro, e.Bounds)
        e.DrawText(TextFormatFlags.EndEllipsis Or TextFormatFlags.SingleLine Or TextFormatFlags.VerticalCenter)
        e.Graphics.DrawLine(Pens.White, e.Bounds.Right - 2, e.Bounds.Top, e.Bounds.Right - 2, e.Bounds.Bottom)
    End Sub

    Private Sub ColorListView_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewItemEventArgs) Handles Me.DrawItem
        e.DrawDefault = True
    End Sub

    Private Sub ColorListView_DrawSubItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewSubItemEventArgs) Handles Me.DrawSubItem
        e.DrawDefault = True
    End Sub

End Class
