' Draws payment information onto an existing PDF page, taking position, size, fonts and borders
' from layout rows. StampaPagamenti draws a single-column box with a caption row and one
' fixed-height row that lists every payment as running text. StampaTabellaPagamenti builds a
' multi-column table with one row per payment; its columns and formats come from the layout rows
' with IdModulo 44 and its area from IdModulo 43. Both methods build a throwaway MigraDoc document
' only to hold the table, then prepare it and render that table at the layout coordinates through
' the caller's XGraphics. AltezzaInMm turns layout heights into millimetres for the row-height and
' row-count arithmetic.
#Region "Imports"

Imports GestionaleSempliceDataModels
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.Rendering
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System
Imports System.Data.Entity.Core
Imports MySql.Data.MySqlClient


Imports System.Net.Mail

#End Region

Partial Public Class StampaDaLayout

#Region "Stampa Modulo Pagamenti"

    ''' <summary>
    ''' drL is the layout row for this box, and the first table of dsPagamenti supplies the
    ''' payments. When there are no payment rows, the table still gets its column and borders but no
    ''' rows.
    ''' </summary>
    Public Sub StampaPagamenti(ByVal idtipologia As Integer, ByVal drL As DataRow, ByVal dsPagamenti As DataSet, gfx As XGraphics)

        ' The document only holds the styles and the table. Its section is never output as a page;
        ' only the table is drawn, through RenderObject.
        Dim Document = New Document()

        Dim sectionL = Document.AddSection()
        Dim render = New DocumentRenderer(Document)
        Dim tabella As Table

        Dim PosX As String
        Dim PosY As String
        Dim Width As String
        Dim height As String
        Dim Borders As String

        ' Position and size are kept as text with their unit suffix and passed to the renderer
        ' unchanged.
        PosX = Utility.TryParse(drL("PosX"), "")
        PosY = Utility.TryParse(drL("PosY"), "")
        Width = Utility.TryParse(drL("Width"), "")
        height = Utility.TryParse(drL("height"), "")
        Borders = Utility.TryParse(drL("Borders"), "")

        Dim StyleLabel As Style

        StyleLabel = Document.AddStyle("Intestazione", "Heading1")
        StyleLabel.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
        StyleLabel.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")
        ' InStr returns a 1-based position or 0, so any style text containing "Bold" or "Italic"
        ' switches that flag on, and both can be on together.
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") Then StyleLabel.Font.Bold = True Else StyleLabel.Font.Bold = False
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") Then StyleLabel.Font.Italic = True Else StyleLabel.Font.Italic = False
        ' When TextAlign is empty or names neither Left nor Right, the caption is centred.
        If InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") Then
            StyleLabel.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") Then
            StyleLabel.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            StyleLabel.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        Dim StyleDescrizione As Style

        ' The body style follows the same rules from the Element* columns, with 3mm as its default
        ' font size.
        StyleDescrizione = Document.AddStyle("Descrizione", "Normal")
        StyleDescrizione.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        StyleDescrizione.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") Then StyleDescrizione.Font.Bold = True Else StyleDescrizione.Font.Bold = False
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") Then StyleDescrizione.Font.Italic = True Else StyleDescrizione.Font.Italic = False
        If InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") Then
            StyleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") Then
            StyleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            StyleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        tabella = sectionL.AddTable()

        ' A border side is shown when its name appears anywhere in Borders; for example, "Top
        ' Bottom" draws lines above and below only.
        tabella.Borders.Top.Visible = IIf(InStr(Borders, "Top"), True, False)
        tabella.Borders.Bottom.Visible = IIf(InStr(Borders, "Bottom"), True, False)
        tabella.Borders.Left.Visible = IIf(InStr(Borders, "Left"), True, False)
        tabella.Borders.Right.Visible = IIf(InStr(Borders, "Right"), True, False)
        tabella.BottomPadding = 2
        tabella.TopPadding = 2
        tabella.LeftPadding = 4
        tabella.RightPadding = 4
        tabella.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Top
        ' Exactly fixes each row at the height assigned below, so the box keeps its layout size
        ' however much text it holds.
        tabella.Rows.HeightRule = RowHeightRule.Exactly

        tabella.AddColumn(Width)

        If dsPagamenti IsNot Nothing AndAlso dsPagamenti.Tables.Count > 0 AndAlso dsPagamenti.Tables(0).Rows.Count > 0 Then

            Dim row As Row
            Dim altezza As Double
            Dim altezzaLabel As Double

            row = tabella.AddRow()
            row.HeadingFormat = True
            row.Style = "Intestazione"
            row.Cells(0).AddParagraph(Utility.TryParseDefault(drL("Etichetta"), "Pagamenti"))
            ' The total box height is split between the two rows: the caption row gets its font
            ' size plus 2mm and the body row gets the rest. For example, Height "40mm" with
            ' LabelFontSize "6mm" gives an 8mm caption row and a 32mm body row.
            altezza = AltezzaInMm(drL("Height"))
            altezzaLabel = StyleLabel.Font.Size.Millimeter + 2
            row.Height = Utility.TryParse(altezzaLabel, "") & "mm"
            ' A GrigliaTabella value of 1 draws a line between the caption and the payment list.
            If Utility.TryParse(drL("GrigliaTabella"), 0) = 1 Then row.Borders.Bottom.Visible = True Else row.Borders.Bottom.Visible = False

            row = tabella.AddRow()
            row.Style = "Descrizione"
            row.Height = Utility.TryParse(altezza - altezzaLabel, "") & "mm"
            Dim contatore As Integer = 0
            ' All payments go into one paragraph of the single body cell, so they flow as
            ' continuous text.
            Dim cellaprodotto As Paragraph = row.Cells(0).AddParagraph()

            For Each dr As DataRow In dsPagamenti.Tables(0).Rows
                contatore += 1
                ' Each entry reads "[date amount name: description]". The amount is formatted with
                ' valuta to two decimals, with zero as the fallback for unparsable values.
                cellaprodotto.AddText("[" & Utility.DateOutput(dr("data")) & " " & Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(dr("importo"), Decimal.Zero), "2") & " " & dr("nome"))
                If Utility.TryParse(dr("descrizione"), "") <> "" Then
                    ' With tipoetichetta "ACAPO", line feeds in the description are kept so it can
                    ' break onto new lines. Otherwise each line feed becomes a space, keeping the
                    ' entry on the running line.
                    If Utility.TryParse(drL("tipoetichetta"), "").ToUpper = "ACAPO" Then cellaprodotto.AddText(": " & dr("descrizione")) Else cellaprodotto.AddText(": " & dr("descrizione").Replace(Chr(10), " "))
                End If
                cellaprodotto.AddText("]")
                ' contatore puts the separator only between entries, never after the last one;
                ' three payments get two separators.
                If contatore <> dsPagamenti.Tables(0).Rows.Count Then
                    cellaprodotto.AddText(" ; ")
                    cellaprodotto.AddText("     ")
                End If

            Next

        End If

        ' PrepareDocument has to run before RenderObject so the renderer has laid out the document
        ' that owns the table.
        render.PrepareDocument()
        render.RenderObject(gfx, PosX, PosY, Width, tabella)

    End Sub

#End Region

#Region "Stampa Tabella Pagamenti"

    ''' <summary>
    ''' Module 43 gives the position, width, height and heading choice, module 45 gives the row
    ''' height, and module 44 gives one layout row per column, ordered by ColumnItem. If the module
    ''' 43 or 45 row is missing, the Select(...)(0) lookup fails.
    ''' </summary>
    Public Sub StampaTabellaPagamenti(ByVal pdfdoc As PdfDocument, ByVal dr As DataRow, ByVal dslayout As DataSet, ByVal dsPagamenti As DataSet, gfx As XGraphics)

        Dim Document = New Document()
        Dim sectionP = Document.AddSection()
        Dim render = New DocumentRenderer(Document)

        Dim drP As DataRow
        drP = dslayout.Tables(0).Select("IdModulo = " & 43)(0)

        Dim drt As DataRow
        drt = dslayout.Tables(0).Select("IdModulo = " & 45)(0)

        Dim Borders As String
        Borders = Utility.TryParse(drt("Borders"), "")

        ' These hold the last printed name and description, so a value repeated on consecutive
        ' payment rows is printed only on the first of them.
        Dim OldProdotto As String = ""
        Dim OldSerie As String = ""

        Dim PosX As String
        Dim PosY As String
        Dim Width As String
        Dim height As String
        PosX = Utility.TryParse(drP("PosX"), "")
        PosY = Utility.TryParse(drP("PosY"), "")
        Width = Utility.TryParse(drP("Width"), "")
        height = Utility.TryParse(drP("height"), "")

        Dim blnIntestazione As Boolean
        ' A TipoEtichetta of "INTESTAZIONE" on module 43 requests a heading row from the table
        ' builder.
        If Utility.TryParse(drP("TipoEtichetta"), "").ToUpper = "INTESTAZIONE" Then blnIntestazione = True Else blnIntestazione = False
        Dim tabellaP As Table = CreaTabellaPagamenti(sectionP, dslayout, Document, blnIntestazione)
        tabellaP.Rows.HeightRule = RowHeightRule.Exactly
        tabellaP.Rows.Height = Utility.TryParseDefault(drt("Height"), "5mm")
        Dim righeinserite As Integer = 0
        Dim altezzaPrezzi As Double = AltezzaInMm(drP("Height"))
        Dim altezzatabellaP As Double = tabellaP.Rows.Height.Millimeter
        ' The row budget is the whole number of rows that fit in the area, minus one row that is
        ' always held back. For example, a 60mm area with 5mm rows gives 12 - 1 = 11 payment rows;
        ' later payments are not printed.
        Dim righemassime As Short = Math.Floor(altezzaPrezzi / altezzatabellaP) - 1


        If Not dsPagamenti Is Nothing AndAlso dsPagamenti.Tables.Count > 0 Then

            Dim dataLenghtPagamenti As Integer = dsPagamenti.Tables(0).Rows.Count


            For Each dr0 In dsPagamenti.Tables(0).Rows
                righeinserite += 1
                ' The counter rises before the test, so the loop exits on the first payment past
                ' the budget, after exactly righemassime rows have been added.
                If righeinserite > righemassime Then Exit For

                Dim row0 As Row

                row0 = tabellaP.AddRow()

                Dim strcelladatorigaProdotto = ""
                Dim drLP0 As DataRow
                Dim i0 As Integer = 0

                ' i0 is the cell index and advances for every layout column, including an
                ' unrecognised TipoEtichetta that leaves its cell empty. This keeps cell i0 lined
                ' up with column i0 in ColumnItem order.
                For Each drLP0 In dslayout.Tables(0).Select("IdModulo = " & 44, "ColumnItem ASC")
                    Select Case drLP0("TipoEtichetta")
                        Case "stringa"
                            ' ColonnaDBProdotti names the payment column whose value fills this
                            ' cell.
                            strcelladatorigaProdotto = Utility.TryParse(dr0(drLP0("ColonnaDBProdotti")), "")

                            Select Case drLP0("ColonnaDBProdotti")

                                Case "nome"
                                    ' The old value changes only when a value is printed, so names
                                    ' A, A, B, A print as A, blank, B, A; only immediate repeats
                                    ' are blanked.
                                    If strcelladatorigaProdotto = OldProdotto Then
                                        strcelladatorigaProdotto = ""
                                    Else
                                        OldProdotto = strcelladatorigaProdotto
                                    End If
                                Case "descrizione"
                                    If strcelladatorigaProdotto = OldSerie Then
                                        strcelladatorigaProdotto = ""
                                    Else
                                        OldSerie = strcelladatorigaProdotto
                                    End If

                            End Select
                            row0.Cells(CInt(i0)).AddParagraph(strcelladatorigaProdotto)
                        Case "decimal"
                            row0.Cells(CInt(i0)).AddParagraph(clearString(Utility.tryparseDecimal(dr0(drLP0("ColonnaDBProdotti")), Decimal.Zero)))
                        ' "euro" and "euro2" both give two decimals, while "euro3" and "euro4"
                        ' give three and four. All of them format with valuta and fall back to
                        ' zero.
                        Case "euro"
                            Dim alfa = Utility.tryparseDecimal(dr0(drLP0("ColonnaDBProdotti")), Decimal.Zero)
                            Dim text = Utility.ValutaOutSimbolo(valuta, alfa, "2")
                            row0.Cells(CInt(i0)).AddParagraph(text)
                        Case "euro2"
                            row0.Cells(CInt(i0)).AddParagraph(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(dr0(drLP0("ColonnaDBProdotti")), Decimal.Zero), 2))
                        Case "euro3"
                            row0.Cells(CInt(i0)).AddParagraph(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(dr0(drLP0("ColonnaDBProdotti")), Decimal.Zero), 3))
                        Case "euro4"
                            row0.Cells(CInt(i0)).AddParagraph(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(dr0(drLP0("ColonnaDBProdotti")), Decimal.Zero), 4))
                        Case "data"
                            row0.Cells(CInt(i0)).AddParagraph(Utility.DateOutput(dr0(drLP0("ColonnaDBProdotti"))))
                    End Select
                    i0 += 1
                Next
            Next

        End If

        Dim i As Integer = 0
        Dim drLP As DataRow
        Dim t As Integer = 0
        ' Alignment is set after the rows are filled, which is harmless because nothing is drawn
        ' until the end. The same ColumnItem order keeps column i matched to cell i0 above, and an
        ' empty or unmatched TextAlign centres the column.
        For Each drLP In dslayout.Tables(0).Select("IdModulo = " & 44, "ColumnItem ASC")
            If InStr(Utility.TryParseDefault(drLP("TextAlign"), ""), "Left") Then
                tabellaP.Columns(CInt(i)).Format.Alignment = ParagraphAlignment.Left
            ElseIf InStr(Utility.TryParseDefault(drLP("TextAlign"), ""), "Right") Then
                tabellaP.Columns(CInt(i)).Format.Alignment = ParagraphAlignment.Right
            Else
                tabellaP.Columns(CInt(i)).Format.Alignment = ParagraphAlignment.Center
            End If
            i = i + 1
        Next

        render.PrepareDocument()
        render.RenderObject(gfx, PosX, PosY, Width, tabellaP)

    End Sub

    ''' <summary>
    ''' Text containing "m" is read as millimetres from what precedes the first "m", so "40mm" gives
    ''' 40. Text without it is taken as points at 25.4/72 mm each, so "72" gives 25.4. Dots become
    ''' commas before parsing, unparsable text yields 0, and DBNull converts to an empty string and
    ''' so to 0.
    ''' </summary>
    Private Function AltezzaInMm(ByVal valore As Object) As Double
        Dim s As String = valore.ToString
        Dim i As Integer = s.IndexOf("m")
        If i < 0 Then Return Utility.TryParse(s.Replace(".", ","), 0.0) * 25.4 / 72
        Return Utility.TryParse(Strings.Left(s, i).Replace(".", ","), 0.0)
    End Function

#End Region


End Class
