''' <summary>
''' Holds one warehouse movement as public fields and can load it by id through the
''' Sel_MovimentoMagazzinoByID stored procedure on the shared session connection. Only the first
''' returned row is read. Each column goes through TryParse or TryParseDecimal with a second
''' argument that matches the field's type. When no row comes back, the fields stay at their type
''' defaults.
''' </summary>
Public Class ClsMagazzino
    Public idMovimento As Integer
    Public idProdotto As Integer
    Public idTipoMovimento As Integer
    Public data As Date
    Public qta As Decimal
    Public lotto As String
    Public scadenza As Date
    Public causale As String
    Public segno As Boolean
    Public idCliente As Integer
    Public idFornitore As Integer
    Public idFatturaAcquisto As Integer
    Public idDocumentoVendita As Integer
    Public prezzoAcquisto As Decimal
    Public prezzoVendita As Decimal
    Sub New()

    End Sub
    ''' <summary>
    ''' Unlike the customer and product loaders, this one takes idMovimento from the row itself.
    ''' After a lookup that finds nothing, idMovimento is still 0, which a caller can test.
    ''' </summary>
    Sub New(id As Integer)
        Try

            Dim ds As New DataSet
            Dim adp As New MySql.Data.MySqlClient.MySqlDataAdapter("Sel_MovimentoMagazzinoByID", GestionaleSempliceDataModels.CurrentSession.DbConnection)
            adp.SelectCommand.CommandType = CommandType.StoredProcedure
            adp.SelectCommand.Parameters.AddWithValue("@id", id)
            adp.Fill(ds)
            If Not ds Is Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then

                With ds.Tables(0).Rows(0)
                    idMovimento = TryParse(.Item("idMovimento"), 0)
                    idProdotto = TryParse(.Item("idProdotto"), 0)
                    idTipoMovimento = TryParse(.Item("idTipoMovimento"), 0)
                    ' Both date fields, data and scadenza, pass 1/1/1900 as their second argument.
                    data = TryParse(.Item("data"), #1/1/1900#)
                    qta = TryParseDecimal(.Item("qta"), 0)
                    lotto = TryParse(.Item("lotto"), "")
                    scadenza = TryParse(.Item("scadenza"), #1/1/1900#)
                    causale = TryParse(.Item("causale"), "")
                    segno = TryParse(.Item("segno"), False)
                    idCliente = TryParse(.Item("idCliente"), 0)
                    idFornitore = TryParse(.Item("idFornitore"), 0)
                    idFatturaAcquisto = TryParse(.Item("idFatturaAcquisto"), 0)
                    idDocumentoVendita = TryParse(.Item("idDocumentoVendita"), 0)
                    prezzoAcquisto = TryParseDecimal(.Item("prezzoAcquisto"), 0)
                    prezzoVendita = TryParseDecimal(.Item("prezzoVendita"), 0)
                End With
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
