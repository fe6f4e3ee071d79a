' Paints a disabled-looking button whose face is filled with a caller-supplied brush and whose
' text is drawn centered in gray.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Windows.Forms.VisualStyles

Public NotInheritable Class PushAndDisabledButtonRenderer
    Private Sub New()

    End Sub
    Public Shared Sub DrawPushAndDisabledButton(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal text As String, ByVal font As Font, ByVal backColor As Brush)
        ButtonRenderer.DrawButton(g, bounds, PushButtonState.Disabled)
        ' The 4-pixel inset on each side keeps the disabled border visible; a 100x30 bounds gets a
        ' 92x22 fill starting at (X+4, Y+4).
        g.FillRectangle(backColor, New Rectangle(bounds.X + 4, bounds.Y + 4, bounds.Width - 8, bounds.Height - 8))
        Using strFormat As New StringFormat()
            strFormat.Alignment = StringAlignment.Center
            strFormat.LineAlignment = StringAlignment.Center
            strFormat.Trimming = StringTrimming.Word
            Dim sz As SizeF = g.MeasureString(text, font, New SizeF(CSng(bounds.Width), CSng(bounds.Height)), strFormat)
            ' The text rectangle takes the measured size and is offset by half the leftover space,
            ' so the text sits centered within bounds.
            g.DrawString(text, font, Brushes.Gray, New RectangleF(bounds.X + (bounds.Width - sz.Width) / 2 - 0, bounds.Y + (bounds.Height - sz.Height) / 2 + 0, sz.Width, sz.Height), strFormat)
        End Using
    End Sub
End Class
