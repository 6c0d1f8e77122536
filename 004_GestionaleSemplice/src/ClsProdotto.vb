' Holds a catalogue product as public fields covering identity, tax, pricing, stock and
' dimensions, and loads it by id through the Sel_ProdottoByID stored procedure on the shared
' session connection. The id constructor copies the first returned row field by field, converting
' each column with TryParse or TryParseDecimal. When no row is returned, every field, including
' idProdotto, stays at its default.
Imports MySql.Data.MySqlClient

Public Class ClsProdotto
    Public idProdotto As Integer
    Public Nome As String
    Public Descrizione As String
    Public Rif As String
    Public CodBarre As String
    Public idTipologia As Int16
    Public idProduttore As Integer
    Public idFornitore As Integer
    Public idCategoria As Integer
    Public idIva As Integer
    Public IdIvaAcquisto As Integer
    Public costoAcquisto As Decimal
    Public ScortaMinima As Integer
    Public tassoIva As Decimal
    Public idmisura As Int16
    Public Siglamisura As String
    Public prezzo As Decimal
    Public sconto As Decimal
    Public giacenza As Decimal
    Public Impegnati As Decimal
    Public raee As Decimal
    Public height As Decimal
    Public width As Decimal
    Public lenght As Decimal
    Public peso As Decimal
    Public FlgMovMagazzino As Int16
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Errors from the query or from a conversion reach the caller through the rethrow. Because the
    ''' exception leaves the constructor, no partly filled object is handed back.
    ''' </summary>
    Public Sub New(idProdotto As Integer)
        Try
            Dim ds As New DataSet
            Dim adp As New MySqlDataAdapter("Sel_ProdottoByID", GestionaleSempliceDataModels.CurrentSession.DbConnection)
            adp.SelectCommand.CommandType = CommandType.StoredProcedure
            adp.SelectCommand.Parameters.AddWithValue("@idProdotto", idProdotto)
            adp.Fill(ds)
            If Not ds Is Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
                ' idProdotto is set from the argument, and only once a row exists, so 0 signals
                ' not found.
                Me.idProdotto = idProdotto
                With ds.Tables(0).Rows(0)
                    ' Several fields read columns with different names: CodBarre from Ean, Rif
                    ' from Riferimento, tassoIva from tasso, and height, width and lenght from h,
                    ' w and l.
                    CodBarre = TryParse(.Item("Ean"), "")
                    Nome = TryParse(.Item("Nome"), "")
                    Descrizione = TryParse(.Item("Descrizione"), "")
                    Rif = TryParse(.Item("Riferimento"), "")
                    idCategoria = TryParse(.Item("idCategoria"), 0)
                    idFornitore = TryParse(.Item("idFornitore"), 0)
                    idProduttore = TryParse(.Item("idProduttore"), 0)
                    ' idTipologia, idmisura and FlgMovMagazzino are Int16, so the value is
                    ' narrowed on assignment. A value outside the Int16 range raises an
                    ' OverflowException.
                    idTipologia = TryParse(.Item("tipologia"), 0)
                    idIva = TryParse(.Item("idIva"), 0)
                    tassoIva = TryParseDecimal(.Item("tasso"), 0)
                    idmisura = TryParse(.Item("idmisura"), 0)
                    prezzo = TryParseDecimal(.Item("prezzo"), 0)
                    sconto = TryParseDecimal(.Item("sconto"), 0)
                    raee = TryParseDecimal(.Item("raee"), 0)
                    height = TryParseDecimal(.Item("h"), 0)
                    width = TryParseDecimal(.Item("w"), 0)
                    lenght = TryParseDecimal(.Item("l"), 0)
                    peso = TryParseDecimal(.Item("peso"), 0)
                    giacenza = TryParseDecimal(.Item("Giacenza"), 0)
                    Siglamisura = TryParse(.Item("SiglaMisura"), "")
                    Impegnati = TryParseDecimal(.Item("Impegnati"), 0)
                    FlgMovMagazzino = TryParse(.Item("FlgMovMagazzino"), 0)
                    IdIvaAcquisto = TryParse(.Item("IdIvaAcquisto"), 0)
                    costoAcquisto = TryParseDecimal(.Item("costoAcquisto"), 0)
                    ScortaMinima = TryParse(.Item("ScortaMinima"), 0)
                End With
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
