' Builds a PDF summary of purchase-expense records for a date range and opens it.
' StampaRegistroSpese loads a DataSet from a MySQL stored procedure and passes it to one of two
' layout routines: one lists each invoice with its expense lines, the other groups document lines
' under each expense account. Both share the PdfDocument, page and XGraphics fields and fill
' MigraDoc tables row by row, counting the space used to decide page breaks. On each break they
' render the filled table and the page-number footer, then start a new page with its title, logo
' and issuer header.
Imports MigraDoc.Rendering
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Tables
Imports Microsoft.VisualBasic
Imports System.Math
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms

Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports PdfSharp


''' <summary>
''' Layout values are in PDF points. The PDF objects held in fields are rebuilt by each layout
''' routine, and mygfx always points at the page currently being drawn.
''' </summary>
Public Class StampaRegistriSpese
    ''' <summary>
    ''' Top y of the title. The logo and issuer header are drawn 30 points below it, and the footer
    ''' sits Yrow + 10 points above the page bottom.
    ''' </summary>
    Private Yrow As Double = 30
    ''' <summary>
    ''' Reset to 1 at the start of each print and advanced once by every footer, so it numbers pages
    ''' across the whole document.
    ''' </summary>
    Property numeroPagina As Integer = 1
    Dim PagineTot As Integer = 2
    Dim totaleImponibile As Decimal = 0
    Dim totaleAnticipazioni As Decimal = 0
    Dim totaleIva As Decimal = 0

    Dim XNFatt As Double = 30

    ''' <summary>
    ''' Both paths are read from ClsCurrent once, when the instance is created, not on each print.
    ''' </summary>
    Dim pathassoluto As String = ClsCurrent.CurrentPathFilePdf
    Dim immagine As String = ClsCurrent.CurrentPathImgAziendale

    Private mydoc As PdfDocument
    Private mypag As PdfPage
    Private mygfx As XGraphics

    Dim XIndirizzo As Double = 320
    Dim XmargineS As Double = 30
    Dim XmargineD As Double = 30
    Dim logoH As Integer = 100
    Dim wIntCed As Double = 265
    Dim wIntCes As Double = 260
    ''' <summary>
    ''' Width returned by the logo drawing, used to push the issuer header to the right. It is only
    ''' updated when the image file exists, so otherwise it keeps its previous value (0 on a fresh
    ''' instance).
    ''' </summary>
    Dim wlogo As Double = 0
    Dim interlinea As Integer = 10

    ''' <summary>
    ''' hsezreg is the vertical slot used to paginate invoices, and hsezsubreg is the height of one
    ''' expense line or total row.
    ''' </summary>
    Dim hsezreg As Integer = 75
    Dim hsezsubreg As Integer = 15
    ''' <summary>
    ''' Column widths chain from the left margin. The invoice table is 100 + 200 + 150 + 70 = 520
    ''' points wide.
    ''' </summary>
    Dim Xprot As Integer = XmargineS
    Dim Wprot As Integer = 100
    Dim Xdoc As Integer = Xprot + Wprot
    Dim Wdoc As Integer = 200
    Dim Xcon As Integer = Xdoc + Wdoc
    Dim Wcon As Integer = 150
    Dim Ximp As Integer = Xcon + Wcon
    Dim Wimp As Integer = 70

    ''' <summary>
    ''' Both layouts come from the same stored procedure, filtered only by the date range. The
    ''' per-account layout reads Tables(1) and Tables(2), and the per-invoice layout reads Tables(0)
    ''' and Tables(1).
    ''' </summary>
    Sub StampaRegistroSpese(dataDal As Date, dataAl As Date, perconto As Boolean, elem As String, filesalv As String)
        Try
            numeroPagina = 1
            Dim dsRegistroSpese As New DataSet
            Dim DataAdapter As New MySql.Data.MySqlClient.MySqlDataAdapter("Sel_Lista_Documenti_RegistroIvaAcq_PerConto", GestionaleSempliceDataModels.CurrentSession.DbConnection)
            DataAdapter.SelectCommand.CommandType = CommandType.StoredProcedure
            DataAdapter.SelectCommand.Parameters.AddWithValue("@dataDal", dataDal)
            DataAdapter.SelectCommand.Parameters.AddWithValue("@dataAl", dataAl)
            DataAdapter.Fill(dsRegistroSpese)

            ' Layout runs only when the procedure returned at least one result table.
            If Not dsRegistroSpese Is Nothing AndAlso dsRegistroSpese.Tables.Count > 0 Then

                If perconto Then
                    CreaRiepilogoPerConto(dsRegistroSpese, elem)
                Else
                    CreaRiepilogo(dsRegistroSpese, elem)
                End If
            End If

            If Not System.IO.Directory.Exists(pathassoluto) Then
                System.IO.Directory.CreateDirectory(pathassoluto)
            End If

            ' The document is written to the caller's path, then opened through the shell with the
            ' system's default PDF viewer.
            mydoc.Save(filesalv)
            Process.Start(filesalv)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Lays out one table row per invoice with its expense lines, breaking pages by counting
    ''' hsezreg slots per invoice.
    ''' </summary>
    Private Sub CreaRiepilogo(ds As DataSet, elem As String)
        Try
            Dim tp As Integer = 8
            mydoc = New PdfDocument()
            mypag = mydoc.AddPage()

            mygfx = XGraphics.FromPdfPage(mypag)

            ' The MigraDoc document is only a container. Its paragraphs and tables are drawn one
            ' by one with RenderObject at fixed coordinates, not paginated by MigraDoc.
            Dim t_document As New Document()
            Dim t_section As Section = t_document.AddSection()
            Dim t_renderer As New DocumentRenderer(t_document)


            Dim cont As Integer = 0


            'Stampa titolo
            Dim paragraph As Paragraph = t_section.AddParagraph
            paragraph.Format.Alignment = ParagraphAlignment.Right
            paragraph.AddFormattedText("Riepilogo Registro Spese " + elem.Replace("|", " "), TextFormat.Underline)

            ' PrepareDocument is repeated before every RenderObject call because new objects keep
            ' being added to the same section.
            t_renderer.PrepareDocument()
            t_renderer.RenderObject(mygfx, XmargineS, Yrow, (mygfx.PageSize.Width - XmargineS - XmargineD), paragraph)

            'STAMPA LOGO E INTESTAZIONE CEDENTE :
            Dim pr As New Stampa

            If System.IO.File.Exists(immagine) Then
                wlogo = pr.StampaLogoCedente(mygfx, XmargineS, Yrow + 30)
            End If
            ' The issuer header starts 10 points right of the logo, at the same height.
            pr.StampaIntestazioneCedente(Nothing, mygfx, XmargineS + wlogo + 10, Yrow + 30, wIntCed)

            Dim table4 As Table = CreaTabella(t_section)

            ' Each invoice takes at least a 60-point detail row plus a 15-point total row, i.e.
            ' hsezreg (75). The table starts at y 200 and leaves 60 points at the bottom. On an A4
            ' page 842 points high: Floor((842 - 60 - 200) / 75) = 7 slots per page.
            Dim Nrighe As Integer = Floor((mygfx.PageSize.Height - 60 - 200) / hsezreg)

            Dim totdec As Decimal = 0

            Dim row As Row

            For Each rowd In ds.Tables(0).Rows

                'Verificare il passaggio a nuova pagina
                Dim nspese As Integer = ds.Tables(1).Select("IdFatturaAcquisto = " & rowd("IdFatturaAcquisto").ToString).Length
                ' Worked examples: 2 expense lines gives Max(60, 30) + 15 = 75, so 75 / 75 = 1
                ' slot. 6 lines gives Max(60, 90) + 15 = 105, and Ceiling(1.4) = 2 slots. With no
                ' lines it is still 1 slot.
                Dim slot As Integer = CInt(Ceiling((Max(hsezreg - hsezsubreg, nspese * hsezsubreg) + hsezsubreg) / hsezreg))
                cont += slot
                ' The invoice that overflows is not yet in table4, so the table rendered here
                ' holds only the invoices that fit.
                If cont > Nrighe Then
                    'Stampa totali parz/progr
                    t_renderer.PrepareDocument()
                    ' Each page's table is drawn at y 200, below the title and header block.
                    t_renderer.RenderObject(mygfx, XmargineS, 200, (mygfx.PageSize.Width - XmargineS - XmargineD), table4)

                    printfooter(Mid(elem, InStr(elem, "|") + 1, 4), mygfx, t_section, t_renderer)


                    ' A new page needs a new XGraphics. Later drawing goes to the new page, and
                    ' the old one stays in mydoc.
                    mypag = mydoc.AddPage()
                    mygfx = XGraphics.FromPdfPage(mypag)

                    'Stampa titolo
                    Dim paragrafon As Paragraph = t_section.AddParagraph
                    paragrafon.Format.Alignment = ParagraphAlignment.Right
                    paragrafon.AddFormattedText("Riepilogo Registro Spese " + elem.Replace("|", " "), TextFormat.Underline)

                    t_renderer.PrepareDocument()
                    t_renderer.RenderObject(mygfx, XmargineS, Yrow, (mygfx.PageSize.Width - XmargineS - XmargineD), paragrafon)

                    'STAMPA LOGO E INTESTAZIONE CEDENTE :
                    If System.IO.File.Exists(immagine) Then
                        wlogo = pr.StampaLogoCedente(mygfx, XmargineS, Yrow + 30)
                    End If
                    pr.StampaIntestazioneCedente(Nothing, mygfx, XmargineS + wlogo + 10, Yrow + 30, wIntCed)

                    ' A fresh table, with its own heading row, is added to the same section for
                    ' the new page.
                    table4 = CreaTabella(t_section)

                    ' This is set to the slots of the invoice about to be added, because it already
                    ' occupies the new page.
                    cont = slot
                End If


                row = table4.AddRow()
                row.Borders.Top.Visible = True

                row.Format.Font.Size = tp


                ' Cells 0 and 1 carry the invoice data. Cells 2 and 3 get one paragraph per
                ' expense line below, so the row grows past its 60-point minimum when there are
                ' many lines.
                row.Cells(0).AddParagraph(Utility.TryParse(rowd("numerof"), "") + "   " + Utility.DateOutput(rowd("dataf")))
                row.Cells(1).AddParagraph(Utility.TryParse(rowd("tipof"), "") + " " + Utility.TryParse(rowd("numerof"), "") + " del " + Utility.DateOutput(rowd("dataf")))
                row.Cells(1).AddParagraph(Utility.TryParse(rowd("contropartef"), ""))

                Dim rows() As DataRow
                ' Same filter as the slot count above, so the lines printed match the lines
                ' counted.
                rows = ds.Tables(1).Select("IdFatturaAcquisto = " & rowd("IdFatturaAcquisto").ToString)

                For Each rowsd In rows

                    row.Cells(2).AddParagraph(Utility.TryParse(rowsd("contospese"), "Non Specificato"))
                    row.Cells(3).AddParagraph(Utility.EuroOut(CDec(rowsd("imponibile")), "2"))


                Next

                'Stampa totali fattura
                row = table4.AddRow()
                row.Format.Font.Size = tp
                row.Height = hsezsubreg
                row.Borders.Bottom.Visible = True
                row.Format.Font.Bold = True
                row.Cells(1).Format.Alignment = ParagraphAlignment.Right
                row.Cells(1).AddParagraph("Totale")

                ' The invoice total is its gross minus tax. Example: totalef 122.00 and impostaf
                ' 22.00 print 100,00 (the exact format depends on Utility.EuroOut).
                row.Cells(3).AddParagraph(Utility.EuroOut(CDec(rowd("totalef") - rowd("impostaf")), "2"))

                totdec = rowd("ImponibileTotalef")

            Next

            'Stampa totali parz/progr
            row = table4.AddRow()
            ' A closing row one point larger than the detail rows shows the overall figure.
            row.Format.Font.Size = tp + 1
            row.Borders.Bottom.Visible = False
            row.Format.Font.Bold = True
            row.Cells(1).Format.Alignment = ParagraphAlignment.Right
            row.Cells(1).AddParagraph("Totale Imponibile")
            row.Cells(3).AddParagraph(Utility.EuroOut(totdec, "2"))

            t_renderer.PrepareDocument()
            ' The last page's table is rendered only here, after the loop, followed by its footer.
            t_renderer.RenderObject(mygfx, XmargineS, 200, (mygfx.PageSize.Width - XmargineS - XmargineD), table4)

            printfooter(Mid(elem, InStr(elem, "|") + 1, 4), mygfx, t_section, t_renderer)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Lists expense accounts, each followed by one row per document line and a total row. Page
    ''' breaks count one unit per row of any kind.
    ''' </summary>
    Private Sub CreaRiepilogoPerConto(ds As DataSet, elem As String)
        Try
            Dim tp As Integer = 8
            mydoc = New PdfDocument()
            mypag = mydoc.AddPage()

            mygfx = XGraphics.FromPdfPage(mypag)

            Dim t_document As New Document()
            Dim t_section As Section = t_document.AddSection()
            Dim t_renderer As New DocumentRenderer(t_document)


            Dim cont As Integer = 0


            'Stampa titolo
            Dim paragraph As Paragraph = t_section.AddParagraph
            paragraph.Format.Alignment = ParagraphAlignment.Right
            paragraph.AddFormattedText("Riepilogo Registro Spese " + elem.Replace("|", " "), TextFormat.Underline)

            t_renderer.PrepareDocument()
            t_renderer.RenderObject(mygfx, XmargineS, Yrow, (mygfx.PageSize.Width - XmargineS - XmargineD), paragraph)

            'STAMPA LOGO E INTESTAZIONE CEDENTE :
            Dim pr As New Stampa

            If System.IO.File.Exists(immagine) Then
                wlogo = pr.StampaLogoCedente(mygfx, XmargineS, Yrow + 30)
            End If
            pr.StampaIntestazioneCedente(Nothing, mygfx, XmargineS + wlogo + 10, Yrow + 30, wIntCed)

            Dim table4 As Table = CreaTabellaperConto(t_section)

            ' Each row counts one 15-point unit. On an A4 page 842 points high: Floor((842 - 60 -
            ' 200 - 60) / 15) = Floor(34.8) = 34 rows per page.
            Dim Nrighe As Integer = Floor((mygfx.PageSize.Height - 60 - 200 - 60) / hsezsubreg)

            Dim totdec As Decimal = 0

            Dim row As Row

            ' Tables(2) supplies the accounts with their id, name and taxable total, and Tables(1)
            ' supplies the document lines, linked by idContoSpese.
            For Each rowd In ds.Tables(2).Rows

                'Verificare il passaggio a nuova pagina
                cont += 1
                ' This check runs before the account heading row is added, and cont = 1 on the new
                ' page counts that heading row.
                If cont > Nrighe Then
                    'Stampa totali parz/progr
                    t_renderer.PrepareDocument()
                    t_renderer.RenderObject(mygfx, XmargineS, 200, (mygfx.PageSize.Width - XmargineS - XmargineD), table4)

                    printfooter(Mid(elem, InStr(elem, "|") + 1, 4), mygfx, t_section, t_renderer)


                    mypag = mydoc.AddPage()
                    mygfx = XGraphics.FromPdfPage(mypag)

                    'Stampa titolo
                    Dim paragrafon As Paragraph = t_section.AddParagraph
                    paragrafon.Format.Alignment = ParagraphAlignment.Right
                    paragrafon.AddFormattedText("Riepilogo Registro Spese (Ragg. per Conto)" + elem.Replace("|", " "), TextFormat.Underline)

                    t_renderer.PrepareDocument()
                    t_renderer.RenderObject(mygfx, XmargineS, Yrow, (mygfx.PageSize.Width - XmargineS - XmargineD), paragrafon)

                    'STAMPA LOGO E INTESTAZIONE CEDENTE :
                    If System.IO.File.Exists(immagine) Then
                        wlogo = pr.StampaLogoCedente(mygfx, XmargineS, Yrow + 30)
                    End If
                    pr.StampaIntestazioneCedente(Nothing, mygfx, XmargineS + wlogo + 10, Yrow + 30, wIntCed)

                    table4 = CreaTabellaperConto(t_section)

                    cont = 1
                End If
                row = table4.AddRow()
                row.Borders.Top.Visible = True

                row.Format.Font.Size = tp

                row.Cells(0).AddParagraph(Utility.TryParse(rowd("ContoSpese"), "Non Specificato"))


                Dim rows() As DataRow
                ' The filter is built from the account id's text form and picks this account's
                ' document lines.
                rows = ds.Tables(1).Select("idContoSpese = " & rowd("idContoSpese").ToString)

                For Each rowsd In rows
                    ' Each document line gets its own row, unlike the invoice layout, which stacks
                    ' lines as paragraphs in one row.
                    row = table4.AddRow()
                    row.Borders.Top.Visible = True
                    row.Format.Font.Size = tp
                    row.Cells(1).AddParagraph(Utility.TryParse(rowsd("tipof"), "") + " " + Utility.TryParse(rowsd("numerof"), "") + " del " + Utility.DateOutput(rowsd("dataf")) + " " + Utility.TryParse(rowsd("controparte"), ""))

                    row.Cells(2).AddParagraph(Utility.EuroOut(CDec(rowsd("imponibile")), "2"))

                    cont += 1
                    ' The count is checked after the document row is added, so that row is
                    ' rendered with the page being closed.
                    If cont > Nrighe Then
                        'Stampa totali parz/progr
                        t_renderer.PrepareDocument()
                        t_renderer.RenderObject(mygfx, XmargineS, 200, (mygfx.PageSize.Width - XmargineS - XmargineD), table4)

                        printfooter(Mid(elem, InStr(elem, "|") + 1, 4), mygfx, t_section, t_renderer)


                        mypag = mydoc.AddPage()
                        mygfx = XGraphics.FromPdfPage(mypag)

                        'Stampa titolo
                        Dim paragrafon As Paragraph = t_section.AddParagraph
                        paragrafon.Format.Alignment = ParagraphAlignment.Right
                        paragrafon.AddFormattedText("Riepilogo Registro Spese (Ragg. per Conto)" + elem.Replace("|", " "), TextFormat.Underline)

                        t_renderer.PrepareDocument()
                        t_renderer.RenderObject(mygfx, XmargineS, Yrow, (mygfx.PageSize.Width - XmargineS - XmargineD), paragrafon)

                        'STAMPA LOGO E INTESTAZIONE CEDENTE :
                        If System.IO.File.Exists(immagine) Then
                            wlogo = pr.StampaLogoCedente(mygfx, XmargineS, Yrow + 30)
                        End If
                        pr.StampaIntestazioneCedente(Nothing, mygfx, XmargineS + wlogo + 10, Yrow + 30, wIntCed)

                        table4 = CreaTabellaperConto(t_section)

                        cont = 1
                    End If
                Next


                ' The account's total row is counted by cont += 1 below, and that count is tested
                ' at the next account heading.
                row = table4.AddRow()
                row.Format.Font.Size = tp
                row.Height = hsezsubreg
                row.Borders.Bottom.Visible = True
                row.Format.Font.Bold = True

                row.Cells(1).Format.Alignment = ParagraphAlignment.Right
                row.Cells(1).AddParagraph("Totale")

                row.Cells(2).AddParagraph(Utility.EuroOut(CDec(rowd("imponibiletot")), "2"))

                cont += 1
                ' Running sum of account totals for the closing row. Example: accounts with 100.00
                ' and 250.50 give 350.50.
                totdec += rowd("imponibiletot")
            Next

            'Stampa totali parz/progr
            row = table4.AddRow()
            row.Format.Font.Size = tp + 1
            row.Borders.Bottom.Visible = False
            row.Format.Font.Bold = True
            row.Cells(1).Format.Alignment = ParagraphAlignment.Right
            row.Cells(1).AddParagraph("Totale Imponibile")
            row.Cells(2).AddParagraph(Utility.EuroOut(totdec, "2"))

            t_renderer.PrepareDocument()
            t_renderer.RenderObject(mygfx, XmargineS, 200, (mygfx.PageSize.Width - XmargineS - XmargineD), table4)

            printfooter(Mid(elem, InStr(elem, "|") + 1, 4), mygfx, t_section, t_renderer)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds the four-column invoice table with its heading row and adds it to the given section.
    ''' </summary>
    Private Function CreaTabella(sec As Section) As Table
        Dim tp As Integer = 8
        Dim Table4 As Table = sec.AddTable

        Table4.Borders.Visible = False
        Table4.BottomPadding = 2
        Table4.TopPadding = 2
        Table4.LeftPadding = 4
        Table4.RightPadding = 4
        ' Rows are at least their set height and grow with their content; taller invoices take
        ' more slots of the per-page count.
        Table4.Rows.HeightRule = RowHeightRule.AtLeast
        ' The minimum detail-row height is 75 - 15 = 60, and the invoice total row is set to 15,
        ' together matching one hsezreg slot in the pagination count.
        Table4.Rows.Height = hsezreg - hsezsubreg
        Table4.Rows.VerticalAlignment = VerticalAlignment.Top
        Table4.AddColumn(Wprot)
        Table4.Columns(0).Format.Alignment = ParagraphAlignment.Left
        Table4.AddColumn(Wdoc)
        Table4.Columns(1).Format.Alignment = ParagraphAlignment.Left
        Table4.AddColumn(Wcon)
        Table4.Columns(2).Format.Alignment = ParagraphAlignment.Right
        Table4.AddColumn(Wimp)
        Table4.Columns(3).Format.Alignment = ParagraphAlignment.Right

        'TABELLA
        Dim row As Row = Table4.AddRow()
        ' Marks the first row as the table's heading row, styled bold with a bottom border.
        row.HeadingFormat = True
        row.Height = 20
        row.Format.Font.Bold = True
        row.Format.Font.Size = tp
        row.Borders.Bottom.Visible = True

        row.Cells(0).AddParagraph("Protocollo")
        row.Cells(1).AddParagraph("Documento")
        row.Cells(2).AddParagraph("Conto Spese")
        row.Cells(3).AddParagraph("Imponibile")

        Return Table4
    End Function

    ''' <summary>
    ''' Builds the three-column account table (150 + 300 + 70 = 520 points). No row height rule is
    ''' set, so rows size to their content, in line with the one-row-one-unit count of the
    ''' per-account layout.
    ''' </summary>
    Private Function CreaTabellaperConto(sec As Section) As Table
        Dim Wc As Integer = 150
        Dim Wsp As Integer = 300
        Dim Wt As Integer = 70
        Dim tp As Integer = 8
        Dim Table4 As Table = sec.AddTable

        Table4.Borders.Visible = False
        Table4.BottomPadding = 2
        Table4.TopPadding = 2
        Table4.LeftPadding = 4
        Table4.RightPadding = 4
        Table4.Rows.VerticalAlignment = VerticalAlignment.Top
        Table4.AddColumn(Wc)
        Table4.Columns(0).Format.Alignment = ParagraphAlignment.Left
        Table4.AddColumn(Wsp)
        Table4.Columns(1).Format.Alignment = ParagraphAlignment.Left
        Table4.AddColumn(Wt)
        Table4.Columns(2).Format.Alignment = ParagraphAlignment.Right

        'TABELLA
        Dim row As Row = Table4.AddRow()
        row.HeadingFormat = True
        row.Height = 20
        row.Format.Font.Bold = True
        row.Format.Font.Size = tp
        row.Borders.Bottom.Visible = True

        row.Cells(0).AddParagraph("Conto Spese")
        row.Cells(1).AddParagraph("Documento")
        row.Cells(2).AddParagraph("Imponibile")
        Return Table4
    End Function


    ''' <summary>
    ''' Draws "Pag. n" at the bottom of the page that mygfx currently points to, then advances the
    ''' counter. It must be called before mygfx is switched to the next page.
    ''' </summary>
    Private Sub printfooter(anno As String, mygfx As XGraphics, sec As Section, render As DocumentRenderer)
        Dim parag As Paragraph = sec.AddParagraph

        parag.AddText("Pag. " & numeroPagina)

        render.PrepareDocument()

        ' On an A4 page: 842 - 30 - 10 = 802 points from the top, 200 points wide, at the left
        ' margin.
        render.RenderObject(mygfx, XmargineS, mygfx.PageSize.Height - Yrow - 10, 200, parag)
        numeroPagina += 1
    End Sub

End Class
