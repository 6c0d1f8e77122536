' Loads customer and supplier addresses from MySQL stored procedures into lists of ClsIndirizzi,
' and registers foreign provinces through the GestionaleSempliceDataModels entity context. Both
' loaders run their procedure on the shared CurrentSession.DbConnection, read only the first
' result table, and map each row to one new object. AggiungiRegProvEstere ensures that a region
' exists for a nation, then inserts or renames a province under it and returns that province's id.
Imports GestionaleSempliceDataModels

''' <summary>
''' Plain address record with public fields; which fields get filled depends on the loader that
''' built it.
''' </summary>
Public Class ClsIndirizzi
    Public Id As Integer
    Public Indirizzo As String
    Public Comune As String
    Public IdComune As Integer
    Public IdNazione As Short
    Public IdTipoIndirizzo As Byte
    Public DesTipoIndirizzo As String
    Public Nazione As String
    Public Cap As String
    Public SigProv As String
    Public predefinito As Boolean
    Public Note As String
    Public Nome As String
    Public Cognome As String
    Public Company As String
    Public Indirizzo2 As String
    Public Tel As String
    Public Cel As String
    Public CodFisc As String
    Public PIva As String

    ''' <summary>
    ''' Returns one ClsIndirizzi per row of Sel_IndirizziCliente for the given customer, or an empty
    ''' list when no table comes back; exceptions are rethrown unchanged.
    ''' </summary>
    Public Shared Function GetListaIndirizziClienti(idcliente As Integer) As List(Of ClsIndirizzi)
        Try
            Dim data As New DataSet
            ' The adapter is given the shared session connection, so no connection is opened or
            ' disposed here.
            Dim da As New MySql.Data.MySqlClient.MySqlDataAdapter("Sel_IndirizziCliente", CurrentSession.DbConnection)
            da.SelectCommand.CommandType = CommandType.StoredProcedure
            da.SelectCommand.Parameters.AddWithValue("@IdCliente", idcliente)
            da.Fill(data)
            Dim listaind As New List(Of ClsIndirizzi)
            ' The guard keeps the result an empty list rather than Nothing when the procedure
            ' returns no result set.
            If data IsNot Nothing AndAlso data.Tables.Count > 0 Then
                For Each riga As DataRow In data.Tables(0).Rows
                    Dim indirizzo As New ClsIndirizzi
                    ' Each column passes through TryParse with a second argument of the target
                    ' field's type: 0 for ids, an empty string for text.
                    indirizzo.Id = SupportUtility.Utilities.TryParse(riga("idIndirizzoCliente"), 0)
                    indirizzo.Indirizzo = SupportUtility.Utilities.TryParse(riga("Indirizzo"), "")
                    indirizzo.Comune = SupportUtility.Utilities.TryParse(riga("NomeComune"), "")
                    indirizzo.IdComune = SupportUtility.Utilities.TryParse(riga("IdComune"), 0)
                    indirizzo.Nazione = SupportUtility.Utilities.TryParse(riga("DesNazione"), "")
                    indirizzo.IdNazione = SupportUtility.Utilities.TryParse(riga("IdNazione"), 0)
                    indirizzo.Cap = SupportUtility.Utilities.TryParse(riga("Cap"), "")
                    ' The address type is paired with 1 rather than 0, unlike the other ids.
                    indirizzo.IdTipoIndirizzo = SupportUtility.Utilities.TryParse(riga("IdTipoIndirizzo"), 1)
                    indirizzo.DesTipoIndirizzo = SupportUtility.Utilities.TryParse(riga("DesTipoIndirizzo"), "")
                    indirizzo.Note = SupportUtility.Utilities.TryParse(riga("Note"), "")
                    indirizzo.SigProv = SupportUtility.Utilities.TryParse(riga("Sigla"), "")
                    ' The address and contact columns that follow go through Utility.TryParse, not
                    ' SupportUtility.Utilities.TryParse.
                    indirizzo.Nome = Utility.TryParse(riga("Nome"), "")
                    indirizzo.Cognome = Utility.TryParse(riga("Cognome"), "")
                    indirizzo.Company = Utility.TryParse(riga("Company"), "")
                    indirizzo.Indirizzo2 = Utility.TryParse(riga("Indirizzo2"), "")
                    indirizzo.Tel = Utility.TryParse(riga("Tel"), "")
                    indirizzo.Cel = Utility.TryParse(riga("Cel"), "")
                    ' The column is named CodFis, while the field is CodFisc.
                    indirizzo.CodFisc = Utility.TryParse(riga("CodFis"), "")
                    indirizzo.PIva = Utility.TryParse(riga("PIva"), "")
                    listaind.Add(indirizzo)
                Next
            End If
            Return listaind
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Supplier version of the loader; it reads fewer columns, so Nazione, IdNazione, the type
    ''' fields and the contact fields keep their defaults.
    ''' </summary>
    Public Shared Function GetListaIndirizziFornitori(idFornitore As Integer) As List(Of ClsIndirizzi)
        Try
            Dim data As New DataSet
            Dim da As New MySql.Data.MySqlClient.MySqlDataAdapter("Sel_IndirizziFornitori", CurrentSession.DbConnection)
            da.SelectCommand.CommandType = CommandType.StoredProcedure
            da.SelectCommand.Parameters.AddWithValue("@idFornitore", idFornitore)
            da.Fill(data)
            Dim listaind As New List(Of ClsIndirizzi)
            If data IsNot Nothing AndAlso data.Tables.Count > 0 Then
                For Each riga As DataRow In data.Tables(0).Rows
                    Dim indirizzo As New ClsIndirizzi
                    indirizzo.Id = Utility.TryParse(riga("idIndirizzoFornitore"), 0)
                    indirizzo.Indirizzo = Utility.TryParse(riga("Indirizzo"), "")
                    ' Here the municipality name comes from the column "nome", not NomeComune.
                    indirizzo.Comune = Utility.TryParse(riga("nome"), "")
                    indirizzo.IdComune = Utility.TryParse(riga("IdComune"), 0)
                    indirizzo.Cap = Utility.TryParse(riga("Cap"), "")
                    indirizzo.Note = Utility.TryParse(riga("Note"), "")
                    indirizzo.SigProv = Utility.TryParse(riga("Sigla"), "")
                    ' Only the supplier loader sets predefinito; customer addresses leave it
                    ' False.
                    indirizzo.predefinito = Utility.TryParse(riga("predefinito"), False)
                    listaind.Add(indirizzo)
                Next
            End If
            Return listaind
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the IDProvincia for the given nation and province sigla, or 0 when both the
    ''' description and the sigla are empty.
    ''' </summary>
    Public Shared Function AggiungiRegProvEstere(IdNazione As Integer, DesNazione As String, DesProvincia As String, SiglaProvincia As String) As Integer
        Dim newProv As Integer
        ' The early return happens only when both are empty; if only one is empty, the method
        ' still runs and stores the empty value.
        If DesProvincia = "" And SiglaProvincia = "" Then
            Return 0
        Else
            Using ctx As New GSDataModel
                ' Reuses the first region found for the nation, whatever its name; a new one is
                ' created only when the nation has none.
                Dim NewRegione As GestionaleSempliceDataModels.Regione = ctx.Regione.FirstOrDefault(Function(c) c.IDNazione = IdNazione)
                If NewRegione Is Nothing Then
                    NewRegione = New GestionaleSempliceDataModels.Regione With
                    {.Nome = Utility.RegioneEstera & DesNazione,
                    .IDNazione = IdNazione, .Attivo = True}
                    ctx.Regione.Add(NewRegione)
                    ' Saving here gives NewRegione the IDRegione that the province lookup and
                    ' insert below depend on.
                    ctx.SaveChanges()
                End If
                Dim newidRegione = NewRegione.IDRegione
                ' Provinces match on sigla within that region only, so the same sigla under
                ' another region counts as a different province.
                Dim NewProvincia As GestionaleSempliceDataModels.Provincia = ctx.Provincia.FirstOrDefault(Function(c) c.Sigla = SiglaProvincia AndAlso c.IDRegione = newidRegione)
                If NewProvincia Is Nothing Then
                    NewProvincia = New GestionaleSempliceDataModels.Provincia With
                    {.Sigla = SiglaProvincia, .Nome = DesProvincia, .IDRegione = newidRegione, .Attivo = True}
                    ctx.Provincia.Add(NewProvincia)
                Else
                    ' An existing province keeps its id, and only its name is overwritten with
                    ' DesProvincia.
                    NewProvincia.Nome = DesProvincia
                End If
                ' One save covers both cases, so IDProvincia is read only after the insert or
                ' rename is saved.
                ctx.SaveChanges()
                newProv = NewProvincia.IDProvincia
            End Using
        End If
        Return newProv
    End Function

End Class
