' Builds a credit-note PDF for one order, using data loaded from MySQL and the shared Stampa
' drawing routines. StampaDocumento either starts a new document with one page or draws onto the
' document, page and graphics the caller passes in. It saves and opens the file only when it
' created the document itself. Three queries fill separate DataSets: the header row, the order
' lines with per-VAT subtotals, and the expenses with their VAT. The logo, headings, document
' table, line details and summary are then drawn at fixed vertical positions on one graphics
' object, while one connection serves every query.
Imports GestionaleSemplice.Stampa
Imports System.Data
Imports MySql.Data.MySqlClient
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Public Class StampaNotaCredito
    Dim idTipologia As Integer = 2
    ''' <summary>
    ''' Top coordinate shared by the logo and the issuer heading.
    ''' </summary>
    Dim Yrow As Double = 30
    Public Property numeroPagina As Integer = 1
    Dim PagineTot As Integer = 2
    Dim totaleImponibile As Decimal = Nothing
    Dim totaleAnticipazioni As Decimal = Nothing
    Dim totaleIva As Decimal = Nothing
    Dim XNFatt As Double = 30
    ''' <summary>
    ''' Read from ClsCurrent when the instance is constructed, so a later change there is not seen
    ''' by an existing instance.
    ''' </summary>
    Dim pathassoluto As String = ClsCurrent.CurrentPathFilePdf
    ''' <summary>
    ''' The logo is drawn only when File.Exists finds this path.
    ''' </summary>
    Dim immagine As String = ClsCurrent.CurrentPathImgAziendale
    Private Const unicode As Boolean = False
    Private Const embedding As PdfFontEmbedding = PdfFontEmbedding.Always

    Dim mydoc As PdfDocument
    Dim mypag As PdfPage
    Dim mygfx As XGraphics
    Dim XIndirizzo As Double = 320
    ''' <summary>
    ''' Left margin used as the x origin for the logo, the document table, the line details and the
    ''' summary.
    ''' </summary>
    Dim XmargineS As Double = 30
    Dim XmargineD As Double = 30
    Dim logoH As Integer = 100
    ''' <summary>
    ''' Width given to the issuer heading; wIntCes serves both the recipient heading and the
    ''' document table.
    ''' </summary>
    Dim wIntCed As Double = 265
    Dim wIntCes As Double = 260
    ''' <summary>
    ''' Set from StampaLogoCedente's return value. Without a logo it stays 0 on a new instance, but
    ''' as a field it keeps its last value across calls on the same instance.
    ''' </summary>
    Dim wlogo As Double = 0


    Public Sub StampaDocumento(ByVal IdOrdine As Integer, ByVal IdTipologia As Integer, ByVal fileSalv As String, ByRef pdfdoc As PdfDocument, ByRef pdfpage As PdfPage, ByRef gfx As XGraphics)


        Dim cn As New MySqlConnection()


        Try

            ' Both arguments must be Nothing to create a document. If only one is Nothing, the
            ' Else branch takes the caller's objects as they are, Nothing included.
            If pdfdoc Is Nothing And pdfpage Is Nothing Then
                mydoc = New PdfDocument()
                mypag = mydoc.AddPage()
                mygfx = XGraphics.FromPdfPage(mypag)
            Else
                ' These objects stay with the caller: this method draws on them but does not save
                ' them.
                mydoc = pdfdoc
                mypag = pdfpage
                mygfx = gfx
            End If
            idTipologia = IdTipologia
            cn.ConnectionString = GestionaleSempliceDataModels.CurrentSession.DbConnection
            cn.Open()

            Dim dsIntCli As New DataSet
            ' The INNER JOIN to Cliente drops an order with no matching customer, while the LEFT
            ' JOINs turn missing addresses, payment or transport data into NULLs. An order with
            ' several payments gives one row per payment, and only the first is used below.
            ' FatturaRif takes GetRifFatturaNC of the related order and falls back to O.note when
            ' that is NULL.
            Dim daIntCli As New MySqlDataAdapter("SELECT	O.totale as TotaleOrdine,O.imposta as TotaleIva, O.note , TPaga.nome as DesTipoPaga," _
                  & "Tpaga.descrizione as DesDescrizione, DATE_FORMAT(O.dataOrdine,'%d/%m/%Y') as DataFattura, O.Protocollo as NumeroFattura ," _
                  & " CL.pIva as IvaCli, CL.Cf as CFCli, IndProv.Sigla ,IndCom.Nome as DesComune,IndCom.Cap, Inc.Indirizzo, InS.indirizzo as indSpedizione," _
                  & " IndProvS.Sigla as provS, IndComS.Nome as DescomuneS, IndComS.Cap as CapS, CL.RagioneSociale,  O.idOrdine, CL.titolo," _
                  & " CL.nome, CL.cognome, DesAspBeni AS AspettoBeni, " _
                  & "DesCauTras as CausaleTrasporto, DesIncTras as incaricatoTrasporto, DesPorto as PortoTrasporto, DesTipoDdt as TipoDDT," _
                  & " O.DataOraIniTrasp, O.colli, O.peso, O.pesoNetto, V.nome AS Vettore, O.Annotazioni, o.IdSTFattura, o.FlgDocEsenteIva, IFNULL(GetRifFatturaNC(O.idOrdineRelativo), O.note) as FatturaRif" _
                  & " FROM	Ordine O INNER JOIN " _
                  & " Cliente CL ON O.idCliente = CL.idCliente LEFT JOIN" _
                  & " IndirizzoCliente InC ON O.IdIndirizzoFatturazione = InC.IdIndirizzoCliente LEFT JOIN" _
                  & " Comune IndCom ON IndCom.IdComune = InC.IdComune LEFT JOIN" _
                  & " Provincia IndProv ON IndCom.IdProvincia = IndProv.IdProvincia LEFT JOIN" _
                  & " IndirizzoCliente InS ON O.idIndirizzoSpedizione = InS.IdIndirizzoCliente LEFT JOIN" _
                  & " Comune IndComS ON IndComS.IdComune = InS.IdComune LEFT JOIN" _
                  & " Provincia IndProvS ON IndComS.IdProvincia = IndProvS.IdProvincia LEFT JOIN" _
                  & " ( PAGAMENTO Pag INNER JOIN TIPOPagamento TPaga ON Pag.IdTipoPagamento =  TPaga.IdTipoPagamento) " _
                  & " ON Pag.idOrdine  = O.idOrdine LEFT JOIN" _
                  & " Bas_AspettoBeni AB ON AB.IdApsBeni = O.IdApsBeni LEFT JOIN" _
                  & " Bas_CausaliTrasporto CT ON CT.IdCauTras = O.IdCauTras LEFT JOIN" _
                  & " Bas_IncaricatoTrasporto IT ON IT.IdIncTras = O.IdIncTras LEFT JOIN" _
                  & " Bas_PortoTrasporto PT ON PT.IdPorto =O.IdPorto LEFT JOIN" _
                  & " Bas_TipoDDT TD ON TD.IdTipoddt = O.IdTipoDDT LEFT JOIN" _
                  & " Vettore V ON V.idVettore = O.idVettore " _
                  & "WHERE	O.IdOrdine = @IdOrdine", cn)
            daIntCli.SelectCommand.Parameters.AddWithValue("@IdOrdine", IdOrdine)

            daIntCli.Fill(dsIntCli)

            Dim dsSubTot As New DataSet

            ' The two statements separated by a semicolon make Fill create Tables(0) with the
            ' lines and Tables(1) with one row per VAT rate. Example: lines at rate 22 with
            ' taxable amounts 50 and 25, plus one at rate 10 with 12, give rows (22, 75) and (10,
            ' 12).
            Dim daSubTot As New MySqlDataAdapter(" SELECT Po.Iva,Po.qta,PO.nome,PO.Sconto,PO.Prezzo, PO.SiglaMisura as misura," _
                 & " PO.imponibile, Po.Lordo " _
                  & " FROM ProdottoOrdine PO " _
                  & " where IdOrdine = @IdOrdine; " _
              & " SELECT Iva as PIva, SUM(imponibile) AS SubImponibile " _
                & " FROM ( " _
                & " SELECT Po.Iva,Po.qta,PO.nome,PO.Sconto,PO.Prezzo, PO.SiglaMisura as misura," _
                 & " PO.imponibile, Po.Lordo  " _
                & " FROM ProdottoOrdine PO " _
                & " WHERE IdOrdine = @IdOrdine " _
                & ") AS TBL " _
                & " GROUP BY Iva ", cn)
            daSubTot.SelectCommand.Parameters.AddWithValue("@IdOrdine", IdOrdine)

            daSubTot.Fill(dsSubTot)


            Dim dsSpese As New DataSet

            ' The inner joins leave this table empty when the order has no matching expense or
            ' expense VAT. SpeseConIva adds the tax to the amount: 10 at rate 22 gives 10*22/100 +
            ' 10 = 12.2.
            Dim daSpese As New MySqlDataAdapter(" SELECT BS.*, IVA.tasso, IVA.descrizione, O.ImportoSpese, (o.ImportoSpese *iva.tasso/100 + o.ImportoSpese) as SpeseConIva " _
                  & " FROM  ORDINE O INNER JOIN Bas_Spese BS ON O.IdSpese = BS.IdSpese " _
                  & " INNER JOIN Iva ON O.IdIvaSpese = IVA.idIva " _
                  & " where IdOrdine = @IdOrdine ", cn)
            daSpese.SelectCommand.Parameters.AddWithValue("@IdOrdine", IdOrdine)
            daSpese.Fill(dsSpese)

            If Not dsIntCli Is Nothing AndAlso dsIntCli.Tables.Count > 0 Then
                ' If the id matches no order, the table has no rows, Rows(0) throws, and the
                ' exception reaches the caller through the Catch.
                Dim row As DataRow = dsIntCli.Tables(0).Rows(0)
                Dim stampa As New Stampa

                If System.IO.File.Exists(immagine) Then
                    ' The heading below starts 10 points past the logo's width. A logo 80 wide
                    ' puts it at x = 30 + 80 + 10 = 120, and with no logo it sits at x = 40.
                    wlogo = stampa.StampaLogoCedente(mygfx, XmargineS, Yrow)

                End If

                stampa.StampaIntestazioneCedente(row, mygfx, XmargineS + wlogo + 10, Yrow, wIntCed)
                stampa.StampaIntestazioneCessionario(row, mygfx, 30, 150, wIntCes)
                stampa.StampaTabellaDocumento(IdTipologia, 0, row, mygfx, XmargineS, 230, wIntCes)

                'prendo le righe dell'ordine
                stampa.StampaDettaglioProdotti(IdTipologia, Nothing, mydoc, row, dsSubTot, mygfx, XmargineS, 290, mygfx.PageSize.Width)
                ' Nothing is passed where the order and quote printers pass their payment rows.
                stampa.StampaRiepilogo(IdTipologia, dsSubTot, dsSpese, Nothing, mygfx, XmargineS, 585, mygfx.PageSize.Width)

                ' Same test as at the start, so only a document created here is written to
                ' fileSalv and opened through Process.Start.
                If pdfdoc Is Nothing And pdfpage Is Nothing Then
                    mydoc.Save(fileSalv)
                    System.Diagnostics.Process.Start(fileSalv)
                End If

            End If

            Exit Sub
        Catch ex As Exception
            Throw ex
        Finally
            ' Finally runs after Exit Sub and after a rethrow alike, so the connection is closed
            ' on success and on failure.
            If Not cn Is Nothing AndAlso cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Sub

End Class
