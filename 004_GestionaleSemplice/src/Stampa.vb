' Draws the blocks of a printed sales or transport document onto PdfSharp pages, using MigraDoc
' only to lay out each block and DocumentRenderer.RenderObject to place it at a fixed position.
' Each public method builds its own short-lived MigraDoc document with one section, fills a table
' from a DataRow, DataSet or application setting, and draws that single object onto the XGraphics
' it receives, so the caller decides where every block sits. The product-detail methods page
' through their rows eighteen at a time. When a page fills, they add a PdfPage, return its
' XGraphics through the ByRef gfx parameter, and redraw the logo, issuer header, recipient boxes
' and document table on the new page. Instance fields carry state across calls: the page number
' printed by StampaTabellaDocumento, the page count, the logo width and the running taxable and
' VAT totals, which keep growing across every call on the same instance.
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.Rendering
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.DocumentObjectModel.Styles
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports System.Math
Imports PdfSharp
Imports System.IO

''' <summary>
''' All positions and sizes here are in points, the unit of both XGraphics and numeric MigraDoc
''' values. X and Y always mark the top-left corner where a block is drawn.
''' </summary>
Public Class Stampa
    ''' <summary>
    ''' Holds the page most recently added by a detail method on a page break. Its XGraphics
    ''' replaces the caller's.
    ''' </summary>
    Dim mypag As PdfPage
    Dim XIndirizzo As Double = 320
    ''' <summary>
    ''' Left and right page margins. Full-width tables subtract both from the page width, so a
    ''' 595-point-wide page gives 595 - 30 - 30 = 535 points.
    ''' </summary>
    Dim XmargineS As Double = 30
    Dim XmargineD As Double = 30
    ''' <summary>
    ''' Logo height. StampaLogoCedente derives the logo width from the bitmap's aspect ratio.
    ''' </summary>
    Dim logoH As Integer = 100
    ''' <summary>
    ''' Width of the issuer header block when a detail method redraws it on a new page.
    ''' </summary>
    Dim wIntCed As Double = 265
    ''' <summary>
    ''' Width of each recipient box. The detail methods also pass it as the render width of the
    ''' document table on new pages.
    ''' </summary>
    Dim wIntCes As Double = 260

    ''' <summary>
    ''' Width returned by the last StampaLogoCedente call made inside a detail method. Until such a
    ''' call it stays 0, so without a logo file the issuer header on a new page starts at XmargineS
    ''' + 10.
    ''' </summary>
    Dim wlogo As Double = 0

    ' numero di pagina
    Public Property numeroPagina() As Integer = 1

    ''' <summary>
    ''' Top Y of the logo and issuer header on pages added by a page break.
    ''' </summary>
    Dim Yrow As Double = 30

    ''' <summary>
    ''' Logo path, read once when the instance is created. The detail methods draw the logo on new
    ''' pages only when File.Exists confirms this path.
    ''' </summary>
    Dim immagine As String = ClsCurrent.CurrentPathImgAziendale


    ''' <summary>
    ''' Page count for the product rows. Each detail method recomputes it as a ceiling division of
    ''' the row count by 18, replacing this starting value of 2.
    ''' </summary>
    Dim PagineTot As Integer = 2

    ''' <summary>
    ''' Running taxable total and VAT total. The detail methods add to them for each row whose VAT
    ''' rate is above 0. Nothing in this class sets them back to zero, so the totals accumulate
    ''' across calls on one instance.
    ''' </summary>
    Dim totaleImponibile As Decimal = 0
    Dim totaleIva As Decimal = 0
    ''' <summary>
    ''' Stampa il logo del cedente
    ''' </summary>
    Public Function StampaLogoCedente(ByVal gfx As XGraphics, ByVal X As Double, ByVal Y As Double) As Double

        ' A separate MigraDoc document exists only to host the image, so the renderer can lay it
        ' out and draw it with RenderObject.
        Dim doc As New Document
        Dim sec As Section = doc.AddSection()
        Dim renderer As DocumentRenderer = New DocumentRenderer(doc)
        Dim sLogo As MigraDoc.DocumentObjectModel.Shapes.Image = sec.AddParagraph().AddImage(immagine)

        ' Open bitmap and get size
        Dim y_img As New System.Drawing.Bitmap(immagine)
        ' Logo width that keeps the bitmap's proportions at logoH height. For a 300x150 pixel
        ' image: 100 * 300 / 150 = 200 points. The multiplication is done in Integer and the
        ' division yields a Double.
        Dim X_Logo As Double = (logoH * y_img.Width) / y_img.Height

        ' With the aspect ratio locked and only the height set, MigraDoc derives the drawn width,
        ' which matches X_Logo.
        sLogo.LockAspectRatio = True
        sLogo.Height = logoH
        sLogo.WrapFormat.Style = Shapes.WrapStyle.Through

        ' PrepareDocument has to run before RenderObject so the renderer has formatted the
        ' document that owns the image.
        renderer.PrepareDocument()
        ' Draws the image with its top-left corner at (X, Y), using X_Logo as the available width.
        renderer.RenderObject(gfx, X, Y, X_Logo, sLogo)
        ' The bitmap was opened only to read its pixel size. Disposing it releases the file it was
        ' loaded from.
        y_img.Dispose()
        ' Callers use the returned width to place the issuer header to the right of the logo, at
        ' margin + width + 10.
        Return X_Logo
    End Function
    ''' <summary>
    ''' Draws the issuer block from application settings, not from the DataRow. The block is one
    ''' borderless 250-point column: the name at 18 points, then sub-title, address and postcode at
    ''' 8, followed by optional tax, phone, fax and e-mail lines that appear only when their setting
    ''' is non-empty.
    ''' </summary>
    Public Sub StampaIntestazioneCedente(ByVal dr As DataRow, ByVal gfx As XGraphics, ByVal X As Double, ByVal Y As Double, ByVal W As Double)
        Dim doc As New Document
        Dim sec As Section = doc.AddSection()
        Dim renderer As DocumentRenderer = New DocumentRenderer(doc)

        ' Each Setting is built from its key and read through getValore wherever its text is
        ' needed below.
        Dim DesSetting As New Setting("denominazione")
        Dim sottotito As New Setting("sottotitolo")

        Dim ind As New Setting("indirizzo")
        Dim CapS As New Setting("cap")
        Dim citta As New Setting("citta")
        Dim PIva As New Setting("pIva")
        Dim prov As New Setting("provincia")
        Dim CF As New Setting("codFiscale")
        Dim tel As New Setting("tel")
        Dim fax As New Setting("fax")
        Dim eMail As New Setting("email")

        ' Zero padding and hidden borders make the text start exactly at the X, Y the block is
        ' rendered at.
        Dim Tbl As MigraDoc.DocumentObjectModel.Tables.Table = sec.AddTable()
        Tbl.Borders.Visible = False
        Tbl.BottomPadding = 0
        Tbl.TopPadding = 0

        Tbl.LeftPadding = 0
        Tbl.RightPadding = 0
        Tbl.Rows.VerticalAlignment = Tables.VerticalAlignment.Top

        ' The fixed 250-point column is slightly narrower than the 265-point wIntCed width that
        ' the detail methods pass as the render width.
        Tbl.AddColumn(250)

        ' A single paragraph holds every line of the block, with line breaks separating them.
        Dim par As Paragraph = Tbl.AddRow.Cells(0).AddParagraph()
        par.Format.Alignment = ParagraphAlignment.Left
        par.AddFormattedText(DesSetting.getValore).Size = 18

        ' The base size of 8 is set after the name is added. The name keeps the 18 set on its own
        ' formatted text, and all later text uses 8.
        par.Format.Font.Size = 8

        par.AddLineBreak()
        par.AddText(sottotito.getValore)
        par.AddLineBreak()
        par.AddText("Indirizzo: " & ind.getValore & ", " & citta.getValore)
        par.AddLineBreak()
        par.AddText("Cap: " & CapS.getValore)
        par.AddLineBreak()
        ' The VAT number and fiscal code lines are upper-cased. Each one appears, with its own
        ' line break, only when its setting is non-empty.
        If Utility.TryParse(PIva.getValore, "") <> "" Then
            par.AddText("P.Iva: " & PIva.getValore.ToUpper())
            par.AddLineBreak()
        End If

        If Utility.TryParse(CF.getValore, "") <> "" Then
            par.AddText("C.F.:" & CF.getValore.ToUpper())
            par.AddLineBreak()
        End If
        ' Phone and fax share one line, and the break comes only after the fax. With a phone but
        ' no fax, the e-mail continues on the phone's line.
        If Utility.TryParse(tel.getValore, "") <> "" Then
            par.AddText("Tel: " & tel.getValore & " ")
        End If
        If Utility.TryParse(fax.getValore, "") <> "" Then
            par.AddText(" Fax: " & fax.getValore & " ")
            par.AddLineBreak()
        End If

        If Utility.TryParse(eMail.getValore, "") <> "" Then
            par.AddText("E-mail: " & eMail.getValore)
        End If

        renderer.PrepareDocument()
        renderer.RenderObject(gfx, X, Y, W, Tbl)

    End Sub
    ''' <summary>
    ''' Draws the bordered 'Destinatario' box with the customer's billing name and address taken
    ''' from the DataRow. The box uses padding 8 and a single row exactly 70 points tall, so its
    ''' size does not depend on how many address lines are present.
    ''' </summary>
    Public Sub StampaIntestazioneCessionario(ByVal dr As DataRow, ByVal gfx As XGraphics, ByVal X As Double, ByVal Y As Double, ByVal W As Double)
        Dim _dencessionario As String
        Dim sizetitle As Integer = 7
        Dim sizeIntestazione As Integer = 9


        Dim doc As New Document
        Dim sec As Section = doc.AddSection()
        Dim renderer As DocumentRenderer = New DocumentRenderer(doc)

        Dim Tbl As MigraDoc.DocumentObjectModel.Tables.Table = sec.AddTable()
        Tbl.Borders.Visible = True
        Tbl.BottomPadding = 8
        Tbl.TopPadding = 8
        Tbl.LeftPadding = 8
        Tbl.RightPadding = 8
        Tbl.Rows.VerticalAlignment = Tables.VerticalAlignment.Top
        ' An Exactly rule keeps the row at 70 points; longer text does not make the box grow.
        Tbl.Rows.HeightRule = Tables.RowHeightRule.Exactly
        Tbl.Rows.Height = 70

        ' One column as wide as W, so the box fills exactly the width it is rendered with.
        Tbl.AddColumn(W)

        Dim par As Paragraph = Tbl.AddRow.Cells(0).AddParagraph()
        par.Format.Font.Name = "helvetica"
        par.Format.Alignment = ParagraphAlignment.Left
        par.Format.Font.Size = sizeIntestazione
        ' The title is bold at 7 points inside a paragraph whose base size is 9.
        Dim dataFT As FormattedText = par.AddFormattedText("Destinatario")
        dataFT.Bold = True
        dataFT.Font.Size = sizetitle
        par.AddLineBreak()
        par.AddText("Spett.le")
        par.AddLineBreak()
        ' The company name takes precedence. When RagioneSociale is empty, the box shows surname
        ' followed by first name from the cognome and nome columns.
        If Utility.TryParse(dr("RagioneSociale"), "") = "" Then
            _dencessionario = dr("cognome").ToString & " " & dr("nome").ToString
        Else
            _dencessionario = dr("RagioneSociale").ToString
        End If
        par.AddText(_dencessionario)

        par.AddLineBreak()

        ' The address line is always written, even when empty, so the postcode and town stay on a
        ' line of their own.
        par.AddText(Utility.TryParse(dr("Indirizzo"), "") & " ")
        par.AddLineBreak()
        ' Postcode and province are added only when present. '12345 - Town (XX)' becomes just
        ' 'Town ' when both are missing.
        Dim cap As String = Utility.TryParse(dr("Cap"), "")
        If cap <> "" Then
            _dencessionario = cap & " - "
            par.AddText(_dencessionario)
        End If
        par.AddText(Utility.TryParse(dr("DesComune"), "") & " ")

        Dim pro As String = Utility.TryParse(dr("Sigla"), "")
        If pro <> "" Then
            _dencessionario = "(" & pro & ")"
            par.AddText(_dencessionario)
        End If
        par.AddLineBreak()

        ' Any rendering exception is caught and rethrown with Throw, which keeps the original
        ' stack trace.
        Try
            renderer.PrepareDocument()
            renderer.RenderObject(gfx, X, Y, W, Tbl)

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Uses the same box layout as StampaIntestazioneCessionario, but titled 'Destinazione',
    ''' without the 'Spett.le' line, and filled from the shipping columns IndSpedizione, CapS,
    ''' DesComuneS and provS. The name is chosen the same way, from RagioneSociale or from surname
    ''' and first name.
    ''' </summary>
    Public Sub StampaIndirizzoCessionario(ByVal dr As DataRow, ByVal gfx As XGraphics, ByVal X As Double, ByVal Y As Double, ByVal W As Double)
        Dim _dencessionario As String
        Dim sizetitle As Integer = 7
        Dim sizeIntestazione As Integer = 9


        Dim doc As New Document
        Dim sec As Section = doc.AddSection()
        Dim renderer As DocumentRenderer = New DocumentRenderer(doc)

        Dim Tbl As MigraDoc.DocumentObjectModel.Tables.Table = sec.AddTable()
        Tbl.Borders.Visible = True
        Tbl.BottomPadding = 8
        Tbl.TopPadding = 8
        Tbl.LeftPadding = 8
        Tbl.RightPadding = 8
        Tbl.Rows.VerticalAlignment = Tables.VerticalAlignment.Top
        Tbl.Rows.HeightRule = Tables.RowHeightRule.Exactly
        Tbl.Rows.Height = 70

        Tbl.AddColumn(W)

        Dim par As Paragraph = Tbl.AddRow.Cells(0).AddParagraph()
        par.Format.Font.Name = "helvetica"
        par.Format.Alignment = ParagraphAlignment.Left
        par.Format.Font.Size = sizeIntestazione
        Dim dataFT As FormattedText = par.AddFormattedText("Destinazione")
        dataFT.Bold = True
        dataFT.Font.Size = sizetitle
        par.AddLineBreak()

        ' Same name rule as the billing box, so both boxes show the same recipient name.
        If Utility.TryParse(dr("RagioneSociale"), "") = "" Then
            _dencessionario = dr("cognome").ToString & " " & dr("nome").ToString
        Else
            _dencessionario = dr("RagioneSociale").ToString
        End If
        par.AddText(_dencessionario)
        par.AddLineBreak()

        par.AddText(Utility.TryParse(dr("IndSpedizione"), "") & " ")
        par.AddLineBreak()
        ' Postcode and province come from the shipping columns and are each printed only when
        ' non-empty, exactly as in the billing box.
        Dim cap As String = Utility.TryParse(dr("CapS"), "")
        If cap <> "" Then
            _dencessionario = cap & " - "
            par.AddText(_dencessionario)
        End If
        par.AddText(Utility.TryParse(dr("DesComuneS"), "") & " ")

        Dim pro As String = Utility.TryParse(dr("provS"), "")
        If pro <> "" Then
            _dencessionario = "(" & pro & ")"
            par.AddText(_dencessionario)
        End If
        par.AddLineBreak()

        Try
            renderer.PrepareDocument()
            renderer.RenderObject(gfx, X, Y, W, Tbl)

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Draws the document data table. The first row holds the document type (cells 0-2 merged) and
    ''' the notes (cells 3-4 merged). The second row holds number, date, current page, customer
    ''' fiscal code and customer VAT number. W sets only the render width; the column widths come
    ''' from the page width.
    ''' </summary>
    Public Sub StampaTabellaDocumento(ByVal idtipologia As Integer, ByVal idtipofattura As Integer, ByVal dr As DataRow, ByVal gfx As XGraphics, ByVal X As Double, ByVal Y As Double, ByVal W As Double)
        Dim sizetitle As Integer = 7
        Dim sizeIntestazione As Integer = 8
        Dim sizetestoIntestaz As Integer = 6


        Dim doc As New Document
        Dim sec As Section = doc.AddSection()
        Dim renderer As DocumentRenderer = New DocumentRenderer(doc)
        Dim par As Paragraph = sec.AddParagraph()

        Dim Tbl As MigraDoc.DocumentObjectModel.Tables.Table = sec.AddTable()
        Tbl.Borders.Visible = True
        Tbl.BottomPadding = 2
        Tbl.TopPadding = 2

        Tbl.LeftPadding = 4
        Tbl.RightPadding = 4
        Tbl.Rows.VerticalAlignment = Tables.VerticalAlignment.Top
        ' The two right-hand columns share whatever the fixed 70 + 100 + 70 = 240 points and the
        ' margins leave. On a 595-point page that is (595 - 240 - 30 - 30) / 2 = 147.5 each, for a
        ' 535-point total.
        Dim wIntDoc As Double = (gfx.PageSize.Width - 240 - XmargineS - XmargineD) / 2

        Tbl.AddColumn(70) : Tbl.Columns(0).Format.Alignment = ParagraphAlignment.Left
        Tbl.AddColumn(100) : Tbl.Columns(1).Format.Alignment = ParagraphAlignment.Left
        Tbl.AddColumn(70) : Tbl.Columns(2).Format.Alignment = ParagraphAlignment.Left
        Tbl.AddColumn(wIntDoc) : Tbl.Columns(3).Format.Alignment = ParagraphAlignment.Left
        Tbl.AddColumn(wIntDoc) : Tbl.Columns(4).Format.Alignment = ParagraphAlignment.Left


        ' Every row gets an exact height: 30 points for the type and notes row, 20 for the data
        ' row.
        Tbl.Rows.HeightRule = Tables.RowHeightRule.Exactly
        Dim Rows As Tables.Row = Tbl.AddRow
        Rows.Height = 30
        ' MergeRight = 2 joins cells 0, 1 and 2 into one cell for the document type.
        Rows.Cells(0).MergeRight = 2
        par = Rows.Cells(0).AddParagraph()

        Dim dataFT As FormattedText = par.AddFormattedText("Tipo Documento")
        dataFT.Bold = True
        dataFT.Font.Size = sizetitle
        par.Format.Font.Size = sizeIntestazione
        par.AddLineBreak()
        ' The type text depends on idtipologia, and for value 1 also on idtipofattura through
        ' TipoFattura. Any unmatched value leaves only the bold title. Credit notes and return
        ' slips append FatturaRif; transport documents append TipoDDT.
        Select Case idtipologia
            Case 1
                Select Case idtipofattura
                    Case TipoFattura.Immediata : par.AddText("Fattura Fiscale ")
                    Case TipoFattura.Accompagnatoria : par.AddText("Fattura Accompagnatoria ")
                    Case TipoFattura.Differita : par.AddText("Fattura Differita ")
                    Case TipoFattura.Acconto : par.AddText("Fattura d'Acconto")
                End Select

            Case 2 : par.AddText("Nota di Credito " & dr("FatturaRif"))
            Case 3 : par.AddText("Preventivo ")
            Case 5 : par.AddText("Bolla di Reso " & dr("FatturaRif"))
            Case 6 : par.AddText("Documento di Trasporto " & Utility.TryParse(dr("TipoDDT"), ""))
            Case 7 : par.AddText("Ordine Cliente ")
        End Select

        ' MergeRight = 1 joins cells 3 and 4 for the notes.
        Rows.Cells(3).MergeRight = 1
        par = Rows.Cells(3).AddParagraph()
        ' For invoices, the notes label comes from the DesRifFattura setting when that setting is
        ' non-empty. Otherwise, and for every other document type, the label is 'Note '.
        If idtipologia = 1 Then
            Dim DesRifFT As New Setting("DesRifFattura")
            If DesRifFT.getValore = "" Then
                dataFT = par.AddFormattedText("Note ")
            Else
                dataFT = par.AddFormattedText(DesRifFT.getValore & " ")
            End If
        Else
            dataFT = par.AddFormattedText("Note ")
        End If
        dataFT.Bold = True
        dataFT.Font.Size = sizetitle
        ' Notes use 6 points, smaller than the other cells, to fit more text into the fixed
        ' 30-point row.
        par.Format.Font.Size = sizetestoIntestaz
        Dim nota As String = Utility.TryParse(dr("note"), "")
        ' Notes are cut to their first 250 characters. Strings.Left returns the whole string when
        ' it is shorter than that.
        par.AddText(Strings.Left(nota, 250))
        Rows = Tbl.AddRow

        Rows.Height = 20
        Rows.VerticalAlignment = Tables.VerticalAlignment.Center

        par = Rows.Cells(0).AddParagraph()
        dataFT = par.AddFormattedText("Numero")
        dataFT.Bold = True
        dataFT.Font.Size = sizetitle
        par.Format.Font.Size = sizeIntestazione
        par.AddLineBreak()
        ' Number and date are printed as read from the row, with no extra formatting applied here.
        par.AddText(Utility.TryParse(dr("NumeroFattura"), ""))

        par = Rows.Cells(1).AddParagraph()
        dataFT = par.AddFormattedText("Data")
        dataFT.Bold = True
        dataFT.Font.Size = sizetitle
        par.Format.Font.Size = sizeIntestazione
        par.AddLineBreak()
        par.AddText(Utility.TryParse(dr("DataFattura"), ""))
        par = Rows.Cells(2).AddParagraph()

        dataFT = par.AddFormattedText("Pagina")
        dataFT.Bold = True
        dataFT.Font.Size = sizetitle
        par.Format.Font.Size = sizeIntestazione
        par.AddLineBreak()
        ' The page cell shows numeroPagina. The detail methods raise it before redrawing this
        ' table on each new page, so every page shows its own number.
        par.AddText(numeroPagina)

        ' The fiscal code and VAT number cells stay empty when the customer has no value for them.
        If Utility.TryParse(dr("CFCli"), "") <> "" Then
            par = Rows.Cells(3).AddParagraph()
            dataFT = par.AddFormattedText("Codice Fiscale")
            dataFT.Bold = True
            dataFT.Font.Size = sizetitle
            par.Format.Font.Size = sizeIntestazione
            par.AddLineBreak()
            par.AddText(dr("CFCli"))
        End If

        If Utility.TryParse(dr("IvaCli"), "") <> "" Then
            par = Rows.Cells(4).AddParagraph()
            dataFT = par.AddFormattedText("P. Iva")
            dataFT.Bold = True
            dataFT.Font.Size = sizetitle
            par.Format.Font.Size = sizeIntestazione
            par.AddLineBreak()
            par.AddText(dr("IvaCli"))
        End If

        renderer.PrepareDocument()
        renderer.RenderObject(gfx, X, Y, W, Tbl)

    End Sub

    ''' <summary>
    ''' Draws the product table at 18 rows per page and adds pages as needed. gfx is ByRef: after a
    ''' page break it points to the newest page, so the caller's later blocks land on the last page.
    ''' The line taxable amount is read from the row as stored, and each row with a VAT rate above 0
    ''' adds to the running totals.
    ''' </summary>
    Public Sub StampaDettaglioProdotti(ByVal idtipologia As Integer, ByVal idtipofattura As Integer, ByVal pdfdoc As PdfSharp.Pdf.PdfDocument, ByVal dr As DataRow, ByVal dsProdotti As DataSet, ByRef gfx As XGraphics, ByVal X As Double, ByVal Y As Double, ByVal W As Double)
        Dim sizeText As Integer = 7
        Dim sizeIntestazione As Integer = 9

        Dim doc As New Document
        Dim sec As Section = doc.AddSection()
        Dim renderer As DocumentRenderer = New DocumentRenderer(doc)
        sec.AddParagraph()

        Dim numeroRighe As Integer

        Dim i As Integer = 0

        ' Product rows per page, not counting the header row. The page-break test, the closing
        ' bottom border and the filler rows all depend on this value.
        Dim righeperpag As Int16 = 18
        ' The first page's table, with its header row, is added to the section before any product
        ' rows.
        Dim Tbl As Tables.Table = CreaTabellaProdotti(sec)
        Dim rows As Tables.Row = Nothing

        If dsProdotti IsNot Nothing Then
            If dsProdotti.Tables.Count > 0 Then

                ' PagineTot is a ceiling division. For example, 40 rows give 40 \ 18 = 2 with
                ' remainder 4, so 3 pages.
                numeroRighe = dsProdotti.Tables(0).Rows.Count
                PagineTot = numeroRighe \ righeperpag
                If (numeroRighe Mod righeperpag) <> 0 Then
                    PagineTot = PagineTot + 1
                End If
                For Each riga As Object In dsProdotti.Tables(0).Rows
                    i = i + 1
                    'controllo se devo saltare pagina
                    'se ho terminato il numero di righe disponibili nella pagina
                    If i > righeperpag Then
                        ' The 19th row of a page triggers the break. The filled table is first
                        ' drawn on the current page; then a new page receives the logo, issuer
                        ' header, both recipient boxes and the document table at fixed positions.
                        renderer.PrepareDocument()
                        renderer.RenderObject(gfx, X, Y, W, Tbl)
                        ' Raised before StampaTabellaDocumento runs, so the new page shows its own
                        ' number.
                        numeroPagina = numeroPagina + 1
                        mypag = pdfdoc.AddPage()
                        ' Assigning the ByRef gfx hands the new page's graphics back to the
                        ' caller.
                        gfx = XGraphics.FromPdfPage(mypag)
                        'in ogni pagina stampo intestazione, indirizzi, numero di pagina
                        If System.IO.File.Exists(immagine) Then
                            ' When the logo file is missing, wlogo keeps its earlier value and no
                            ' logo is drawn.
                            wlogo = StampaLogoCedente(gfx, XmargineS, Yrow)
                        End If
                        StampaIntestazioneCedente(dr, gfx, XmargineS + wlogo + 10, Yrow, wIntCed)
                        ' Fixed layout on added pages: billing box at (30, 150), shipping box at
                        ' (305, 150), document table at (XmargineS, 230).
                        StampaIntestazioneCessionario(dr, gfx, 30, 150, wIntCes)
                        StampaIndirizzoCessionario(dr, gfx, 305, 150, wIntCes)
                        StampaTabellaDocumento(idtipologia, idtipofattura, dr, gfx, XmargineS, 230, wIntCes)
                        ' A fresh table is added to the same section, and only this new table is
                        ' passed to RenderObject afterwards. The counter then restarts at 1
                        ' because the current row becomes the first row of the new page.
                        Tbl = CreaTabellaProdotti(sec)
                        ' reimposto il contatore per il corretto calcolo del numero di righe stampate
                        i = 1
                    End If

                    'I costi sono già al netto dello sconto
                    Dim prz As Decimal = Utility.tryparseDecimal(riga.Item("Prezzo"), 0.0)
                    Dim qt As Decimal = Utility.tryparseDecimal(riga.Item("Qta"), 0.0)
                    Dim sconto As Decimal = Utility.tryparseDecimal(riga.Item("Sconto"), 0.0)
                    ' The line amount comes from the Imponibile column rather than being computed,
                    ' and it is held as Double for the totals below.
                    Dim ImponibileRiga As Double = Utility.tryparseDecimal(riga.Item("Imponibile"), 0.0)
                    'stampo riga
                    rows = Tbl.AddRow()

                    rows.Format.Font.Size = sizeText
                    ' Each row hides its bottom border so the rows read as one block. Only the
                    ' last row of a page and the final row of the table get a bottom line.
                    rows.Borders.Bottom.Visible = False

                    ' clearString flattens the product name to one line so it fits the exact
                    ' 15-point row height.
                    rows.Cells(0).AddParagraph(clearString(Utility.TryParse(riga.Item("nome"), "")))
                    ' A row whose price and taxable amount are both zero prints only its name and
                    ' leaves the other six cells blank. Or evaluates both parses.
                    If Utility.tryparseDecimal(riga.Item("prezzo"), 0.0) <> 0 Or Utility.tryparseDecimal(riga.Item("imponibile"), 0.0) <> 0 Then

                        rows.Cells(1).AddParagraph(Utility.TryParse(riga.Item("misura"), ""))
                        rows.Cells(2).AddParagraph(Utility.tryparseDecimal(riga.Item("Qta"), 0.0))
                        rows.Cells(3).AddParagraph(Utility.EuroOutSimbolo(Utility.tryparseDecimal(riga.Item("Prezzo"), 0.0), "2"))

                        rows.Cells(4).AddParagraph(Utility.tryparseDecimal(riga.Item("Sconto"), 0.0))

                        rows.Cells(5).AddParagraph(Utility.tryparseDecimal(riga.Item("Iva"), 0.0))

                        rows.Cells(6).AddParagraph(Utility.EuroOutSimbolo(Utility.tryparseDecimal(ImponibileRiga, 0.0), "2"))


                    End If
                    ' Only rows with a positive VAT rate add to the totals. Imponibile 100 at rate
                    ' 22 adds 22 to totaleIva and 100 to totaleImponibile; zero-rate rows add to
                    ' neither.
                    If (Utility.tryparseDecimal(riga.Item("Iva"), 0.0) > 0) Then
                        totaleIva += ImponibileRiga * Utility.tryparseDecimal(riga.Item("Iva"), 0.0) / 100
                        totaleImponibile += ImponibileRiga
                    End If

                    'controllo se ho stampato l'ultima riga della pagina
                    If i = righeperpag Then
                        ' The 18th row closes the page with a visible bottom border before the
                        ' next break.
                        rows.Borders.Bottom.Visible = True
                    End If
                Next
            End If
        End If
        ' Filler rows pad the last page to 18 rows so the table keeps its height. With 5 rows on
        ' the page, i = 5 and the loop adds 13 empty rows. With no products, i = 0 and it adds 18.
        ' With a full page it adds none, and rows stays the last product row.
        For index As Integer = i To righeperpag - 1 Step 1
            rows = Tbl.AddRow()
            rows.Borders.Top.Visible = False
            rows.Borders.Bottom.Visible = False
        Next
        ' rows is always set at this point, because either product rows or filler rows were added.
        ' Its bottom border closes the table.
        rows.Borders.Bottom.Visible = True
        Tbl.Borders.Visible = True
        Tbl.Borders.Color = Colors.Black
        renderer.PrepareDocument()
        ' The last page's table is drawn at the same X, Y used on every earlier page.
        renderer.RenderObject(gfx, X, Y, W, Tbl)


    End Sub
    ''' <summary>
    ''' Supplier-return variant of StampaDettaglioProdotti, using the same 18-row paging, page-break
    ''' redraw, totals and filler rows. Its six-column table has no discount column, and the line
    ''' amount is computed as price times quantity. StampaTabellaDocumento is called with invoice
    ''' kind 0 on new pages.
    ''' </summary>
    Public Sub StampaDettaglioProdottiResoFornitore(ByVal idtipologia As Integer, ByVal pdfdoc As PdfSharp.Pdf.PdfDocument, ByVal dr As DataRow, ByVal dsProdotti As DataSet, ByRef gfx As XGraphics, ByVal X As Double, ByVal Y As Double, ByVal W As Double)
        Dim sizeText As Integer = 7
        Dim sizeIntestazione As Integer = 9

        Dim doc As New Document
        Dim sec As Section = doc.AddSection()
        Dim renderer As DocumentRenderer = New DocumentRenderer(doc)
        sec.AddParagraph()

        Dim numeroRighe As Integer

        Dim i As Integer = 0

        Dim righeperpag As Int16 = 18
        ' Uses the six-column table, so cells 0-5 below match its header order: product, unit,
        ' quantity, price, VAT, amount.
        Dim Tbl As Tables.Table = CreaTabellaProdottiresoFornotire(sec)
        Dim rows As Tables.Row = Nothing

        If dsProdotti IsNot Nothing Then
            If dsProdotti.Tables.Count > 0 Then

                numeroRighe = dsProdotti.Tables(0).Rows.Count
                ' Same ceiling division as the sales detail: 19 rows give 1 full page plus 1 more,
                ' so 2 pages.
                PagineTot = numeroRighe \ righeperpag
                If (numeroRighe Mod righeperpag) <> 0 Then
                    PagineTot = PagineTot + 1
                End If
                For Each riga As Object In dsProdotti.Tables(0).Rows
                    i = i + 1
                    'controllo se devo saltare pagina
                    'se ho terminato il numero di righe disponibili nella pagina
                    If i > righeperpag Then
                        renderer.PrepareDocument()
                        renderer.RenderObject(gfx, X, Y, W, Tbl)
                        numeroPagina = numeroPagina + 1
                        mypag = pdfdoc.AddPage()
                        gfx = XGraphics.FromPdfPage(mypag)
                        'in ogni pagina stampo intestazione, indirizzi, numero di pagina
                        If System.IO.File.Exists(immagine) Then
                            wlogo = StampaLogoCedente(gfx, XmargineS, Yrow)
                        End If
                        StampaIntestazioneCedente(dr, gfx, XmargineS + wlogo + 10, Yrow, wIntCed)
                        StampaIntestazioneCessionario(dr, gfx, 30, 150, wIntCes)
                        StampaIndirizzoCessionario(dr, gfx, 305, 150, wIntCes)
                        ' Passes 0 as idtipofattura because this method receives no invoice kind.
                        StampaTabellaDocumento(idtipologia, 0, dr, gfx, XmargineS, 230, wIntCes)
                        Tbl = CreaTabellaProdottiresoFornotire(sec)
                        ' reimposto il contatore per il corretto calcolo del numero di righe stampate
                        i = 1
                    End If

                    Dim prz As Decimal = Utility.tryparseDecimal(riga.Item("Prezzo"), 0.0)
                    Dim qt As Decimal = Utility.tryparseDecimal(riga.Item("Qta"), 0.0)
                    ' Amount = Prezzo × Qta with no discount, for example 12.50 × 4 = 50.00. The
                    ' Decimal product is stored as Double.
                    Dim ImponibileRiga As Double = prz * qt


                    'stampo riga
                    rows = Tbl.AddRow()

                    rows.Format.Font.Size = sizeText
                    rows.Borders.Bottom.Visible = False

                    ' The product cell joins name and Riferimento with a space, then flattens the
                    ' result to one line.
                    rows.Cells(0).AddParagraph(clearString(Utility.TryParse(riga.Item("nome"), "") & " " & Utility.TryParse(riga.Item("Riferimento"), "")))

                    rows.Cells(1).AddParagraph(Utility.TryParse(riga.Item("misura"), ""))
                    rows.Cells(2).AddParagraph(Utility.tryparseDecimal(riga.Item("Qta"), 0.0))
                    rows.Cells(3).AddParagraph(Utility.EuroOutSimbolo(Utility.tryparseDecimal(riga.Item("Prezzo"), 0.0), "2"))
                    rows.Cells(4).AddParagraph(Utility.tryparseDecimal(riga.Item("Iva"), 0.0))

                    rows.Cells(5).AddParagraph(Utility.EuroOutSimbolo(Utility.tryparseDecimal(ImponibileRiga, 0.0), "2"))


                    ' Same rule as the sales detail: only a positive VAT rate adds the row to the
                    ' running totals.
                    If (Utility.tryparseDecimal(riga.Item("Iva"), 0.0) > 0) Then
                        totaleIva += ImponibileRiga * Utility.tryparseDecimal(riga.Item("Iva"), 0.0) / 100
                        totaleImponibile += ImponibileRiga
                    End If

                    'controllo se ho stampato l'ultima riga della pagina
                    If i = righeperpag Then
                        rows.Borders.Bottom.Visible = True
                    End If
                Next
            End If
        End If
        ' Pads the last page to 18 rows, exactly as in StampaDettaglioProdotti.
        For index As Integer = i To righeperpag - 1 Step 1
            rows = Tbl.AddRow()
            rows.Borders.Top.Visible = False
            rows.Borders.Bottom.Visible = False
        Next
        rows.Borders.Bottom.Visible = True
        Tbl.Borders.Visible = True
        Tbl.Borders.Color = Colors.Black
        renderer.PrepareDocument()
        renderer.RenderObject(gfx, X, Y, W, Tbl)


    End Sub
    ''' <summary>
    ''' Draws the summary table in four rows: headings, a row listing every VAT rate with its
    ''' taxable amount and tax next to the payment list, total headings, and totals with the first
    ''' expense entry and the document total. dsProdotti must carry a table at index 1 with
    ''' SubImponibile and PIva per rate. dsSpese and dsPagamenti may be Nothing or empty.
    ''' </summary>
    Public Sub StampaRiepilogo(ByVal idtipologia As Integer, ByVal dsProdotti As DataSet, ByVal dsSpese As DataSet, ByVal dsPagamenti As DataSet, ByVal gfx As XGraphics, ByVal X As Double, ByVal Y As Double, ByVal W As Double)

        Dim sizetitle As Integer = 6
        Dim sizeText As Integer = 7


        Dim doc As New Document
        Dim sec As Section = doc.AddSection()
        Dim renderer As DocumentRenderer = New DocumentRenderer(doc)

        Dim par As Paragraph = sec.AddParagraph()


        Dim Tbl As MigraDoc.DocumentObjectModel.Tables.Table = sec.AddTable()
        Tbl.Borders.Visible = True

        Tbl.BottomPadding = 2
        Tbl.TopPadding = 2

        Tbl.LeftPadding = 4
        Tbl.RightPadding = 4

        Tbl.Rows.VerticalAlignment = Tables.VerticalAlignment.Top
        ' All four rows have exact heights: 10, 40, 10 and 12 points.
        Tbl.Rows.HeightRule = Tables.RowHeightRule.Exactly

        ' Columns total 35 + 55 + 55 + 300 + 90 = 535 points, the width between the 30-point
        ' margins on a 595-point page.
        Tbl.AddColumn(35) : Tbl.Columns(0).Format.Alignment = ParagraphAlignment.Right
        Tbl.AddColumn(55) : Tbl.Columns(1).Format.Alignment = ParagraphAlignment.Right
        Tbl.AddColumn(55) : Tbl.Columns(2).Format.Alignment = ParagraphAlignment.Right
        Tbl.AddColumn(300) : Tbl.Columns(3).Format.Alignment = ParagraphAlignment.Left

        Tbl.AddColumn(90) : Tbl.Columns(4).Format.Alignment = ParagraphAlignment.Left

        Dim Rows As Tables.Row

        Rows = Tbl.AddRow
        Rows.HeadingFormat = True
        Rows.Height = 10
        Rows.VerticalAlignment = Tables.VerticalAlignment.Center

        Rows.Format.Font.Bold = True
        Rows.Format.Font.Size = sizetitle
        Rows.Cells(0).AddParagraph("% Iva")
        Rows.Cells(1).AddParagraph("Imponibile")

        Rows.Cells(2).AddParagraph("Imposta")

        Rows.Cells(0).Format.Alignment = ParagraphAlignment.Center
        Rows.Cells(1).Format.Alignment = ParagraphAlignment.Center
        Rows.Cells(2).Format.Alignment = ParagraphAlignment.Center

        ' Cells 3 and 4 merge to hold the payments label. Its bottom border is hidden so the label
        ' and the list below read as one box.
        Rows.Cells(3).MergeRight = 1
        Rows.Cells(3).Borders.Bottom.Visible = False

        ' The 'Pagamenti' label appears only when dsPagamenti has at least one row.
        If Not dsPagamenti Is Nothing Then
            If dsPagamenti.Tables.Count > 0 Then
                If dsPagamenti.Tables(0).Rows.Count > 0 Then
                    Rows.Cells(3).AddParagraph("Pagamenti")
                End If
            End If
        End If

        Dim ivaPerc As Decimal = 0
        '###Totale        Iva 
        Dim totIva As Decimal = 0
        ' ### Totale imponibile
        Dim totImponibile As Decimal = 0

        Dim imIva As Decimal = 0
        Dim TotSpeSenzaIva As Decimal = 0
        Dim TotSpeConIva As Decimal = 0

        ' One 40-point row holds every VAT rate. The three paragraphs gain one line per rate while
        ' the row height stays at 40.
        Rows = Tbl.AddRow()
        Rows.Height = 40
        Rows.Format.Font.Size = sizeText
        par = Rows.Cells(0).AddParagraph()
        Dim imponibile As Paragraph = Rows.Cells(1).AddParagraph()
        Dim iva As Paragraph = Rows.Cells(2).AddParagraph()
        Rows.Cells(3).MergeRight = 1


        ' Tax per rate: SubImponibile 200 at PIva 22 gives 200 / 100 * 22 = 44. These totals come
        ' from dsProdotti table 1, not from the totaleImponibile and totaleIva fields.
        For Each dr As DataRow In dsProdotti.Tables(1).Rows
            'Estraggo valore totale di imponibile
            TotSpeSenzaIva = Utility.tryparseDecimal(dr("SubImponibile"), 0.0)
            'Estraggo percentuale tipo di Iva
            ivaPerc = Utility.tryparseDecimal(dr("PIva"), 0.0)
            'Calcolo  totale iva  per ogni percentuale
            imIva = TotSpeSenzaIva / 100 * ivaPerc

            'stampa della riga dei totali iva 
            par.AddText(ivaPerc)
            imponibile.AddText(Utility.EuroOutSimbolo(TotSpeSenzaIva, "2"))
            iva.AddText(Utility.EuroOutSimbolo(imIva, "2"))

            par.AddLineBreak()
            imponibile.AddLineBreak()
            iva.AddLineBreak()
            '###Totale        Iva 
            totIva = totIva + imIva
            ' ### Totale imponibile
            totImponibile = totImponibile + TotSpeSenzaIva
        Next
        If Not dsPagamenti Is Nothing Then
            If dsPagamenti.Tables.Count > 0 Then
                If dsPagamenti.Tables(0).Rows.Count > 0 Then
                    Rows.Cells(3).Format.Font.Size = sizeText
                    Dim i As Integer = 0
                    par = Rows.Cells(3).AddParagraph()
                    ' Each payment becomes '[date amount name: description]'. Entries are
                    ' separated by ' ; ' plus spaces, with no separator after the last one; i is
                    ' compared with the row count to detect it.
                    For Each row As DataRow In dsPagamenti.Tables(0).Rows
                        i = i + 1
                        par.AddText("[" & Utility.DateOutput(row("data")) & " " & _
                                    Utility.EuroOutSimbolo(Utility.tryparseDecimal(row("importo"), 0.0), "2") & Chr(32) & row("nome"))
                        If Utility.TryParse(row("descrizione"), "") <> "" Then
                            ' Line feeds in the description become spaces so an entry stays on one
                            ' line of text.
                            par.AddText(": " & row("descrizione").Replace(Chr(10), " "))
                        End If
                        par.AddText("]")
                        If i <> dsPagamenti.Tables(0).Rows.Count Then
                            par.AddText(" ; ")
                            par.AddText("     ")
                        End If
                    Next
                End If
            End If
        End If


        ' Bottom lines under the rate cells separate them from the totals headings. The merged
        ' payments cell keeps its own borders.
        Rows.Cells(0).Borders.Bottom.Visible = True
        Rows.Cells(1).Borders.Bottom.Visible = True
        Rows.Cells(2).Borders.Bottom.Visible = True

        ' Headings for the totals row. The right-hand cell's label depends on idtipologia and
        ' stays blank for any unmatched value.
        Rows = Tbl.AddRow
        Rows.HeadingFormat = True

        Rows.Cells(0).Format.Alignment = ParagraphAlignment.Center
        Rows.Cells(1).Format.Alignment = ParagraphAlignment.Center
        Rows.Cells(2).Format.Alignment = ParagraphAlignment.Center
        Rows.Borders.Visible = True
        Rows.Height = 10
        Rows.VerticalAlignment = Tables.VerticalAlignment.Center
        Rows.Format.Font.Bold = True
        Rows.Format.Font.Size = sizetitle
        Rows.Cells(1).AddParagraph("Tot. Impon.")
        Rows.Cells(2).AddParagraph("Tot. Imposta")

        Select Case idtipologia
            Case 1
                Rows.Cells(4).AddParagraph("Totale Fattura")
            Case 2
                Rows.Cells(4).AddParagraph("Totale Nota")
            Case 3
                Rows.Cells(4).AddParagraph("Totale Preventivo")
            Case 5
                Rows.Cells(4).AddParagraph("Totale Bolla")
            Case 6
                Rows.Cells(4).AddParagraph("Totale DDT")
            Case 7
                Rows.Cells(4).AddParagraph("Totale Ordine")
        End Select

        ' The expenses heading appears only when dsSpese has a row.
        If dsSpese IsNot Nothing Then
            If dsSpese.Tables.Count > 0 Then
                If dsSpese.Tables(0).Rows.Count > 0 Then
                    Rows.Cells(3).AddParagraph("Spese (importo comprensivo di Iva)")
                End If
            End If
        End If

        Rows = Tbl.AddRow()
        Rows.Height = 12
        Rows.VerticalAlignment = Tables.VerticalAlignment.Center
        Rows.Format.Font.Size = 8

        ' Totals of taxable amount and tax accumulated in the rate loop above.
        Rows.Cells(1).AddParagraph(Utility.EuroOutSimbolo(totImponibile, "2"))
        Rows.Cells(2).AddParagraph(Utility.EuroOutSimbolo(totIva, "2"))

        If dsSpese IsNot Nothing Then
            If dsSpese.Tables.Count > 0 Then
                If dsSpese.Tables(0).Rows.Count > 0 Then
                    ' Only the first expense row is used. Its amount already includes VAT and is
                    ' added unchanged to the document total.
                    TotSpeConIva = Utility.tryparseDecimal(dsSpese.Tables(0).Rows(0).Item("SpeseConIva"), 0.0)
                    Rows.Cells(3).AddParagraph(dsSpese.Tables(0).Rows(0).Item("DesSpese") & " (Iva " & dsSpese.Tables(0).Rows(0).Item("tasso") & "): " & Utility.EuroOutSimbolo(TotSpeConIva, "2"))

                End If
            End If
        End If

        Rows.Cells(4).Format.Font.Bold = True

        Rows.Cells(4).Format.Alignment = ParagraphAlignment.Right
        ' Document total = taxable + tax + expenses, for example 200 + 44 + 10 = 254. TotSpeConIva
        ' stays 0 when there are no expenses.
        Rows.Cells(4).AddParagraph(Utility.EuroOutSimbolo(totImponibile + totIva + TotSpeConIva, "2"))

        renderer.PrepareDocument()
        renderer.RenderObject(gfx, X, Y, W, Tbl)

    End Sub
    ''' <summary>
    ''' Draws a full-width bordered box with a fixed 7-point regulatory notice. The column spans the
    ''' page width minus both margins; W sets only the render width.
    ''' </summary>
    Public Sub StampaRegimeMinimi(ByVal gfx As XGraphics, ByVal X As Double, ByVal Y As Double, ByVal W As Double)
        Dim sizetitle As Integer = 7


        Dim doc As New Document
        Dim sec As Section = doc.AddSection()

        Dim renderer As DocumentRenderer = New DocumentRenderer(doc)

        Dim par As Paragraph = sec.AddParagraph()

        Dim Tbl As MigraDoc.DocumentObjectModel.Tables.Table = sec.AddTable()
        Tbl.Borders.Visible = True
        ' A border distance of 4 points keeps the text clear of the frame.
        Tbl.Borders.Distance = 4

        Tbl.AddColumn(gfx.PageSize.Width - XmargineS - XmargineD) : Tbl.Columns(0).Format.Alignment = ParagraphAlignment.Left
        Dim Rows As Tables.Row = Tbl.AddRow()
        Rows.Height = 20
        Rows.VerticalAlignment = Tables.VerticalAlignment.Center

        par = Rows.Cells(0).AddParagraph()
        par.Format.Font.Size = sizetitle
        par.AddText("Regime contribuenti minimi previsto art. 1 comma 96 e seguenti, della legge 24/12/2007 e succ. modifiche. Si richiede la non applicazione della ritenuta alla fonte a titolo di acconto come previsto dal Provvedimento dell'Agenzia delle Entrate 22/12/2011 prot.185820.")
        renderer.PrepareDocument()
        renderer.RenderObject(gfx, X, Y, W, Tbl)

    End Sub
    ''' <summary>
    ''' Draws three stacked four-column tables from the DataRow. The first holds transport cause,
    ''' appearance of goods, carrier in charge and port. The second holds start date and time,
    ''' packages and gross and net weight. The third holds the carrier, three signature boxes and a
    ''' full-width notes row. Each table is rendered separately, and Y moves down by the height of
    ''' the table just drawn.
    ''' </summary>
    Public Sub StampaTrasporto(ByVal dr As DataRow, ByVal gfx As XGraphics, ByVal X As Double, ByVal Y As Double, ByVal W As Double)

        '******************************************* INIZIO 1° TABELLA

        Dim sizetitle As Integer = 6
        Dim sizeText As Integer = 7

        Dim doc As New Document
        Dim sec As Section = doc.AddSection()
        Dim renderer As DocumentRenderer = New DocumentRenderer(doc)
        sec.AddParagraph()

        Dim Tbl As MigraDoc.DocumentObjectModel.Tables.Table = sec.AddTable()
        Tbl.Borders.Visible = True
        Tbl.BottomPadding = 2

        Tbl.TopPadding = 2

        Tbl.LeftPadding = 4

        Tbl.RightPadding = 4
        Tbl.Rows.VerticalAlignment = Tables.VerticalAlignment.Top
        Tbl.Rows.HeightRule = Tables.RowHeightRule.Exactly
        Tbl.Rows.Height = 25
        Tbl.Format.Font.Size = 7
        ' The bottom border is switched off, so the next table's top border forms the line between
        ' them.
        Tbl.Borders.Bottom.Visible = False
        ' Four equal columns across the printable width: (595 - 30 - 30) / 4 = 133.75 points on a
        ' 595-point page.
        Dim wrig As Double = (gfx.PageSize.Width - XmargineS - XmargineD) / 4
        Tbl.AddColumn(wrig) : Tbl.Columns(0).Format.Alignment = ParagraphAlignment.Left
        Tbl.AddColumn(wrig) : Tbl.Columns(1).Format.Alignment = ParagraphAlignment.Left

        Tbl.AddColumn(wrig) : Tbl.Columns(2).Format.Alignment = ParagraphAlignment.Left

        Tbl.AddColumn(wrig) : Tbl.Columns(3).Format.Alignment = ParagraphAlignment.Left
        Dim Rows As Tables.Row = Tbl.AddRow()

        Dim par As Paragraph = Rows.Cells(0).AddParagraph()
        Dim dataFT As FormattedText = par.AddFormattedText("Causale del trasporto")

        dataFT.Bold = True
        dataFT.Font.Size = sizetitle
        par.Format.Font.Size = sizeText
        par.AddLineBreak()
        par.AddText(Utility.TryParse(dr("CausaleTrasporto"), ""))


        Dim Par1 As Paragraph = Rows.Cells(1).AddParagraph()


        Dim dataFT1 As FormattedText = Par1.AddFormattedText("Aspetto dei Beni")
        dataFT1.Bold = True
        dataFT1.Font.Size = sizetitle
        Par1.Format.Font.Size = sizeText
        Par1.AddLineBreak()
        Par1.AddText(Utility.TryParse(dr("AspettoBeni"), ""))


        Dim Par2 As Paragraph = Rows.Cells(2).AddParagraph()


        Dim dataFT2 As FormattedText = Par2.AddFormattedText("Incaricato del trasporto")
        dataFT2.Bold = True
        dataFT2.Font.Size = sizetitle
        Par2.Format.Font.Size = sizeText

        Par2.AddLineBreak()
        Par2.AddText(Utility.TryParse(dr("incaricatoTrasporto"), ""))

        Dim Par3 As Paragraph = Rows.Cells(3).AddParagraph()
        Dim dataFT3 As FormattedText = Par3.AddFormattedText("Porto")

        dataFT3.Bold = True
        dataFT3.Font.Size = sizetitle
        Par3.Format.Font.Size = sizeText
        Par3.AddLineBreak()
        Par3.AddText(Utility.TryParse(dr("PortoTrasporto"), ""))

        renderer.PrepareDocument()
        renderer.RenderObject(gfx, X, Y, W, Tbl)

        '************************INIZIO 2° TABELLA
        wrig = 0
        ' Next Y = previous Y + 25 × 1 row. This matches the drawn height only because the rows
        ' use the Exactly rule at 25 points.
        Y = Y + Tbl.Rows.Height.Value * (Tbl.Rows.Count)
        Dim Tbl1 As MigraDoc.DocumentObjectModel.Tables.Table = sec.AddTable()

        Tbl1 = sec.AddTable()
        Tbl1.Borders.Visible = True
        Tbl1.BottomPadding = 2

        Tbl1.TopPadding = 2

        Tbl1.LeftPadding = 4

        Tbl1.RightPadding = 4
        Tbl1.Rows.VerticalAlignment = Tables.VerticalAlignment.Top
        Tbl1.Rows.HeightRule = Tables.RowHeightRule.Exactly
        Tbl1.Rows.Height = 25
        Tbl1.Format.Font.Size = 7
        Tbl1.Borders.Bottom.Visible = False


        wrig = (gfx.PageSize.Width - XmargineS - XmargineD) / 4
        Tbl1.AddColumn(wrig) : Tbl1.Columns(0).Format.Alignment = ParagraphAlignment.Left
        Tbl1.AddColumn(wrig) : Tbl1.Columns(1).Format.Alignment = ParagraphAlignment.Left

        Tbl1.AddColumn(wrig) : Tbl1.Columns(2).Format.Alignment = ParagraphAlignment.Left

        Tbl1.AddColumn(wrig) : Tbl1.Columns(3).Format.Alignment = ParagraphAlignment.Left
        Dim Rows1 As Tables.Row = Tbl1.AddRow()

        Dim par5 As Paragraph = Rows1.Cells(0).AddParagraph()
        Dim dataFT5 As FormattedText = par5.AddFormattedText("Data e ora di inizio Trasporto")

        dataFT5.Bold = True
        dataFT5.Font.Size = sizetitle
        par5.Format.Font.Size = sizeText
        par5.AddLineBreak()
        ' Date and time of the transport start both come from DataOraIniTrasp, joined by a space.
        par5.AddText(Utility.DateOutput(dr("DataOraIniTrasp")) & Chr(32) & (Utility.OraOutput(dr("DataOraIniTrasp"))))

        Dim par6 As Paragraph = Rows1.Cells(1).AddParagraph()
        Dim dataFT6 As FormattedText = par6.AddFormattedText("Nr. Colli")
        dataFT6.Bold = True
        dataFT6.Font.Size = sizetitle
        par6.Format.Font.Size = sizeText
        par6.AddLineBreak()
        par6.AddText(Utility.TryParse(dr("colli"), ""))

        Dim part As Paragraph = Rows1.Cells(2).AddParagraph()
        Dim dataFTP As FormattedText = part.AddFormattedText("Peso Lordo")
        dataFTP.Bold = True
        dataFTP.Font.Size = sizetitle
        part.Format.Font.Size = sizeText

        part.AddLineBreak()
        part.AddText(Utility.TryParse(dr("peso"), ""))

        Dim parn As Paragraph = Rows1.Cells(3).AddParagraph()
        Dim dataFTN As FormattedText = parn.AddFormattedText("Peso Netto")
        dataFTN.Bold = True
        dataFTN.Font.Size = sizetitle
        parn.Format.Font.Size = sizeText
        parn.AddLineBreak()
        parn.AddText(Utility.TryParse(dr("pesoNetto"), ""))

        renderer.PrepareDocument()
        renderer.RenderObject(gfx, X, Y, W, Tbl1)

        '************************INIZIO 3° TABELLA
        wrig = 0
        ' Moves down another 25 points, below the second table, before drawing the third.
        Y = Y + Tbl1.Rows.Height.Value * (Tbl1.Rows.Count)
        Dim Tbl2 As MigraDoc.DocumentObjectModel.Tables.Table = sec.AddTable()

        Tbl2 = sec.AddTable()
        Tbl2.Borders.Visible = True
        Tbl2.BottomPadding = 2

        Tbl2.TopPadding = 2

        Tbl2.LeftPadding = 4

        Tbl2.RightPadding = 4
        Tbl2.Rows.VerticalAlignment = Tables.VerticalAlignment.Top
        Tbl2.Rows.HeightRule = Tables.RowHeightRule.Exactly
        Tbl2.Rows.Height = 25
        Tbl2.Format.Font.Size = 7


        wrig = (gfx.PageSize.Width - XmargineS - XmargineD) / 4
        Tbl2.AddColumn(wrig) : Tbl2.Columns(0).Format.Alignment = ParagraphAlignment.Left
        Tbl2.AddColumn(wrig) : Tbl2.Columns(1).Format.Alignment = ParagraphAlignment.Left

        Tbl2.AddColumn(wrig) : Tbl2.Columns(2).Format.Alignment = ParagraphAlignment.Left

        Tbl2.AddColumn(wrig) : Tbl2.Columns(3).Format.Alignment = ParagraphAlignment.Left
        Dim Rows2 As Tables.Row = Tbl2.AddRow()

        Dim par7 As Paragraph = Rows2.Cells(0).AddParagraph()
        Dim dataFT7 As FormattedText = par7.AddFormattedText("Vettore")
        dataFT7.Bold = True
        dataFT7.Font.Size = sizetitle
        par7.Format.Font.Size = sizeText
        par7.AddLineBreak()
        par7.AddText(Utility.TryParse(dr("Vettore"), ""))

        Dim par8 As Paragraph = Rows2.Cells(1).AddParagraph()
        ' Signature cells hold only a title and an empty line, leaving room to sign within the
        ' 25-point row.
        Dim dataFT8 As FormattedText = par8.AddFormattedText("Firma Vettore")

        dataFT8.Bold = True
        dataFT8.Font.Size = sizetitle
        par8.Format.Font.Size = sizeText

        par8.AddLineBreak()

        Dim par9 As Paragraph = Rows2.Cells(2).AddParagraph()


        Dim dataFT9 As FormattedText = par9.AddFormattedText("Firma Conducente")
        dataFT9.Bold = True
        dataFT9.Font.Size = sizetitle
        par9.Format.Font.Size = sizeText
        par9.AddLineBreak()

        Dim par10 As Paragraph = Rows2.Cells(3).AddParagraph()


        Dim dataFT10 As FormattedText = par10.AddFormattedText("Firma Destinatario")
        dataFT10.Bold = True
        dataFT10.Font.Size = sizetitle
        par10.Format.Font.Size = sizeText
        par10.AddLineBreak()


        ' The second row of the last table merges all four cells into one notes cell.
        Dim Rows3 As Tables.Row = Tbl2.AddRow()
        Rows3.Cells(0).MergeRight = 3
        Dim parA As Paragraph = Rows3.Cells(0).AddParagraph()
        Dim dataFT11 As FormattedText = parA.AddFormattedText("Annotazioni")
        dataFT11.Bold = True
        dataFT11.Font.Size = sizetitle
        parA.Format.Font.Size = sizeText
        parA.AddLineBreak()
        parA.AddText(Utility.TryParse(dr("Annotazioni"), ""))

        renderer.PrepareDocument()
        renderer.RenderObject(gfx, X, Y, W, Tbl2)

        wrig = 0
    End Sub

#Region "Funzioni Interne"
    '************* Creo tabelle prodotti
    Private Function CreaTabellaProdotti(ByVal sec As Section) As Tables.Table
        Dim sizetitle As Integer = 7
        ' Adds to the given section a product table with seven columns totalling 535 points (280 +
        ' 25 + 35 + 55 + 50 + 30 + 60), exact 15-point rows and a bold 7-point header row. The
        ' detail methods fill cells 0-6 in this order.
        Dim Tbl1 As MigraDoc.DocumentObjectModel.Tables.Table = sec.AddTable()

        Tbl1.Borders.Visible = True

        Tbl1.BottomPadding = 2
        Tbl1.TopPadding = 2
        Tbl1.LeftPadding = 4
        Tbl1.RightPadding = 4
        Tbl1.Rows.VerticalAlignment = Tables.VerticalAlignment.Center
        Tbl1.Rows.HeightRule = Tables.RowHeightRule.Exactly
        Tbl1.Rows.Height = 15
        ' The wide first column takes most of the width for the product name, which clearString
        ' keeps on one line.
        Tbl1.AddColumn(280) : Tbl1.Columns(0).Format.Alignment = ParagraphAlignment.Left
        Tbl1.AddColumn(25) : Tbl1.Columns(1).Format.Alignment = ParagraphAlignment.Right
        Tbl1.AddColumn(35) : Tbl1.Columns(2).Format.Alignment = ParagraphAlignment.Right
        Tbl1.AddColumn(55) : Tbl1.Columns(3).Format.Alignment = ParagraphAlignment.Right
        Tbl1.AddColumn(50) : Tbl1.Columns(4).Format.Alignment = ParagraphAlignment.Right
        Tbl1.AddColumn(30) : Tbl1.Columns(5).Format.Alignment = ParagraphAlignment.Right
        Tbl1.AddColumn(60) : Tbl1.Columns(6).Format.Alignment = ParagraphAlignment.Right
        Dim Rows As Tables.Row = Tbl1.AddRow
        Rows.HeadingFormat = True
        Rows.Format.Font.Bold = True
        Rows.Format.Font.Size = sizetitle
        Rows.Cells(0).AddParagraph("Prodotto")
        Rows.Cells(1).AddParagraph("U.M.")
        Rows.Cells(2).AddParagraph("Qta")
        Rows.Cells(3).AddParagraph("Prezzo")

        Rows.Cells(4).AddParagraph("Sconto(%)")
        Rows.Cells(5).AddParagraph("Iva")
        Rows.Cells(6).AddParagraph("Imponibile")
        Return Tbl1
    End Function

    '************* Creo tabelle prodotti
    Private Function CreaTabellaProdottiresoFornotire(ByVal sec As Section) As Tables.Table
        Dim sizetitle As Integer = 7
        ' Supplier-return table with six columns and no discount column. The product column grows
        ' to 330 points so the total stays at 535.
        Dim Tbl1 As MigraDoc.DocumentObjectModel.Tables.Table = sec.AddTable()

        Tbl1.Borders.Visible = True

        Tbl1.BottomPadding = 2
        Tbl1.TopPadding = 2
        Tbl1.LeftPadding = 4
        Tbl1.RightPadding = 4
        Tbl1.Rows.VerticalAlignment = Tables.VerticalAlignment.Center
        Tbl1.Rows.HeightRule = Tables.RowHeightRule.Exactly
        Tbl1.Rows.Height = 15
        Tbl1.AddColumn(330) : Tbl1.Columns(0).Format.Alignment = ParagraphAlignment.Left
        Tbl1.AddColumn(25) : Tbl1.Columns(1).Format.Alignment = ParagraphAlignment.Right
        Tbl1.AddColumn(35) : Tbl1.Columns(2).Format.Alignment = ParagraphAlignment.Right
        Tbl1.AddColumn(55) : Tbl1.Columns(3).Format.Alignment = ParagraphAlignment.Right

        Tbl1.AddColumn(30) : Tbl1.Columns(4).Format.Alignment = ParagraphAlignment.Right
        Tbl1.AddColumn(60) : Tbl1.Columns(5).Format.Alignment = ParagraphAlignment.Right
        Dim Rows As Tables.Row = Tbl1.AddRow
        Rows.HeadingFormat = True
        Rows.Format.Font.Bold = True
        Rows.Format.Font.Size = sizetitle
        Rows.Cells(0).AddParagraph("Prodotto")
        Rows.Cells(1).AddParagraph("U.M.")
        Rows.Cells(2).AddParagraph("Qta")
        Rows.Cells(3).AddParagraph("Prezzo")


        Rows.Cells(4).AddParagraph("Iva")
        Rows.Cells(5).AddParagraph("Imponibile")
        Return Tbl1
    End Function
    ''' <summary>
    ''' Flattens text to one line. vbCrLf is replaced first so a Windows line end becomes one space
    ''' rather than two: 'a' &amp; vbCrLf &amp; 'b' gives 'a b'. Tabs also become spaces.
    ''' </summary>
    Private Function clearString(ByVal str As String) As String


        Return str.Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ").Replace(vbTab, " ")

    End Function
#End Region

#Region "vecchi Procedimenti"
    ''' <summary>
    ''' Same paging, page-break redraw, totals and filler rows as StampaDettaglioProdotti. Here,
    ''' though, the line amount is computed from price, quantity and discount, the product cell adds
    ''' Riferimento, and every row is printed in full, with no name-only case.
    ''' </summary>
    Public Sub StampaDettaglioProdotti_old(ByVal idtipologia As Integer, ByVal idtipofattura As Integer, ByVal pdfdoc As PdfSharp.Pdf.PdfDocument, ByVal dr As DataRow, ByVal dsProdotti As DataSet, ByRef gfx As XGraphics, ByVal X As Double, ByVal Y As Double, ByVal W As Double)
        Dim sizeText As Integer = 7
        Dim sizeIntestazione As Integer = 9

        Dim doc As New Document
        Dim sec As Section = doc.AddSection()
        Dim renderer As DocumentRenderer = New DocumentRenderer(doc)
        sec.AddParagraph()

        Dim numeroRighe As Integer

        Dim i As Integer = 0

        Dim righeperpag As Int16 = 18
        Dim Tbl As Tables.Table = CreaTabellaProdotti(sec)
        Dim rows As Tables.Row = Nothing

        If dsProdotti IsNot Nothing Then
            If dsProdotti.Tables.Count > 0 Then

                numeroRighe = dsProdotti.Tables(0).Rows.Count
                PagineTot = numeroRighe \ righeperpag
                If (numeroRighe Mod righeperpag) <> 0 Then
                    PagineTot = PagineTot + 1
                End If
                For Each riga As Object In dsProdotti.Tables(0).Rows
                    i = i + 1
                    'controllo se devo saltare pagina
                    'se ho terminato il numero di righe disponibili nella pagina
                    If i > righeperpag Then
                        renderer.PrepareDocument()
                        renderer.RenderObject(gfx, X, Y, W, Tbl)
                        numeroPagina = numeroPagina + 1
                        mypag = pdfdoc.AddPage()
                        gfx = XGraphics.FromPdfPage(mypag)
                        'in ogni pagina stampo intestazione, indirizzi, numero di pagina
                        If System.IO.File.Exists(immagine) Then
                            wlogo = StampaLogoCedente(gfx, XmargineS, Yrow)
                        End If
                        StampaIntestazioneCedente(dr, gfx, XmargineS + wlogo + 10, Yrow, wIntCed)
                        StampaIntestazioneCessionario(dr, gfx, 30, 150, wIntCes)
                        StampaIndirizzoCessionario(dr, gfx, 305, 150, wIntCes)
                        StampaTabellaDocumento(idtipologia, idtipofattura, dr, gfx, XmargineS, 230, wIntCes)
                        Tbl = CreaTabellaProdotti(sec)
                        ' reimposto il contatore per il corretto calcolo del numero di righe stampate
                        i = 1
                    End If


                    Dim prz As Decimal = Utility.tryparseDecimal(riga.Item("Prezzo"), 0.0)
                    Dim qt As Decimal = Utility.tryparseDecimal(riga.Item("Qta"), 0.0)
                    Dim sconto As Decimal = Utility.tryparseDecimal(riga.Item("Sconto"), 0.0)
                    ' (100 - Sconto) × Prezzo / 100 × Qta: 10% off 20.00 for 3 units gives 90 × 20
                    ' / 100 × 3 = 54.00.
                    Dim imponibileRiga As Double = (100 - sconto) * prz / 100 * qt
                    'stampo riga
                    rows = Tbl.AddRow()

                    rows.Format.Font.Size = sizeText
                    rows.Borders.Bottom.Visible = False

                    rows.Cells(0).AddParagraph(clearString(Utility.TryParse(riga.Item("nome"), "") & " " & Utility.TryParse(riga.Item("Riferimento"), "")))

                    rows.Cells(1).AddParagraph(Utility.TryParse(riga.Item("misura"), ""))
                    rows.Cells(2).AddParagraph(Utility.tryparseDecimal(riga.Item("Qta"), 0.0))
                    rows.Cells(3).AddParagraph(Utility.EuroOutSimbolo(Utility.tryparseDecimal(riga.Item("Prezzo"), 0.0), "2"))

                    rows.Cells(4).AddParagraph(Utility.tryparseDecimal(riga.Item("Sconto"), 0.0))

                    rows.Cells(5).AddParagraph(Utility.tryparseDecimal(riga.Item("Iva"), 0.0))

                    rows.Cells(6).AddParagraph(Utility.EuroOutSimbolo(Utility.tryparseDecimal(imponibileRiga, 0.0), "2"))


                    ' The computed amount feeds the running totals only when the row's VAT rate is
                    ' positive.
                    If (Utility.tryparseDecimal(riga.Item("Iva"), 0.0) > 0) Then
                        totaleIva += imponibileRiga * Utility.tryparseDecimal(riga.Item("Iva"), 0.0) / 100
                        totaleImponibile += imponibileRiga
                    End If

                    'controllo se ho stampato l'ultima riga della pagina
                    If i = righeperpag Then
                        rows.Borders.Bottom.Visible = True
                    End If
                Next
            End If
        End If
        For index As Integer = i To righeperpag - 1 Step 1
            rows = Tbl.AddRow()
            rows.Borders.Top.Visible = False
            rows.Borders.Bottom.Visible = False
        Next
        rows.Borders.Bottom.Visible = True
        Tbl.Borders.Visible = True
        Tbl.Borders.Color = Colors.Black
        renderer.PrepareDocument()
        renderer.RenderObject(gfx, X, Y, W, Tbl)


    End Sub
    ''' <summary>
    ''' Prints products grouped by transport document. For each row of table 2 it writes a 'rif.'
    ''' line with nomeDDT, then the table 0 product rows whose idDDT matches, computing amounts as
    ''' in StampaDettaglioProdotti_old. Reference lines and product lines both count toward the 18
    ''' rows per page, and either one can trigger the page break.
    ''' </summary>
    Public Sub StampaDettaglioProdottiDifferita_old(ByVal idtipologia As Integer, ByVal idtipofattura As Integer, ByVal pdfdoc As PdfSharp.Pdf.PdfDocument, ByVal dr As DataRow, ByVal dsProdotti As DataSet, ByRef gfx As XGraphics, ByVal X As Double, ByVal Y As Double, ByVal W As Double)
        Dim sizeText As Integer = 7
        Dim sizeIntestazione As Integer = 9

        Dim doc As New Document
        Dim sec As Section = doc.AddSection()
        Dim renderer As DocumentRenderer = New DocumentRenderer(doc)
        sec.AddParagraph()

        Dim numeroRighe As Integer

        Dim i As Integer = 0

        Dim righeperpag As Int16 = 18
        Dim Tbl As Tables.Table = CreaTabellaProdotti(sec)
        Dim rows As Tables.Row = Nothing

        If dsProdotti IsNot Nothing Then
            If dsProdotti.Tables.Count > 0 Then

                numeroRighe = dsProdotti.Tables(0).Rows.Count
                ' PagineTot counts only the product rows of table 0, not the reference lines from
                ' table 2.
                PagineTot = numeroRighe \ righeperpag
                If (numeroRighe Mod righeperpag) <> 0 Then
                    PagineTot = PagineTot + 1
                End If
                ' The outer loop walks table 2; table 0 is reached only through the Select below.
                For Each riga As Object In dsProdotti.Tables(2).Rows
                    i = i + 1
                    'controllo se devo saltare pagina
                    'se ho terminato il numero di righe disponibili nella pagina
                    If i > righeperpag Then
                        renderer.PrepareDocument()
                        renderer.RenderObject(gfx, X, Y, W, Tbl)
                        numeroPagina = numeroPagina + 1
                        mypag = pdfdoc.AddPage()
                        gfx = XGraphics.FromPdfPage(mypag)
                        'in ogni pagina stampo intestazione, indirizzi, numero di pagina
                        If System.IO.File.Exists(immagine) Then
                            wlogo = StampaLogoCedente(gfx, XmargineS, Yrow)
                        End If
                        StampaIntestazioneCedente(dr, gfx, XmargineS + wlogo + 10, Yrow, wIntCed)
                        StampaIntestazioneCessionario(dr, gfx, 30, 150, wIntCes)
                        StampaIndirizzoCessionario(dr, gfx, 305, 150, wIntCes)
                        StampaTabellaDocumento(idtipologia, idtipofattura, dr, gfx, XmargineS, 230, wIntCes)
                        Tbl = CreaTabellaProdotti(sec)
                        ' reimposto il contatore per il corretto calcolo del numero di righe stampate
                        i = 1
                    End If

                    rows = Tbl.AddRow()

                    rows.Format.Font.Size = sizeText
                    rows.Borders.Bottom.Visible = False

                    ' The reference line has text only in the product cell and uses the same font
                    ' and border rules as a product row.
                    rows.Cells(0).AddParagraph(clearString("rif. " & Utility.TryParse(riga.Item("nomeDDT"), "")))
                    ' A reference line that lands on row 18 closes the page border just as a
                    ' product row does.
                    If i = righeperpag Then
                        rows.Borders.Bottom.Visible = True
                    End If
                    ' DataTable.Select filters table 0 with an expression built by appending the
                    ' row's idDDT value to 'idDDT = '.
                    Dim drDettaglio As DataRow() = dsProdotti.Tables(0).Select("idDDT = " & Utility.TryParse(riga.Item("idDDT"), ""))
                    For Each DRDT As DataRow In drDettaglio
                        ' i also grows inside the inner loop, so a document's products can
                        ' continue on a new page, where the headers are redrawn.
                        i = i + 1
                        'controllo se devo saltare pagina
                        'se ho terminato il numero di righe disponibili nella pagina
                        If i > righeperpag Then
                            renderer.PrepareDocument()
                            renderer.RenderObject(gfx, X, Y, W, Tbl)
                            numeroPagina = numeroPagina + 1
                            mypag = pdfdoc.AddPage()
                            gfx = XGraphics.FromPdfPage(mypag)
                            'in ogni pagina stampo intestazione, indirizzi, numero di pagina
                            If System.IO.File.Exists(immagine) Then
                                wlogo = StampaLogoCedente(gfx, XmargineS, Yrow)
                            End If
                            StampaIntestazioneCedente(dr, gfx, XmargineS + wlogo + 10, Yrow, wIntCed)
                            StampaIntestazioneCessionario(dr, gfx, 30, 150, wIntCes)
                            StampaIndirizzoCessionario(dr, gfx, 305, 150, wIntCes)
                            StampaTabellaDocumento(idtipologia, idtipofattura, dr, gfx, XmargineS, 230, wIntCes)
                            Tbl = CreaTabellaProdotti(sec)
                            ' reimposto il contatore per il corretto calcolo del numero di righe stampate
                            i = 1
                        End If

                        Dim prz As Decimal = Utility.tryparseDecimal(DRDT.Item("Prezzo"), 0.0)
                        Dim qt As Decimal = Utility.tryparseDecimal(DRDT.Item("Qta"), 0.0)
                        Dim sconto As Decimal = Utility.tryparseDecimal(DRDT.Item("Sconto"), 0.0)
                        ' Same discounted amount as above: (100 - Sconto) × Prezzo / 100 × Qta.
                        Dim imponibileRiga As Double = (100 - sconto) * prz / 100 * qt
                        'stampo riga
                        rows = Tbl.AddRow()

                        rows.Format.Font.Size = sizeText
                        rows.Borders.Bottom.Visible = False

                        rows.Cells(0).AddParagraph(clearString(Utility.TryParse(DRDT.Item("nome"), "") & " " & Utility.TryParse(DRDT.Item("Riferimento"), "")))

                        rows.Cells(1).AddParagraph(Utility.TryParse(DRDT.Item("misura"), ""))
                        rows.Cells(2).AddParagraph(Utility.tryparseDecimal(DRDT.Item("Qta"), 0.0))
                        rows.Cells(3).AddParagraph(Utility.EuroOutSimbolo(Utility.tryparseDecimal(DRDT.Item("Prezzo"), 0.0), "2"))

                        rows.Cells(4).AddParagraph(Utility.tryparseDecimal(DRDT.Item("Sconto"), 0.0))

                        rows.Cells(5).AddParagraph(Utility.tryparseDecimal(DRDT.Item("Iva"), 0.0))

                        rows.Cells(6).AddParagraph(Utility.EuroOutSimbolo(Utility.tryparseDecimal(imponibileRiga, 0.0), "2"))


                        If (Utility.tryparseDecimal(DRDT.Item("Iva"), 0.0) > 0) Then
                            totaleIva += imponibileRiga * Utility.tryparseDecimal(DRDT.Item("Iva"), 0.0) / 100
                            totaleImponibile += imponibileRiga
                        End If

                        'controllo se ho stampato l'ultima riga della pagina
                        If i = righeperpag Then
                            rows.Borders.Bottom.Visible = True
                        End If

                    Next
                Next
            End If
        End If
        ' Pads the last page to 18 rows, counting reference lines as used rows.
        For index As Integer = i To righeperpag - 1 Step 1
            rows = Tbl.AddRow()
            rows.Borders.Top.Visible = False
            rows.Borders.Bottom.Visible = False
        Next
        rows.Borders.Bottom.Visible = True
        Tbl.Borders.Visible = True
        Tbl.Borders.Color = Colors.Black
        renderer.PrepareDocument()
        renderer.RenderObject(gfx, X, Y, W, Tbl)


    End Sub
#End Region
End Class
