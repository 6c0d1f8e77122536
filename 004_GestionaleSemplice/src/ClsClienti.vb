' Holds one customer record as public fields and fills them from the database. The parameterless
' constructor leaves every field at its type default. The constructor that takes an id runs the
' Sel_ClienteByID stored procedure on the shared session connection and copies the first returned
' row into the fields.
Imports MySql.Data.MySqlClient

Public Class ClsClienti
    Public IdCliente As Integer
    Public Titolo As String
    Public Nome As String
    Public Cognome As String
    Public tipologia As Integer
    Public genere As Boolean
    Public ragioneSociale As String
    Public nascita As Date
    Public Cf As String
    Public Piva As String
    Public Tel As String
    Public Fax As String
    Public cell As String
    Public email As String
    Public pec As String
    Public website As String
    Public sconto As Decimal
    Public note As String
    Public IdComuneNasc As Integer
    Public idListino As Integer
    Public idPagamento As Integer
    Public idNazione As Integer
    ''' <summary>
    ''' Leaves strings as Nothing, numbers as 0 and nascita as Date.MinValue, so a caller can fill
    ''' the fields by hand.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' When the procedure returns no row, no field is assigned, so a missing customer gives an
    ''' object with IdCliente 0 instead of an error. Database errors reach the caller through the
    ''' rethrow.
    ''' </summary>
    Sub New(idcliente As Integer)
        Try
            Dim ds As New DataSet
            Dim adp As New MySqlDataAdapter("Sel_ClienteByID", GestionaleSempliceDataModels.CurrentSession.DbConnection)
            adp.SelectCommand.CommandType = CommandType.StoredProcedure
            adp.SelectCommand.Parameters.AddWithValue("@IdCliente", idcliente)
            ' Fill opens the shared connection if it is closed and closes it again afterwards, so
            ' this works whether or not the session keeps the connection open.
            adp.Fill(ds)
            If Not ds Is Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
                With ds.Tables(0).Rows(0)
                    ' The key is taken from the argument, not from the row. Setting it only inside
                    ' the found-row branch keeps 0 as the not-found signal.
                    Me.IdCliente = idcliente
                    tipologia = TryParse(.Item("tipologia"), 0)
                    Me.Titolo = TryParse(.Item("Titolo"), "")
                    Me.Nome = TryParse(.Item("Nome"), "")
                    Me.Cognome = TryParse(.Item("cognome"), "")
                    ragioneSociale = TryParse(.Item("ragioneSociale"), "")
                    genere = TryParse(.Item("genere"), False)
                    nascita = TryParse(.Item("nascita"), #1/1/1900#)
                    Fax = TryParse(.Item("Fax"), "")
                    ' The cell field reads the celRiferimento column.
                    cell = TryParse(.Item("celRiferimento"), "")
                    email = TryParse(.Item("email"), "")
                    pec = TryParse(.Item("pec"), "")
                    website = TryParse(.Item("website"), "")
                    note = TryParse(.Item("note"), "")
                    ' sconto is Decimal, so it goes through TryParseDecimal instead of TryParse.
                    sconto = TryParseDecimal(.Item("sconto"), 0)
                    IdComuneNasc = TryParse(.Item("IdComuneNasc"), 0)
                    idListino = TryParse(.Item("idListino"), 0)
                    idPagamento = TryParse(.Item("idPagamento"), 0)
                    idNazione = TryParse(.Item("idNazione"), 0)
                End With
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

End Class
