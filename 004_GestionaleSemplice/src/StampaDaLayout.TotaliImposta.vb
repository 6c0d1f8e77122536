' Draws two boxes of a print layout, the taxable total and the tax total of a document, onto a
' shared PDF drawing surface. Each method takes the amount from the document row dr and the box's
' settings (position, size, fonts, borders, label, number format) from the layout row drL. It
' builds a throwaway MigraDoc document holding a one-column, two-row table, then renders only that
' table at the configured point. The first row carries the label and the second the formatted
' amount, and the two rows split the box's total height. Both methods read the class's valuta
' field when formatting currency.
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.Rendering
Imports MigraDoc.DocumentObjectModel.Styles
Imports MigraDoc
Imports MigraDoc.DocumentObjectModel.Tables
Imports GestionaleSemplice.Utility
Imports GestionaleSemplice.LabelsReportFields
Imports GestionaleSemplice.DocumentFields

Partial Public Class StampaDaLayout

    ''' <summary>
    ''' Renders the box for the taxable total, taking the amount from column TotaleImponibile of dr,
    ''' with zero as the fallback value.
    ''' </summary>
    Public Sub StampaTotaleImponibile(ByVal idtipologia As Integer, ByVal dr As DataRow, ByVal drL As DataRow, ByVal TotImponibile As Decimal, gfx As PdfSharp.Drawing.XGraphics)

        ' A fresh document per call keeps the two style names added below from clashing with
        ' styles added by an earlier box; it only serves as the container the renderer lays the
        ' table out in.
        Dim d As Document = New Document()
        Dim s As Section = d.AddSection()
        Dim renderer As DocumentRenderer = New DocumentRenderer(d)

        ' Position and width stay as the layout's unit strings (such as "20mm") and are passed
        ' straight to AddColumn and RenderObject.
        Dim PosX As String = Utility.TryParse(drL("PosX"), "")
        Dim PosY As String = Utility.TryParse(drL("PosY"), "")
        Dim Width As String = Utility.TryParse(drL("Width"), "")
        Dim Height As String = Utility.TryParse(drL("height"), "")
        Dim Borders As String = Utility.TryParse(drL("Borders"), "")

        ' The label row's style is derived from Heading1, with Verdana and a 6mm size as the
        ' defaults.
        Dim stylelabel As Style = d.AddStyle("Intestazione", "Heading1")
        stylelabel.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
        stylelabel.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")
        ' InStr returns the 1-based match position or 0, so any nonzero position counts as true; a
        ' style text such as "Bold, Italic" sets both flags.
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") Then
            stylelabel.Font.Bold = True
        Else
            stylelabel.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") Then
            stylelabel.Font.Italic = True
        Else
            stylelabel.Font.Italic = False
        End If
        ' Left is checked before Right, and any other text, including an empty one, centres the
        ' label.
        If InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") Then
            stylelabel.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") Then
            stylelabel.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            stylelabel.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        ' The amount row's style is built from the Element* settings with a 3mm default size; its
        ' alignment follows the same rule, Left before Right with Center as the fallback.
        Dim styleElement As Style = d.AddStyle("Descrizione", "Normal")
        styleElement.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        styleElement.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") Then
            styleElement.Font.Bold = True
        Else
            styleElement.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") Then
            styleElement.Font.Italic = True
        Else
            styleElement.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") Then
            styleElement.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") Then
            styleElement.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            styleElement.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        Dim table As MigraDoc.DocumentObjectModel.Tables.Table = s.AddTable
        ' Borders names the sides to draw, so "Top Bottom" shows only those two; any side not
        ' named is hidden.
        table.Borders.Top.Visible = IIf(InStr(Borders, "Top"), True, False)
        table.Borders.Bottom.Visible = IIf(InStr(Borders, "Bottom"), True, False)
        table.Borders.Left.Visible = IIf(InStr(Borders, "Left"), True, False)
        table.Borders.Right.Visible = IIf(InStr(Borders, "Right"), True, False)
        table.BottomPadding = 2
        table.TopPadding = 2
        table.LeftPadding = 4
        table.RightPadding = 4
        table.Rows.VerticalAlignment = VerticalAlignment.Top
        ' With Exactly, each row keeps the height set below whatever its content, so text taller
        ' than the row is cut instead of growing the box.
        table.Rows.HeightRule = RowHeightRule.Exactly
        table.AddColumn(Width)
        Dim r As MigraDoc.DocumentObjectModel.Tables.Row = table.AddRow
        r.HeadingFormat = True
        r.Style = "Intestazione"
        r.Cells(0).AddParagraph(Utility.TryParseDefault(drL("Etichetta"), "Tot. Impon."))
        ' Total box height in millimetres: the text before the first "m" of Height, with a point
        ' turned into a comma before parsing, e.g. "20.5mm" gives "20,5"; Height must carry an "m"
        ' unit suffix for this cut, and 0.0 is the parse fallback.
        Dim aMeasure = Utility.TryParse(Left(drL("Height"), drL("Height").ToString.IndexOf("m")).Replace(".", ","), 0.0)
        ' The label row is the label font size plus 2 mm, so a 6mm font gives an 8mm row.
        Dim aMeasure2 = stylelabel.Font.Size.Millimeter + 2.0
        r.Height = Utility.TryParse(aMeasure2, "") & "mm"
        ' A GrigliaTabella value of 1 draws a rule under the label row, separating it from the
        ' amount.
        If Utility.TryParse(drL("GrigliaTabella"), 0) = 1 Then
            r.Borders.Bottom.Visible = True
        Else
            r.Borders.Bottom.Visible = False
        End If
        r = table.AddRow
        r.Style = "Descrizione"
        ' The amount row takes the rest of the box height: with Height "20mm" and an 8mm label row
        ' it gets 12mm.
        r.Height = Utility.TryParse(aMeasure - aMeasure2, "") & "mm"

        ' TipoEtichetta picks the number format. "decimal" passes the plain value through
        ' clearString. "euro", "euro2", "euro3" and "euro4" pass 2, 2, 3 or 4 as the last argument
        ' of ValutaOutSimbolo, together with the class's valuta. Any other value behaves like
        ' "euro2".
        Select Case drL("TipoEtichetta")
            Case "decimal"
                r.Cells(0).AddParagraph(clearString(Utility.tryparseDecimal(dr("TotaleImponibile"), 0)))
            Case "euro"
                r.Cells(0).AddParagraph(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(dr("TotaleImponibile"), 0), "2"))
            Case "euro2"
                r.Cells(0).AddParagraph(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(dr("TotaleImponibile"), 0), 2))
            Case "euro3"
                r.Cells(0).AddParagraph(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(dr("TotaleImponibile"), 0), 3))
            Case "euro4"
                r.Cells(0).AddParagraph(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(dr("TotaleImponibile"), 0), 4))
            Case Else
                r.Cells(0).AddParagraph(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(dr("TotaleImponibile"), 0), 2))
        End Select
        ' PrepareDocument runs before RenderObject so the styles and table are laid out first; the
        ' table is then drawn at PosX, PosY with the layout width, on whatever surface gfx
        ' targets.
        renderer.PrepareDocument()
        renderer.RenderObject(gfx, PosX, PosY, Width, table)

    End Sub

    ''' <summary>
    ''' Follows the same steps as StampaTotaleImponibile, differing only in the default label "Tot.
    ''' Imposta" and the source column TotaleIva; a change to the layout logic of one method must be
    ''' repeated in the other.
    ''' </summary>
    Public Sub StampaTotaleImposta(ByVal idtipologia As Integer, ByVal dr As DataRow, ByVal drL As DataRow, ByVal TotImposta As Decimal, gfx As PdfSharp.Drawing.XGraphics)

        Dim d As Document = New Document()
        Dim s As Section = d.AddSection()
        Dim renderer As DocumentRenderer = New DocumentRenderer(d)

        Dim PosX As String = Utility.TryParse(drL("PosX"), "")
        Dim PosY As String = Utility.TryParse(drL("PosY"), "")
        Dim Width As String = Utility.TryParse(drL("Width"), "")
        Dim Height As String = Utility.TryParse(drL("height"), "")
        Dim Borders As String = Utility.TryParse(drL("Borders"), "")

        Dim stylelabel As Style = d.AddStyle("Intestazione", "Heading1")
        stylelabel.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
        stylelabel.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") Then
            stylelabel.Font.Bold = True
        Else
            stylelabel.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") Then
            stylelabel.Font.Italic = True
        Else
            stylelabel.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") Then
            stylelabel.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") Then
            stylelabel.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            stylelabel.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        Dim styleElement As Style = d.AddStyle("Descrizione", "Normal")
        styleElement.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        styleElement.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") Then
            styleElement.Font.Bold = True
        Else
            styleElement.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") Then
            styleElement.Font.Italic = True
        Else
            styleElement.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") Then
            styleElement.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") Then
            styleElement.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            styleElement.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        Dim table As MigraDoc.DocumentObjectModel.Tables.Table = s.AddTable
        table.Borders.Top.Visible = IIf(InStr(Borders, "Top"), True, False)
        table.Borders.Bottom.Visible = IIf(InStr(Borders, "Bottom"), True, False)
        table.Borders.Left.Visible = IIf(InStr(Borders, "Left"), True, False)
        table.Borders.Right.Visible = IIf(InStr(Borders, "Right"), True, False)
        table.BottomPadding = 2
        table.TopPadding = 2
        table.LeftPadding = 4
        table.RightPadding = 4
        table.Rows.VerticalAlignment = VerticalAlignment.Top
        table.Rows.HeightRule = RowHeightRule.Exactly
        table.AddColumn(Width)
        Dim r As MigraDoc.DocumentObjectModel.Tables.Row = table.AddRow
        r.HeadingFormat = True
        r.Style = "Intestazione"
        r.Cells(0).AddParagraph(Utility.TryParseDefault(drL("Etichetta"), "Tot. Imposta"))
        ' The same height split as the taxable box: the label row is the label font size plus 2
        ' mm, and the amount row gets what remains of Height.
        Dim aMeasure = Utility.TryParse(Left(drL("Height"), drL("Height").ToString.IndexOf("m")).Replace(".", ","), 0.0)
        Dim aMeasure2 = stylelabel.Font.Size.Millimeter + 2.0
        r.Height = Utility.TryParse(aMeasure2, "") & "mm"
        If Utility.TryParse(drL("GrigliaTabella"), 0) = 1 Then
            r.Borders.Bottom.Visible = True
        Else
            r.Borders.Bottom.Visible = False
        End If
        r = table.AddRow
        r.Style = "Descrizione"
        r.Height = Utility.TryParse(aMeasure - aMeasure2, "") & "mm"

        ' The same format selection as the taxable total, applied to the TotaleIva column with
        ' zero as the fallback.
        Select Case drL("TipoEtichetta")
            Case "decimal"
                r.Cells(0).AddParagraph(clearString(Utility.tryparseDecimal(dr("TotaleIva"), 0)))
            Case "euro"
                r.Cells(0).AddParagraph(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(dr("TotaleIva"), 0), "2"))
            Case "euro2"
                r.Cells(0).AddParagraph(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(dr("TotaleIva"), 0), 2))
            Case "euro3"
                r.Cells(0).AddParagraph(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(dr("TotaleIva"), 0), 3))
            Case "euro4"
                r.Cells(0).AddParagraph(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(dr("TotaleIva"), 0), 4))
            Case Else
                r.Cells(0).AddParagraph(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(dr("TotaleIva"), 0), 2))
        End Select
        renderer.PrepareDocument()
        renderer.RenderObject(gfx, PosX, PosY, Width, table)

    End Sub
End Class
