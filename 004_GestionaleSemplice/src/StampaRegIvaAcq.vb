' Builds the purchase VAT register as a PDF. A stored procedure returns four result tables: the
' invoices, their VAT lines, their totals and a summary by rate. The class draws these with
' MigraDoc objects, placing each one by hand on PdfSharp pages. StampaRegistro loads the data and
' calls CreaRiepilogo, which runs the page loop, then saves and opens the file. CreaRiepilogo
' builds its tables with CreaTabella and CreaTabellaRiepilogo and closes each page with
' printfooter. The document, current page, graphics and page counter are shared fields, so each
' page must be finished before the next is added.
Imports System.IO
Imports MySql.Data.MySqlClient
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.Rendering
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.Math


Public Class StampaRegIvaAcq
    ''' <summary>
    ''' Vertical offset shared by the page title (at 30), the issuer header (at Yrow + 30) and the
    ''' footer, which sits Yrow + 10 points above the bottom edge.
    ''' </summary>
    Private Yrow As Double
    ''' <summary>
    ''' Printed in each footer and incremented by printfooter, so it numbers finished pages starting
    ''' from 1.
    ''' </summary>
    Public Property numeroPagina As Integer
    Dim PagineTot As Integer
    Private totaleImponibile As Decimal
    Private totaleAnticipazioni As Decimal
    Private totaleIva As Decimal
    Private XNFatt As Double

    Dim pathassoluto As String
    Dim immagine As String
    Dim mydoc As PdfDocument
    Dim mypag As PdfPage
    Dim mygfx As XGraphics
    Private XIndirizzo As Double
    Private XmargineS As Double
    Private XmargineD As Double
    Private logoH As Integer
    Private wIntCed As Double
    Private wIntCes As Double
    Private wlogo As Double
    Private interlinea As Integer
    Private hsezreg As Integer
    Private hsezsubreg As Integer

    Private Xprot As Integer
    Private Wprot As Integer
    Private Xdoc As Integer
    Private Wdoc As Integer
    Private Xpiva As Integer
    Private Wpiva As Integer
    Private Xtot As Integer
    Private Wtot As Integer
    Private Ximp As Integer
    Private Wimp As Integer
    Private Xiva As Integer
    Private Wiva As Integer

    Sub New()
        Yrow = 30
        numeroPagina = 1
        PagineTot = 2
        totaleImponibile = 0.0
        totaleAnticipazioni = 0.0
        totaleIva = 0.0
        XNFatt = 30.0

        pathassoluto = CurrentPathFilePdf
        immagine = CurrentPathImgAziendale
        XIndirizzo = 320
        XmargineS = 30.0
        XmargineD = 30.0
        logoH = 100
        wIntCed = 265
        wIntCes = 260
        wlogo = 0.0
        interlinea = 10
        ' Full height of one invoice block: a 60-point detail row (hsezreg - hsezsubreg) plus a
        ' 15-point total row. This is why the rows-per-page count divides by hsezreg.
        hsezreg = 75
        hsezsubreg = 15
        'tabella
        Xprot = XmargineS
        Wprot = 100
        Xdoc = Xprot + Wprot
        Wdoc = 245
        Xpiva = Xdoc + Wdoc
        Wpiva = 20
        Xtot = Xpiva + Wpiva
        Wtot = 60
        Ximp = Xtot + Wtot
        Wimp = 60
        Xiva = Ximp + Wimp
        Wiva = 50
    End Sub
    ''' <summary>
    ''' Resets the page counter and fills a DataSet from the stored procedure using the four
    ''' filters. It then builds the PDF in memory and writes it to filesalv. The result tables are
    ''' read by position: 0 invoices, 1 VAT lines, 2 invoice totals, 3 summary by rate.
    ''' </summary>
    Public Sub StampaRegistro(ByVal partizione As Integer, ByVal anno As Integer, ByVal segno As String, ByVal importo As Decimal, ByVal tiporiepilogo As Short, ByVal elem As String, ByVal filesalv As String)
        Try
            numeroPagina = 1
            Dim ds As New DataSet
            'recupero la lista delle fatture 
            Dim da As New MySqlDataAdapter("Sel_Lista_Documenti_RegistroIvaAcq", GestionaleSempliceDataModels.CurrentSession.DbConnection)
            da.SelectCommand.CommandType = CommandType.StoredProcedure
            da.SelectCommand.Parameters.AddWithValue("@Partizione", partizione)
            da.SelectCommand.Parameters.AddWithValue("@Anno", anno)
            da.SelectCommand.Parameters.AddWithValue("@Segno", segno)
            da.SelectCommand.Parameters.AddWithValue("@Importo", importo)
            da.Fill(ds)

            If ds IsNot Nothing AndAlso ds.Tables.Count > 0 Then
                CreaRiepilogo(ds, elem, tiporiepilogo)
            End If
            If Not Directory.Exists(pathassoluto) Then
                Directory.CreateDirectory(pathassoluto)
            End If

            ' mydoc is only created inside CreaRiepilogo, so saving depends on that call having
            ' run. Errors from loading, drawing or saving go back to the caller.
            mydoc.Save(filesalv)
            ' Passes the saved path to Process.Start so the PDF is opened right after it is
            ' written.
            Process.Start(filesalv)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' With tiporiepilogo 1 it lists every invoice across as many pages as needed, then puts the
    ''' summary on a new page. With any other value it draws only the first page header and the
    ''' summary. It also collects invoices whose stored totals disagree with their VAT lines.
    ''' </summary>
    Private Sub CreaRiepilogo(ByVal ds As DataSet, ByVal elem As String, ByVal tiporiepilogo As Short)
        Try
            Dim lastpage As Boolean = True
            Dim myfontsize As Integer = 8
            mydoc = New PdfDocument
            mypag = mydoc.AddPage()
            mygfx = XGraphics.FromPdfPage(mypag)
            ' All paragraphs and tables go into one section but are never laid out as a flowing
            ' document. Each is drawn with RenderObject at fixed coordinates on the current page.
            Dim document As New Document
            Dim sec As Section = document.AddSection()
            Dim render As New DocumentRenderer(document)
            Dim objp As Paragraph
            ' Largest accepted difference between an invoice's own totals and its computed totals.
            ' For example, 100.00 against 100.05 passes, while 100.00 against 100.20 is reported.
            Dim tolleranza As Decimal = 0.1
            Dim Xden As String = ""
            Dim row As Integer = 0

            'intestazione figura
            objp = sec.AddParagraph
            objp.Format.Alignment = ParagraphAlignment.Right
            objp.AddFormattedText("Registro Iva Acquisti " & elem.Replace("|", " "), TextFormat.Underline)
            ' PrepareDocument is repeated before every RenderObject because new objects have been
            ' added to the section since the last preparation.
            render.PrepareDocument()
            render.RenderObject(mygfx, XmargineS, Yrow, mygfx.PageSize.Width - XmargineS - XmargineD, objp)
            Dim s As New Stampa
            If File.Exists(immagine) Then
                ' The width returned for the logo shifts the issuer text right by that width plus
                ' 10. Without a logo file, wlogo keeps its current value, which is 0 on a new
                ' instance.
                wlogo = s.StampaLogoCedente(mygfx, XmargineS, Yrow + 30)
            End If
            s.StampaIntestazioneCedente(Nothing, mygfx, XmargineS + wlogo + 10, Yrow + 30, wIntCed)

            'Stampo tutte le fatture per data di registrazione
            Dim mytable As Table = CreaTabella(sec)
            'count the valid row for page 
            Dim rowinpage As Integer
            ' Leaves 60 points for the footer and 200 for the header, then fits whole 75-point
            ' invoice blocks. For a page 842 points high: (842 - 260) / 75 = 7.76, so 7 invoices
            ' fit on a page.
            rowinpage = CInt(Math.Floor((mygfx.PageSize.Height - 60 - 200) / hsezreg))
            If tiporiepilogo = 1 Then
                'stampa per data di registrazione
                lastpage = False
                For Each riga In ds.Tables(0).Rows
                    row = row + 1
                    ' When row passes rowinpage, the full table is drawn at Y 200 and the footer
                    ' closes the page. A new page then gets the same title, logo and issuer header
                    ' plus a fresh table. row restarts at 1 because the invoice that caused the
                    ' break goes on the new page.
                    If row > rowinpage Then

                        render.PrepareDocument()
                        render.RenderObject(mygfx, XmargineS, 200, mygfx.PageSize.Width - XmargineS - XmargineD, mytable)
                        ' qui stampa il footer
                        printfooter(Mid(elem, InStr(elem, "|") + 1, 4), mygfx, sec, render)
                        mypag = mydoc.AddPage()
                        mygfx = XGraphics.FromPdfPage(mypag)

                        'intestazione figura
                        objp = sec.AddParagraph
                        objp.Format.Alignment = ParagraphAlignment.Right
                        objp.AddFormattedText("Registro Iva Acquisti " & elem.Replace("|", " "), TextFormat.Underline)
                        render.PrepareDocument()
                        render.RenderObject(mygfx, XmargineS, Yrow, mygfx.PageSize.Width - XmargineS - XmargineD, objp)

                        If File.Exists(immagine) Then
                            wlogo = s.StampaLogoCedente(mygfx, XmargineS, Yrow + 30)
                        End If
                        s.StampaIntestazioneCedente(Nothing, mygfx, XmargineS + wlogo + 10, Yrow + 30, wIntCed)

                        'Stampo tutte le fatture per data di registrazione
                        mytable = CreaTabella(sec)
                        row = 1
                    End If
                    Dim rigat As MigraDoc.DocumentObjectModel.Tables.Row = mytable.AddRow
                    rigat.Borders.Top.Visible = True
                    rigat.Format.Font.Size = myfontsize
                    ' Cell 0 holds number and date, and cell 1 holds type, number, date and
                    ' counterpart. These are the fixed-height detail row of the invoice block.
                    rigat.Cells(0).AddParagraph(TryParse(riga("numerof"), "") & "   " & DateOutput(riga("dataf")))
                    rigat.Cells(1).AddParagraph(TryParse(riga("tipof"), "") & " " & TryParse(riga("numerof"), "") & " del " + DateOutput(riga("dataf")))
                    rigat.Cells(1).AddParagraph(TryParse(riga("contropartef"), ""))

                    ' Each VAT line adds one paragraph to cells 2–5 of the same row. An invoice
                    ' with three rates therefore stacks three values in each column inside the
                    ' fixed 60-point row.
                    For Each elemiva In ds.Tables(1).Select("IdFatturaAcquisto = " & riga("IdFatturaAcquisto"))
                        rigat.Cells(2).AddParagraph(EuroOut(elemiva.Item("iva"), "2"))
                        rigat.Cells(3).AddParagraph(EuroOut(elemiva.Item("importo"), "2"))
                        rigat.Cells(4).AddParagraph(EuroOut(elemiva.Item("imponibile"), "2"))
                        rigat.Cells(5).AddParagraph(EuroOut(elemiva.Item("imposta"), "2"))
                    Next

                    rigat = mytable.AddRow
                    rigat.Format.Font.Size = myfontsize
                    rigat.Height = hsezsubreg
                    rigat.Borders.Bottom.Visible = True
                    rigat.Format.Font.Bold = True
                    rigat.Cells(1).Format.Alignment = ParagraphAlignment.Right
                    ' Takes the first totals row for this invoice. If Tables(2) has none, the
                    ' index throws and the error reaches the caller.
                    Dim totrow As DataRow = ds.Tables(2).Select("IdFatturaAcquisto = " & riga("IdFatturaAcquisto"))(0)
                    ' Either a total or a tax mismatch beyond tolleranza adds the invoice's
                    ' protocol to Xden. A missing date is shown as 1900-01-01.
                    If Abs(TryParse(riga("totalef"), 0) - TryParse(totrow.Item("importotot"), 0)) > tolleranza Or Abs(TryParse(riga("impostaf"), 0) - TryParse(totrow.Item("impostatot"), 0)) > tolleranza Then
                        Xden = Xden & "Prot. " & TryParse(riga("numerof"), "") & " del " + DateOutput(TryParse(riga("dataf"), New Date(1900, 1, 1))) & ", "
                    End If
                    rigat.Cells(1).AddParagraph("Totale")
                    rigat.Cells(3).AddParagraph(EuroOut(totrow.Item("importotot"), "2"))
                    rigat.Cells(4).AddParagraph(EuroOut(totrow.Item("imponibiletot"), "2"))
                    rigat.Cells(5).AddParagraph(EuroOut(totrow.Item("impostatot"), "2"))
                Next
                render.PrepareDocument()
                ' Draws the last, possibly partial, table and closes its page. lastpage is False
                ' here, so the summary starts on a fresh page.
                render.RenderObject(mygfx, XmargineS, 200, mygfx.PageSize.Width - XmargineS - XmargineD, mytable)
                ' qui stampa il footer
                printfooter(Mid(elem, InStr(elem, "|") + 1, 4), mygfx, sec, render)
                ' Mismatches are reported once, after the whole register is drawn. TrimEnd removes
                ' the trailing ", ".
                If Xden <> "" Then
                    MsgBox("Totali non coerenti con le righe Iva: " & Xden.TrimEnd(" "c, ","c), MsgBoxStyle.Exclamation)
                End If

            End If
            ' Only after an invoice listing does the summary need its own page with a repeated
            ' header. Otherwise it goes on the first page below the issuer header.
            If lastpage = False Then
                mypag = mydoc.AddPage()
                mygfx = XGraphics.FromPdfPage(mypag)

                'intestazione figura
                objp = sec.AddParagraph
                objp.Format.Alignment = ParagraphAlignment.Right
                objp.AddFormattedText("Registro Iva Acquisti " & elem.Replace("|", " "), TextFormat.Underline)
                render.PrepareDocument()
                render.RenderObject(mygfx, XmargineS, Yrow, mygfx.PageSize.Width - XmargineS - XmargineD, objp)
                If File.Exists(immagine) Then
                    wlogo = s.StampaLogoCedente(mygfx, XmargineS, Yrow + 30)
                End If
                s.StampaIntestazioneCedente(Nothing, mygfx, XmargineS + wlogo + 10, Yrow + 30, wIntCed)
            End If

            Dim mytableriep As Table = CreaTabellaRiepilogo(sec)
            Dim ImponibileTot As String = "0"
            Dim ImpostaTot As String = "0"
            ' A single data row receives every rate from Tables(3) as stacked paragraphs, so the
            ' columns line up by position.
            Dim rowt As MigraDoc.DocumentObjectModel.Tables.Row = mytableriep.AddRow
            rowt.Borders.Bottom.Visible = True
            rowt.Format.Font.Size = myfontsize

            For Each riga In ds.Tables(3).Rows
                rowt.Cells(0).AddParagraph(EuroOutSimbolo(riga("imponibilesub"), "2"))
                rowt.Cells(1).AddParagraph(EuroOut(riga("iva"), "2") & " : " & TryParse(riga("nome"), ""))
                rowt.Cells(2).AddParagraph(EuroOutSimbolo(riga("impostasub"), "2"))
                ' ImpTot and IvaTot are reread on every summary row, so the grand total shows the
                ' last row's value. With no rows it stays "0".
                ImponibileTot = riga("ImpTot")
                ImpostaTot = riga("IvaTot")
            Next
            rowt = mytableriep.AddRow
            rowt.Format.Font.Size = myfontsize
            rowt.Borders.Top.Visible = True
            rowt.Format.Font.Bold = True
            rowt.Cells(0).AddParagraph(EuroOutSimbolo(ImponibileTot, "2"))
            rowt.Cells(2).AddParagraph(EuroOutSimbolo(ImpostaTot, "2"))
            render.PrepareDocument()
            render.RenderObject(mygfx, XmargineS, 200, mygfx.PageSize.Width - XmargineS - XmargineD, mytableriep)
            ' qui stampa il footer
            printfooter(Mid(elem, InStr(elem, "|") + 1, 4), mygfx, sec, render)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Returns a six-column table already added to the section, with a bold heading row marked to
    ''' repeat. Its rows default to exactly hsezreg - hsezsubreg = 60 points.
    ''' </summary>
    Private Function CreaTabella(ByVal sec As Section) As Table
        Dim myfontsize As Integer = 8
        Dim mytable As Table = sec.AddTable()
        mytable.Borders.Visible = False
        mytable.BottomPadding = 2
        mytable.TopPadding = 2
        mytable.LeftPadding = 4
        mytable.RightPadding = 4
        ' The Exactly rule keeps every row at a set height. Detail rows use the 60-point default,
        ' the total row sets 15 and the heading row sets 20.
        mytable.Rows.HeightRule = RowHeightRule.Exactly
        mytable.Rows.Height = hsezreg - hsezsubreg
        mytable.Rows.VerticalAlignment = VerticalAlignment.Top

        mytable.AddColumn(Wprot)
        mytable.Columns(0).Format.Alignment = ParagraphAlignment.Left
        mytable.AddColumn(Wdoc)
        mytable.Columns(1).Format.Alignment = ParagraphAlignment.Left
        mytable.AddColumn(Wpiva)
        mytable.Columns(2).Format.Alignment = ParagraphAlignment.Right
        mytable.AddColumn(Wtot)
        mytable.Columns(3).Format.Alignment = ParagraphAlignment.Right
        mytable.AddColumn(Wimp)
        mytable.Columns(4).Format.Alignment = ParagraphAlignment.Right
        mytable.AddColumn(Wiva)
        mytable.Columns(5).Format.Alignment = ParagraphAlignment.Right

        Dim row As MigraDoc.DocumentObjectModel.Tables.Row = mytable.AddRow
        row.HeadingFormat = True
        row.Height = 20
        row.Format.Font.Bold = True
        row.Format.Font.Size = myfontsize
        row.Borders.Bottom.Visible = True
        row.Cells(0).AddParagraph("Protocollo")
        row.Cells(1).AddParagraph("Documento")
        row.Cells(2).AddParagraph("Iva(%)")
        row.Cells(3).AddParagraph("Importo")
        row.Cells(4).AddParagraph("Imponibile")
        row.Cells(5).AddParagraph("Imposta")

        Return mytable
    End Function
    ''' <summary>
    ''' Builds the rate summary table with three equal columns spanning the width between the
    ''' margins. On a 595-point page that is (595 - 60) / 3 ≈ 178.3 each.
    ''' </summary>
    Private Function CreaTabellaRiepilogo(ByVal sec As Section) As Table
        Dim myfontsize As Integer = 8
        Dim mytable As Table = sec.AddTable
        mytable.Borders.Visible = False

        mytable.BottomPadding = 2
        mytable.TopPadding = 2
        mytable.LeftPadding = 4
        mytable.RightPadding = 4
        mytable.Rows.VerticalAlignment = VerticalAlignment.Center


        ' Reads the width from mygfx, so it must be called after the page it will be drawn on
        ' exists.
        Dim width As Double = (mygfx.PageSize.Width - XmargineS - XmargineD) / 3
        mytable.AddColumn(width)
        mytable.Columns(0).Format.Alignment = ParagraphAlignment.Right
        mytable.AddColumn(width)
        mytable.Columns(1).Format.Alignment = ParagraphAlignment.Left
        mytable.AddColumn(width)
        mytable.Columns(2).Format.Alignment = ParagraphAlignment.Left
        Dim row As MigraDoc.DocumentObjectModel.Tables.Row = mytable.AddRow
        row.HeadingFormat = True
        row.Format.Font.Bold = True
        row.Format.Font.Size = myfontsize
        row.Borders.Top.Visible = True
        row.Format.Alignment = ParagraphAlignment.Center
        ' MergeRight = 2 joins cell 0 with the two cells to its right, so the title spans the
        ' whole table.
        row.Cells(0).MergeRight = 2
        row.Cells(0).AddParagraph("Riepilogo dei Totali")
        Dim rowh As MigraDoc.DocumentObjectModel.Tables.Row = mytable.AddRow
        rowh.HeadingFormat = True
        rowh.Format.Font.Bold = True
        rowh.Format.Font.Size = myfontsize
        rowh.Cells(0).AddParagraph("Imponibile")
        rowh.Cells(1).AddParagraph("Aliquote Iva")
        rowh.Cells(2).AddParagraph("Imposta")
        Return mytable
    End Function
    ''' <summary>
    ''' Callers pass the four characters after the first "|" in elem. If elem has no "|", InStr
    ''' returns 0 and the first four characters are used. Page 2 with "ABCD" prints "Pag. ABCD/2" at
    ''' the left margin, 200 points wide. It must be called exactly once per page, after that page's
    ''' content, or the numbering shifts.
    ''' </summary>
    Private Sub printfooter(ByVal anno As String, ByVal mygfx As XGraphics, ByVal sec As Section, ByVal render As DocumentRenderer)
        Dim pag As Paragraph
        pag = sec.AddParagraph()
        pag.AddText("Pag. " & anno & "/" & numeroPagina)
        render.PrepareDocument()
        render.RenderObject(mygfx, XmargineS, mygfx.PageSize.Height - Yrow - 10, 200, pag)
        numeroPagina = numeroPagina + 1
    End Sub

End Class
