' Shows a print dialog where the user picks a print layout and then previews the document or saves
' it as a PDF. The caller sets the public properties before showing the form, because Load reads
' tipologia and IdSottoTipoFattura to fill the layout list. idStampa chooses the generator: 0 uses
' StampaDocumentiDaLayout with valuta, while 1 and 2 use StampaContrattoDaLayout, passing 0 or
' idAutoSost. A preview is written into ClsCurrent.CurrentPathFilePdf, and its path is kept in
' nomeFiledel so that FormClosed can delete it.
Imports GestionaleSempliceDataModels
Imports GestionaleSempliceDataModels.PrivateModels

Public Class FrmStampa
    ''' <summary>
    ''' Only the values 0, 1 and 2 select a generator in the two click handlers.
    ''' </summary>
    Public Property idStampa As Integer = 0
    Public Property idAutoSost As Integer = 0
    Public Property idOrdine As Integer = 0
    Public Property tipologia As Byte = 0
    Public Property IdSottoTipoFattura As Byte = 0
    Public Property nomeFile As String
    ''' <summary>
    ''' Set only after a preview has been shown, and read in FormClosed to delete the temporary PDF.
    ''' </summary>
    Public Property nomeFiledel As String
    Public Property valuta As String

    Private btnEsci As Button
    Private RowEdit As Integer

    Public Sub New()
        InitializeComponent()

        ' The button is created in code and never added to the form. It exists to serve as
        ' CancelButton, so pressing Escape runs btnEsci_Click and closes the form.
        btnEsci = New Button
        AddHandler btnEsci.Click, AddressOf btnEsci_Click
        Me.CancelButton = btnEsci
    End Sub

    Private Sub FrmStampa_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadLayoutStampa()
    End Sub

    Public Sub LoadLayoutStampa()
        cbo_LayoutStampa.DisplayMember = "Value"
        cbo_LayoutStampa.ValueMember = "Key"


        Dim repoLayout As New RepoLayoutStampa
        ' Each item is a KeyValuePair whose Key is the layout id and whose Value is the display
        ' text. Both click handlers read the item back through SelectedIndex.
        cbo_LayoutStampa.DataSource = repoLayout.ListaRepoLayoutStampaFilter(tipologia, IdSottoTipoFattura)
        Dim layoutPredefinito As KeyValuePair = repoLayout.PredefinitoFilter(tipologia, IdSottoTipoFattura)
        ' When no default layout exists for this filter, the combo keeps the selection it got from
        ' data binding.
        If Not layoutPredefinito Is Nothing Then
            Utility.SetDropDownValuePair(cbo_LayoutStampa, layoutPredefinito.Key)
        End If
        repoLayout = Nothing

    End Sub

    Private Sub btn_Anteprima_Click(sender As Object, e As EventArgs) Handles btn_Anteprima.Click
        Try
            ' A layout whose Value converts to an empty string is rejected before any file is
            ' touched.
            If (Utility.TryParse(DirectCast(cbo_LayoutStampa.Items.Item(cbo_LayoutStampa.SelectedIndex), KeyValuePair).Value, "")) = "" Then
                MessageBox.Show("Impossibile creare l'anteprima. Selezionare un layout di stampa", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim currentFolder As String = ClsCurrent.CurrentPathFilePdf
            ' Any earlier preview file with the same name is removed first, so the generator
            ' writes a new file.
            If System.IO.File.Exists(currentFolder + nomeFile) Then
                System.IO.File.Delete(currentFolder + nomeFile)
            End If

            Me.Cursor = Cursors.WaitCursor

            If idStampa = 0 Then
                Dim stampaDoc As New StampaDocumentiDaLayout
                stampaDoc.valuta = valuta
                ' The last argument is False for a preview and True in btn_Stampa_Click.
                stampaDoc.StampaDocumento(idOrdine, tipologia, currentFolder + nomeFile, Nothing, Nothing, Nothing, CInt(DirectCast(cbo_LayoutStampa.Items.Item(cbo_LayoutStampa.SelectedIndex), KeyValuePair).Key), False)
            ElseIf idStampa = 1 Then
                Dim stampaCont As New StampaContrattoDaLayout
                stampaCont.StampaDocumento(idOrdine, tipologia, 0, currentFolder + nomeFile, Nothing, Nothing, Nothing, CInt(DirectCast(cbo_LayoutStampa.Items.Item(cbo_LayoutStampa.SelectedIndex), KeyValuePair).Key), False)
            ElseIf idStampa = 2 Then
                Dim stampaCont As New StampaContrattoDaLayout
                stampaCont.StampaDocumento(idOrdine, tipologia, idAutoSost, currentFolder + nomeFile, Nothing, Nothing, Nothing, CInt(DirectCast(cbo_LayoutStampa.Items.Item(cbo_LayoutStampa.SelectedIndex), KeyValuePair).Key), False)
            End If


            Dim formAnteprima As New FrmAnteprimaStampa
            formAnteprima.nomeFile = currentFolder + nomeFile
            formAnteprima.ShowDialog()
            formAnteprima.Dispose()
            ' Recorded after the viewer closes, so the file can be cleaned up when this form
            ' closes.
            nomeFiledel = currentFolder + nomeFile

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Utility.mostraErrore(ex)
        Finally
            ' Runs even after Exit Sub or an exception, so the wait cursor is always cleared.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub FrmStampa_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        Dim contaTentativi As Integer = 0
        ' Deletion can fail while the file is still in use, so the loop retries. Each try
        ' increments the counter, and the loop gives up once a failure happens after more than ten
        ' tries, which is on the eleventh. If no preview was made, nomeFiledel is Nothing,
        ' File.Exists returns False and the loop never runs.
        While System.IO.File.Exists(nomeFiledel)
            Try
                contaTentativi += 1
                System.IO.File.Delete(nomeFiledel)
            Catch ex As Exception
                If contaTentativi > 10 Then
                    Exit While
                End If
            End Try

        End While

    End Sub

    Private Sub btn_Stampa_Click(sender As Object, e As EventArgs) Handles btn_Stampa.Click
        Try
            If (Utility.TryParse(DirectCast(cbo_LayoutStampa.Items.Item(cbo_LayoutStampa.SelectedIndex), KeyValuePair).Value, "")) = "" Then
                MessageBox.Show("Impossibile stampare il documento. Selezionare un layout di stampa", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim currentFolder As String = ClsCurrent.CurrentPathFilePdf

            ' The dialog opens in the PDF folder with nomeFile suggested, and it adds .pdf when
            ' the user types a name without an extension.
            Dim saveFileDialog1 = New SaveFileDialog With {
                .InitialDirectory = currentFolder,
                .Filter = "pdf files (*.pdf)|*.pdf",
                .AddExtension = True,
                .DefaultExt = "pdf",
                .FileName = nomeFile
            }

            If saveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Me.Cursor = Cursors.WaitCursor

                If idStampa = 0 Then
                    Dim stampaDoc As New StampaDocumentiDaLayout
                    stampaDoc.valuta = valuta
                    stampaDoc.StampaDocumento(idOrdine, tipologia, saveFileDialog1.FileName, Nothing, Nothing, Nothing, CInt(DirectCast(cbo_LayoutStampa.Items.Item(cbo_LayoutStampa.SelectedIndex), KeyValuePair).Key), True)
                ElseIf idStampa = 1 Then
                    Dim stampaCont As New StampaContrattoDaLayout
                    stampaCont.StampaDocumento(idOrdine, tipologia, 0, saveFileDialog1.FileName, Nothing, Nothing, Nothing, CInt(DirectCast(cbo_LayoutStampa.Items.Item(cbo_LayoutStampa.SelectedIndex), KeyValuePair).Key), True)
                ElseIf idStampa = 2 Then
                    Dim stampaCont As New StampaContrattoDaLayout
                    stampaCont.StampaDocumento(idOrdine, tipologia, idAutoSost, saveFileDialog1.FileName, Nothing, Nothing, Nothing, CInt(DirectCast(cbo_LayoutStampa.Items.Item(cbo_LayoutStampa.SelectedIndex), KeyValuePair).Key), True)
                End If
                ' The form closes only after a successful save. If the dialog is cancelled, the
                ' form stays open for another try.
                btnEsci_Click(Nothing, Nothing)
            End If

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Utility.mostraErrore(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnEsci_Click(sender As Object, e As EventArgs)
        Close()
    End Sub
End Class
