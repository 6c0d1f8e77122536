' Draws single blocks of a contract page onto an existing PdfSharp XGraphics surface. Each block
' is a one-cell MigraDoc table whose position, size, borders and fonts come from a layout DataRow
' (drL). Every public method follows the same sequence: build a fresh Document with an
' "Intestazione" style for the label and a "Descrizione" style for the body, set up the table,
' fill its only paragraph, then prepare the document and render the table at the layout's
' PosX/PosY with its Width. The blocks differ only in the body: a date from the order row, nothing
' after the label, or one entry per payment row. Calls share no state, because each call creates
' its own document and renderer.
Imports MigraDoc.Rendering
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.DocumentObjectModel.Fields
Imports PdfSharp.Drawing

Partial Public Class StampaDaLayout
    ''' <summary>
    ''' Renders the date block. drL supplies the layout (position, size, borders, fonts, label text
    ''' and the chosen date column), and dr is the data row the date is read from.
    ''' </summary>
    Public Sub StampaContratto_DataContratto(dr As System.Data.DataRow, drL As System.Data.DataRow, gfx As PdfSharp.Drawing.XGraphics)


        Dim doc As New Document()
        Dim sect As Section = doc.AddSection()
        ' The renderer is bound to the document here, but it only lays out content when
        ' PrepareDocument is called, after the table has been filled.
        Dim renderer As New DocumentRenderer(doc)
        Dim PosX As String = Utility.TryParse(drL("PosX"), "")
        Dim PosY As String = Utility.TryParse(drL("PosY"), "")
        Dim Width As String = Utility.TryParse(drL("Width"), "")
        Dim height As String = Utility.TryParse(drL("height"), "")
        Dim Borders As String = Utility.TryParse(drL("Borders"), "")
        Dim style As MigraDoc.DocumentObjectModel.Style = doc.AddStyle("labelStyle", "normal")
        style.Font.Size = "2mm"
        style.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        style.ParagraphFormat.Alignment = ParagraphAlignment.Left

        Dim styleLabel As MigraDoc.DocumentObjectModel.Style = doc.AddStyle("Intestazione", "Heading1")
        styleLabel.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
        styleLabel.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")
        ' InStr returns the 1-based position of the match, or 0 when there is none, so any nonzero
        ' result counts as True. A value such as "Bold, Italic" switches on both flags, and an
        ' empty value leaves both off.
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") Then
            styleLabel.Font.Bold = True
        Else
            styleLabel.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") Then
            styleLabel.Font.Italic = True
        Else
            styleLabel.Font.Italic = False
        End If
        ' Alignment is chosen by the first match, checked in order. For example, "TopLeft" gives
        ' Left, "MiddleRight" gives Right, and an empty or unmatched value falls through to
        ' Center.
        If InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") Then
            styleLabel.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") Then
            styleLabel.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            styleLabel.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        ' Body style with the same rules as the label, but read from the Element* columns, with a
        ' smaller default size.
        Dim styleDescrizione As MigraDoc.DocumentObjectModel.Style = doc.AddStyle("Descrizione", "Normal")
        styleDescrizione.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        styleDescrizione.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") Then
            styleDescrizione.Font.Bold = True
        Else
            styleDescrizione.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") Then
            styleDescrizione.Font.Italic = True
        Else
            styleDescrizione.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") Then
            styleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") Then
            styleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            styleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        Dim tb As Table = sect.AddTable()
        ' Each side is shown only when its name appears in the Borders text. For example,
        ' "Top,Bottom" draws the top and bottom lines and hides the left and right ones.
        tb.Borders.Top.Visible = IIf(InStr(Borders, "Top"), True, False)
        tb.Borders.Bottom.Visible = IIf(InStr(Borders, "Bottom"), True, False)
        tb.Borders.Left.Visible = IIf(InStr(Borders, "Left"), True, False)
        tb.Borders.Right.Visible = IIf(InStr(Borders, "Right"), True, False)
        tb.BottomPadding = 4
        tb.TopPadding = 4
        tb.LeftPadding = 4
        tb.RightPadding = 4
        tb.Rows.VerticalAlignment = VerticalAlignment.Top
        ' With HeightRule Exactly the row keeps the layout height instead of growing with its
        ' content, so the block always takes the same space on the page.
        tb.Rows.HeightRule = RowHeightRule.Exactly
        tb.Rows.Height = height

        ' There is one column with the layout width, which is also the width passed to
        ' RenderObject, so the cell fills the whole rendered area.
        Dim c As Column = tb.AddColumn(Width)
        Dim row As Row = tb.AddRow()
        Dim cell As Cell = row.Cells(0)
        Dim paragraph As Paragraph
        paragraph = cell.AddParagraph()

        ' The label is added as a FormattedText run with its own style, so it keeps the
        ' Intestazione font even though the paragraph is later given the Descrizione style.
        Dim fText As FormattedText = paragraph.AddFormattedText(Utility.TryParseDefault(drL("Etichetta"), ""))
        fText.Style = "Intestazione"
        paragraph.AddLineBreak()
        paragraph.Style = "Descrizione"
        ' The comparison is done on the uppercased column name, so any casing of "dataritiro"
        ' selects the pickup date. Any other value, including empty, prints the order date.
        If Utility.TryParse(drL("ColonnaDBProdotti"), "").ToUpper = "DATARITIRO" Then
            paragraph.AddText(Utility.DateOutput(dr("dataritiro")))
        Else
            paragraph.AddText(Utility.DateOutput(dr("dataOrdine")))
        End If
        paragraph.AddLineBreak()
        ' PrepareDocument must run after all styles and content exist, so the renderer formats the
        ' finished table before RenderObject draws it at PosX, PosY.
        renderer.PrepareDocument()
        renderer.RenderObject(gfx, PosX, PosY, Width, tb)


    End Sub

    ''' <summary>
    ''' Renders a block that holds only the label. It has no data row, and the rest of the
    ''' fixed-height cell is left empty below the label line.
    ''' </summary>
    Public Sub StampaContratto_Firma(drL As System.Data.DataRow, gfx As PdfSharp.Drawing.XGraphics)


        Dim doc As New Document()
        Dim sect As Section = doc.AddSection()
        Dim renderer As New DocumentRenderer(doc)
        Dim PosX As String = Utility.TryParse(drL("PosX"), "")
        Dim PosY As String = Utility.TryParse(drL("PosY"), "")
        Dim Width As String = Utility.TryParse(drL("Width"), "")
        Dim height As String = Utility.TryParse(drL("height"), "")
        Dim Borders As String = Utility.TryParse(drL("Borders"), "")
        Dim styleLabel As MigraDoc.DocumentObjectModel.Style = doc.AddStyle("Intestazione", "Heading1")
        styleLabel.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
        styleLabel.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") Then
            styleLabel.Font.Bold = True
        Else
            styleLabel.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") Then
            styleLabel.Font.Italic = True
        Else
            styleLabel.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") Then
            styleLabel.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") Then
            styleLabel.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            styleLabel.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        Dim styleDescrizione As MigraDoc.DocumentObjectModel.Style = doc.AddStyle("Descrizione", "Normal")
        styleDescrizione.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        styleDescrizione.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") Then
            styleDescrizione.Font.Bold = True
        Else
            styleDescrizione.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") Then
            styleDescrizione.Font.Italic = True
        Else
            styleDescrizione.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") Then
            styleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") Then
            styleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            styleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If


        Dim tb As Table = sect.AddTable()
        tb.Borders.Top.Visible = IIf(InStr(Borders, "Top"), True, False)
        tb.Borders.Bottom.Visible = IIf(InStr(Borders, "Bottom"), True, False)
        tb.Borders.Left.Visible = IIf(InStr(Borders, "Left"), True, False)
        tb.Borders.Right.Visible = IIf(InStr(Borders, "Right"), True, False)
        ' Top and bottom padding here are 2 instead of the 4 used by the other blocks, so the
        ' label sits closer to the border.
        tb.BottomPadding = 2
        tb.TopPadding = 2
        tb.LeftPadding = 4
        tb.RightPadding = 4
        tb.Rows.VerticalAlignment = VerticalAlignment.Top
        tb.Rows.HeightRule = RowHeightRule.Exactly
        tb.Rows.Height = height

        Dim c As Column = tb.AddColumn(Width)
        Dim row As Row = tb.AddRow()
        Dim cell As Cell = row.Cells(0)
        Dim paragraph As Paragraph
        paragraph = cell.AddParagraph()

        ' After the label and a line break nothing more is added. The Descrizione style applies
        ' only to that empty remainder of the paragraph.
        Dim fText As FormattedText = paragraph.AddFormattedText(Utility.TryParse(drL("Etichetta"), ""))
        fText.Style = "Intestazione"
        paragraph.AddLineBreak()
        paragraph.Style = "Descrizione"


        renderer.PrepareDocument()
        renderer.RenderObject(gfx, PosX, PosY, Width, tb)


    End Sub
    ''' <summary>
    ''' Returns the widest column of the table in millimetres by a linear scan, or 0 when the table
    ''' has no columns.
    ''' </summary>
    Private Function DeterminaMaxWidth(tb As Table) As Double
        Dim maxWidth As Double = 0
        For index = 0 To tb.Columns.Count - 1
            If tb.Columns(index).Width.Millimeter >= maxWidth Then
                maxWidth = tb.Columns(index).Width.Millimeter
            End If
        Next
        Return maxWidth
    End Function

    ''' <summary>
    ''' Renders a list of payments. Each row of dtp adds its nome and its importo to the single
    ''' cell, below the label taken from drL.
    ''' </summary>
    Public Sub StampaContratto_Pagamenti(dr As System.Data.DataRow, dtp As System.Data.DataTable, drL As System.Data.DataRow, gfx As PdfSharp.Drawing.XGraphics)


        Dim doc As New Document()
        Dim sect As Section = doc.AddSection()
        Dim renderer As New DocumentRenderer(doc)
        Dim PosX As String = Utility.TryParse(drL("PosX"), "")
        Dim PosY As String = Utility.TryParse(drL("PosY"), "")
        Dim Width As String = Utility.TryParse(drL("Width"), "")
        Dim height As String = Utility.TryParse(drL("height"), "")
        Dim Borders As String = Utility.TryParse(drL("Borders"), "")
        Dim style As MigraDoc.DocumentObjectModel.Style = doc.AddStyle("labelStyle", "normal")
        style.Font.Size = "2mm"
        style.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        style.ParagraphFormat.Alignment = ParagraphAlignment.Left

        Dim styleLabel As MigraDoc.DocumentObjectModel.Style = doc.AddStyle("Intestazione", "Heading1")
        styleLabel.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
        styleLabel.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") Then
            styleLabel.Font.Bold = True
        Else
            styleLabel.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") Then
            styleLabel.Font.Italic = True
        Else
            styleLabel.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") Then
            styleLabel.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") Then
            styleLabel.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            styleLabel.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        Dim styleDescrizione As MigraDoc.DocumentObjectModel.Style = doc.AddStyle("Descrizione", "Normal")
        styleDescrizione.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        styleDescrizione.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") Then
            styleDescrizione.Font.Bold = True
        Else
            styleDescrizione.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") Then
            styleDescrizione.Font.Italic = True
        Else
            styleDescrizione.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") Then
            styleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") Then
            styleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            styleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If


        Dim tb As Table = sect.AddTable()
        tb.Borders.Top.Visible = IIf(InStr(Borders, "Top"), True, False)
        tb.Borders.Bottom.Visible = IIf(InStr(Borders, "Bottom"), True, False)
        tb.Borders.Left.Visible = IIf(InStr(Borders, "Left"), True, False)
        tb.Borders.Right.Visible = IIf(InStr(Borders, "Right"), True, False)
        tb.BottomPadding = 4
        tb.TopPadding = 4
        tb.LeftPadding = 4
        tb.RightPadding = 4
        tb.Rows.VerticalAlignment = VerticalAlignment.Top
        tb.Rows.HeightRule = RowHeightRule.Exactly
        tb.Rows.Height = height

        Dim c As Column = tb.AddColumn(Width)
        Dim row As Row = tb.AddRow()
        Dim cell As Cell = row.Cells(0)
        Dim paragraph As Paragraph
        Dim Contatore As Integer = dtp.Rows.Count
        ' All payments go into this one paragraph, and line breaks separate them instead of new
        ' paragraphs or rows.
        paragraph = cell.AddParagraph()
        Dim fText As FormattedText = paragraph.AddFormattedText(Utility.TryParseDefault(drL("Etichetta"), ""))
        fText.Style = "Intestazione"
        paragraph.AddLineBreak()
        ' Each payment adds "nome: ", a break, the formatted amount and two breaks. For a row with
        ' nome "Acconto", that gives a line "Acconto: ", the amount on the next line, then a blank
        ' line. An empty dtp leaves only the label.
        For Each drPagamento As DataRow In dtp.Rows
            paragraph.Style = "Descrizione"
            paragraph.AddFormattedText(Utility.TryParse(drPagamento("nome"), "") & ": ")
            paragraph.AddLineBreak()
            ' importo must be convertible to Decimal. A DBNull or non-numeric value makes CDec
            ' throw before anything is rendered.
            paragraph.AddFormattedText(Utility.EuroOutSimbolo(CDec(drPagamento("importo")), ""))
            paragraph.AddLineBreak()
            paragraph.AddLineBreak()

        Next

        ' Because the row height is fixed, a long payment list does not enlarge the block. Its
        ' content is laid out inside the same height taken from the layout.
        renderer.PrepareDocument()
        renderer.RenderObject(gfx, PosX, PosY, Width, tb)


    End Sub
    ''' <summary>
    ''' Replaces some escape text and tab characters with single spaces and returns the result. A
    ''' Nothing argument throws when Replace is called on it.
    ''' </summary>
    Private Function clearString(str As String) As String
        ' In Visual Basic "\r\n" and "\t" are plain text, so the first two calls replace those
        ' backslash sequences (for example, the literal "a\tb" becomes "a b"). Only vbTab matches
        ' an actual tab character.
        Dim replaced = str.Replace("\r\n", " ").Replace("\t", " ").Replace(vbTab, " ")
        Return replaced
    End Function

End Class
