' Lays out a document's product lines as a MigraDoc table and draws it onto PDFsharp pages.
' Pagination uses a line budget derived from the layout's table height. Layout rows in dsLayout
' are keyed by IdModulo: 12 gives the table's position and size, 15 the row style, 13 one entry
' per column, and the others the page elements redrawn on each continuation page. Each product
' uses one or more line slots; when the slots run out, the current table is rendered onto gfx, a
' new page is added and a fresh table is started. Along the way the method adds to totaleIva and
' totaleImponibile, sets PagineTot, and advances numeroPagina and mypag, leaving gfx on the last
' page.
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.Rendering
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.Math
Imports System.IO
Imports GestionaleSempliceDataModels
Imports MigraDoc.DocumentObjectModel.Shapes
Imports MySql.Data.MySqlClient
Imports PdfSharp.Fonts
Imports Quartz
Imports MigraDoc.RtfRendering

Partial Public Class StampaDaLayout

    ''' <summary>
    ''' gfx is ByRef because continuation pages replace it, so the caller continues on the graphics
    ''' of the last page added; dr is the document header row passed to every header-drawing helper.
    ''' </summary>
    Public Sub StampaDettaglioProdotti(idtipologia As Integer, idtipofattura As Integer,
                                      pdfdoc As PdfDocument,
                             dr As DataRow,
                             dsLayout As DataSet,
                             dsProdotti As DataSet, ByRef gfx As XGraphics)
        Dim doc As MigraDoc.DocumentObjectModel.Document = New MigraDoc.DocumentObjectModel.Document()
        Dim section1 As Section = doc.AddSection()
        Dim renderer As DocumentRenderer = New DocumentRenderer(doc)

        ' Module 12 describes the product table area and module 15 the style of its rows; the
        ' layout must contain both, since indexing an empty Select result throws.
        Dim dr3 As DataRow = dsLayout.Tables(0).Select("IdModulo = 12")(0)
        Dim dr4 As DataRow = dsLayout.Tables(0).Select("IdModulo = 15")(0)
        ' Border keywords such as Top or Bottom, tested with InStr on every row added below.
        Dim tipoborder As String = Utility.TryParse(dr4("Borders"), "")
        Dim posxTab As String = Utility.TryParse(dr3("PosX"), "")

        Dim posyTab As String = Utility.TryParse(dr3("PosY"), "")
        Dim widthTab As String = Utility.TryParse(dr3("Width"), "")
        Dim heightTab As String = Utility.TryParse(dr3("height"), "")
        ' Rows get a fixed height from module 15, defaulting to 5mm, so the number of rows that
        ' fit on a page is predictable.
        Dim table3 As MigraDoc.DocumentObjectModel.Tables.Table = CreaTabellaProdotti(section1, dsLayout, doc)
        table3.Rows.HeightRule = MigraDoc.DocumentObjectModel.Tables.RowHeightRule.Exactly
        table3.Rows.Height = Utility.TryParseDefault(dr4("Height"), "5mm")
        Dim righeTot As Integer
        Dim numRighe As Integer = 0
        ' The table height text is cut before its first "m" and its dot turned into a comma before
        ' parsing, so a value like 100mm yields 100.
        Dim tothr As Double = Utility.TryParse(Left(dr3("Height"), dr3("Height").ToString.IndexOf("m")).Replace(".", ","), 0.0)
        Dim hr As Double = table3.Rows.Height.Millimeter
        ' One row is held back from the raw fit: with a 100mm table and 5mm rows, Floor(100 / 5) -
        ' 1 gives 19 line slots per page.
        Dim nRighe As Short = Floor(tothr / hr) - 1
        Dim row As MigraDoc.DocumentObjectModel.Tables.Row

        ' Se ho dei prodotti
        If Not dsProdotti Is Nothing Then
            If dsProdotti.Tables.Count > 0 Then
                righeTot = dsProdotti.Tables(0).Rows.Count()
                ' Page count is the ceiling of products over slots: 45 products with 19 slots give
                ' 45 \ 19 = 2, plus one for the remainder of 7, so 3. It charges one slot per
                ' product, so wrapped names can spill onto more pages than this count.
                PagineTot = righeTot \ nRighe
                If righeTot Mod nRighe <> 0 Then
                    PagineTot += 1
                End If

                For Each dritem In dsProdotti.Tables(0).Rows
                    ' numRighe counts the slots used on the current page, including this product's
                    ' first line.
                    numRighe += 1
                    ' Break before the product: the finished table is drawn at the module 12
                    ' position, then a new page is added and its header elements are drawn in the
                    ' same order as at the wrap-driven break further down.
                    If numRighe > nRighe Then
                        ' The renderer prepares the document again before each RenderObject, so it
                        ' works on the table as it now stands.
                        renderer.PrepareDocument()
                        renderer.RenderObject(gfx, CType(posxTab, XUnit), CType(posyTab, XUnit), CType(widthTab, XUnit), table3)

                        numeroPagina += 1
                        mypag = pdfdoc.AddPage()
                        gfx = XGraphics.FromPdfPage(mypag)
                        ' The logo is drawn only when the image file at immagine exists, using the
                        ' box given by module 1.
                        If File.Exists(immagine) Then
                            Dim dr1 As DataRow = dsLayout.Tables(0).Select("idModulo = 1")(0)
                            StampaLogoCedente(gfx, Utility.TryParse(dr1("PosX"), ""), Utility.TryParse(dr1("PosY"), ""), Utility.TryParse(dr1("Width"), ""), Utility.TryParse(dr1("Height"), ""))
                        End If
                        ' Every module 42 row is an image box, and all of them are drawn.
                        Dim myArray As DataRow() = dsLayout.Tables(0).Select("idModulo = 42")
                        For Each drrow As DataRow In myArray
                            StampaBoxImmagine(drrow, gfx)
                        Next

                        If dsLayout.Tables(0).Select("idModulo = 2").Length > 0 Then
                            Dim dr1 As DataRow = dsLayout.Tables(0).Select("idModulo = 2")(0)
                            StampaIntestazioneCedente(dr1, gfx)
                        End If
                        If dsLayout.Tables(0).Select("idModulo = 3").Length > 0 Then
                            Dim dr1 As DataRow = dsLayout.Tables(0).Select("idModulo = 3")(0)
                            StampaIntestazioneCessionario(dr, dr1, gfx)

                        End If
                        If dsLayout.Tables(0).Select("idModulo = 4").Length > 0 Then
                            ' The shipping address is drawn when the header has a non-empty
                            ' indSpedizione, except for tipologia 5, which draws it regardless.
                            If Utility.TryParse(dr("indSpedizione"), "") <> "" And idtipologia <> 5 Then
                                Dim dr1 As DataRow = dsLayout.Tables(0).Select("idModulo = 4")(0)

                                StampaIndirizzoCessionario(dr, dr1, gfx)
                            ElseIf idtipologia = 5 Then
                                Dim dr1 As DataRow = dsLayout.Tables(0).Select("idModulo = 4")(0)

                                StampaIndirizzoCessionario(dr, dr1, gfx)
                            End If

                        End If
                        ' Modules 5, 7, 8, 9, 10 and 11 may have several layout rows and each one
                        ' is drawn; module 6 notes appear only when the header has note text.
                        Dim myArrayTipoDoc As DataRow() = dsLayout.Tables(0).Select("idModulo = 5")
                        For Each drrow As DataRow In myArrayTipoDoc
                            StampaTipoDocumento(idtipologia, idtipofattura, dr, drrow, gfx)
                        Next
                        If dsLayout.Tables(0).Select("idModulo = 6").Length > 0 Then
                            If Utility.TryParse(dr("note"), "") <> "" Then
                                Dim dr1 As DataRow = dsLayout.Tables(0).Select("idModulo = 6")(0)
                                StampaNoteDocumento(idtipologia, dr, dr1, gfx)
                            End If
                        End If
                        Dim myArrayNumeroDoc As DataRow() = dsLayout.Tables(0).Select("idModulo = 7")
                        For Each drrow As DataRow In myArrayNumeroDoc
                            StampaNumeroDocumento(idtipologia, dr, drrow, gfx)
                        Next
                        Dim myArrayDataDoc As DataRow() = dsLayout.Tables(0).Select("idModulo = 8")
                        For Each drrow As DataRow In myArrayDataDoc
                            StampaDataDocumento(idtipologia, dr, drrow, gfx)
                        Next

                        Dim myArrayNumeroPagina As DataRow() = dsLayout.Tables(0).Select("idModulo = 9")
                        For Each drrow As DataRow In myArrayNumeroPagina
                            ' numeroPagina has already been advanced for this page when the page
                            ' element is drawn.
                            StampaPaginaDocumento(idtipologia, dr, drrow, dsLayout, dsProdotti, gfx)
                        Next
                        Dim myArrayCFCE As DataRow() = dsLayout.Tables(0).Select("idModulo = 10")
                        For Each drrow As DataRow In myArrayCFCE
                            StampaCodFiscaleCessionario(idtipologia, dr, drrow, gfx)
                        Next

                        Dim myArrayPivaCE As DataRow() = dsLayout.Tables(0).Select("idModulo = 11")
                        For Each drrow As DataRow In myArrayPivaCE
                            StampaPIvaCessionario(idtipologia, dr, drrow, gfx)
                        Next
                        ' A new table replaces the drawn one, with the same fixed row height;
                        ' numRighe restarts at 1 because the current product takes the first slot.
                        table3 = CreaTabellaProdotti(section1, dsLayout, doc)
                        table3.Rows.HeightRule = MigraDoc.DocumentObjectModel.Tables.RowHeightRule.Exactly
                        table3.Rows.Height = Utility.TryParseDefault(dr4("Height"), "5mm")
                        numRighe = 1
                    End If

                    ' The taxable amount is read here and used for the VAT totals at the end of
                    ' this iteration.
                    Dim imponibileRiga As Double = Convert.ToDouble(Utility.tryparseDecimal(dritem("Imponibile"), 0D))

                    'prendo fonts per tabella prodotti
                    Dim fontsize As MigraDoc.DocumentObjectModel.Style = GetFontDaColonnaDB(doc, dsLayout, "nome")
                    ' Row borders follow module 15; the font style used for measuring comes from
                    ' the layout column for nome and is also applied to the description.
                    row = table3.AddRow()

                    row.Borders.Top.Visible = IIf(InStr(tipoborder, "Top") <> 0, True, False)

                    row.Borders.Bottom.Visible = IIf(InStr(tipoborder, "Bottom") <> 0, True, False)
                    ' Italic and bold are set independently from keywords in ElementFontStyle, so
                    ' a value containing both turns on both.
                    If InStr(Utility.TryParse(dr4("ElementFontStyle"), ""), "Italic") <> 0 Then
                        row.Format.Font.Italic = True
                    Else
                        row.Format.Font.Italic = False
                    End If
                    If InStr(Utility.TryParse(dr4("ElementFontStyle"), ""), "Bold") <> 0 Then
                        row.Format.Font.Bold = True
                    Else
                        row.Format.Font.Bold = False
                    End If
                    Dim numesenome As Integer = 0
                    Dim numesedescrizione As Integer = 0

                    ' Counts the wrapped lines the name needs in the table. The description is
                    ' measured only when a module 13 column shows DescrizioneProd, and the larger
                    ' count is kept: a 3-line name with a 2-line description gives 3.
                    numesenome = RestituisciNumeroRighe(Utility.TryParse(dritem("nome"), ""), fontsize.Font, table3)

                    If dsLayout.Tables(0).Select("IdModulo = 13 AND ColonnaDBProdotti='DescrizioneProd'").Length > 0 Then
                        numesedescrizione = RestituisciNumeroRighe(Utility.TryParse(dritem("DescrizioneProd"), ""), fontsize.Font, table3)
                    End If
                    numesenome = IIf(numesenome > numesedescrizione, numesenome, numesedescrizione)
                    ' Extra wrapped lines are charged to the page: with numRighe at 18 of 19 and a
                    ' 3-line product, numRighe becomes 20 and triggers the second kind of break.
                    numRighe = numRighe + numesenome - 1
                    ' Overflow caused by wrapping. The row just added stays in the old table as an
                    ' empty closing row with a visible bottom border, and the whole product moves
                    ' to the new page.
                    If numRighe > nRighe Then
                        row.Borders.Bottom.Visible = True
                        renderer.PrepareDocument()
                        renderer.RenderObject(gfx, CType(posxTab, XUnit), CType(posyTab, XUnit), CType(widthTab, XUnit), table3)

                        ' The same header sequence as the first break is redrawn here, after
                        ' numeroPagina is advanced.
                        numeroPagina += 1
                        mypag = pdfdoc.AddPage()
                        gfx = XGraphics.FromPdfPage(mypag)
                        If File.Exists(immagine) Then
                            Dim dr1 As DataRow = dsLayout.Tables(0).Select("idModulo = 1")(0)
                            StampaLogoCedente(gfx, Utility.TryParse(dr1("PosX"), ""), Utility.TryParse(dr1("PosY"), ""), Utility.TryParse(dr1("Width"), ""), Utility.TryParse(dr1("Height"), ""))
                        End If
                        Dim myArray As DataRow() = dsLayout.Tables(0).Select("idModulo = 42")
                        For Each drrow As DataRow In myArray
                            StampaBoxImmagine(drrow, gfx)
                        Next

                        If dsLayout.Tables(0).Select("idModulo = 2").Length > 0 Then
                            Dim dr1 As DataRow = dsLayout.Tables(0).Select("idModulo = 2")(0)
                            StampaIntestazioneCedente(dr1, gfx)
                        End If
                        If dsLayout.Tables(0).Select("idModulo = 3").Length > 0 Then
                            Dim dr1 As DataRow = dsLayout.Tables(0).Select("idModulo = 3")(0)
                            StampaIntestazioneCessionario(dr, dr1, gfx)

                        End If
                        If dsLayout.Tables(0).Select("idModulo = 4").Length > 0 Then
                            If Utility.TryParse(dr("indSpedizione"), "") <> "" And idtipologia <> 5 Then
                                Dim dr1 As DataRow = dsLayout.Tables(0).Select("idModulo = 4")(0)

                                StampaIndirizzoCessionario(dr, dr1, gfx)
                            ElseIf idtipologia = 5 Then
                                Dim dr1 As DataRow = dsLayout.Tables(0).Select("idModulo = 4")(0)

                                StampaIndirizzoCessionario(dr, dr1, gfx)
                            End If
                        End If
                        Dim myArrayTipoDoc As DataRow() = dsLayout.Tables(0).Select("idModulo = 5")
                        For Each drrow As DataRow In myArrayTipoDoc
                            StampaTipoDocumento(idtipologia, idtipofattura, dr, drrow, gfx)
                        Next
                        If dsLayout.Tables(0).Select("idModulo = 6").Length > 0 Then
                            If Utility.TryParse(dr("note"), "") <> "" Then
                                Dim dr1 As DataRow = dsLayout.Tables(0).Select("idModulo = 6")(0)
                                StampaNoteDocumento(idtipologia, dr, dr1, gfx)
                            End If
                        End If
                        Dim myArrayNumeroDoc As DataRow() = dsLayout.Tables(0).Select("idModulo = 7")
                        For Each drrow As DataRow In myArrayNumeroDoc
                            StampaNumeroDocumento(idtipologia, dr, drrow, gfx)
                        Next
                        Dim myArrayDataDoc As DataRow() = dsLayout.Tables(0).Select("idModulo = 8")
                        For Each drrow As DataRow In myArrayDataDoc
                            StampaDataDocumento(idtipologia, dr, drrow, gfx)
                        Next

                        Dim myArrayNumeroPagina As DataRow() = dsLayout.Tables(0).Select("idModulo = 9")
                        For Each drrow As DataRow In myArrayNumeroPagina
                            StampaPaginaDocumento(idtipologia, dr, drrow, dsLayout, dsProdotti, gfx)
                        Next
                        Dim myArrayCFCE As DataRow() = dsLayout.Tables(0).Select("idModulo = 10")
                        For Each drrow As DataRow In myArrayCFCE
                            StampaCodFiscaleCessionario(idtipologia, dr, drrow, gfx)
                        Next
                        Dim myArrayPivaCE As DataRow() = dsLayout.Tables(0).Select("idModulo = 11")
                        For Each drrow As DataRow In myArrayPivaCE
                            StampaPIvaCessionario(idtipologia, dr, drrow, gfx)
                        Next
                        table3 = CreaTabellaProdotti(section1, dsLayout, doc)
                        table3.Rows.HeightRule = MigraDoc.DocumentObjectModel.Tables.RowHeightRule.Exactly
                        table3.Rows.Height = Utility.TryParseDefault(dr4("Height"), "5mm")
                        ' The new page starts with all of this product's lines already counted.
                        numRighe = numesenome
                        ' This replacement row also takes the font name, size and line spacing
                        ' from module 15, which rows added at the top of the loop do not.
                        row = table3.AddRow()
                        row.Borders.Top.Visible = IIf(InStr(tipoborder, "Top") <> 0, True, False)
                        row.Borders.Bottom.Visible = IIf(InStr(tipoborder, "Bottom") <> 0, True, False)

                        row.Format.Font.Name = Utility.TryParse(dr4("ElementFontName"), "")
                        row.Format.Font.Size = Utility.TryParse(dr4("ElementFontSize"), "")
                        ' Line spacing is the font size number plus 0.2 with mm appended, and the
                        ' rule is exact: a size of 3.5mm gives 3.7 before the unit.
                        row.Format.LineSpacing = (CStr(Utility.TryParse(Left(dr4("ElementFontSize"), dr4("ElementFontSize").ToString.IndexOf("m")).Replace(".", ","), 0.0) + 0.2) + "mm")
                        row.Format.LineSpacingRule = MigraDoc.DocumentObjectModel.LineSpacingRule.Exactly
                        If InStr(Utility.TryParse(dr4("ElementFontStyle"), ""), "Italic") <> 0 Then
                            row.Format.Font.Italic = True
                        Else
                            row.Format.Font.Italic = False
                        End If
                        If InStr(Utility.TryParse(dr4("ElementFontStyle"), ""), "Bold") <> 0 Then
                            row.Format.Font.Bold = True
                        Else
                            row.Format.Font.Bold = False
                        End If


                    End If
                    ' ColumnItem is the cell index and moves in step with the module 13 rows
                    ' sorted by ColumnItem, so a skipped column still advances it.
                    Dim ColumnItem As Integer = 0
                    For Each drrowDW As DataRow In dsLayout.Tables(0).Select("IdModulo = 13", "ColumnItem ASC")
                        Dim colonnaDB As Object = drrowDW("ColonnaDBProdotti")
                        ' A prezzo column with a zero value is left blank, unless its CustomOption
                        ' contains accontoimpsuprezzosi; in that case the cell shows this
                        ' product's imponibile instead.
                        If Utility.TryParse(drrowDW("ColonnaDBProdotti"), "").ToLower() = "prezzo" And Utility.tryparseDecimal(dritem(drrowDW("ColonnaDBProdotti")), 0D) = 0 Then
                            If InStr(Utility.TryParse(drrowDW("CustomOption"), "").ToLower(), "accontoimpsuprezzosi") <> 0 Then
                                ' Only this product takes this column from "imponibile".
                                colonnaDB = "imponibile"
                            Else
                                ColumnItem = ColumnItem + 1
                                Continue For
                            End If
                        End If
                        ' TipoEtichetta picks the format. Text and decimals pass through
                        ' clearString, while the euro variants go through ValutaOutSimbolo with 2,
                        ' 3 or 4 as the last argument, plain euro passing "2" as a string. Any
                        ' other type leaves the cell empty.
                        Select Case drrowDW("TipoEtichetta")
                            Case "stringa"
                                row.Cells(ColumnItem).AddParagraph(clearString(Utility.TryParse(dritem(colonnaDB), "")))
                            Case "decimal"
                                row.Cells(ColumnItem).AddParagraph(clearString(Utility.tryparseDecimal(dritem(colonnaDB), 0D)))

                            Case "euro"
                                row.Cells(ColumnItem).AddParagraph(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(dritem(colonnaDB), 0D), "2"))

                            Case "euro2"
                                row.Cells(ColumnItem).AddParagraph(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(dritem(colonnaDB), 0D), 2))
                            Case "euro3"
                                row.Cells(ColumnItem).AddParagraph(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(dritem(colonnaDB), 0D), 3))
                            Case "euro4"
                                row.Cells(ColumnItem).AddParagraph(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(dritem(colonnaDB), 0D), 4))

                        End Select
                        ColumnItem += 1
                    Next
                    ' Adds one empty row per extra wrapped line, so the table holds as many rows
                    ' as the slots counted in numRighe.
                    For x = 1 To numesenome - 1
                        row = table3.AddRow()
                        row.Borders.Top.Visible = IIf(InStr(tipoborder, "Top") <> 0, True, False)

                        row.Borders.Bottom.Visible = IIf(InStr(tipoborder, "Bottom") <> 0, True, False)

                    Next

                    ' Only lines with a positive Iva rate count: 200 at 22 adds 44 to totaleIva
                    ' and 200 to totaleImponibile, while zero-rate lines add to neither.
                    If Utility.tryparseDecimal(dritem("Iva"), 0D) > 0 Then
                        totaleIva = totaleIva + (imponibileRiga * Convert.ToDouble(Utility.tryparseDecimal(dritem("Iva"), 0D)) / 100)
                        totaleImponibile = totaleImponibile + imponibileRiga
                    End If
                    ' A page filled exactly gets a bottom border on its last row.
                    If numRighe = nRighe Then
                        row.Borders.Bottom.Visible = True
                    End If
                Next


            End If
        End If

        ' Pads the last page with borderless rows up to the slot budget: with 10 slots used and 19
        ' available, rows 11 to 18 are added. With no products the padding starts at 1.
        numRighe = numRighe + 1
        For r = numRighe To nRighe - 1
            row = table3.AddRow()
            row.Borders.Top.Visible = False
            row.Borders.Bottom.Visible = False
        Next
        ' The last row, whether it holds a product or is padding, closes the table with a bottom
        ' border.
        row.Borders.Bottom.Visible = True
        table3.Borders.Visible = True
        table3.Borders.Color = Colors.Black
        Dim colrow As Integer = 0
        ' Column alignment follows the TextAlign of the module 13 rows in the same ColumnItem
        ' order: Left, then Right, otherwise centered.
        For Each dr5 As DataRow In dsLayout.Tables(0).Select("IdModulo = 13", "ColumnItem ASC")
            If InStr(Utility.TryParseDefault(dr5("TextAlign"), ""), "Left") <> 0 Then

                table3.Columns(colrow).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left
            Else
                If InStr(Utility.TryParseDefault(dr5("TextAlign"), ""), "Right") <> 0 Then
                    table3.Columns(colrow).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right
                Else
                    table3.Columns(colrow).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
                End If
            End If
            colrow = colrow + 1
        Next


        ' The final table is drawn on the current gfx, which belongs to the last page added and is
        ' what the caller gets back.
        renderer.PrepareDocument()

        renderer.RenderObject(gfx, CType(posxTab, XUnit), CType(posyTab, XUnit), CType(widthTab, XUnit), table3)

    End Sub


End Class
