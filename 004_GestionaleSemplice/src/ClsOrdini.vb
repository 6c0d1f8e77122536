' Groups shared data access for sales documents: fetching one document row, listing a customer's
' documents for a new invoice, and deleting a document. Each method builds a MySqlDataAdapter for
' a stored procedure on the shared session connection, binds its arguments as named parameters and
' rethrows any error. No method keeps state between calls.
Imports MySql.Data.MySqlClient

Public Class ClsOrdini

    Public Shared Function getOrdine(idOrdine As Integer) As DataRow
        Try
            Dim ds As New DataSet
            Dim adp As New MySqlDataAdapter("Sel_FatturaByID", GestionaleSempliceDataModels.CurrentSession.DbConnection)
            adp.SelectCommand.CommandType = CommandType.StoredProcedure
            adp.SelectCommand.Parameters.AddWithValue("@idOrdine", idOrdine)
            adp.Fill(ds)
            If Not ds Is Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
                getOrdine = ds.Tables(0).Rows(0)
                Exit Function
            End If
            getOrdine = Nothing
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the first result table even when it has no rows, so a customer with no matching
    ''' documents gives an empty table. Nothing comes back only when the procedure returns no result
    ''' set.
    ''' </summary>
    Public Shared Function getListaDocCliente(idCliente As Integer, IdSottoTipo As Integer, IdTipoDocumento As Integer) As DataTable
        Try
            Dim ds As New DataSet
            Dim adp As New MySqlDataAdapter("Sel_ListaDocumentiClientePerNuovaFattura", GestionaleSempliceDataModels.CurrentSession.DbConnection)
            adp.SelectCommand.CommandType = CommandType.StoredProcedure
            adp.SelectCommand.Parameters.AddWithValue("@idCliente", idCliente)
            ' IdSottoTipo is sent under the parameter name @IdTipoFattura.
            adp.SelectCommand.Parameters.AddWithValue("@IdTipoFattura", IdSottoTipo)
            adp.SelectCommand.Parameters.AddWithValue("@IdTipoDocumento", IdTipoDocumento)
            adp.Fill(ds)
            If Not ds Is Nothing AndAlso ds.Tables.Count > 0 Then
                getListaDocCliente = ds.Tables(0)
                Exit Function
            End If
            getListaDocCliente = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shared Sub DeleteDocAttivo(idOrdine As Integer, IdTipoDocumento As Integer, IdSottoTipoFattura As Integer)
        Try
            Dim ds As New DataSet
            Dim adp As New MySqlDataAdapter("Del_DocumentiAttivi", GestionaleSempliceDataModels.CurrentSession.DbConnection)
            adp.SelectCommand.CommandType = CommandType.StoredProcedure
            adp.SelectCommand.Parameters.AddWithValue("@IdOrdine", idOrdine)
            adp.SelectCommand.Parameters.AddWithValue("@IdTipoDoc", IdTipoDocumento)
            adp.SelectCommand.Parameters.AddWithValue("@IdSottoTipoFatt", IdSottoTipoFattura)
            ' Fill serves only to execute Del_DocumentiAttivi. Any rows it returns land in a
            ' DataSet that is then discarded.
            adp.Fill(ds)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
