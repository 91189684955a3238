' Part of the stand-ins for the dragonGB and dragonGL control libraries, which cannot be had
' here: the painting that both controls share.
Friend Module GradientPaint
    ''' <summary>
    ''' Fills the bounds with a vertical gradient from color1 to color2, then draws the image (when
    ''' there is one) and the text at their alignments.
    ''' </summary>
    Friend Sub PaintGradient(g As Graphics, bounds As Rectangle, color1 As Color, color2 As Color,
                             image As Image, imageAlignment As ContentAlignment,
                             text As String, font As Font, textAlignment As ContentAlignment, foreColor As Color)
        Using brush As New Drawing2D.LinearGradientBrush(bounds, color1, color2, Drawing2D.LinearGradientMode.Vertical)
            g.FillRectangle(brush, bounds)
        End Using
        If image IsNot Nothing Then
            g.DrawImage(image, bounds.X + Column(imageAlignment) * (bounds.Width - image.Width) \ 2,
                        bounds.Y + Row(imageAlignment) * (bounds.Height - image.Height) \ 2)
        End If
        Using format As New StringFormat With {.Alignment = CType(Column(textAlignment), StringAlignment),
                                               .LineAlignment = CType(Row(textAlignment), StringAlignment)}
            Using brush As New SolidBrush(foreColor)
                g.DrawString(text, font, brush, bounds, format)
            End Using
        End Using
        ControlPaint.DrawBorder(g, bounds, Color.Gray, ButtonBorderStyle.Solid)
    End Sub

    ' ContentAlignment has one bit a cell, three a row: 0 left, 1 centre, 2 right.
    Private Function Column(alignment As ContentAlignment) As Integer
        Return CInt(Math.Log(alignment, 2)) Mod 4
    End Function

    ' 0 top, 1 middle, 2 bottom.
    Private Function Row(alignment As ContentAlignment) As Integer
        Return CInt(Math.Log(alignment, 2)) \ 4
    End Function
End Module
