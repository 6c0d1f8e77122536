' Draws a contract onto a PDF page by loading the contract data and a layout description through
' MySQL stored procedures. Each layout row's idModulo picks a StampaDaLayout method, which gets
' that row and the shared XGraphics. StampaDocumento either builds its own document, page and
' graphics or draws onto ones the caller passes in. It saves the file, and may open it, only when
' it built the document itself. Data tables are loaded first, then layout rows, then boxes are
' drawn in a fixed order, so later boxes paint over earlier ones.
Imports MySql.Data.MySqlClient
Imports PdfSharp.Fonts
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports GS
Imports GestionaleSempliceDataModels
Public Class StampaContrattoDaLayout
    Public Property valuta As String = "€"
    Dim idTipologia As Integer = 8
    Dim idTipoFattura As Integer = 0
    Dim Yrow As Double = 30
    Public Property numeroPagina As Integer = 1
    Dim PagineTot As Integer = 2
    Dim totaleImponibile As Decimal = 0
    Dim totaleAnticipazioni As Decimal = 0
    Dim totaleIva As Decimal = 0
    Dim XNFatt As Double = 30
    Dim pathassoluto As String = ClsCurrent.CurrentPathFilePdf
    Dim immagine As String = ClsCurrent.CurrentPathImgAziendale

    Const unicode As Boolean = False
    Const embedding As PdfFontEmbedding = PdfFontEmbedding.Default
    ''' <summary>
    ''' Working document, page and graphics for the current call, set at the start of
    ''' StampaDocumento either to new objects or to the caller's.
    ''' </summary>
    Dim mydoc As PdfSharp.Pdf.PdfDocument
    Dim mypag As PdfSharp.Pdf.PdfPage
    Dim mygfx As XGraphics

    Public Sub StampaDocumento(ByVal IdOrdine As Integer, IdTipologia As Integer, idAutoSost As Integer, fileSalv As String, ByRef pdfdoc As PdfDocument, ByRef pdfpage As PdfPage, ByRef gfx As XGraphics, idlayout As Integer, Optional ByVal ApriDocumento As Boolean = True)
        '************** IMPOSTAZIONI **************
        If pdfdoc Is Nothing And pdfpage Is Nothing Then
            mydoc = New PdfDocument
            mypag = mydoc.AddPage()
            mygfx = XGraphics.FromPdfPage(mypag)
        Else
            mydoc = pdfdoc
            mypag = pdfpage
            mygfx = gfx
        End If

        Me.idTipologia = IdTipologia
        Dim cn As New MySqlConnection
        cn.ConnectionString = CurrentSession.DbConnection

        Try
            'CREO LA CONNESSIONE AL DB
            cn.Open()
            Dim sSql As String = ""
            ' Example: idAutoSost = 0 runs Sel_ContrattoStampa_byID with only @IdOrdine. Any other
            ' value runs the AutoSost procedure with @IdAutoSost as well.
            If idAutoSost = 0 Then
                sSql = "Sel_ContrattoStampa_byID"
            Else
                sSql = "Sel_ContrattoAutoSostStampa_byIDAutoOrd"
            End If


            Dim ds As New DataSet()

            ' Both adapters are built from the connection string rather than from cn, so they do
            ' not depend on cn being open.
            Dim da As New MySqlDataAdapter(sSql, CurrentSession.DbConnection)
            da.SelectCommand.CommandType = CommandType.StoredProcedure

            If idAutoSost <> 0 Then da.SelectCommand.Parameters.AddWithValue("@IdAutoSost", idAutoSost)
            da.SelectCommand.Parameters.AddWithValue("@IdOrdine", IdOrdine)
            da.Fill(ds)

            ' The tables are taken by position. The procedure must return at least six result
            ' sets: table 0 holds the contract row, and tables 1 to 5 follow in this order, or
            ' indexing throws.
            Dim dtAnagrafica As DataTable = ds.Tables(1)
            Dim dtAnagConducente As DataTable = ds.Tables(2)
            Dim dtAuto As DataTable = ds.Tables(3)
            Dim dtOptional As DataTable = ds.Tables(4)
            Dim dtPagamenti As DataTable = ds.Tables(5)

            'lettura parametri di stampa dal db
            Dim ds2 As New DataSet
            ' Each returned row describes one box to draw, and its idModulo column says which
            ' kind.
            Dim da2 As New MySqlDataAdapter("Sel_LayoutStampa", CurrentSession.DbConnection)
            da2.SelectCommand.CommandType = CommandType.StoredProcedure
            da2.SelectCommand.Parameters.AddWithValue("@idLayout", idlayout)
            da2.SelectCommand.Parameters.AddWithValue("@IdTipologia", IdTipologia)
            da2.SelectCommand.Parameters.AddWithValue("@idTipoFattura", idTipoFattura)
            da2.Fill(ds2)


            ' The empty-layout check runs only when Utility.TryParse gives 0 for idlayout. Leaving
            ' early shows the message and writes no file.
            If Utility.TryParse(idlayout, 0) = 0 Then
                If Not Utility.DatasetIsFull(ds2) OrElse ds2.Tables.Count < 1 OrElse ds2.Tables(0).Rows.Count < 1 Then
                    MessageBox.Show("Impossibile stampare il documento: non è stato selezionato nessun layout predefinito per questa tipologia." & vbNewLine & "Impostare un layout predefinito e riprovare.", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If

            If ds IsNot Nothing AndAlso ds.Tables.Count > 0 Then
                ' This assumes at least one contract row. Rows(0) throws on an empty table, and
                ' the Catch block rethrows that error.
                Dim drContratto As DataRow = ds.Tables(0).Rows(0)
                Dim dr As DataRow

                Dim stampa As New StampaDaLayout
                'STAMPA BOX IMMAGINE
                For Each dr In ds2.Tables(0).Select("idModulo = " & 42)
                    stampa.StampaBoxImmagine(dr, mygfx)
                Next

                'STAMPA BOX NUMERO CONTRATTO
                For Each dr In ds2.Tables(0).Select("idModulo = " & 211)
                    stampa.StampaContratto_NumeroContratto(drContratto, dr, mygfx)
                Next

                'STAMPA BOX CAMPO AUTO SOSTITUTIVA
                For Each dr In ds2.Tables(0).Select("idModulo = " & 215)
                    stampa.StampaContratto_CampoAutoSostitutiva(drContratto, dr, mygfx)
                Next

                'STAMPA BOX DATA CONTRATTO
                For Each dr In ds2.Tables(0).Select("idModulo = " & 213)
                    stampa.StampaContratto_DataContratto(drContratto, dr, mygfx)
                Next

                'STAMPA BOX CLIENTE
                If ds2.Tables(0).Select("idModulo = " & 201).Length > 0 Then
                    dr = ds2.Tables(0).Select("idModulo = " & 201)(0)
                    ' Only the first row of the anagrafica table is printed.
                    stampa.StampaContratto_Cliente(dtAnagrafica.Rows(0), dr, mygfx)
                End If

                'STAMPA BOX Conducente
                If ds2.Tables(0).Select("idModulo = " & 202).Length > 0 Then
                    dr = ds2.Tables(0).Select("idModulo = " & 202)(0)
                    ' Only the first row of the drivers table goes into this box. Further rows are
                    ' left to the additional box below.
                    stampa.StampaContratto_Conducente(drContratto, dtAnagConducente.Rows(0), dr, mygfx)
                End If

                'STAMPA BOX AGGIUNTIVO
                If ds2.Tables(0).Select("idModulo = " & 203).Length > 0 Then
                    dr = ds2.Tables(0).Select("idModulo = " & 203)(0)
                    ' This box is drawn only when there is more than one driver row, and it gets
                    ' the whole table.
                    If dtAnagConducente.Rows.Count > 1 Then stampa.StampaContratto_Aggiuntivo(drContratto, dtAnagConducente, dr, mygfx)
                End If

                'STAMPA BOX PAGAMENTI
                If ds2.Tables(0).Select("idModulo = " & 214).Length > 0 Then
                    dr = ds2.Tables(0).Select("idModulo = " & 214)(0)
                    stampa.StampaContratto_Pagamenti(drContratto, dtPagamenti, dr, mygfx)
                End If

                'STAMPA BOX Optional
                If ds2.Tables(0).Select("idModulo = " & 205).Length > 0 Then
                    dr = ds2.Tables(0).Select("idModulo = " & 205)(0)
                    stampa.StampaContratto_Optional(dtOptional, dr, mygfx)
                End If

                'STAMPA BOX Consegna
                If ds2.Tables(0).Select("idModulo = " & 207).Length > 0 Then
                    dr = ds2.Tables(0).Select("idModulo = " & 207)(0)
                    stampa.StampaContratto_Consegna(drContratto, dr, mygfx)
                End If

                'STAMPA BOX Ritiro
                If ds2.Tables(0).Select("idModulo = " & 206).Length > 0 Then
                    dr = ds2.Tables(0).Select("idModulo = " & 206)(0)
                    stampa.StampaContratto_Ritiro(drContratto, dr, mygfx)
                End If

                'STAMPA BOX Totale Prezzi
                If ds2.Tables(0).Select("idModulo = " & 209).Length > 0 Then
                    dr = ds2.Tables(0).Select("idModulo = " & 209)(0)
                    stampa.StampaContratto_TotalePrezzi(drContratto, dr, mygfx)
                End If

                'STAMPA BOX Note Informative
                If ds2.Tables(0).Select("idModulo = " & 210).Length > 0 Then
                    dr = ds2.Tables(0).Select("idModulo = " & 210)(0)
                    stampa.StampaContratto_Note(drContratto, dr, mygfx)
                End If

                'STAMPA BOX Veicolo
                If ds2.Tables(0).Select("idModulo = " & 204).Length > 0 Then
                    dr = ds2.Tables(0).Select("idModulo = " & 204)(0)
                    ' This assumes the vehicle table has at least one row.
                    stampa.StampaContratto_Veicolo(drContratto, dtAuto.Rows(0), dr, mygfx)
                End If

                'STAMPA BOX Firma
                For Each dr In ds2.Tables(0).Select("idModulo = " & 212)
                    stampa.StampaContratto_Firma(dr, mygfx)
                Next

                'STAMPA BOX GEOMETRIA
                For Each dr In ds2.Tables(0).Select("idModulo = " & 100)
                    ' Geometry and line modules are drawn last, so they are painted over every box
                    ' drawn before them.
                    stampa.StampaGeometria(dr, mygfx)
                Next
                'STAMPA BOX LINEA
                For Each dr In ds2.Tables(0).Select("idModulo = " & 101)
                    stampa.StampaLinea(dr, mygfx)
                Next

                ' The same both-Nothing test as at the start decides whether this call owns the
                ' document and must save it.
                If pdfdoc Is Nothing And pdfpage Is Nothing Then
                    mydoc.Save(fileSalv)
                    If ApriDocumento Then
                        ' Opens the saved file, but only after Save has succeeded.
                        Process.Start(fileSalv)
                    End If
                End If
            End If
        Catch ex As Exception
            Throw ex
        Finally
            ' Runs on success, on the early Exit Sub and on any exception, closing cn only if it
            ' is still open.
            If cn IsNot Nothing AndAlso cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Sub

End Class
