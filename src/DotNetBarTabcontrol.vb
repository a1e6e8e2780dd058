''' <summary>
''' A TabControl that draws its own tab strip on the left: one tab of ItemSize to a page, the page's
''' title written horizontally, the selected tab marked. Clicking a tab shows its page as in any TabControl.
''' </summary>
Public Class DotNetBarTabcontrol
    Inherits TabControl

    Public Sub New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        e.Graphics.Clear(Color.FromArgb(50, 50, 50))
        For i As Integer = 0 To TabCount - 1
            Dim tab As Rectangle = GetTabRect(i)
            If i = SelectedIndex Then
                Using accent As New SolidBrush(Color.DodgerBlue)
                    e.Graphics.FillRectangle(accent, tab)
                End Using
            End If
            TextRenderer.DrawText(e.Graphics, TabPages(i).Text, Font, tab, Color.White,
                                  TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
        Next
    End Sub
End Class
