''' <summary>
''' Fills the combo with the database list from RepoDataBase, showing Value and keeping Key, then
''' passes the chosen Key to ClsCurrent.Initialize and closes; a single entry is picked
''' automatically on load.
''' </summary>
Public Class FrmSelDataBase

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    End Sub

    Private Sub FrmSelDataBase_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call LoadLayoutStampa()
        ' With only one entry there is nothing to choose, so the click handler runs directly.
        If cboNegozio.Items.Count = 1 Then
            Call btnAccendi_Click(Nothing, Nothing)
        End If
    End Sub
#Region "Layout"
    Public Sub LoadLayoutStampa()
        cboNegozio.DisplayMember = "Value"
        cboNegozio.ValueMember = "Key"
        Dim rep As New GestionaleSempliceDataModels.DBCoreUtenti.RepoDataBase
        cboNegozio.DataSource = rep.GetListaDataBase
        rep = Nothing
    End Sub
#End Region

#Region "Seleziona Negozio"
    Private Sub btnAccendi_Click(sender As Object, e As EventArgs) Handles btnAccendi.Click
        Try
            ' Any exception here, including a Key outside the Short range, skips Close and is
            ' shown instead.
            ClsCurrent.Initialize(CShort(Utility.TryParse(cboNegozio.SelectedValue, 0)))
            Me.Close()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region
End Class
