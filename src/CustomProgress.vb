''' <summary>
''' A ProgressBar that paints itself and shows its Text over the bar. It does not use
''' ProgressBarRenderer, which needs visual styles.
''' </summary>
Public Class CustomProgress
    Inherits ProgressBar

    Public Sub New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim bar As Rectangle = ClientRectangle
        e.Graphics.FillRectangle(SystemBrushes.Control, bar)
        If Maximum > Minimum Then
            bar.Width = bar.Width * ((Value - Minimum) / (Maximum - Minimum))
            e.Graphics.FillRectangle(Brushes.LimeGreen, bar)
        End If
        ControlPaint.DrawBorder(e.Graphics, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
        TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
        Invalidate()
    End Sub
End Class
