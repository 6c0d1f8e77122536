' Looks up one purchase invoice through the Sel_FatturaAcquistoByID stored procedure on the shared
' session connection. It returns the first row, or Nothing when there is no result table or no
' rows, and rethrows any database error to the caller.
Imports MySql.Data.MySqlClient

Public Class ClsFattureAcquisto
    Public Shared Function getfattura(idFattura As Integer) As DataRow
        Try
            Dim ds As New DataSet
            Dim adp As New MySqlDataAdapter("Sel_FatturaAcquistoByID", GestionaleSempliceDataModels.CurrentSession.DbConnection)
            adp.SelectCommand.CommandType = CommandType.StoredProcedure
            adp.SelectCommand.Parameters.AddWithValue("@idFattura", idFattura)
            adp.Fill(ds)
            If Not ds Is Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
                getfattura = ds.Tables(0).Rows(0)
                Exit Function
            End If
            getfattura = Nothing
        Catch ex As Exception
            Throw
        End Try


    End Function
End Class
