' Produces a stock-on-hand PDF report for a given date. The stored procedure joinGiacenze supplies
' the rows, which are split 35 per page into MigraDoc tables drawn onto PdfSharp pages with
' DocumentRenderer.RenderObject. Each page gets a title paragraph, a table built by CreaTabella
' and a page-number footer from printFooter. Every paragraph and table goes into one shared
' Section, so PrepareDocument is called again before each render to lay out the newly added
' object. The file is saved under the configured PDF folder, named after the formatted date, and
' then opened.
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.Rendering
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports MySql.Data.MySqlClient

Public Class StampaGiacenze
    ' Dichiaro gli oggetti del documento PDF
    Dim mydoc As PdfDocument
    Dim mypag As PdfPage
    Dim mygfx As XGraphics
    ''' <summary>
    ''' This counter is a field that printFooter advances, so numbering starts at 1 only on a fresh
    ''' instance.
    ''' </summary>
    Dim numeroPagina As Integer = 1      ' contatore pagine
    Private PagineTot As Integer = 2    ' numero di pagine totali di tutta la fattura (number of page)

    Private Yrow As Double = 30d
    Dim pathassoluto As String = ClsCurrent.CurrentPathFilePdf
    Dim immagine As String = ClsCurrent.CurrentPathImgAziendale
    Dim XmargineS As Double = 30     '  margine sinistro standard su tutte le pagine
    Dim XmargineD As Double = 30     ' margine destro
    Public Sub New()
    End Sub

    Public Sub StampaDocumento(DataGiagenza As Date)

        Dim _connection As New MySqlConnection
        ' With 20-point rows, 35 rows plus the heading row take 720 points below y = 30, leaving
        ' room for the footer.
        Dim maxRow As Integer = 35
        Dim dimFont As Integer = 8
        Try

            _connection.ConnectionString = GestionaleSempliceDataModels.CurrentSession.DbConnection
            _connection.Open()

            Dim _dsdocumento As New DataSet
            Dim _da As New MySqlDataAdapter("joinGiacenze", _connection)
            _da.SelectCommand.CommandType = Data.CommandType.StoredProcedure
            _da.SelectCommand.Parameters.AddWithValue("@fine", DataGiagenza)
            _da.Fill(_dsdocumento)

            If Not _dsdocumento Is Nothing AndAlso _dsdocumento.Tables.Count > 0 Then
                Dim c As Integer = 0
                Dim numeroPros As Integer

                Dim dr = _dsdocumento.Tables(0).Rows
                numeroPros = dr.Count
                ' Ceiling division: 80 rows give 80 \ 35 = 2, and the remainder of 10 adds a page,
                ' for 3.
                PagineTot = numeroPros \ maxRow
                If numeroPros Mod maxRow <> 0 Then
                    PagineTot = PagineTot + 1
                End If


                mydoc = New PdfDocument
                mypag = mydoc.AddPage
                mygfx = XGraphics.FromPdfPage(mypag)
                ' Restituisce la sezione e "getta" le fondamenta della struttura del file
                Dim doc As Document = New Document
                Dim sec As Section
                sec = doc.AddSection
                'Alloca memoria al renderer. Occorre per stampare subito e non due volte
                ' poiche se lo si fa dopo aver creato la tabella lo si stampa al fine
                ' dell'ultima pagina
                Dim renderer = New MigraDoc.Rendering.DocumentRenderer(doc)

                Dim para As MigraDoc.DocumentObjectModel.Paragraph
                para = sec.AddParagraph()
                para.Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left
                para.Format.Font.Size = dimFont
                para.AddFormattedText("Giacenze di Magazzino al " & Utility.DateOutput(DataGiagenza), TextFormat.Underline)

                renderer.PrepareDocument()
                ' The title sits 15 points above the table, at y = 15.
                renderer.RenderObject(mygfx, XmargineS, Yrow - 15, mygfx.PageSize.Width - XmargineS - XmargineD, para)
                Dim tab As Table = CreaTabella(sec)
                For Each riga In dr
                    c = c + 1
                    ' The 36th row triggers the break. The full table is rendered and its footer
                    ' drawn on the current graphics before those graphics are replaced, so the
                    ' footer lands on the old page. Resetting c to 1 counts the row being added as
                    ' the first of the new page.
                    If c > maxRow Then
                        renderer.PrepareDocument()
                        renderer.RenderObject(mygfx, XmargineS, Yrow, mygfx.PageSize.Width - XmargineS - XmargineD, tab)

                        printFooter(mygfx, sec, renderer)

                        mypag = mydoc.AddPage
                        mygfx = XGraphics.FromPdfPage(mypag)
                        para = sec.AddParagraph()
                        para.Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left
                        para.Format.Font.Size = dimFont
                        para.AddFormattedText("Giacenze di Magazzino al " & Utility.DateOutput(DataGiagenza), TextFormat.Underline)

                        renderer.PrepareDocument()
                        renderer.RenderObject(mygfx, XmargineS, Yrow - 15, mygfx.PageSize.Width - XmargineS - XmargineD, para)

                        tab = CreaTabella(sec)
                        c = 1

                    End If
                    Dim nuovaRiga = tab.AddRow()
                    nuovaRiga.Cells(0).AddParagraph(clearString(Utility.TryParse(riga("nome"), "")))
                    nuovaRiga.Cells(1).AddParagraph(Utility.TryParse(riga("riferimento"), ""))
                    With nuovaRiga.Cells(2)
                        ' The format "#,0.00#" keeps two or three decimals with group separators
                        ' from the current culture. For example, 1234.5 becomes "1,234.50" in
                        ' en-US and "1.234,50" in it-IT, and 3.1416 becomes "3.142".
                        Dim val As Decimal = Utility.tryparseDecimal(riga("giacenza"), 0)
                        .AddParagraph(val.ToString("#,0.00#"))
                    End With

                    nuovaRiga.Cells(3).AddParagraph(Utility.TryParse(riga("sigla"), ""))
                    With nuovaRiga.Cells(4)
                        Dim val As Decimal = Utility.tryparseDecimal(riga("Valore"), 0)
                        .AddParagraph(val.ToString("#,0.00#"))
                    End With

                Next

                ' The last, partial page is rendered after the loop. An empty result still yields
                ' one page with the title, the heading row and the footer.
                renderer.PrepareDocument()
                renderer.RenderObject(mygfx, XmargineS, Yrow, mygfx.PageSize.Width - XmargineS - XmargineD, tab)

                printFooter(mygfx, sec, renderer)

                ' The folder is concatenated directly with the file name, so the configured path
                ' must end with a separator.
                If Not System.IO.Directory.Exists(pathassoluto) Then
                    System.IO.Directory.CreateDirectory(pathassoluto)
                End If
                mydoc.Save(pathassoluto & "giacenza_" & Utility.DateOutput(DataGiagenza) & ".pdf")
                Process.Start(pathassoluto & "giacenza_" & Utility.DateOutput(DataGiagenza) & ".pdf")

            End If


        Catch ex As Exception
            Throw ex
        Finally
            ' Release resources.
            If Not _connection Is Nothing AndAlso _connection.State = ConnectionState.Open Then
                _connection.Close()
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Each call adds a new table to the section and starts it with a bold heading row, so every
    ''' page gets its own header.
    ''' </summary>
    Private Function CreaTabella(ByVal sec As MigraDoc.DocumentObjectModel.Section) As MigraDoc.DocumentObjectModel.Tables.Table
        Dim dimFont As Integer = 8

        Dim tab As MigraDoc.DocumentObjectModel.Tables.Table = sec.AddTable()
        tab.Borders.Visible = True

        With tab
            .BottomPadding = 2
            .TopPadding = 2
            .LeftPadding = 4
            .RightPadding = 4
            .Rows.VerticalAlignment = VerticalAlignment.Center
            ' An exact row height keeps the 35-row page layout fixed. Text that does not fit is
            ' not given extra height, which is why names are flattened to one line.
            .Rows.HeightRule = RowHeightRule.Exactly
            .Rows.Height = 20
        End With

        ' The five widths total 280 + 90 + 50 + 50 + 65 = 535 points, matching the render width of
        ' 595 − 30 − 30 on a 595-point-wide page such as A4.
        tab.AddColumn(280)
        tab.Columns(0).Format.Alignment = ParagraphAlignment.Left
        tab.AddColumn(90)
        tab.Columns(1).Format.Alignment = ParagraphAlignment.Right
        tab.AddColumn(50)
        tab.Columns(2).Format.Alignment = ParagraphAlignment.Right
        tab.AddColumn(50)
        tab.Columns(3).Format.Alignment = ParagraphAlignment.Right
        tab.AddColumn(65)
        tab.Columns(4).Format.Alignment = ParagraphAlignment.Right

        Dim intestazione As MigraDoc.DocumentObjectModel.Tables.Row = tab.AddRow()
        intestazione.HeadingFormat = True
        intestazione.Format.Font.Bold = True
        intestazione.Format.Font.Size = dimFont
        intestazione.Cells(0).AddParagraph("Prodotto")
        intestazione.Cells(1).AddParagraph("Riferimento")
        intestazione.Cells(2).AddParagraph("Qta")
        intestazione.Cells(3).AddParagraph("u.m.")
        intestazione.Cells(4).AddParagraph("Valore")

        Return tab
    End Function
    ''' <summary>
    ''' Stampa il piedino alla fine di ogni pagina
    ''' </summary>
    ''' <param name="mygfx"></param>
    ''' <param name="sec"></param>
    ''' <param name="render"></param>
    ''' <remarks></remarks>
    Private Sub printFooter(ByVal mygfx As XGraphics, ByVal sec As MigraDoc.DocumentObjectModel.Section, ByVal render As MigraDoc.Rendering.DocumentRenderer)
        ' The footer is drawn at the page height minus 40, in a 200-point-wide box. The counter is
        ' advanced after drawing, so the next page shows the next number.
        Dim par As MigraDoc.DocumentObjectModel.Paragraph
        par = sec.AddParagraph
        par.AddText("Pagina " & numeroPagina)
        render.PrepareDocument()
        render.RenderObject(mygfx, XmargineS, mygfx.PageSize.Height - Yrow - 10, 200, par)
        numeroPagina = numeroPagina + 1

    End Sub

    ''' <summary>
    ''' VB strings have no escape sequences, so "\r\n" and "\t" match literal backslash text. The vb
    ''' constants replace real control characters, and vbCrLf comes before vbCr and vbLf so a CR-LF
    ''' pair becomes one space rather than two.
    ''' </summary>
    Private Function clearString(str As String) As String
        ' Tabs and line breaks become spaces before the name goes into a fixed-height cell.
        Return str.Replace("\r\n", " ").Replace("\t", " ").Replace(vbTab, " ").Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ")
    End Function

End Class
