' Builds the PDF for one order document. It opens a MySQL connection, runs four parameterised
' queries on the same IdOrdine: the order header with customer, addresses, payment type and
' transport data; the product lines with a per-rate subtotal; the extra expenses; and the
' payments. It then passes the first header row and the datasets to a Stampa instance, which draws
' blocks at fixed coordinates. It either creates, saves and opens its own document, or draws onto
' a document, page and graphics supplied by the caller.
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.Rendering
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports MySql.Data.MySqlClient

''' <summary>
''' Document, page, graphics and layout values live in instance fields, so each call overwrites them
''' and one instance should not draw two documents at once.
''' </summary>
Public Class StampaFattura

    Private tipologiaDocumento As Integer = 1
    ''' <summary>
    ''' Set from the header row's IdSTFattura, with 0 passed to Utility.TryParse as the fallback.
    ''' The value 2 switches on the shipping address block and the transport box.
    ''' </summary>
    Private idTipoFattura As Integer = 0
    Const unicode As Boolean = False
    Const embedding As PdfFontEmbedding = PdfFontEmbedding.Default
    Dim mydoc As PdfDocument
    Dim mypag As PdfPage
    Dim mygfx As XGraphics
    ''' <summary>
    ''' Top y, in points, shared by the logo and the issuer header.
    ''' </summary>
    Private Yrow As Double = 30
    Private _numeroPagina As Integer = 1      ' contatore pagine
    Property numeroPagina() As Integer
        Get
            Return _numeroPagina
        End Get
        Set(ByVal value As Integer)
            _numeroPagina = value
        End Set
    End Property
    Private PagineTot As Integer = 2    ' numero di pagine totali di tutta la fattura (number of page)

    Private XNFatt As Double = 30       ' ascisse x del numero fattura del cliente.
    Private XIndirizzo As Double = 320
    Dim XmargineS As Double = 30     '  margine sinistro standard su tutte le pagine
    Dim XmargineD As Double = 30     ' margine destro
    Dim logoH As Integer = 100
    ''' <summary>
    ''' Width of the issuer header block drawn to the right of the logo.
    ''' </summary>
    Dim wIntCed As Double = 265
    ''' <summary>
    ''' Width used for the customer blocks and for the document table.
    ''' </summary>
    Dim wIntCes As Double = 260
    ''' <summary>
    ''' Width returned by StampaLogoCedente, which shifts the issuer header right. It stays 0 with
    ''' no logo file, giving x = 30 + 0 + 10 = 40; a 100-point logo gives x = 140. It is not reset
    ''' per call.
    ''' </summary>
    Dim wlogo As Double = 0
    Dim totaleImponibile As Decimal = 0
    Dim totaleAnticipazioni As Decimal = 0
    Dim totaleIva As Decimal = 0

    ''' <summary>
    ''' Both paths are read from ClsCurrent once, when the instance is constructed.
    ''' </summary>
    Dim pathassoluto As String = ClsCurrent.CurrentPathFilePdf
    Dim immagine As String = ClsCurrent.CurrentPathImgAziendale

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Stampa il documento ma non lo salva.
    ''' Va impostato l'id tipologia 1=preventivo, 2= fattura immediata, 3=fattura da differita, 4=nota credito, 5= proforma y=default 0
    ''' </summary>
    ''' <param name="IdOrdine"></param>
    ''' <param name="IdTipologia"></param>
    ''' <remarks></remarks>
    Public Sub StampaDocumento(IdOrdine As Integer, IdTipologia As Integer, fileSalv As String, ByRef pdfdoc As PdfDocument, ByRef pdfpage As PdfPage, ByRef gfx As XGraphics)

        Dim _connection As New MySqlConnection

        Try

            ' Both must be Nothing to create a new document. If only one is Nothing, the Else
            ' branch takes all three arguments as given.
            If pdfdoc Is Nothing And pdfpage Is Nothing Then
                mygfx = Nothing
                mydoc = New PdfDocument
                mypag = mydoc.AddPage
                mygfx = XGraphics.FromPdfPage(mypag)
            Else
                mydoc = pdfdoc
                mypag = pdfpage
                mygfx = gfx
            End If

            tipologiaDocumento = IdTipologia

            _connection.ConnectionString = GestionaleSempliceDataModels.CurrentSession.DbConnection
            _connection.Open()

            'QUERY
            '1. CERCO DATI TESTATA ORDINE

            Dim _dsdocumento As New DataSet
            ' The LEFT JOINs keep the order row when an address, payment type or transport lookup
            ' is missing, and leave DBNull in those columns. A customer is required by the INNER
            ' JOIN. Several payments give several rows, and only the first is read below.
            Dim _daDocumento As New MySqlDataAdapter("SELECT	O.totale as TotaleOrdine,O.imposta as TotaleIva, O.note , TPaga.nome as DesTipoPaga,Tpaga.descrizione as DesDescrizione, DATE_FORMAT(O.dataOrdine,'%d/%m/%Y') as DataFattura, O.Protocollo as NumeroFattura , CL.pIva as IvaCli, CL.Cf as CFCli, IndProv.Sigla ,IndCom.Nome as DesComune,IndCom.Cap, Inc.Indirizzo, InS.indirizzo as indSpedizione, IndProvS.Sigla as provS, IndComS.Nome as DescomuneS, IndComS.Cap as CapS, CL.RagioneSociale,  O.idOrdine, CL.titolo, CL.nome, CL.cognome, DesAspBeni AS AspettoBeni, DesCauTras as CausaleTrasporto, DesIncTras as incaricatoTrasporto, DesPorto as PortoTrasporto, DesTipoDdt as TipoDDT, O.DataOraIniTrasp, O.colli, O.peso, O.pesoNetto, V.nome AS Vettore, O.Annotazioni, o.IdSTFattura, o.FlgDocEsenteIva, O.IdSTFattura FROM	Ordine O INNER JOIN  Cliente CL ON O.idCliente = CL.idCliente LEFT JOIN IndirizzoCliente InC ON O.IdIndirizzoFatturazione = InC.IdIndirizzoCliente LEFT JOIN Comune IndCom ON IndCom.IdComune = InC.IdComune LEFT JOIN Provincia IndProv ON IndCom.IdProvincia = IndProv.IdProvincia LEFT JOIN IndirizzoCliente InS ON O.idIndirizzoSpedizione = InS.IdIndirizzoCliente LEFT JOIN Comune IndComS ON IndComS.IdComune = InS.IdComune LEFT JOIN Provincia IndProvS ON IndComS.IdProvincia = IndProvS.IdProvincia LEFT JOIN ( PAGAMENTO Pag INNER JOIN TIPOPagamento TPaga ON Pag.IdTipoPagamento =  TPaga.IdTipoPagamento)  ON Pag.idOrdine  = O.idOrdine LEFT JOIN Bas_AspettoBeni AB ON AB.IdApsBeni = O.IdApsBeni LEFT JOIN Bas_CausaliTrasporto CT ON CT.IdCauTras = O.IdCauTras LEFT JOIN Bas_IncaricatoTrasporto IT ON IT.IdIncTras = O.IdIncTras LEFT JOIN Bas_PortoTrasporto PT ON PT.IdPorto =O.IdPorto LEFT JOIN Bas_TipoDDT TD ON TD.IdTipoddt = O.IdTipoDDT LEFT JOIN Vettore V ON V.idVettore = O.idVettore WHERE	O.IdOrdine = @IdOrdine", _connection)
            _daDocumento.SelectCommand.Parameters.AddWithValue("@IdOrdine", IdOrdine)
            _daDocumento.Fill(_dsdocumento)


            ' 2. CERCO DATI PER IVA A PIEDE DI PAGINA : CERCO PER CIASCUNA ALIQUOTA QUANTO E' IL SUBTOTALE IMPONIBILE
            Dim _dtIva As New DataSet
            ' The two SELECTs fill Tables(0) with the product lines and Tables(1) with the taxable
            ' subtotal per VAT rate. For example, lines at rate 22 with 100 and 50, plus one at
            ' rate 10 with 30, give the rows (22, 150) and (10, 30).
            Dim SQLTAB As String = " SELECT Po.Iva,Po.qta,PO.nome,PO.Sconto,PO.Prezzo, PO.SiglaMisura as misura, PO.imponibile, Po.Lordo " &
                " FROM ProdottoOrdine PO " &
                " where IdOrdine = @IdOrdine; " &
                " SELECT Iva as PIva, SUM(imponibile) AS SubImponibile " &
                " FROM ( " &
                " SELECT Po.Iva,Po.qta,PO.nome,PO.Sconto,PO.Prezzo, PO.SiglaMisura as misura, PO.imponibile, Po.Lordo  " &
                " FROM ProdottoOrdine PO " &
                " WHERE IdOrdine = @IdOrdine " &
                " ) AS TBL " &
                " GROUP BY Iva "
            Dim _daIva As New MySqlDataAdapter(SQLTAB, _connection)
            _daIva.SelectCommand.Parameters.AddWithValue("@IdOrdine", IdOrdine)
            _daIva.Fill(_dtIva)

            ' 3. CERCO LE EVENTUALI ALTRE SPESE DA RIPORTARE A PIEDE FATTURA
            Dim _dtAltreSpese As New DataSet
            ' The INNER JOINs return no row when the order has no expense or expense VAT set.
            ' SpeseConIva adds the VAT: an expense of 10 at rate 22 gives 10 × 22 / 100 + 10 =
            ' 12.2.
            Dim _daAltreSpese As New MySqlDataAdapter(" SELECT BS.*, IVA.tasso, IVA.descrizione, O.ImportoSpese, (o.ImportoSpese *iva.tasso/100 + o.ImportoSpese) as SpeseConIva " &
                               " FROM  ORDINE O INNER JOIN Bas_Spese BS ON O.IdSpese = BS.IdSpese " &
                               " INNER JOIN Iva ON O.IdIvaSpese = IVA.idIva " &
                               " where IdOrdine = @IdOrdine ", _connection)
            _daAltreSpese.SelectCommand.Parameters.AddWithValue("@IdOrdine", IdOrdine)
            _daAltreSpese.Fill(_dtAltreSpese)

            ' 4. CERCO IL PAGAMENTO
            Dim _dtPagamento As New DataSet
            Dim _daPagamento As New MySqlDataAdapter("SELECT	P.data, P.importo, TP.nome, TP.descrizione " &
                               "FROM	Pagamento P " &
                               "LEFT JOIN TipoPagamento TP ON P.idTipoPagamento = TP.idTipoPagamento " &
                               "WHERE	idOrdine = @IdOrdine ", _connection)
            _daPagamento.SelectCommand.Parameters.AddWithValue("@IdOrdine", IdOrdine)
            _daPagamento.Fill(_dtPagamento)

            ' INIZIO STAMPA VERA E PROPRIA
            If Not _dsdocumento Is Nothing AndAlso _dsdocumento.Tables.Count > 0 Then

                ' This needs an existing order. With no matching row, Rows(0) throws and the
                ' exception reaches the caller after the Finally block.
                Dim dr = _dsdocumento.Tables(0).Rows(0)
                idTipoFattura = Utility.TryParse(dr("IdSTFattura"), 0)
                Dim st As New Stampa
                If System.IO.File.Exists(immagine) Then
                    ' The logo is drawn first because its returned width sets where the issuer
                    ' header starts.
                    wlogo = st.StampaLogoCedente(mygfx, XmargineS, Yrow)
                End If
                st.StampaIntestazioneCedente(dr, mygfx, XmargineS + wlogo + 10, Yrow, wIntCed)
                ' The y positions are fixed top to bottom: 150 for the customer blocks, 230 for
                ' the document table, 290 for the products, 585 for the summary and 665 for the
                ' optional note.
                st.StampaIntestazioneCessionario(dr, mygfx, 30, 150, wIntCes)
                If Utility.TryParse(dr("IdSTFattura"), 0) = 2 Then
                    st.StampaIndirizzoCessionario(dr, mygfx, 305, 150, wIntCes)
                End If
                st.StampaTabellaDocumento(IdTipologia, idTipoFattura, dr, mygfx, XmargineS, 230, wIntCes)
                st.StampaDettaglioProdotti(IdTipologia, idTipoFattura, mydoc, dr, _dtIva, mygfx, XmargineS, 290, mygfx.PageSize.Width)
                st.StampaRiepilogo(IdTipologia, _dtIva, _dtAltreSpese, _dtPagamento, mygfx, XmargineS, 585, mygfx.PageSize.Width)
                ' This block is drawn only when the flag equals 1, between the summary and the
                ' transport box.
                If dr("FlgDocEsenteIva") = 1 Then
                    st.StampaRegimeMinimi(mygfx, XmargineS, 665, mygfx.PageSize.Width)
                End If

                If Utility.TryParse(dr("IdSTFattura"), 0) = 2 Then
                    ' The box starts 130 points above the bottom edge and spans the page width
                    ' minus both 30-point margins.
                    st.StampaTrasporto(dr, mygfx, XmargineS, mygfx.PageSize.Height - 100 - 30, mygfx.PageSize.Width - XmargineD - XmargineS)
                End If

                If (pdfdoc Is Nothing And pdfpage Is Nothing) Then
                    mydoc.Save(fileSalv)
                    Process.Start(fileSalv)
                End If

            End If


        Catch ex As Exception
            Throw ex
        Finally
            ' Release resources.
            If Not _connection Is Nothing AndAlso _connection.State = ConnectionState.Open Then
                _connection.Close()
            End If
            ' Only graphics created here are disposed. The caller's gfx stays usable for further
            ' drawing.
            If pdfdoc Is Nothing And pdfpage Is Nothing AndAlso mygfx IsNot Nothing Then
                mygfx.Dispose()
            End If
        End Try

    End Sub
End Class
