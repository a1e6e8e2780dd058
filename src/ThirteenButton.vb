''' <summary>
''' A flat Button painted in its ColorScheme: AccentColor where the pointer is over it or presses it,
''' plainly greyed while disabled. Click works as a Button's.
''' </summary>
Public Class ThirteenButton
    Inherits Button

    Public Enum ColorSchemes
        Dark
    End Enum

    ''' <summary>
    ''' Set by the mouse handlers, read only in OnPaint; each handler invalidates to repaint.
    ''' </summary>
    Private hovered As Boolean
    Private pressed As Boolean

    Public Property AccentColor As Color = Color.DodgerBlue
    Public Property ColorScheme As ColorSchemes = ColorSchemes.Dark

    Protected Overrides Sub OnMouseEnter(e As EventArgs)
        hovered = True
        Invalidate()
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        hovered = False
        Invalidate()
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        pressed = True
        Invalidate()
        MyBase.OnMouseDown(e)
    End Sub

    ''' <summary>
    ''' pressed clears only here, so a press dragged off the button stays dark until release, even
    ''' though OnMouseLeave has cleared hovered.
    ''' </summary>
    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        pressed = False
        Invalidate()
        MyBase.OnMouseUp(e)
    End Sub

    ''' <summary>
    ''' Precedence is Enabled, then pressed, then hovered: a disabled button paints grey whatever
    ''' the mouse does, a press darkens AccentColor, hover shows it plain, otherwise BackColor.
    ''' </summary>
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim fill As Color = BackColor
        Dim textColor As Color = ForeColor
        If Not Enabled Then
            fill = Color.LightGray
            textColor = Color.Gray
        ElseIf pressed Then
            fill = ControlPaint.Dark(AccentColor)
        ElseIf hovered Then
            fill = AccentColor
        End If
        e.Graphics.Clear(fill)
        ' The border follows BackColor, not AccentColor, so hovering and pressing change only the
        ' fill.
        Using border As New Pen(If(Enabled, ControlPaint.Dark(BackColor), Color.DarkGray))
            e.Graphics.DrawRectangle(border, 0, 0, Width - 1, Height - 1)
        End Using
        TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, textColor,
                              TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
    End Sub
End Class
