Imports System.IO

Public Class FrmAnteprimaStampa
    Public Property nomeFile As String
    Dim btnEsci As Button
    Private RowEdit As Integer
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        btnEsci = New Button
        AddHandler btnEsci.Click, AddressOf Me.btnEsci_Click
        ' The button is never added to Controls; as CancelButton it only lets Escape run
        ' btnEsci_Click.
        Me.CancelButton = btnEsci
        ' Aggiungere qualsiasi inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    Private Sub FrmAnteprimaStampa_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Sub provvisoria che visualizza il report appena creato sulla scheda "Anteprima di stampa"
        If File.Exists(nomeFile) Then
            ' The fragment asks the viewer to open with its navigation pane hidden.
            wb_Anteprima.Navigate(nomeFile & "#navpanes=0")
        End If


    End Sub

    Private Sub btnEsci_Click(sender As Object, e As EventArgs)
        If File.Exists(nomeFile) Then
            File.Delete(nomeFile)
        End If
        Me.Close()
    End Sub
End Class
