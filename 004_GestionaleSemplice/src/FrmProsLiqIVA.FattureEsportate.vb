' Marks a batch of orders as exported by joining the idordine values from the second table of the
' given DataSet into one comma-separated string and passing it, with the export date string, to
' the Update_FattureEsportatePCH4 stored procedure.
Imports GestionaleSemplice.GlobalStrings
Imports GestionaleSempliceDataModels
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Ionic.Zip
Imports GestionaleSempliceDataModels.CurrentSession
Imports MySql.Data.MySqlClient
Imports GS.Module
Imports GS.Module.Data.Object
Imports System.Net.Mail
Imports System.Web.UI
Imports DevComponents.Editors.DateTimeAdv
Imports GestionaleSemplice.FrmAnagConta
Imports System.Data.OleDb
Imports System.Data.Entity
Imports System.Net.Mime.MediaTypeNames
Imports Quartz
Imports ServiceManager
Imports GestionaleSemplice.FrmLiquiContratti.DatiPrint

Partial Public Class FrmProsLiqIVA
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub AggiornaFattureEsportate(ByVal DsPCH4 As DataSet, ByVal updateExp As String)

        ' Counts rows from 1 so that the comma goes after every row but the last.
        Dim c As Integer = 1
        Dim gruppo As String = ""

        For Each rigaRic In DsPCH4.Tables(1).Rows
            gruppo = gruppo + Utility.TryParse(rigaRic("idordine"), "")
            ' For ids 10, 12 and 15 this gives "10,12,15" with no trailing comma, and an empty
            ' table sends an empty string.
            If (c < DsPCH4.Tables(1).Rows.Count) Then
                gruppo = gruppo + ","
            End If
            c = c + 1
        Next
        Dim ds As New DataSet
        ' Runs the update as a stored procedure on the session's shared connection.
        Dim da As New MySql.Data.MySqlClient.MySqlDataAdapter("Update_FattureEsportatePCH4", CurrentSession.DbConnection)
        da.SelectCommand.CommandType = CommandType.StoredProcedure
        da.SelectCommand.Parameters.AddWithValue("@gruppo", gruppo)
        da.SelectCommand.Parameters.AddWithValue("@dataprog", updateExp)
        da.Fill(ds)

    End Sub

End Class
