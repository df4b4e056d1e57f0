''' <summary>
''' A GroupBox whose frame is drawn in BorderColor.
''' </summary>
Public Class myGroupBox
    Inherits GroupBox

    Public Property BorderColor As Color = SystemColors.ControlDark

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim textSize As Size = TextRenderer.MeasureText(Text, Font)
        Dim top As Integer = textSize.Height \ 2
        e.Graphics.Clear(BackColor)
        Using pen As New Pen(BorderColor)
            e.Graphics.DrawRectangle(pen, 0, top, Width - 1, Height - top - 1)
        End Using
        ' The caption sits on the top line, over a gap in the frame.
        Using brush As New SolidBrush(BackColor)
            e.Graphics.FillRectangle(brush, 6, 0, textSize.Width, textSize.Height)
        End Using
        TextRenderer.DrawText(e.Graphics, Text, Font, New Point(6, 0), If(Enabled, ForeColor, SystemColors.GrayText))
    End Sub
End Class
