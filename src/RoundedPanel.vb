''' <summary>
''' A Panel painted as a rounded card of CornerRadius with a shadow of ShadowDepth in ShadowColor and,
''' as DrawBorder and BorderTransparent say, its border. Where the panel's text is light, the card is a
''' dark shade of ShadowColor, so that the text stays readable; otherwise it is white.
''' </summary>
Public Class RoundedPanel
    Inherits Panel

    Private shadow As Color = Color.Gray

    Public Property CornerRadius As Integer = 10
    Public Property DrawBorder As Boolean = True
    Public Property BorderTransparent As Boolean
    Public Property ShadowDepth As Integer = 5

    Public Property ShadowColor As Color
        Get
            Return shadow
        End Get
        Set(value As Color)
            shadow = value
            Invalidate(True)
        End Set
    End Property

    Public Sub New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
    End Sub

    Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
        MyBase.OnPaintBackground(e)
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Dim card As New Rectangle(0, 0, Width - ShadowDepth - 1, Height - ShadowDepth - 1)
        Dim fill As Color = If(ForeColor.GetBrightness() > 0.5F, ControlPaint.Dark(ShadowColor, 0.25F), Color.White)
        Dim edge As Color = ControlPaint.DarkDark(ShadowColor)
        Using shadowPath = Rounded(New Rectangle(ShadowDepth, ShadowDepth, card.Width, card.Height)),
              cardPath = Rounded(card), shadowBrush As New SolidBrush(ShadowColor), cardBrush As New SolidBrush(fill),
              border As New Pen(If(BorderTransparent, Color.FromArgb(64, edge), edge))
            e.Graphics.FillPath(shadowBrush, shadowPath)
            e.Graphics.FillPath(cardBrush, cardPath)
            If DrawBorder Then e.Graphics.DrawPath(border, cardPath)
        End Using
    End Sub

    Private Function Rounded(bounds As Rectangle) As Drawing2D.GraphicsPath
        Dim diameter As Integer = Math.Max(1, Math.Min(CornerRadius * 2, Math.Min(bounds.Width, bounds.Height)))
        Dim path As New Drawing2D.GraphicsPath()
        path.AddArc(bounds.X, bounds.Y, diameter, diameter, 180, 90)
        path.AddArc(bounds.Right - diameter, bounds.Y, diameter, diameter, 270, 90)
        path.AddArc(bounds.Right - diameter, bounds.Bottom - diameter, diameter, diameter, 0, 90)
        path.AddArc(bounds.X, bounds.Bottom - diameter, diameter, diameter, 90, 90)
        path.CloseFigure()
        Return path
    End Function
End Class
