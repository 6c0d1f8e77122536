' Draws fixed-position boxes of fiscal data onto an existing PDF page, each placed and sized by
' one layout row (drL) that supplies position, size, fonts, alignment, borders and label. Both
' methods build a throwaway MigraDoc document holding one single-column table: a heading row with
' the label, then one body row whose single paragraph gets one line per row of the second table in
' dsProdotti. StampaSubImposta writes each row's SubImposta formatted by TipoEtichetta and returns
' their sum. StampaDettagliFiscali writes each row's Tipologia and returns nothing. Each renders
' its table straight onto the caller's XGraphics, so it needs no page of its own.
Imports GestionaleSemplice.GestioneFatture

Partial Public Class StampaDaLayout

    ''' <summary>
    ''' Prints one tax amount per product row and returns the total, leaving out rows flagged FLGFCI
    ''' = 1. Example: SubImposta 10.00, 5.00 (FLGFCI 1) and 2.50 print as 10.00, 0 and 2.50 and
    ''' return 12.50; an empty product table prints an empty body and returns 0.
    ''' </summary>
    Public Function StampaSubImposta(idtipologia As Integer, dr As DataRow, drL As DataRow, dsProdotti As DataSet, gfx As PdfSharp.Drawing.XGraphics) As Decimal

        ' The document exists only to carry the styles and the table for the renderer; no section
        ' of it is ever printed as a page.
        Dim document As New MigraDoc.DocumentObjectModel.Document()
        Dim secto1 As MigraDoc.DocumentObjectModel.Section
        secto1 = document.AddSection

        Dim printer As New MigraDoc.Rendering.DocumentRenderer(document)

        ' Position and width stay strings with their unit (for example "20mm") and go unchanged to
        ' AddColumn and RenderObject.
        Dim posx As String = Utility.TryParse(drL("PosX"), "")
        Dim posy As String = Utility.TryParse(drL("PosY"), "")
        Dim width As String = Utility.TryParse(drL("Width"), "")
        Dim height As String = Utility.TryParse(drL("height"), "")

        Dim Borders As String = Utility.TryParse(drL("Borders"), "")

        ' The style names "Intestazione" and "Descrizione" are what the two table rows refer to
        ' later, so they must match.
        Dim style3 As MigraDoc.DocumentObjectModel.Style = document.AddStyle("Intestazione", "Heading1")
        style3.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
        style3.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")

        ' InStr returns 0 when the word is absent, so a value such as "Bold, Italic" turns on both
        ' flags and an empty value turns on neither.
        If (InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") <> 0) Then
            style3.Font.Bold = True
        Else
            style3.Font.Bold = False
        End If

        If (InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") <> 0) Then
            style3.Font.Italic = True
        Else
            style3.Font.Italic = False
        End If

        ' Left is tested before Right, and any other value, including empty, centres the label.
        If (InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") <> 0) Then
            style3.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left
        ElseIf (InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") <> 0) Then
            style3.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right
        Else
            style3.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
        End If

        Dim style4 As MigraDoc.DocumentObjectModel.Style = document.AddStyle("Descrizione", "Normal")
        style4.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        style4.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")


        If (InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") <> 0) Then
            style4.Font.Bold = True
        Else
            style4.Font.Bold = False
        End If

        If (InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") <> 0) Then
            style4.Font.Italic = True
        Else
            style4.Font.Italic = False
        End If

        If (InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") <> 0) Then
            style4.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left
        ElseIf (InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") <> 0) Then
            style4.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right
        Else
            style4.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
        End If

        ' Each side of the outer frame is shown only when its name appears in the Borders text,
        ' for example "Top Bottom" draws two lines.
        Dim table As MigraDoc.DocumentObjectModel.Tables.Table = secto1.AddTable()
        table.Borders.Top.Visible = IIf((InStr(Borders, "Top") <> 0), True, False)
        table.Borders.Bottom.Visible = IIf((InStr(Borders, "Bottom") <> 0), True, False)
        table.Borders.Left.Visible = IIf((InStr(Borders, "Left") <> 0), True, False)
        table.Borders.Right.Visible = IIf((InStr(Borders, "Right") <> 0), True, False)
        ' Plain numbers convert to MigraDoc units in points.
        table.BottomPadding = 2
        table.TopPadding = 2
        table.LeftPadding = 4
        table.RightPadding = 4
        table.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Top
        ' With Exactly, rows keep the heights set below and do not grow with their text, so lines
        ' beyond the body height do not enlarge the box.
        table.Rows.HeightRule = MigraDoc.DocumentObjectModel.Tables.RowHeightRule.Exactly

        ' A single column as wide as the layout box holds both rows.
        table.AddColumn(width)


        Dim row As MigraDoc.DocumentObjectModel.Tables.Row = table.AddRow()
        row.HeadingFormat = True
        row.Style = "Intestazione"
        row.Cells(0).AddParagraph(Utility.TryParseDefault(drL("Etichetta"), "Imposta"))
        ' The box height is the number before the first "m" of Height, with any dot turned into a
        ' comma before parsing; for "30.5mm" the text parsed is "30,5". Height is expected to
        ' carry a unit starting with m, since a value without one gives a negative length to Left.
        Dim h As Double = Utility.TryParse(Left(drL("Height"), drL("Height").ToString().IndexOf("m")).Replace(".", ","), 0.0)
        ' The heading row is the label font size in millimetres plus 2, for example 6mm gives 8mm.
        Dim h1 As Double = style3.Font.Size.Millimeter + 2
        row.Height = Utility.TryParse(h1, "") & "mm"
        ' GrigliaTabella = 1 draws a line under the heading, separating it from the body.
        If Utility.TryParse(drL("GrigliaTabella"), 0) = 1 Then
            row.Borders.Bottom.Visible = True
        Else
            row.Borders.Bottom.Visible = False
        End If

        row = table.AddRow()
        row.Style = "Descrizione"
        ' The body takes what is left of the box, for example 30 - 8 = 22mm, so heading plus body
        ' match Height.
        row.Height = Utility.TryParse(h - h1, "") & "mm"
        ' All amounts go into this one paragraph, separated by line breaks, rather than into one
        ' row each.
        Dim par As MigraDoc.DocumentObjectModel.Paragraph = row.Cells(0).AddParagraph

        Dim totaleImporto As Decimal = 0D
        ' Only the second table of dsProdotti is read; each of its rows yields exactly one printed
        ' line.
        For Each drM As DataRow In dsProdotti.Tables(1).Rows
            ' TipoEtichetta picks the format: "decimal" prints the bare number via clearString,
            ' "euro" to "euro4" add the currency symbol with the given decimals, and any other
            ' value uses 4 decimals like "euro4".
            Select Case drL("TipoEtichetta")
                Case "decimal"
                    ' A row with FLGFCI = 1 prints zero instead of its SubImposta, keeping its
                    ' line so the list stays aligned with the other product columns.
                    If Utility.TryParse(drM("FLGFCI"), 0) = 1 Then
                        par.AddText(clearString(Utility.tryparseDecimal(0, 0D)))
                    Else

                        par.AddText(clearString(Utility.tryparseDecimal(drM("SubImposta"), 0D)))

                    End If

                Case "euro"
                    If Utility.TryParse(drM("FLGFCI"), 0) = 1 Then
                        par.AddText(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(0, 0D), "2"))
                    Else

                        par.AddText(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(drM("SubImposta"), 0D), "2"))

                    End If

                Case "euro2"
                    If Utility.TryParse(drM("FLGFCI"), 0) = 1 Then
                        par.AddText(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(0, 0D), 2))
                    Else

                        par.AddText(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(drM("SubImposta"), 0D), 2))

                    End If

                Case "euro3"
                    If Utility.TryParse(drM("FLGFCI"), 0) = 1 Then
                        par.AddText(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(0, 0D), 3))
                    Else

                        par.AddText(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(drM("SubImposta"), 0D), 3))

                    End If

                Case "euro4"
                    If Utility.TryParse(drM("FLGFCI"), 0) = 1 Then
                        par.AddText(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(0, 0D), 4))
                    Else

                        par.AddText(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(drM("SubImposta"), 0D), 4))

                    End If

                Case Else

                    If Utility.TryParse(drM("FLGFCI"), 0) = 1 Then
                        par.AddText(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(0, 0D), 4))
                    Else

                        par.AddText(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(drM("SubImposta"), 0D), 4))

                    End If

            End Select
            ' The total follows the same FLGFCI rule as the printed value, so the returned sum
            ' equals the sum of the printed amounts.
            If Utility.TryParse(drM("FLGFCI"), 0) <> 1 Then totaleImporto += Utility.tryparseDecimal(drM("SubImposta"), 0D)
            ' The break follows every entry, including the last, so each amount sits on its own
            ' line.
            par.AddLineBreak()
        Next
        ' PrepareDocument lays out the styles and table first; RenderObject then draws the table
        ' alone at PosX/PosY with the layout width.
        printer.PrepareDocument()
        printer.RenderObject(gfx, posx, posy, width, table)

        ' Only the total is returned; the drawing itself is already on gfx.
        Return totaleImporto


    End Function

    ''' <summary>
    ''' Lists the Tipologia of each product row in a box built exactly like the one in
    ''' StampaSubImposta, with "Dettagli Fiscali" as the default label.
    ''' </summary>
    Public Sub StampaDettagliFiscali(idtipologia As Integer, dr As DataRow, drL As DataRow, dsProdotti As DataSet, gfx As PdfSharp.Drawing.XGraphics)

        Dim document As New MigraDoc.DocumentObjectModel.Document()
        Dim secto1 As MigraDoc.DocumentObjectModel.Section
        secto1 = document.AddSection

        Dim printer As New MigraDoc.Rendering.DocumentRenderer(document)

        Dim posx As String = Utility.TryParse(drL("PosX"), "")
        Dim posy As String = Utility.TryParse(drL("PosY"), "")
        Dim width As String = Utility.TryParse(drL("Width"), "")
        Dim height As String = Utility.TryParse(drL("height"), "")

        Dim Borders As String = Utility.TryParse(drL("Borders"), "")

        Dim style3 As MigraDoc.DocumentObjectModel.Style = document.AddStyle("Intestazione", "Heading1")
        style3.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
        style3.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")

        If (InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") <> 0) Then
            style3.Font.Bold = True
        Else
            style3.Font.Bold = False
        End If

        If (InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") <> 0) Then
            style3.Font.Italic = True
        Else
            style3.Font.Italic = False
        End If

        If (InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") <> 0) Then
            style3.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left
        ElseIf (InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") <> 0) Then
            style3.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right
        Else
            style3.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
        End If

        Dim style4 As MigraDoc.DocumentObjectModel.Style = document.AddStyle("Descrizione", "Normal")
        style4.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        style4.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")


        If (InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") <> 0) Then
            style4.Font.Bold = True
        Else
            style4.Font.Bold = False
        End If

        If (InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") <> 0) Then
            style4.Font.Italic = True
        Else
            style4.Font.Italic = False
        End If

        If (InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") <> 0) Then
            style4.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left
        ElseIf (InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") <> 0) Then
            style4.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right
        Else
            style4.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
        End If

        Dim table As MigraDoc.DocumentObjectModel.Tables.Table = secto1.AddTable()
        table.Borders.Top.Visible = IIf((InStr(Borders, "Top") <> 0), True, False)
        table.Borders.Bottom.Visible = IIf((InStr(Borders, "Bottom") <> 0), True, False)
        table.Borders.Left.Visible = IIf((InStr(Borders, "Left") <> 0), True, False)
        table.Borders.Right.Visible = IIf((InStr(Borders, "Right") <> 0), True, False)
        table.BottomPadding = 2
        table.TopPadding = 2
        table.LeftPadding = 4
        table.RightPadding = 4
        table.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Top
        table.Rows.HeightRule = MigraDoc.DocumentObjectModel.Tables.RowHeightRule.Exactly

        table.AddColumn(width)


        Dim row As MigraDoc.DocumentObjectModel.Tables.Row = table.AddRow()
        row.HeadingFormat = True
        row.Style = "Intestazione"
        row.Cells(0).AddParagraph(Utility.TryParseDefault(drL("Etichetta"), "Dettagli Fiscali"))

        ' Same split as StampaSubImposta: heading gets label size plus 2mm, body gets the rest of
        ' Height.
        Dim h As Double = Utility.TryParse(Left(drL("Height"), drL("Height").ToString().IndexOf("m")).Replace(".", ","), 0.0)
        Dim h1 As Double = style3.Font.Size.Millimeter + 2
        row.Height = Utility.TryParse(h1, "") & "mm"
        If Utility.TryParse(drL("GrigliaTabella"), 0) = 1 Then
            row.Borders.Bottom.Visible = True
        Else
            row.Borders.Bottom.Visible = False
        End If

        row = table.AddRow()
        row.Style = "Descrizione"
        row.Height = Utility.TryParse(h - h1, "") & "mm"
        Dim par As MigraDoc.DocumentObjectModel.Paragraph = row.Cells(0).AddParagraph

        ' Each row prints its Tipologia as is, with an empty line for a missing value, so lines
        ' match the product rows one to one.
        For Each drM As DataRow In dsProdotti.Tables(1).Rows

            par.AddText(Utility.TryParse(drM("Tipologia"), ""))
            par.AddLineBreak()
        Next

        ' As above, the table is laid out first and then drawn directly onto the caller's page at
        ' the layout position.
        printer.PrepareDocument()
        printer.RenderObject(gfx, posx, posy, width, table)

    End Sub
End Class
