' Draws layout-driven blocks onto a PdfSharp page: a table of expense rows, and two single-cell
' boxes that show a label over a value for the transport reason and the look of the goods. Each
' method builds a throwaway MigraDoc document to hold its styles and table. It reads position,
' size, fonts and borders from layout DataRows, then draws the table at those coordinates on the
' caller's XGraphics through a DocumentRenderer. For the expense table, layout rows are picked by
' IdModulo: 46 gives the body area, 48 the header, and 47 one row per column sorted by ColumnItem.
' Both the cell filling and the column alignment rely on that same sort order.
Imports MySql.Data.MySqlClient
Imports EntityFramework.Extensions
Imports GestionaleSemplice.MobytSDK
Imports GestionaleSemplice.NormalizzazioneIndirizzo
Imports GestionaleSempliceDataModels
Imports JalleNor
Imports JalleNorContext
Imports ZalmeLia
Imports GSBLL
Imports Gss = GestionaleSemplice.SdiF
Imports MigraDoc
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.Rendering
Imports MigraDoc.DocumentObjectModel.Tables
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts

Partial Public Class StampaDaLayout


    ''' <summary>
    ''' Fills the expense table one row per expense record and one cell per column layout row, sets
    ''' each column's alignment, and draws the table at the body area's position and width.
    ''' </summary>
    Public Overloads Sub StampaTabellaSpese(pdfdoc As PdfSharp.Pdf.PdfDocument, dr As DataRow, dslayout As DataSet, dsSpese As DataSet, gfx As XGraphics)

        Dim docLista = New Document()
        Dim sct = docLista.AddSection()

        Dim oRendererLista = New DocumentRenderer(docLista)

        ' Select returns an array, so if no layout row has IdModulo 46 or 48, taking element (0)
        ' throws.
        Dim drLinea = dslayout.Tables(0).Select("IdModulo = " & 46)(0)
        Dim drIntestazione = dslayout.Tables(0).Select("IdModulo = " & 48)(0)
        Dim borders As String = TryParse(drIntestazione("Borders"), "")

        Dim PosX As String = TryParse(drLinea("PosX"), "")
        Dim PosY As String = TryParse(drLinea("PosY"), "")
        Dim width As String = TryParse(drLinea("Width"), "")
        Dim height As String = TryParse(drLinea("height"), "")
        Dim righe As Boolean
        ' ToUpper makes this match case-insensitive, so "Intestazione" and "INTESTAZIONE" both set
        ' the flag passed to CreaTabellaSpese.
        If TryParse(drLinea("TipoEtichetta"), "").ToUpper = "INTESTAZIONE" Then
            righe = True
        Else
            righe = False
        End If

        ' Cells are later reached by position, so the columns of this table must line up with the
        ' IdModulo 47 rows taken in ColumnItem order.
        Dim table As Table = CreaTabellaSpese(sct, dslayout, docLista, righe)

        ' With the Exactly rule every row keeps this height whatever its content holds, so longer
        ' text does not make a row grow.
        table.Rows.HeightRule = RowHeightRule.Exactly
        table.Rows.Height = TryParseDefault(drIntestazione("Height"), "5mm")

        Dim I As Integer = 0

        ' Both heights are read as units and taken in millimetres, so "60mm" gives 60 and
        ' "7.5mm" gives 7.5. The header height is the same value given to the rows above.
        Dim altLinea As Unit = TryParseDefault(drLinea("Height"), "0mm")
        Dim ImpLinea As Double = altLinea.Millimeter
        Dim ImpIntest As Double = table.Rows.Height.Millimeter
        ' Body height over header row height, minus one. For example, 60mm and 5mm give
        ' Floor(12) - 1 = 11. A header height of zero gives no rows.
        Dim numerorighe As Short = If(ImpIntest > 0, Math.Floor(ImpLinea / ImpIntest) - 1, 0)


        ' With no expense dataset, or one with no tables, no data rows are added, and the table is
        ' drawn with only what CreaTabellaSpese put in it.
        If dsSpese IsNot Nothing Then
            If dsSpese.Tables.Count > 0 Then
                Dim nrSpese = dsSpese.Tables(0).Rows.Count
                ' The expense lines are read from the dataset's second table. Each record becomes
                ' one new table row.
                For Each dRiga As DataRow In dsSpese.Tables(1).Rows
                    I += 1
                    Dim row As Row = table.AddRow
                    Dim valoreelemnto = ""
                    Dim numera As Integer = 0
                    ' The column layout rows are taken sorted by ColumnItem, so numera equals the
                    ' column index. For example, the third layout row fills Cells(2), reading the
                    ' field named in ColonnaDBProdotti.
                    For Each dL As DataRow In dslayout.Tables(0).Select("IdModulo = " & 47, "ColumnItem ASC")

                        ' Type names are matched exactly as written in lower case. An unknown type
                        ' leaves the cell empty, but numera still advances, so the later cells
                        ' stay in their own columns.
                        Select Case dL("TipoEtichetta")
                            Case "stringa"
                                valoreelemnto = TryParse(dRiga(dL("ColonnaDBProdotti")), "")
                                row.Cells(numera).AddParagraph(valoreelemnto)
                            Case "decimal"
                                row.Cells(numera).AddParagraph(clearString(tryparseDecimal(dRiga(dL("ColonnaDBProdotti")), 0)))
                            Case "euro"
                                ' The euro variants differ only in the last argument passed to
                                ' ValutaOutSimbolo. "euro" passes "2" as text, while euro2, euro3
                                ' and euro4 pass 2, 3 and 4.
                                row.Cells(numera).AddParagraph(ValutaOutSimbolo(valuta, tryparseDecimal(dRiga(dL("ColonnaDBProdotti")), 0), "2"))
                            Case "euro2"
                                row.Cells(numera).AddParagraph(ValutaOutSimbolo(valuta, tryparseDecimal(dRiga(dL("ColonnaDBProdotti")), 0), 2))
                            Case "euro3"
                                row.Cells(numera).AddParagraph(ValutaOutSimbolo(valuta, tryparseDecimal(dRiga(dL("ColonnaDBProdotti")), 0), 3))
                            Case "euro4"
                                row.Cells(numera).AddParagraph(ValutaOutSimbolo(valuta, tryparseDecimal(dRiga(dL("ColonnaDBProdotti")), 0), 4))
                            Case "data"
                                ' Dates pass the raw field value to DateOutput without any earlier
                                ' conversion.
                                row.Cells(numera).AddParagraph(DateOutput(dRiga(dL("ColonnaDBProdotti"))))
                        End Select
                        numera = numera + 1
                    Next

                Next

            End If
        End If


        ' This repeats the IdModulo 47 query with the same sort, so j points at the same column
        ' that numera filled above.
        Dim j = 0
        For Each Drw As DataRow In dslayout.Tables(0).Select("IdModulo = " & 47, "ColumnItem ASC")
            ' InStr returns the match position, and any non-zero result counts as True. "Left" is
            ' tested first, so a value holding both words aligns left. Anything with neither word
            ' is centred.
            If InStr(TryParseDefault(Drw("TextAlign"), ""), "Left") Then
                table.Columns(j).Format.Alignment = ParagraphAlignment.Left

            ElseIf InStr(TryParseDefault(Drw("TextAlign"), ""), "Right") Then
                table.Columns(j).Format.Alignment = ParagraphAlignment.Right
            Else
                table.Columns(j).Format.Alignment = ParagraphAlignment.Center
            End If
            j = j + 1
        Next


        ' PrepareDocument lays out the throwaway document before RenderObject draws only the table
        ' at PosX, PosY with the given width.
        oRendererLista.PrepareDocument()
        oRendererLista.RenderObject(gfx, PosX, PosY, width, table)

    End Sub
    ''' <summary>
    ''' Draws one bordered cell with the layout's label, default "Causale Trasporto", a line break,
    ''' then the record's CausaleTrasporto text. Position, size and fonts come from the layout row
    ''' drL.
    ''' </summary>
    Sub StampaCausaleTrasporto(idtipologia As Integer, dr As DataRow, drL As DataRow, gfx As XGraphics)
        Dim docLista = New Document()
        Dim sct = docLista.AddSection()
        Dim oRendererLista = New DocumentRenderer(docLista)
        Dim PosX As String = TryParse(drL("PosX"), "")
        Dim PosY As String = TryParse(drL("PosY"), "")
        Dim width As String = TryParse(drL("Width"), "")
        Dim height As String = TryParse(drL("height"), "")
        Dim borders As String = TryParse(drL("Borders"), "")

        ' The styles are added to a fresh document on each call, so the names "Intestazione" and
        ' "Descrizione" never clash between calls.
        Dim style = docLista.AddStyle("Intestazione", "Heading1")
        style.Font.Name = TryParseDefault(drL("LabelFontName"), "Verdana")
        style.Font.Size = TryParseDefault(drL("LabelFontSize"), "6mm")
        ' Bold and italic are found by substring, so a style string such as "Bold, Italic" sets
        ' both flags.
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Bold") Then
            style.Font.Bold = True
        Else
            style.Font.Bold = False
        End If

        If InStr(TryParse(drL("LabelFontStyle"), ""), "Italic") Then
            style.Font.Italic = True
        Else
            style.Font.Italic = False
        End If

        ' The label style takes TextAlign, while the value style below takes ElementTextAlign.
        ' Both fall back to centre.
        If InStr(TryParseDefault(drL("TextAlign"), ""), "Left") Then
            style.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(TryParseDefault(drL("TextAlign"), ""), "Right") Then
            style.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            style.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        Dim style1 = docLista.AddStyle("Descrizione", "Normal")
        style1.Font.Name = TryParseDefault(drL("ElementFontName"), "Verdana")
        style1.Font.Size = TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(TryParse(drL("ElementFontStyle"), ""), "Bold") Then
            style1.Font.Bold = True
        Else
            style1.Font.Bold = False
        End If

        If InStr(TryParse(drL("ElementFontStyle"), ""), "Italic") Then
            style1.Font.Italic = True
        Else
            style1.Font.Italic = False
        End If

        If InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Left") Then
            style1.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Right") Then
            style1.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            style1.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        Dim table As Table = sct.AddTable()

        ' Each side's border shows only if its name appears in the Borders text. For example,
        ' "Top,Bottom" draws only the horizontal edges.
        table.Borders.Top.Visible = IIf(InStr(borders, "Top"), True, False)
        table.Borders.Bottom.Visible = IIf(InStr(borders, "Bottom"), True, False)
        table.Borders.Left.Visible = IIf(InStr(borders, "Left"), True, False)
        table.Borders.Right.Visible = IIf(InStr(borders, "Right"), True, False)


        ' Plain numbers convert to MigraDoc units in points, so the padding is 2pt top and bottom
        ' and 4pt at the sides.
        table.BottomPadding = 2
        table.TopPadding = 2

        table.LeftPadding = 4
        table.RightPadding = 4

        table.Rows.VerticalAlignment = VerticalAlignment.Top


        table.Rows.HeightRule = RowHeightRule.Exactly
        ' The row is fixed at the layout height, so a long value cannot grow the box past its
        ' space on the page.
        table.Rows.Height = height

        table.AddColumn(width)
        ' Label and value share one paragraph in the single cell. The label is a formatted run
        ' with its own style, and the break puts the value on the next line.
        Dim pr As Paragraph = table.AddRow.Cells(0).AddParagraph()
        Dim label As FormattedText = pr.AddFormattedText(TryParseDefault(drL("Etichetta"), "Causale Trasporto"))
        label.Style = "Intestazione"

        pr.AddLineBreak()
        ' Setting the paragraph style after adding the label gives the rest of the paragraph the
        ' "Descrizione" font, while the label run keeps "Intestazione".
        pr.Style = "Descrizione"
        pr.AddText(TryParse(dr("CausaleTrasporto"), ""))

        oRendererLista.PrepareDocument()
        oRendererLista.RenderObject(gfx, PosX, PosY, width, table)

    End Sub
    ''' <summary>
    ''' Works the same way as StampaCausaleTrasporto, but the default label is "Aspetto dei beni"
    ''' and the value comes from the record's AspettoBeni field.
    ''' </summary>
    Sub StampaAspettoBeni(idtipologia As Integer, dr As DataRow, drL As DataRow, gfx As XGraphics)
        Dim docLista = New Document()
        Dim sct = docLista.AddSection()
        Dim oRendererLista = New DocumentRenderer(docLista)
        Dim PosX As String = TryParse(drL("PosX"), "")
        Dim PosY As String = TryParse(drL("PosY"), "")
        Dim width As String = TryParse(drL("Width"), "")
        Dim height As String = TryParse(drL("height"), "")
        Dim borders As String = TryParse(drL("Borders"), "")

        Dim style = docLista.AddStyle("Intestazione", "Heading1")
        style.Font.Name = TryParseDefault(drL("LabelFontName"), "Verdana")
        style.Font.Size = TryParseDefault(drL("LabelFontSize"), "6mm")
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Bold") Then
            style.Font.Bold = True
        Else
            style.Font.Bold = False
        End If

        If InStr(TryParse(drL("LabelFontStyle"), ""), "Italic") Then
            style.Font.Italic = True
        Else
            style.Font.Italic = False
        End If

        If InStr(TryParseDefault(drL("TextAlign"), ""), "Left") Then
            style.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(TryParseDefault(drL("TextAlign"), ""), "Right") Then
            style.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            style.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        Dim style1 = docLista.AddStyle("Descrizione", "Normal")
        style1.Font.Name = TryParseDefault(drL("ElementFontName"), "Verdana")
        style1.Font.Size = TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(TryParse(drL("ElementFontStyle"), ""), "Bold") Then
            style1.Font.Bold = True
        Else
            style1.Font.Bold = False
        End If

        If InStr(TryParse(drL("ElementFontStyle"), ""), "Italic") Then
            style1.Font.Italic = True
        Else
            style1.Font.Italic = False
        End If

        If InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Left") Then
            style1.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Right") Then
            style1.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            style1.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        Dim table As Table = sct.AddTable()

        table.Borders.Top.Visible = IIf(InStr(borders, "Top"), True, False)
        table.Borders.Bottom.Visible = IIf(InStr(borders, "Bottom"), True, False)
        table.Borders.Left.Visible = IIf(InStr(borders, "Left"), True, False)
        table.Borders.Right.Visible = IIf(InStr(borders, "Right"), True, False)


        table.BottomPadding = 2
        table.TopPadding = 2

        table.LeftPadding = 4
        table.RightPadding = 4

        table.Rows.VerticalAlignment = VerticalAlignment.Top


        table.Rows.HeightRule = RowHeightRule.Exactly
        table.Rows.Height = height

        table.AddColumn(width)
        Dim pr As Paragraph = table.AddRow.Cells(0).AddParagraph()
        Dim label As FormattedText = pr.AddFormattedText(TryParseDefault(drL("Etichetta"), "Aspetto dei beni"))
        label.Style = "Intestazione"

        pr.AddLineBreak()
        pr.Style = "Descrizione"
        ' A null or missing value falls back through TryParse to an empty string, leaving only the
        ' label in the box.
        pr.AddText(TryParse(dr("AspettoBeni"), ""))

        oRendererLista.PrepareDocument()
        oRendererLista.RenderObject(gfx, PosX, PosY, width, table)

    End Sub

End Class
