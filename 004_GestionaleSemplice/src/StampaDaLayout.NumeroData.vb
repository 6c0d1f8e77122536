' Draws three small boxes of a printed document: its number, its date and the page counter, each
' at the spot a layout row gives. Every method reads position, size, borders, fonts and alignment
' from the layout row drL, builds a throwaway MigraDoc document with two styles and a one-cell
' table, then renders only that table onto the XGraphics page it receives. The label uses the
' Intestazione style and the value uses the Descrizione style, so the same layout columns drive
' all three boxes. The value comes from the document row dr, except in the page box, which relies
' on numeroPagina and CalcolaNumTotPag.
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.Rendering
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports GestionaleSempliceDataModels
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class StampaDaLayout

    ''' <summary>
    ''' Renders the number box: the label on the first line and the NumeroFattura field of dr below
    ''' it, inside a one-cell table placed at the layout's PosX/PosY.
    ''' </summary>
    Sub StampaNumeroDocumento(idtipologia As Integer, dr As DataRow, drL As DataRow, gfx As XGraphics)
        ' A fresh Document per call keeps the style names added below from clashing with those of
        ' an earlier box; only its table is ever drawn, never its pages.
        Dim doc As New Document
        Dim sec As Section = doc.AddSection()
        Dim renderer As New DocumentRenderer(doc)
        ' Position and size stay strings and are passed unchanged to the table and renderer calls
        ' below, so the layout must store them in a form those calls can take.
        Dim posX As String = TryParse(drL("PosX"), "")
        Dim posY As String = TryParse(drL("PosY"), "")
        Dim larghezza As String = TryParse(drL("Width"), "")
        Dim altezza As String = TryParse(drL("height"), "")
        Dim bordi As String = TryParse(drL("Borders"), "")

        ' Intestazione
        Dim intestazione As Style = doc.AddStyle("Intestazione", "Heading1")
        ' Font name and size fall back to Verdana and 6mm when the layout gives none; the size is
        ' a MigraDoc unit string.
        intestazione.Font.Name = TryParseDefault(drL("LabelFontName"), "Verdana")
        intestazione.Font.Size = TryParseDefault(drL("LabelFontSize"), "6mm")
        ' InStr returns the 1-based position of the word, or 0 when it is absent, so any style
        ' text containing Bold sets bold. A value such as "Bold Italic" sets both flags, and an
        ' empty value clears both.
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Bold") <> 0 Then
            intestazione.Font.Bold = True
        Else
            intestazione.Font.Bold = False
        End If
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Italic") <> 0 Then
            intestazione.Font.Italic = True
        Else
            intestazione.Font.Italic = False
        End If
        ' Left is tested before Right, so a value holding both words aligns left; a value holding
        ' neither, including an empty one, centres the label.
        If InStr(TryParseDefault(drL("TextAlign"), ""), "Left") <> 0 Then
            intestazione.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(TryParseDefault(drL("TextAlign"), ""), "Right") <> 0 Then
            intestazione.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            intestazione.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If


        ' Descrizione
        Dim descrizione As Style = doc.AddStyle("Descrizione", "Normal")
        ' Same rules as the label style, but read from the Element columns and with a smaller 3mm
        ' default size for the value text.
        descrizione.Font.Name = TryParseDefault(drL("ElementFontName"), "Verdana")
        descrizione.Font.Size = TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(TryParse(drL("ElementFontStyle"), ""), "Bold") <> 0 Then
            descrizione.Font.Bold = True
        Else
            descrizione.Font.Bold = False
        End If
        If InStr(TryParse(drL("ElementFontStyle"), ""), "Italic") <> 0 Then
            descrizione.Font.Italic = True
        Else
            descrizione.Font.Italic = False
        End If
        If InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Left") <> 0 Then
            descrizione.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Right") <> 0 Then
            descrizione.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            descrizione.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If


        ' The whole box is a table of one cell, which gives it borders, padding and a fixed height
        ' that a bare paragraph would lack.
        Dim tabella As Table = sec.AddTable()
        ' Each side's border shows only if its word appears in Borders; for example "Top,Bottom"
        ' draws two horizontal lines and leaves the sides open.
        tabella.Borders.Top.Visible = IIf(InStr(bordi, "Top") <> 0, True, False)
        tabella.Borders.Bottom.Visible = IIf(InStr(bordi, "Bottom") <> 0, True, False)
        tabella.Borders.Left.Visible = IIf(InStr(bordi, "Left") <> 0, True, False)
        tabella.Borders.Right.Visible = IIf(InStr(bordi, "Right") <> 0, True, False)

        ' MigraDoc takes plain numbers as points, so text sits 2 points from the top and bottom
        ' edges and 4 points from the sides.
        tabella.BottomPadding = 2
        tabella.TopPadding = 2
        tabella.LeftPadding = 4
        tabella.RightPadding = 4

        tabella.Rows.VerticalAlignment = VerticalAlignment.Top
        ' Exactly fixes the row at the layout height, so the box keeps its size on the page
        ' whatever the text length; text that does not fit does not make the row grow.
        tabella.Rows.HeightRule = RowHeightRule.Exactly
        tabella.Rows.Height = altezza

        ' One column as wide as the layout width; the same width is handed to RenderObject, so the
        ' table and its drawing area match.
        tabella.AddColumn(larghezza)

        Dim riga As Row

        Dim paragrafo As Paragraph

        riga = tabella.AddRow()
        paragrafo = riga.Cells(0).AddParagraph
        ' The label defaults to Numero and carries the Intestazione style itself, so it keeps that
        ' style after the paragraph style is set below.
        paragrafo.AddFormattedText(TryParseDefault(drL("Etichetta"), "Numero")).Style = "Intestazione"
        paragrafo.AddLineBreak()
        ' The paragraph style applies to everything not styled on its own, which here is the value
        ' added after the line break.
        paragrafo.Style = "Descrizione"
        ' NumeroFattura is read with an empty fallback, so a missing number leaves only the label
        ' in the box.
        paragrafo.AddText(TryParse(dr("NumeroFattura"), ""))

        ' The renderer must format the document before RenderObject can lay out one of its
        ' objects.
        renderer.PrepareDocument()
        ' Only the table is drawn, at the layout position on the caller's XGraphics, so the box
        ' lands on whatever page the caller is drawing and no new page is created.
        renderer.RenderObject(gfx, posX, posY, larghezza, tabella)

    End Sub

    ''' <summary>
    ''' Builds the date box exactly like the number box; only the default label and the value
    ''' differ.
    ''' </summary>
    Sub StampaDataDocumento(idtipologia As Integer, dr As DataRow, drL As DataRow, gfx As XGraphics)
        Dim doc As New Document
        Dim sec As Section = doc.AddSection()
        Dim renderer As New DocumentRenderer(doc)
        Dim posX As String = TryParse(drL("PosX"), "")
        Dim posY As String = TryParse(drL("PosY"), "")
        Dim larghezza As String = TryParse(drL("Width"), "")
        Dim altezza As String = TryParse(drL("height"), "")
        Dim bordi As String = TryParse(drL("Borders"), "")

        ' Intestazione
        Dim intestazione As Style = doc.AddStyle("Intestazione", "Heading1")
        intestazione.Font.Name = TryParseDefault(drL("LabelFontName"), "Verdana")
        intestazione.Font.Size = TryParseDefault(drL("LabelFontSize"), "6mm")
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Bold") <> 0 Then
            intestazione.Font.Bold = True
        Else
            intestazione.Font.Bold = False
        End If
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Italic") <> 0 Then
            intestazione.Font.Italic = True
        Else
            intestazione.Font.Italic = False
        End If
        If InStr(TryParseDefault(drL("TextAlign"), ""), "Left") <> 0 Then
            intestazione.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(TryParseDefault(drL("TextAlign"), ""), "Right") <> 0 Then
            intestazione.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            intestazione.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If


        ' Descrizione
        Dim descrizione As Style = doc.AddStyle("Descrizione", "Normal")
        descrizione.Font.Name = TryParseDefault(drL("ElementFontName"), "Verdana")
        descrizione.Font.Size = TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(TryParse(drL("ElementFontStyle"), ""), "Bold") <> 0 Then
            descrizione.Font.Bold = True
        Else
            descrizione.Font.Bold = False
        End If
        If InStr(TryParse(drL("ElementFontStyle"), ""), "Italic") <> 0 Then
            descrizione.Font.Italic = True
        Else
            descrizione.Font.Italic = False
        End If
        If InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Left") <> 0 Then
            descrizione.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Right") <> 0 Then
            descrizione.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            descrizione.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If


        Dim tabella As Table = sec.AddTable()
        tabella.Borders.Top.Visible = IIf(InStr(bordi, "Top") <> 0, True, False)
        tabella.Borders.Bottom.Visible = IIf(InStr(bordi, "Bottom") <> 0, True, False)
        tabella.Borders.Left.Visible = IIf(InStr(bordi, "Left") <> 0, True, False)
        tabella.Borders.Right.Visible = IIf(InStr(bordi, "Right") <> 0, True, False)

        tabella.BottomPadding = 2
        tabella.TopPadding = 2
        tabella.LeftPadding = 4
        tabella.RightPadding = 4

        tabella.Rows.VerticalAlignment = VerticalAlignment.Top
        tabella.Rows.HeightRule = RowHeightRule.Exactly
        tabella.Rows.Height = altezza

        tabella.AddColumn(larghezza)

        Dim riga As Row

        Dim paragrafo As Paragraph

        riga = tabella.AddRow()
        paragrafo = riga.Cells(0).AddParagraph
        ' The label defaults to Data when the layout row has no Etichetta.
        paragrafo.AddFormattedText(TryParseDefault(drL("Etichetta"), "Data")).Style = "Intestazione"
        paragrafo.AddLineBreak()
        paragrafo.Style = "Descrizione"
        ' DataFattura goes through DateOutput rather than TryParse, so the date's text form is
        ' whatever that helper produces.
        paragrafo.AddText(DateOutput(dr("DataFattura")))

        renderer.PrepareDocument()
        renderer.RenderObject(gfx, posX, posY, larghezza, tabella)

    End Sub

    ''' <summary>
    ''' Builds the page box the same way; its value joins the current page number with the total
    ''' page count worked out from the layout and product data sets.
    ''' </summary>
    Sub StampaPaginaDocumento(idtipologia As Integer, dr As DataRow, drL As DataRow, dsLayout As DataSet, dsProdotti As DataSet, gfx As XGraphics)
        Dim doc As New Document
        Dim sec As Section = doc.AddSection()
        Dim renderer As New DocumentRenderer(doc)
        Dim posX As String = TryParse(drL("PosX"), "")
        Dim posY As String = TryParse(drL("PosY"), "")
        Dim larghezza As String = TryParse(drL("Width"), "")
        Dim altezza As String = TryParse(drL("height"), "")
        Dim bordi As String = TryParse(drL("Borders"), "")

        ' Intestazione
        Dim intestazione As Style = doc.AddStyle("Intestazione", "Heading1")
        intestazione.Font.Name = TryParseDefault(drL("LabelFontName"), "Verdana")
        intestazione.Font.Size = TryParseDefault(drL("LabelFontSize"), "6mm")
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Bold") <> 0 Then
            intestazione.Font.Bold = True
        Else
            intestazione.Font.Bold = False
        End If
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Italic") <> 0 Then
            intestazione.Font.Italic = True
        Else
            intestazione.Font.Italic = False
        End If
        If InStr(TryParseDefault(drL("TextAlign"), ""), "Left") <> 0 Then
            intestazione.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(TryParseDefault(drL("TextAlign"), ""), "Right") <> 0 Then
            intestazione.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            intestazione.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If


        ' Descrizione
        Dim descrizione As Style = doc.AddStyle("Descrizione", "Normal")
        descrizione.Font.Name = TryParseDefault(drL("ElementFontName"), "Verdana")
        descrizione.Font.Size = TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(TryParse(drL("ElementFontStyle"), ""), "Bold") <> 0 Then
            descrizione.Font.Bold = True
        Else
            descrizione.Font.Bold = False
        End If
        If InStr(TryParse(drL("ElementFontStyle"), ""), "Italic") <> 0 Then
            descrizione.Font.Italic = True
        Else
            descrizione.Font.Italic = False
        End If
        If InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Left") <> 0 Then
            descrizione.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Right") <> 0 Then
            descrizione.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            descrizione.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If


        Dim tabella As Table = sec.AddTable()
        tabella.Borders.Top.Visible = IIf(InStr(bordi, "Top") <> 0, True, False)
        tabella.Borders.Bottom.Visible = IIf(InStr(bordi, "Bottom") <> 0, True, False)
        tabella.Borders.Left.Visible = IIf(InStr(bordi, "Left") <> 0, True, False)
        tabella.Borders.Right.Visible = IIf(InStr(bordi, "Right") <> 0, True, False)

        tabella.BottomPadding = 2
        tabella.TopPadding = 2
        tabella.LeftPadding = 4
        tabella.RightPadding = 4

        tabella.Rows.VerticalAlignment = VerticalAlignment.Top
        tabella.Rows.HeightRule = RowHeightRule.Exactly
        tabella.Rows.Height = altezza

        tabella.AddColumn(larghezza)

        Dim riga As Row

        Dim paragrafo As Paragraph

        riga = tabella.AddRow()
        paragrafo = riga.Cells(0).AddParagraph
        ' The label defaults to Pagina.
        paragrafo.AddFormattedText(TryParseDefault(drL("Etichetta"), "Pagina")).Style = "Intestazione"
        paragrafo.AddLineBreak()
        Dim valore As String = ""
        ' The total is shown only when it is above zero. With numeroPagina 2 and a total of 5 the
        ' text is "2 di 5", while a total of 0 leaves just "2". CalcolaNumTotPag is called once
        ' for the test and again for the text.
        If TryParse(CalcolaNumTotPag(dsLayout, dsProdotti), 0) > 0 Then
            valore = " di " & TryParse(CalcolaNumTotPag(dsLayout, dsProdotti), 0)
        End If
        paragrafo.Style = "Descrizione"
        ' numeroPagina is neither a parameter nor a local, so the caller must set it to the
        ' current page before each call.
        paragrafo.AddText(TryParse(numeroPagina, "") & valore)

        renderer.PrepareDocument()
        ' As in the other boxes, nothing is returned; the drawing on gfx is the whole result.
        renderer.RenderObject(gfx, posX, posY, larghezza, tabella)

    End Sub


End Class
