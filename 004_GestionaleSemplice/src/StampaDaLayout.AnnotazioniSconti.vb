' Draws three fixed boxes of a printed layout onto a page already open in a PdfSharp XGraphics: a
' signature box for the recipient, a box for transport notes, and a summary of discounts. Each
' method builds a throwaway MigraDoc document that holds one single-column table. The table is
' styled from the layout row drL (position, size, borders, fonts and alignment) and filled from
' the document row dr or from the product data set. Each method defines its own "Intestazione" and
' "Descrizione" styles inside its own new document, so the calls share no state and can run in any
' order. Each table is drawn at PosX/PosY after PrepareDocument, and it is never flowed into a
' page.
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.Rendering
Imports PdfSharp.Drawing
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.DocumentObjectModel.Styles
Imports PdfSharp
Imports PdfSharp.Pdf
Partial Public Class StampaDaLayout
    ''' <summary>
    ''' Draws only the caption, "Firma Destinatario" unless drL gives one, at the top of a box of
    ''' fixed height. No text follows the line break, so the rest of the cell stays blank.
    ''' </summary>
    Public Sub StampaFirmaDestinatario(idtipologia As Integer, dr As DataRow, drL As DataRow, gfx As XGraphics)

        ' A new document on every call means the two AddStyle calls below never meet a style name
        ' that is already defined.
        Dim doc As New MigraDoc.DocumentObjectModel.Document
        Dim sec As MigraDoc.DocumentObjectModel.Section = doc.AddSection
        Dim renderer As New MigraDoc.Rendering.DocumentRenderer(doc)

        ' Layout values stay as strings with their units, for example "60mm". They become a Unit
        ' or an XUnit only where they are used. An empty Borders value gives a table with no
        ' visible sides.
        Dim posX As String = TryParse(drL("PosX"), "")
        Dim posY As String = TryParse(drL("PosY"), "")
        Dim W As String = TryParse(drL("Width"), "")
        Dim H As String = TryParse(drL("height"), "")
        Dim Bordi As String = TryParse(drL("Borders"), "")
        '-------------------------------------------------------------------
        Dim styleEtichetta As Style = doc.AddStyle("Intestazione", StyleNames.Heading1)
        ' The caption style derives from Heading1. Verdana and 6mm are the fallbacks handed to
        ' TryParseDefault.
        styleEtichetta.Font.Name = TryParseDefault(drL("LabelFontName"), "Verdana")
        styleEtichetta.Font.Size = TryParseDefault(drL("LabelFontSize"), "6mm")
        ' The font style is a substring test, so "Bold, Italic" sets both flags and an empty value
        ' sets neither.
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Bold") <> 0 Then
            styleEtichetta.Font.Bold = True
        Else
            styleEtichetta.Font.Bold = False
        End If
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Italic") <> 0 Then
            styleEtichetta.Font.Italic = True
        Else
            styleEtichetta.Font.Italic = False
        End If
        ' Only a value containing "Left" or "Right" changes the alignment. An empty or
        ' unrecognised value centers the caption.
        If InStr(TryParseDefault(drL("TextAlign"), ""), "Left") <> 0 Then
            styleEtichetta.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(TryParseDefault(drL("TextAlign"), ""), "Right") <> 0 Then
            styleEtichetta.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            styleEtichetta.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If
        '-----------------------------------------------
        Dim styleDescrizione As Style = doc.AddStyle("Descrizione", StyleNames.Normal)
        ' The body-text style derives from Normal with a fallback size of 3mm. Its bold, italic
        ' and alignment follow the same substring rules as the caption.
        styleDescrizione.Font.Name = TryParseDefault(drL("ElementFontName"), "Verdana")
        styleDescrizione.Font.Size = TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(TryParse(drL("ElementFontStyle"), ""), "Bold") <> 0 Then
            styleDescrizione.Font.Bold = True
        Else
            styleDescrizione.Font.Bold = False
        End If
        If InStr(TryParse(drL("ElementFontStyle"), ""), "Italic") <> 0 Then
            styleDescrizione.Font.Italic = True
        Else
            styleDescrizione.Font.Italic = False
        End If

        If InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Left") <> 0 Then
            styleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Right") <> 0 Then
            styleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            styleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If
        '-----------------------------------------------
        'Tabella
        Dim t As Table = sec.AddTable
        ' Each side is shown when its name appears anywhere in Borders. For example, "Top,Bottom"
        ' draws a horizontal pair of lines with no vertical sides.
        t.Borders.Top.Visible = IIf(InStr(Bordi, "Top") <> 0, True, False)
        t.Borders.Bottom.Visible = IIf(InStr(Bordi, "Bottom") <> 0, True, False)
        t.Borders.Left.Visible = IIf(InStr(Bordi, "Left") <> 0, True, False)
        t.Borders.Right.Visible = IIf(InStr(Bordi, "Right") <> 0, True, False)
        ' These padding numbers are points: 2 above and below the text and 4 left and right inside
        ' the cell.
        t.BottomPadding = 2
        t.TopPadding = 2
        t.LeftPadding = 4
        t.RightPadding = 4

        t.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Top
        ' Exactly fixes each row at H, so the box keeps its layout height whatever text it holds.
        t.Rows.HeightRule = MigraDoc.DocumentObjectModel.Tables.RowHeightRule.Exactly
        t.Rows.Height = H
        ' There is a single column as wide as W, so the table matches the width passed to
        ' RenderObject.
        t.AddColumn(W)

        Dim paEtichetta As Paragraph = t.AddRow.Cells(0).AddParagraph
        ' The caption run carries Intestazione explicitly. Setting the paragraph to Descrizione
        ' afterwards therefore changes only the text added after the line break.
        paEtichetta.AddFormattedText((TryParseDefault(drL("Etichetta"), "Firma Destinatario"))).Style = "Intestazione"
        paEtichetta.AddLineBreak()
        paEtichetta.Style = "Descrizione"

        ' PrepareDocument has to run before RenderObject, which lays out the table from the
        ' prepared document.
        renderer.PrepareDocument()


        ' The table goes straight onto gfx at PosX/PosY with Width as its width, ignoring the page
        ' setup of the MigraDoc section.
        renderer.RenderObject(gfx, CType(posX, XUnit), CType(posY, XUnit), CType(W, XUnit), t)


    End Sub
    ''' <summary>
    ''' Builds the same kind of box as the signature, but the body holds dr("Annotazioni") below a
    ''' caption that defaults to "Annotazioni". Because the row height is fixed at H, long notes do
    ''' not enlarge the box.
    ''' </summary>
    Public Sub StampaAnnotazioniTrasporto(idtipologia As Integer, dr As DataRow, drL As DataRow, gfx As XGraphics)

        Dim doc As New MigraDoc.DocumentObjectModel.Document
        Dim sec As MigraDoc.DocumentObjectModel.Section = doc.AddSection
        Dim renderer As New MigraDoc.Rendering.DocumentRenderer(doc)

        Dim posX As String = TryParse(drL("PosX"), "")
        Dim posY As String = TryParse(drL("PosY"), "")
        Dim W As String = TryParse(drL("Width"), "")
        Dim H As String = TryParse(drL("height"), "")
        Dim Bordi As String = TryParse(drL("Borders"), "")
        '-------------------------------------------------------------------
        Dim styleEtichetta As Style = doc.AddStyle("Intestazione", StyleNames.Heading1)
        styleEtichetta.Font.Name = TryParseDefault(drL("LabelFontName"), "Verdana")
        styleEtichetta.Font.Size = TryParseDefault(drL("LabelFontSize"), "6mm")
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Bold") <> 0 Then
            styleEtichetta.Font.Bold = True
        Else
            styleEtichetta.Font.Bold = False
        End If
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Italic") <> 0 Then
            styleEtichetta.Font.Italic = True
        Else
            styleEtichetta.Font.Italic = False
        End If
        If InStr(TryParseDefault(drL("TextAlign"), ""), "Left") <> 0 Then
            styleEtichetta.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(TryParseDefault(drL("TextAlign"), ""), "Right") <> 0 Then
            styleEtichetta.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            styleEtichetta.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If
        '-----------------------------------------------
        Dim styleDescrizione As Style = doc.AddStyle("Descrizione", StyleNames.Normal)
        styleDescrizione.Font.Name = TryParseDefault(drL("ElementFontName"), "Verdana")
        styleDescrizione.Font.Size = TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(TryParse(drL("ElementFontStyle"), ""), "Bold") <> 0 Then
            styleDescrizione.Font.Bold = True
        Else
            styleDescrizione.Font.Bold = False
        End If
        If InStr(TryParse(drL("ElementFontStyle"), ""), "Italic") <> 0 Then
            styleDescrizione.Font.Italic = True
        Else
            styleDescrizione.Font.Italic = False
        End If

        If InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Left") <> 0 Then
            styleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Right") <> 0 Then
            styleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            styleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If
        '-----------------------------------------------
        'Tabella
        Dim t As Table = sec.AddTable
        t.Borders.Top.Visible = IIf(InStr(Bordi, "Top") <> 0, True, False)
        t.Borders.Bottom.Visible = IIf(InStr(Bordi, "Bottom") <> 0, True, False)
        t.Borders.Left.Visible = IIf(InStr(Bordi, "Left") <> 0, True, False)
        t.Borders.Right.Visible = IIf(InStr(Bordi, "Right") <> 0, True, False)
        t.BottomPadding = 2
        t.TopPadding = 2
        t.LeftPadding = 4
        t.RightPadding = 4

        t.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Top
        t.Rows.HeightRule = MigraDoc.DocumentObjectModel.Tables.RowHeightRule.Exactly
        t.Rows.Height = H
        t.AddColumn(W)

        Dim paEtichetta As Paragraph = t.AddRow.Cells(0).AddParagraph
        paEtichetta.AddFormattedText((TryParseDefault(drL("Etichetta"), "Annotazioni"))).Style = "Intestazione"
        paEtichetta.AddLineBreak()
        paEtichetta.Style = "Descrizione"
        ' This text is added after the paragraph switches to Descrizione, so it takes the body
        ' style. "" is the fallback passed for an empty note.
        paEtichetta.AddText(TryParse(dr("Annotazioni"), ""))

        renderer.PrepareDocument()


        ' Rendered like the signature box: prepared first, then placed at PosX/PosY with width W.
        renderer.RenderObject(gfx, CType(posX, XUnit), CType(posY, XUnit), CType(W, XUnit), t)


    End Sub
    ''' <summary>
    ''' Builds a box of two rows. A heading row is sized from the caption font, and a body row takes
    ''' the rest of the layout height and lists each row of the third table in dsProdotti as a name
    ''' with an amount.
    ''' </summary>
    Public Sub StampaDettagliSconti(idtipologia As Integer, dr As DataRow, drL As DataRow, dsProdotti As DataSet, gfx As XGraphics)

        Dim doc As New MigraDoc.DocumentObjectModel.Document
        Dim Sezione As MigraDoc.DocumentObjectModel.Section = doc.AddSection
        Dim renderer As New MigraDoc.Rendering.DocumentRenderer(doc)

        Dim posX As String = TryParse(drL("PosX"), "")
        Dim posY As String = TryParse(drL("PosY"), "")
        Dim W As String = TryParse(drL("Width"), "")
        Dim H As String = TryParse(drL("height"), "")
        Dim Bordi As String = TryParse(drL("Borders"), "")
        '-------------------------------------------------------------------
        Dim styleEtichetta As Style = doc.AddStyle("Intestazione", StyleNames.Heading1)
        styleEtichetta.Font.Name = TryParseDefault(drL("LabelFontName"), "Verdana")
        styleEtichetta.Font.Size = TryParseDefault(drL("LabelFontSize"), "6mm")
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Bold") <> 0 Then
            styleEtichetta.Font.Bold = True
        Else
            styleEtichetta.Font.Bold = False
        End If
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Italic") <> 0 Then
            styleEtichetta.Font.Italic = True
        Else
            styleEtichetta.Font.Italic = False
        End If
        If InStr(TryParseDefault(drL("TextAlign"), ""), "Left") <> 0 Then
            styleEtichetta.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(TryParseDefault(drL("TextAlign"), ""), "Right") <> 0 Then
            styleEtichetta.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            styleEtichetta.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If
        '-----------------------------------------------
        Dim styleDescrizione As Style = doc.AddStyle("Descrizione", StyleNames.Normal)
        styleDescrizione.Font.Name = TryParseDefault(drL("ElementFontName"), "Verdana")
        styleDescrizione.Font.Size = TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(TryParse(drL("ElementFontStyle"), ""), "Bold") <> 0 Then
            styleDescrizione.Font.Bold = True
        Else
            styleDescrizione.Font.Bold = False
        End If
        If InStr(TryParse(drL("ElementFontStyle"), ""), "Italic") <> 0 Then
            styleDescrizione.Font.Italic = True
        Else
            styleDescrizione.Font.Italic = False
        End If

        If InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Left") <> 0 Then
            styleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Right") <> 0 Then
            styleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            styleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If
        '-----------------------------------------------
        'Tabella
        Dim t As Table = Sezione.AddTable
        t.Borders.Top.Visible = IIf(InStr(Bordi, "Top") <> 0, True, False)
        t.Borders.Bottom.Visible = IIf(InStr(Bordi, "Bottom") <> 0, True, False)
        t.Borders.Left.Visible = IIf(InStr(Bordi, "Left") <> 0, True, False)
        t.Borders.Right.Visible = IIf(InStr(Bordi, "Right") <> 0, True, False)
        t.BottomPadding = 2
        t.TopPadding = 2
        t.LeftPadding = 4
        t.RightPadding = 4

        t.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Top
        t.Rows.HeightRule = MigraDoc.DocumentObjectModel.Tables.RowHeightRule.Exactly
        Dim r As Row
        t.AddColumn(W)

        '-----------------------------
        ' testata
        r = t.AddRow()
        ' The whole heading row is marked as a heading and styled Intestazione, instead of styling
        ' a single run as the other two boxes do.
        r.HeadingFormat = True
        r.Style = "Intestazione"
        r.Cells(0).AddParagraph(TryParseDefault(drL("Etichetta"), "Sconti"))
        '-----------------------------
        ' dettaglio
        Dim H1 As Double = TryParse(Left(drL("Height"), drL("Height").ToString.IndexOf("m")).Replace(".", ","), 0.0)
        ' The heading row is the label font size plus 2mm, so "6mm" gives 8. The size is read from
        ' the Intestazione style, so its default and unit apply here too.
        Dim h2 As Double = styleEtichetta.Font.Size.Millimeter + 2
        ' The double is turned into text with a unit, so 8 becomes "8mm".
        r.Height = TryParse(h2, "") & "mm"
        ' GrigliaTabella equal to 1 draws a line under the heading. Any other value, including the
        ' fallback 0, leaves that line off.
        If TryParse(drL("GrigliaTabella"), 0) = 1 Then
            r.Borders.Bottom.Visible = True
        Else
            r.Borders.Bottom.Visible = False
        End If
        ' The body row is styled Descrizione as a whole, so every discount line uses the element
        ' font.
        r = t.AddRow()
        r.Style = "Descrizione"
        ' The body gets the height that remains. With Height "40mm" and a 6mm caption, 40 - 8 =
        ' 32mm, so the two rows fill the box exactly.
        r.Height = TryParse(H1 - h2, "") & "mm"
        ' One paragraph holds every discount line, each ended by a line break. An empty third
        ' table leaves the body blank.
        Dim paImponibileSc As Paragraph = r.Cells(0).AddParagraph
        For Each rowS As DataRow In dsProdotti.Tables(2).Rows
            ' Each line is the Nome value, a colon, and the lordo amount formatted by
            ' Utility.ValutaOutSimbolo with the class's valuta and "2". Any "-" in the result
            ' becomes a space, so negative amounts print without their sign.
            paImponibileSc.AddText(TryParse(rowS("Nome"), "") & ": " & Utility.ValutaOutSimbolo(valuta, tryparseDecimal(rowS("lordo"), 0), "2").ToString.Replace("-", " "))
            paImponibileSc.AddLineBreak()
        Next rowS
        ' The document is prepared only after all rows and text are in place, so the rendered
        ' table includes every discount line.
        renderer.PrepareDocument()


        renderer.RenderObject(gfx, CType(posX, XUnit), CType(posY, XUnit), CType(W, XUnit), t)

    End Sub
End Class
