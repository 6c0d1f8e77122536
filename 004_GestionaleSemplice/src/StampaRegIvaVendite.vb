' Produces a PDF sales VAT register: StampaRegistro loads result tables from a MySQL stored
' procedure, CreaRiepilogo draws them page by page, and the file is then saved and opened. Drawing
' uses PdfSharp pages and XGraphics. Text and tables are built as MigraDoc objects in one shared
' section and placed at fixed coordinates with DocumentRenderer.RenderObject. The fields mydoc,
' mypag, mygfx and numeroPagina are shared across methods. CreaRiepilogo must therefore run before
' the document is saved, and printfooter must follow each page's content because it numbers that
' page and advances the counter.
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Styles
Imports MigraDoc.DocumentObjectModel.Tables
Imports PdfSharp
Imports GestionaleSempliceDataModels

Public Class StampaRegIvaVendite

    ''' <summary>
    ''' Top offset in points of each page's title. The logo and company header sit 30 points below
    ''' it, and the footer sits Yrow + 10 points above the bottom edge.
    ''' </summary>
    Private Yrow As Double = 30
    ''' <summary>
    ''' Page counter printed by printfooter and incremented after every footer; StampaRegistro
    ''' resets it to 1 so each print starts from page 1.
    ''' </summary>
    Public Property numeroPagina As Integer = 1
    Private PagineTot As Integer = 2


    Dim totaleImponibile As Decimal = 0
    Dim totaleAnticipazioni As Decimal = 0
    Dim totaleIva As Decimal = 0
    Private XNFatt As Double = 30
    Private pathassoluto As String = ClsCurrent.CurrentPathFilePdf
    ''' <summary>
    ''' The logo is drawn only when this file exists; otherwise wlogo keeps its previous value, 0 at
    ''' first, and the header starts 10 points right of the margin.
    ''' </summary>
    Private immagine As String = ClsCurrent.CurrentPathImgAziendale
    Private mydoc As PdfSharp.Pdf.PdfDocument
    Private mypag As PdfSharp.Pdf.PdfPage
    Private mygfx As PdfSharp.Drawing.XGraphics
    Private XIndirizzo As Double = 320
    Private XmargineS As Double = 30
    Private XmargineD As Double = 30
    Private logoH As Integer = 100
    Private wIntCed As Double = 265
    Private wIntCes As Double = 260
    Private wlogo As Double = 0
    Private interlinea As Integer = 10
    ''' <summary>
    ''' Vertical space budgeted per document in the detail table: a 60-point detail row (hsezreg -
    ''' hsezsubreg) plus a 15-point totals row.
    ''' </summary>
    Private hsezreg As Integer = 75
    Private hsezsubreg As Integer = 15

    ''' <summary>
    ''' Column left edges chain from the margin: 30, 130, 375, 395, 455, 515. The widths are the
    ''' ones CreaTabella uses and sum to 535, the usable width of a 595-point page with 30-point
    ''' margins.
    ''' </summary>
    Dim Xprot As Integer = XmargineS
    Dim Wprot As Integer = 100
    Dim Xdoc As Integer = Xprot + Wprot
    Dim Wdoc As Integer = 245
    Dim Xpiva As Integer = Xdoc + Wdoc
    Dim Wpiva As Integer = 20
    Dim Xtot As Integer = Xpiva + Wpiva
    Dim Wtot As Integer = 60
    Dim Ximp As Integer = Xtot + Wtot
    Dim Wimp As Integer = 60
    Dim Xiva As Integer = Ximp + Wimp
    Dim Wiva As Integer = 50

    ''' <summary>
    ''' Runs the stored procedure with the given filters and builds the PDF from its result tables
    ''' in order: documents, VAT lines per document, totals per document and totals per rate. It
    ''' saves the PDF to filesalv and opens it with the program associated to its extension.
    ''' </summary>
    Public Sub StampaRegistro(partizione As Integer, anno As Integer, ByVal segno As String, ByVal importo As Decimal, ByVal tipologia As Integer, ByVal descrdoc As String, tiporiepilogo As Short, elem As String, filesalv As String)
        Try
            numeroPagina = 1
            Dim ds As New DataSet()
            Dim da As New MySql.Data.MySqlClient.MySqlDataAdapter("Sel_Lista_Documenti_RegistroIvaVendite", CurrentSession.DbConnection)
            da.SelectCommand.CommandType = Data.CommandType.StoredProcedure
            da.SelectCommand.Parameters.AddWithValue("@Partizione", partizione)
            da.SelectCommand.Parameters.AddWithValue("@Anno", anno)
            da.SelectCommand.Parameters.AddWithValue("@Descr", descrdoc)
            da.SelectCommand.Parameters.AddWithValue("@Segno", segno)
            da.SelectCommand.Parameters.AddWithValue("@Importo", importo)
            da.SelectCommand.Parameters.AddWithValue("@Tipologia", tipologia)
            da.Fill(ds)

            ' CreaRiepilogo is the only place mydoc is created, so it has to run before Save.
            If Not ds Is Nothing AndAlso ds.Tables.Count > 0 Then
                CreaRiepilogo(ds, elem, tiporiepilogo)
            End If
            If Not System.IO.Directory.Exists(pathassoluto) Then
                System.IO.Directory.CreateDirectory(pathassoluto)
            End If
            mydoc.Save(filesalv)
            System.Diagnostics.Process.Start(filesalv)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Draws the whole register. When tiporiepilogo is 1, each Tables(0) row becomes a paginated
    ''' detail row plus a totals row, and the summary goes on a new page. For any other value only
    ''' the per-rate summary is drawn, on the first page below the header.
    ''' </summary>
    Private Sub CreaRiepilogo(ds As DataSet, elem As String, tiporiepilogo As Short)
        Try
            ' Stays True unless the detail section runs; False forces a fresh page for the
            ' summary.
            Dim rinominato As Boolean = True
            ' Font size in points for table rows.
            Dim ndec As Integer = 8
            mydoc = New PdfSharp.Pdf.PdfDocument
            mypag = mydoc.AddPage
            mygfx = PdfSharp.Drawing.XGraphics.FromPdfPage(mypag)
            Dim document As New Document
            Dim docsection As Section = document.AddSection()

            ' One renderer over the shared MigraDoc document. PrepareDocument is called again
            ' before every RenderObject because paragraphs and tables keep being added to the
            ' section.
            Dim docrender As New MigraDoc.Rendering.DocumentRenderer(document)

            ' Tolerance for comparing each document's header totals with its totals from
            ' Tables(2).
            Dim dectest As Decimal = 0.1D
            Dim stringa As String = ""
            Dim contarighe As Integer = 0
            Dim objp As Paragraph

            objp = docsection.AddParagraph()
            objp.Format.Alignment = ParagraphAlignment.Right
            objp.AddFormattedText("Registro Iva Vendite " + elem.Replace("|", " "), TextFormat.Underline)
            docrender.PrepareDocument()
            docrender.RenderObject(mygfx, XmargineS, Yrow, mygfx.PageSize.Width - XmargineS - XmargineD, objp)

            Dim mystamp As New Stampa
            If System.IO.File.Exists(immagine) Then
                ' StampaLogoCedente returns the drawn logo width, which shifts the company header
                ' to its right.
                wlogo = mystamp.StampaLogoCedente(mygfx, XmargineS, Yrow + 30)
            End If

            mystamp.StampaIntestazioneCedente(Nothing, mygfx, XmargineS + wlogo + 10, Yrow + 30, wIntCed)

            Dim table As Table
            table = CreaTabella(docsection)

            ' Documents per page: the space between the table top (200) and a 60-point bottom
            ' band, divided by 75 points per document. For an 842-point-high page, (842 - 260) /
            ' 75 = 7.76, so 7 documents fit.
            Dim rigamassimadipagina As Integer = Math.Floor((mygfx.PageSize.Height - 60 - 200) / hsezreg)
            If tiporiepilogo = 1 Then
                rinominato = False
                For Each row As DataRow In ds.Tables(0).Rows
                    contarighe += 1
                    ' Page break before adding the document that would overflow. The filled table
                    ' is drawn and footed, the new page gets the same title and header, and a new
                    ' table starts. contarighe becomes 1 because the current document is the first
                    ' one on the new page.
                    If contarighe > rigamassimadipagina Then
                        docrender.PrepareDocument()
                        docrender.RenderObject(mygfx, XmargineS, 200, mygfx.PageSize.Width - XmargineS - XmargineD, table)
                        ' The footer label is the four characters after the first | in elem, so
                        ' "AB|WXYZ" gives "WXYZ". With no |, InStr returns 0 and the first four
                        ' characters are used.
                        printfooter(Mid(elem, InStr(elem, "|") + 1, 4), mygfx, docsection, docrender)
                        mypag = mydoc.AddPage
                        mygfx = PdfSharp.Drawing.XGraphics.FromPdfPage(mypag)
                        objp = docsection.AddParagraph()
                        objp.Format.Alignment = ParagraphAlignment.Right
                        objp.AddFormattedText("Registro Iva Vendite " + elem.Replace("|", " "), TextFormat.Underline)
                        docrender.PrepareDocument()
                        docrender.RenderObject(mygfx, XmargineS, Yrow, mygfx.PageSize.Width - XmargineS - XmargineD, objp)
                        If System.IO.File.Exists(immagine) Then
                            wlogo = mystamp.StampaLogoCedente(mygfx, XmargineS, Yrow + 30)
                        End If

                        mystamp.StampaIntestazioneCedente(Nothing, mygfx, XmargineS + wlogo + 10, Yrow + 30, wIntCed)

                        table = CreaTabella(docsection)
                        contarighe = 1
                    End If
                    Dim r As Row = table.AddRow
                    r.Borders.Top.Visible = True

                    r.Format.Font.Size = ndec
                    'protocollo
                    r.Cells(0).AddParagraph(Utility.TryParse(row("numerof"), "") + "   " + Utility.DateOutput(row("dataf")))
                    ' documento
                    r.Cells(1).AddParagraph(Utility.TryParse(row("tipof"), "") + " " + Utility.TryParse(row("numerof"), "") + " del " + Utility.DateOutput(row("dataf")))
                    r.Cells(1).AddParagraph(Utility.TryParse(row("contropartef"), ""))
                    ' Each VAT line of this document from Tables(1) is stacked as a paragraph in
                    ' the same row, so cells 2 to 5 stay aligned by line order. The filter is
                    ' built by concatenation, so idOrdine must read as a number in the expression.
                    Dim filtro As DataRow() = ds.Tables(1).Select("idOrdine = " & row("idOrdine"))

                    For i As Integer = 0 To filtro.Length - 1
                        Dim elemento As DataRow = filtro(i)
                        ' Lines with an empty iva are skipped entirely.
                        If Utility.TryParse(elemento("iva"), "") <> "" Then
                            r.Cells(2).AddParagraph(Utility.EuroOut(Utility.tryparseDecimal(elemento("iva"), 0), "2"))
                            r.Cells(3).AddParagraph(Utility.EuroOut(Utility.tryparseDecimal(elemento("importo"), 0), "2"))
                            r.Cells(4).AddParagraph(Utility.EuroOut(Utility.tryparseDecimal(elemento("imponibile"), 0), "2"))
                            r.Cells(5).AddParagraph(Utility.EuroOut(Utility.tryparseDecimal(elemento("imposta"), 0), "2"))
                        End If
                    Next
                    r = table.AddRow
                    r.Format.Font.Size = ndec
                    r.Height = hsezsubreg
                    r.Borders.Bottom.Visible = True
                    r.Format.Font.Bold = True
                    r.Cells(1).Format.Alignment = ParagraphAlignment.Right
                    ' Per-document totals come from Tables(2) and the first match is used. A
                    ' document with no match there makes selection(0) throw, which is rethrown to
                    ' the caller.
                    Dim selection As DataRow() = ds.Tables(2).Select("idOrdine = " & row("idOrdine"))
                    Dim element As DataRow = selection(0)
                    ' Flags a document when its header total or tax differs from the Tables(2)
                    ' value by more than 0.1. For example, totalef 122.00 against importotot
                    ' 121.85 differs by 0.15 and is listed.
                    If Math.Abs(Utility.tryparseDecimal(row("totalef"), 0) - Utility.tryparseDecimal(element("importotot"), 0)) > dectest Or Math.Abs(Utility.tryparseDecimal(row("impostaf"), 0) - Utility.tryparseDecimal(element("impostatot"), 0)) > dectest Then
                        stringa = stringa + "Prot. " + Utility.TryParse(row("numerof"), "") + " del " + Utility.DateOutput(Utility.TryParse(row("dataf"), New Date(1900, 1, 1))) + ", "
                    End If
                    r.Cells(1).AddParagraph("Totale")
                    r.Cells(3).AddParagraph(Utility.EuroOut(Utility.tryparseDecimal(element("importotot"), 0), "2"))
                    r.Cells(4).AddParagraph(Utility.EuroOut(Utility.tryparseDecimal(element("imponibiletot"), 0), "2"))
                    r.Cells(5).AddParagraph(Utility.EuroOut(Utility.tryparseDecimal(element("impostatot"), 0), "2"))
                Next
                ' Draws the last, possibly partial, detail table and its footer.
                docrender.PrepareDocument()
                docrender.RenderObject(mygfx, XmargineS, 200, mygfx.PageSize.Width - XmargineS - XmargineD, table)
                printfooter(Mid(elem, InStr(elem, "|") + 1, 4), mygfx, docsection, docrender)
                ' Flagged documents are reported once, after rendering; TrimEnd removes the
                ' trailing comma and space from the list.
                If stringa <> "" Then
                    MsgBox("Totali non coerenti con le righe Iva: " + stringa.TrimEnd(", ".ToCharArray()), MsgBoxStyle.Exclamation)
                End If
            End If
            ' When details were printed, the summary gets its own page with the same title and
            ' header.
            If rinominato = False Then
                mypag = mydoc.AddPage
                mygfx = PdfSharp.Drawing.XGraphics.FromPdfPage(mypag)
                objp = docsection.AddParagraph()
                objp.Format.Alignment = ParagraphAlignment.Right
                objp.AddFormattedText("Registro Iva Vendite " + elem.Replace("|", " "), TextFormat.Underline)
                docrender.PrepareDocument()
                docrender.RenderObject(mygfx, XmargineS, Yrow, mygfx.PageSize.Width - XmargineS - XmargineD, objp)
                If System.IO.File.Exists(immagine) Then
                    wlogo = mystamp.StampaLogoCedente(mygfx, XmargineS, Yrow + 30)
                End If
                mystamp.StampaIntestazioneCedente(Nothing, mygfx, XmargineS + wlogo + 10, Yrow + 30, wIntCed)
            End If
            table = CreaTabellaRiepilogo(docsection)

            ' Kept as strings and converted back with CDec. They end up holding ImpTot and IvaTot
            ' from the last Tables(3) row with a non-empty iva, or 0 when there is none.
            Dim imponibile As String = "0"
            Dim iva As String = "0"
            ' All rates share this single row: each rate adds a paragraph to the three cells, so
            ' rates line up by position.
            Dim row1 As Row = table.AddRow

            row1.Borders.Bottom.Visible = True
            row1.Format.Font.Size = ndec
            For Each row As Object In ds.Tables(3).Rows
                If Utility.TryParse(row("iva"), "") <> "" Then

                    row1.Cells(0).AddParagraph(Utility.EuroOutSimbolo(Utility.tryparseDecimal(row("imponibilesub"), 0), "2"))

                    ' The rate cell shows the percentage, a colon and the rate's name.
                    row1.Cells(1).AddParagraph(Utility.EuroOut(Utility.tryparseDecimal(row("iva"), 0), "2") + " : " + Utility.TryParse(row("nome"), ""))
                    row1.Cells(2).AddParagraph(Utility.EuroOutSimbolo(Utility.tryparseDecimal(row("impostasub"), 0), "2"))
                    imponibile = Utility.tryparseDecimal(row("ImpTot"), 0)
                    iva = Utility.tryparseDecimal(row("IvaTot"), 0)
                End If
            Next

            row1 = table.AddRow
            row1.Format.Font.Size = ndec
            row1.Borders.Top.Visible = True
            row1.Format.Font.Bold = True
            ' Grand totals row; the middle column stays empty.
            row1.Cells(0).AddParagraph(Utility.EuroOutSimbolo(CDec(imponibile), "2"))
            row1.Cells(2).AddParagraph(Utility.EuroOutSimbolo(CDec(iva), "2"))
            docrender.PrepareDocument()
            ' The summary is drawn at the same 200 offset as the detail tables, then the footer
            ' numbers this page.
            docrender.RenderObject(mygfx, XmargineS, 200, mygfx.PageSize.Width - XmargineS - XmargineD, table)
            printfooter(Mid(elem, InStr(elem, "|") + 1, 4), mygfx, docsection, docrender)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Adds a six-column detail table to the section with a bold heading row, which HeadingFormat
    ''' marks for repetition if the table splits. Rows default to exactly 60 points high, which the
    ''' per-document totals row overrides to 15.
    ''' </summary>
    Private Function CreaTabella(ByVal sec As Section) As Table
        Dim ndec As Integer = 8

        Dim t As Table
        t = sec.AddTable

        t.Borders.Visible = False
        t.BottomPadding = 2
        t.TopPadding = 2
        t.LeftPadding = 4
        t.RightPadding = 4
        t.Rows.HeightRule = RowHeightRule.Exactly
        t.Rows.Height = CInt(hsezreg - hsezsubreg)
        t.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Top
        t.AddColumn(Wprot)
        t.Columns(0).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left

        t.AddColumn(Wdoc)
        t.Columns(1).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left

        t.AddColumn(Wpiva)
        t.Columns(2).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right

        t.AddColumn(Wtot)
        t.Columns(3).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right


        t.AddColumn(Wimp)
        t.Columns(4).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right

        t.AddColumn(Wiva)
        t.Columns(5).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right

        Dim tr As Row = t.AddRow

        tr.HeadingFormat = True
        tr.Height = 20
        tr.Format.Font.Bold = True
        tr.Format.Font.Size = ndec

        tr.Borders.Bottom.Visible = True

        tr.Cells(0).AddParagraph("Protocollo")
        tr.Cells(1).AddParagraph("Documento")
        tr.Cells(2).AddParagraph("Iva(%)")
        tr.Cells(3).AddParagraph("Importo")
        tr.Cells(4).AddParagraph("Imponibile")
        tr.Cells(5).AddParagraph("Imposta")

        Return t
    End Function

    ''' <summary>
    ''' Builds the summary table: three equal columns across the usable width, a heading row merged
    ''' over all three, and a row of column titles.
    ''' </summary>
    Private Function CreaTabellaRiepilogo(ByVal sec As Section) As Table
        Dim ndec As Integer = 8

        Dim t As Table
        t = sec.AddTable

        t.Borders.Visible = False
        t.BottomPadding = 2
        t.TopPadding = 2
        t.LeftPadding = 4
        t.RightPadding = 4
        t.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Center

        ' Reads mygfx, so a page must already exist when this is called.
        Dim w As Double = (mygfx.PageSize.Width - XmargineS - XmargineD) / 3

        t.AddColumn(w)
        t.Columns(0).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right
        t.AddColumn(w)
        t.Columns(1).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left

        t.AddColumn(w)
        t.Columns(2).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left

        Dim tr As Row = t.AddRow

        tr.HeadingFormat = True
        tr.Format.Font.Bold = True
        tr.Format.Font.Size = ndec
        tr.Borders.Top.Visible = True
        tr.Format.Alignment = ParagraphAlignment.Center

        ' MergeRight = 2 joins cell 0 with the two cells to its right.
        tr.Cells(0).MergeRight = 2
        tr.Cells(0).AddParagraph("Riepilogo dei Totali")


        tr = t.AddRow
        tr.HeadingFormat = True
        tr.Format.Font.Bold = True
        tr.Format.Font.Size = ndec

        tr.Cells(0).AddParagraph("Imponibile")
        tr.Cells(1).AddParagraph("Aliquote Iva")
        tr.Cells(2).AddParagraph("Imposta")


        Return t
    End Function

    ''' <summary>
    ''' Draws "Pag. label/n" at the left margin in a 200-point-wide box, then advances numeroPagina.
    ''' Each call adds another paragraph to the shared section.
    ''' </summary>
    Private Sub printfooter(ByVal anno As String, ByVal mygfx As PdfSharp.Drawing.XGraphics, ByVal sec As Section, ByVal render As MigraDoc.Rendering.DocumentRenderer)
        Dim itext As Paragraph
        itext = sec.AddParagraph
        itext.AddText("Pag. " + anno + "/" & numeroPagina)

        render.PrepareDocument()
        render.RenderObject(mygfx, XmargineS, mygfx.PageSize.Height - Yrow - 10, 200, itext)
        numeroPagina += 1
    End Sub
End Class
