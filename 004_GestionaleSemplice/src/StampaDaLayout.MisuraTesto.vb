Imports PdfSharp.Drawing

Partial Public Class StampaDaLayout

    ''' <summary>
    ''' Width and height, in millimetres, of one line of text in a MigraDoc font, measured by
    ''' PDFsharp (MigraDoc 6 has no TextMeasurement).
    ''' </summary>
    Private Function MisuraTesto(testo As String, font As MigraDoc.DocumentObjectModel.Font) As SizeF
        Dim stile As XFontStyleEx = If(font.Bold, XFontStyleEx.Bold, XFontStyleEx.Regular) Or If(font.Italic, XFontStyleEx.Italic, XFontStyleEx.Regular)
        Using gfx As XGraphics = XGraphics.CreateMeasureContext(New XSize(10000, 10000), XGraphicsUnit.Point, XPageDirection.Downwards, Nothing)
            Dim sz As XSize = gfx.MeasureString(testo, New XFont(font.Name, font.Size.Point, stile))
            Return New SizeF(CSng(XUnit.FromPoint(sz.Width).Millimeter), CSng(XUnit.FromPoint(sz.Height).Millimeter))
        End Using
    End Function

End Class
