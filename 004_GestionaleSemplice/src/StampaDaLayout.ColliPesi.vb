' Draws three order details from a data row onto an existing XGraphics surface: the number of
' packages, the gross weight and the net weight. Each method reads its position, size, borders and
' fonts from the layout row drL. It builds a private MigraDoc document holding a one-cell table,
' with a label line over the value from dr, and renders that table at the configured coordinates.
' The three methods share no state. In each of them the styles must be defined before the
' paragraph refers to them by name, and PrepareDocument must run before RenderObject.
Imports GestionaleSempliceDataModels
Imports PdfSharp.Drawing
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.Rendering
Imports MigraDoc.DocumentObjectModel.Styles
Imports MigraDoc.DocumentObjectModel.Tables
Imports GestionaleSemplice.Print.DDTDataModels
Imports GestionaleSemplice.Print



Partial Public Class StampaDaLayout

#Region "Elementi dell'Ordine"
    '*************************************************************************************************************************
    Public Sub StampaNumeroColli(ByVal idtipologia As Integer, dr As DataRow, drL As DataRow, gfx As XGraphics)
        ' Each call builds its own Document, so the "Intestazione" and "Descrizione" styles and
        ' the table belong to this one element and nothing carries over from an earlier call.
        Dim document As New Document
        Dim sect As Section = document.AddSection

        'disegno oggetti
        Dim renderer As New DocumentRenderer(document)

        ' Position and size stay as text and are passed unconverted to the row height, the column
        ' width and RenderObject; a missing value arrives there as an empty string.
        Dim PosX As String = Utility.TryParse(drL.Item("PosX"), "")
        Dim PosY As String = Utility.TryParse(drL.Item("PosY"), "")
        Dim Width As String = Utility.TryParse(drL.Item("Width"), "")
        Dim height As String = Utility.TryParse(drL.Item("height"), "")
        ' Borders is free text searched by substring, so a value such as "TopBottom" shows only
        ' the top and bottom lines and an empty value shows none.
        Dim borders As String = Utility.TryParse(drL.Item("Borders"), "")

        'lo stile dell'etichetta
        Dim StyleLabel As Style = document.AddStyle("Intestazione", "Heading1")
        StyleLabel.Font.Name = Utility.TryParseDefault(drL.Item("LabelFontName"), "Verdana")
        StyleLabel.Font.Size = Utility.TryParseDefault(drL.Item("LabelFontSize"), "6mm")
        ' InStr returns the 1-based position of the match or 0, and VB treats any non-zero value
        ' as True, so "BoldItalic" turns on both bold and italic.
        If InStr(Utility.TryParse(drL.Item("LabelFontStyle"), ""), "Bold") Then
            StyleLabel.Font.Bold = True
        Else
            StyleLabel.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL.Item("LabelFontStyle"), ""), "Italic") Then
            StyleLabel.Font.Italic = True
        Else
            StyleLabel.Font.Italic = False
        End If
        ' Left is tested before Right, so any other text, including an empty value, centres the
        ' label; the label reads TextAlign while the value reads ElementTextAlign.
        If InStr(Utility.TryParseDefault(drL.Item("TextAlign"), ""), "Left") Then
            StyleLabel.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL.Item("TextAlign"), ""), "Right") Then
            StyleLabel.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            StyleLabel.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        'lo stile del testo
        Dim StyleDescrizione As Style = document.AddStyle("Descrizione", "Normal")
        StyleDescrizione.Font.Name = Utility.TryParseDefault(drL.Item("ElementFontName"), "Verdana")
        StyleDescrizione.Font.Size = Utility.TryParseDefault(drL.Item("ElementFontSize"), "3mm")
        If InStr(Utility.TryParse(drL.Item("ElementFontStyle"), ""), "Bold") Then
            StyleDescrizione.Font.Bold = True
        Else
            StyleDescrizione.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL.Item("ElementFontStyle"), ""), "Italic") Then
            StyleDescrizione.Font.Italic = True
        Else
            StyleDescrizione.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL.Item("ElementTextAlign"), ""), "Left") Then
            StyleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL.Item("ElementTextAlign"), ""), "Right") Then
            StyleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            StyleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If


        ' A single-column table is the box that carries the borders, padding and fixed size around
        ' the label and value.
        Dim tabella As MigraDoc.DocumentObjectModel.Tables.Table = sect.AddTable
        ' IIf receives the InStr position, and any non-zero position becomes a visible border.
        tabella.Borders.Top.Visible = IIf(InStr(borders, "Top"), True, False)
        tabella.Borders.Bottom.Visible = IIf(InStr(borders, "Bottom"), True, False)
        tabella.Borders.Left.Visible = IIf(InStr(borders, "Left"), True, False)
        tabella.Borders.Right.Visible = IIf(InStr(borders, "Right"), True, False)
        ' Numeric padding is given to MigraDoc as points: 2 above and below and 4 at the sides,
        ' all inside the configured width.
        tabella.BottomPadding = 2
        tabella.TopPadding = 2
        tabella.LeftPadding = 4
        tabella.RightPadding = 4
        tabella.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Top
        ' Exactly fixes the row at the layout height, so the box does not grow when the label or
        ' value needs more room.
        tabella.Rows.HeightRule = RowHeightRule.Exactly
        tabella.Rows.Height = height
        ' The only column takes the full layout Width, which is the same width later passed to
        ' RenderObject.
        tabella.AddColumn(Width)

        ' One paragraph holds both lines, with the label first, then a line break, then the value.
        Dim para As Paragraph = tabella.AddRow().Cells(0).AddParagraph
        Dim paratitolo = para.AddFormattedText(Utility.TryParseDefault(drL.Item("Etichetta"), "Nr. Colli"))
        ' The label's own style overrides the paragraph style set below, so only the text after
        ' the line break takes "Descrizione".
        paratitolo.Style = "Intestazione"
        para.AddLineBreak()
        para.Style = "Descrizione"
        ' The package count comes from the "colli" column of the order row and prints as empty
        ' text when TryParse falls back to "".
        para.AddText(Utility.TryParse(dr.Item("colli"), ""))

        ' PrepareDocument formats the document so RenderObject can then draw the table alone, with
        ' its top-left corner at PosX, PosY on gfx, outside any page flow.
        renderer.PrepareDocument()
        renderer.RenderObject(gfx, PosX, PosY, Width, tabella)

        Exit Sub
    End Sub
    ''' <summary>
    ''' Repeats the package-count routine step for step, except for the default label and the data
    ''' column it prints.
    ''' </summary>
    Public Sub StampaPesoLordo(ByVal idtipologia As Integer, dr As DataRow, drL As DataRow, gfx As XGraphics)
        Dim document As New Document
        Dim sect As Section = document.AddSection

        'disegno oggetti
        Dim renderer As New DocumentRenderer(document)

        ' The layout row supplies the same columns here, so a layout made for one of the three
        ' elements can be reused for another.
        Dim PosX As String = Utility.TryParse(drL.Item("PosX"), "")
        Dim PosY As String = Utility.TryParse(drL.Item("PosY"), "")
        Dim Width As String = Utility.TryParse(drL.Item("Width"), "")
        Dim height As String = Utility.TryParse(drL.Item("height"), "")
        Dim borders As String = Utility.TryParse(drL.Item("Borders"), "")

        'lo stile dell'etichetta
        Dim StyleLabel As Style = document.AddStyle("Intestazione", "Heading1")
        StyleLabel.Font.Name = Utility.TryParseDefault(drL.Item("LabelFontName"), "Verdana")
        StyleLabel.Font.Size = Utility.TryParseDefault(drL.Item("LabelFontSize"), "6mm")
        If InStr(Utility.TryParse(drL.Item("LabelFontStyle"), ""), "Bold") Then
            StyleLabel.Font.Bold = True
        Else
            StyleLabel.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL.Item("LabelFontStyle"), ""), "Italic") Then
            StyleLabel.Font.Italic = True
        Else
            StyleLabel.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL.Item("TextAlign"), ""), "Left") Then
            StyleLabel.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL.Item("TextAlign"), ""), "Right") Then
            StyleLabel.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            StyleLabel.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        'lo stile del testo
        Dim StyleDescrizione As Style = document.AddStyle("Descrizione", "Normal")
        StyleDescrizione.Font.Name = Utility.TryParseDefault(drL.Item("ElementFontName"), "Verdana")
        StyleDescrizione.Font.Size = Utility.TryParseDefault(drL.Item("ElementFontSize"), "3mm")
        If InStr(Utility.TryParse(drL.Item("ElementFontStyle"), ""), "Bold") Then
            StyleDescrizione.Font.Bold = True
        Else
            StyleDescrizione.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL.Item("ElementFontStyle"), ""), "Italic") Then
            StyleDescrizione.Font.Italic = True
        Else
            StyleDescrizione.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL.Item("ElementTextAlign"), ""), "Left") Then
            StyleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL.Item("ElementTextAlign"), ""), "Right") Then
            StyleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            StyleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If


        Dim tabella As MigraDoc.DocumentObjectModel.Tables.Table = sect.AddTable
        tabella.Borders.Top.Visible = IIf(InStr(borders, "Top"), True, False)
        tabella.Borders.Bottom.Visible = IIf(InStr(borders, "Bottom"), True, False)
        tabella.Borders.Left.Visible = IIf(InStr(borders, "Left"), True, False)
        tabella.Borders.Right.Visible = IIf(InStr(borders, "Right"), True, False)
        tabella.BottomPadding = 2
        tabella.TopPadding = 2
        tabella.LeftPadding = 4
        tabella.RightPadding = 4
        tabella.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Top
        tabella.Rows.HeightRule = RowHeightRule.Exactly
        ' The value line is cut off visually if the fixed height leaves no room below the label.
        tabella.Rows.Height = height
        tabella.AddColumn(Width)

        Dim para As Paragraph = tabella.AddRow().Cells(0).AddParagraph
        ' The layout "Etichetta" replaces the default "Peso Lordo" whenever it has a value.
        Dim paratitolo = para.AddFormattedText(Utility.TryParseDefault(drL.Item("Etichetta"), "Peso Lordo"))
        paratitolo.Style = "Intestazione"
        para.AddLineBreak()
        para.Style = "Descrizione"
        ' The gross weight is printed as text taken from the "peso" column, with no number
        ' formatting or unit added here.
        para.AddText(Utility.TryParse(dr.Item("peso"), ""))

        renderer.PrepareDocument()
        ' The same Width sizes both the column and the rendered area, so the two stay aligned.
        renderer.RenderObject(gfx, PosX, PosY, Width, tabella)

        Exit Sub
    End Sub
    ''' <summary>
    ''' Same steps as the two routines above, reading the net weight instead.
    ''' </summary>
    Public Sub StampaPesoNetto(ByVal idtipologia As Integer, dr As DataRow, drL As DataRow, gfx As XGraphics)
        Dim document As New Document
        Dim sect As Section = document.AddSection

        'disegno oggetti
        Dim renderer As New DocumentRenderer(document)

        Dim PosX As String = Utility.TryParse(drL.Item("PosX"), "")
        Dim PosY As String = Utility.TryParse(drL.Item("PosY"), "")
        Dim Width As String = Utility.TryParse(drL.Item("Width"), "")
        Dim height As String = Utility.TryParse(drL.Item("height"), "")
        Dim borders As String = Utility.TryParse(drL.Item("Borders"), "")

        'lo stile dell'etichetta
        Dim StyleLabel As Style = document.AddStyle("Intestazione", "Heading1")
        StyleLabel.Font.Name = Utility.TryParseDefault(drL.Item("LabelFontName"), "Verdana")
        ' The font size is text such as the default "6mm", so the layout may give sizes in any
        ' unit that MigraDoc accepts.
        StyleLabel.Font.Size = Utility.TryParseDefault(drL.Item("LabelFontSize"), "6mm")
        If InStr(Utility.TryParse(drL.Item("LabelFontStyle"), ""), "Bold") Then
            StyleLabel.Font.Bold = True
        Else
            StyleLabel.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL.Item("LabelFontStyle"), ""), "Italic") Then
            StyleLabel.Font.Italic = True
        Else
            StyleLabel.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL.Item("TextAlign"), ""), "Left") Then
            StyleLabel.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL.Item("TextAlign"), ""), "Right") Then
            StyleLabel.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            StyleLabel.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        'lo stile del testo
        Dim StyleDescrizione As Style = document.AddStyle("Descrizione", "Normal")
        StyleDescrizione.Font.Name = Utility.TryParseDefault(drL.Item("ElementFontName"), "Verdana")
        StyleDescrizione.Font.Size = Utility.TryParseDefault(drL.Item("ElementFontSize"), "3mm")
        If InStr(Utility.TryParse(drL.Item("ElementFontStyle"), ""), "Bold") Then
            StyleDescrizione.Font.Bold = True
        Else
            StyleDescrizione.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL.Item("ElementFontStyle"), ""), "Italic") Then
            StyleDescrizione.Font.Italic = True
        Else
            StyleDescrizione.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL.Item("ElementTextAlign"), ""), "Left") Then
            StyleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL.Item("ElementTextAlign"), ""), "Right") Then
            StyleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            StyleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If


        Dim tabella As MigraDoc.DocumentObjectModel.Tables.Table = sect.AddTable
        tabella.Borders.Top.Visible = IIf(InStr(borders, "Top"), True, False)
        tabella.Borders.Bottom.Visible = IIf(InStr(borders, "Bottom"), True, False)
        tabella.Borders.Left.Visible = IIf(InStr(borders, "Left"), True, False)
        tabella.Borders.Right.Visible = IIf(InStr(borders, "Right"), True, False)
        tabella.BottomPadding = 2
        tabella.TopPadding = 2
        tabella.LeftPadding = 4
        tabella.RightPadding = 4
        tabella.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Top
        tabella.Rows.HeightRule = RowHeightRule.Exactly
        tabella.Rows.Height = height
        tabella.AddColumn(Width)

        Dim para As Paragraph = tabella.AddRow().Cells(0).AddParagraph
        ' When the layout row leaves "Etichetta" empty, the label reads "Peso Netto".
        Dim paratitolo = para.AddFormattedText(Utility.TryParseDefault(drL.Item("Etichetta"), "Peso Netto"))
        paratitolo.Style = "Intestazione"
        para.AddLineBreak()
        para.Style = "Descrizione"
        ' The net weight comes from the "pesoNetto" column, which is separate from the "peso"
        ' column used for the gross weight.
        para.AddText(Utility.TryParse(dr.Item("pesoNetto"), ""))

        renderer.PrepareDocument()
        ' Each call draws directly onto the caller's gfx, so elements printed on the same surface
        ' overlap if their layout positions overlap.
        renderer.RenderObject(gfx, PosX, PosY, Width, tabella)

        Exit Sub
    End Sub

#End Region

End Class
