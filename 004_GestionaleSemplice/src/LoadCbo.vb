' Binds combo boxes to key/value lists from repositories, showing each item's Value and returning
' its Key; LoadNazioni is Shared, but LoadContoSpese needs an instance.
Imports GestionaleSempliceDataModels
Public Class LoadCbo

    Public Shared Sub LoadNazioni(Cbo As ComboBox)
        Cbo.DisplayMember = "Value"
        Cbo.ValueMember = "Key"
        Dim RepoNazioni = New RepoNazioni()
        Cbo.DataSource = RepoNazioni.ListaNazioni()
        RepoNazioni = Nothing
    End Sub


    Public Sub LoadContoSpese(Cbo As ComboBox)
        Cbo.DisplayMember = "Value"
        Cbo.ValueMember = "Key"
        Dim RepoContoSpese = New RepoContoSpese()
        Cbo.DataSource = RepoContoSpese.ListaContoSpese()
        RepoContoSpese = Nothing
    End Sub

End Class
