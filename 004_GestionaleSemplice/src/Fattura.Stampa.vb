' Printing and validation for the document form. The print button first saves the document through
' SalvaModifiche, then builds a PDF file name from the document type, number, numbering series and
' date. If the form's salvato flag is set, it opens FrmStampa modally with the currency symbol,
' order id and document type. DatiObbligatoriFattura gathers every missing required field into one
' message, and ImpostoAParzialeloStatoDocumentoCliente changes the linked-order status on the grid
' rows that came from a given customer document.
Imports System.Deployment.Application
Imports DevComponents.DotNetBar
Imports GestionaleSemplice.Articolo
Imports GestionaleSemplice.AziendaCreazione
Imports GestionaleSemplice.Cliente
Imports GestionaleSemplice.ColoreAnagrafica
Imports GestionaleSemplice.ColoreVariante
Imports GestionaleSemplice.Configurazione
Imports GestionaleSemplice.NotaDiCredito
Imports GestionaleSemplice.Numerazione
Imports GestionaleSemplice.Preventivo
Imports GestionaleSemplice.Print
Imports GestionaleSemplice.RicercaPersonalizzabile
Imports GestionaleSemplice.Ritorno
Imports GestionaleSemplice.SchedeTecniche
Imports GestionaleSemplice.selezionaStrumento
Imports GestionaleSemplice.Ubicazione
Imports GestionaleSempliceDataModels
Imports System.Math
Imports SupportUtility
Imports GestionaleSempliceDataModels.PrivateModels.Printing
Imports FEModel
Imports FEImplementation
Imports GestionaleSempliceDataModels.PrivateModels
Imports Quartz
Imports JalleNor.Model
Imports CheckBoxComboBox
Imports System.Runtime.CompilerServices
Imports GestionaleSemplice.Mex
Imports System.Web
Imports BN.B2B.Library.InvoicingBaseTypes
Imports BN.Security
Imports GestionaleSemplice.GestioneRientri.ScarichiCondizionati
Imports GestionaleSemplice.GestioneRientri.Scaricati.ScaricatiAlSalvataggio

Partial Public Class Fattura
    Inherits DevComponents.DotNetBar.Office2007Form
    Implements ICalledFormSelProdotto
#Region "Dichiarazioni"

#End Region
#Region "Stampa"

    Private Sub cmdPrint_Click(sender As Object, e As System.EventArgs) Handles cmdPrint.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' When saving fails or is refused, nothing is printed; the Finally block still puts
            ' the cursor back.
            If Not SalvaModifiche(True) Then Exit Sub

            ' The date comes from the document's date picker and the time of day from the clock at
            ' the moment of printing.
            Dim dataStampa As New DateTime(dtpData.Value.Year, dtpData.Value.Month, dtpData.Value.Day, DateTime.Now.Hour, DateTime.Now.Minute, DateTime.Now.Second)
            ' Non-numeric text in the number box makes Convert throw; the Catch shows the error
            ' and no dialog opens.
            Dim numero = Convert.ToInt32(txtNumeroFattura.Text)
            Dim numerazione As String = Utility.TryParse(cboNumerazione.Text, "")
            Dim strTmp As String = ""

            ' Any document type not listed here leaves the prefix empty, so the file name then
            ' starts with the bare number.
            If tipologia = EnumTipologieDocumenti.FATTURA Then
                strTmp = "Fattura "
            ElseIf tipologia = EnumTipologieDocumenti.NOTACREDITO Then
                strTmp = "Nota di Credito "
            ElseIf (tipologia = EnumTipologieDocumenti.PREVENTIVO) Then
                strTmp = "Preventivo "
            ElseIf tipologia = EnumTipologieDocumenti.DOCUMENTO_TRASPORTO Then
                strTmp = "DDT "
            ElseIf tipologia = EnumTipologieDocumenti.ORDINECLIENTE Then
                strTmp = "Ordine Cliente "
            ElseIf tipologia = EnumTipologieDocumenti.RICEVUTARICEVUTAFISCALE Then
                strTmp = "Ricevuta Fiscale "
            End If

            ' For an invoice numbered 12, the name is "Fattura 12", then the numbering series
            ' after SostituisciCarattereSpeciale, then " del ", the formatted date and ".pdf".
            Dim nomeFile As String = strTmp & numero & Utility.SostituisciCarattereSpeciale(numerazione) & " del " & Utility.DateOutput(dataStampa) & ".pdf"

            ' The wait cursor is reset here so the modal print dialog does not open with the busy
            ' cursor still showing.
            Me.Cursor = Cursors.Default
            If salvato = True Then
                Dim v As New Bas_Valute
                Dim RepoValuta = New RepoValute()
                ' When no currency is selected, id 0 is passed to the repository.
                v = RepoValuta.getValutaById(Utility.TryParse(cboValuta.SelectedValue, 0))

                ' The currency symbol falls back to "€" when Simbolo cannot be read as a string.
                Dim frm As New FrmStampa() With {
                    .valuta = Utility.TryParse(v.Simbolo, "€"),
                    .idOrdine = idOrdine,
                    .tipologia = tipologia,
                    .IdSottoTipoFattura = IdSottoTipoFattura,
                    .nomeFile = nomeFile}
                frm.ShowDialog()
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' here explicitly.
                frm.Dispose()
            End If
        Catch ex As Exception
            mostraErrore(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region
#Region "Funzioni private"
    ''' <summary>
    ''' Controllo obbligatorietà dei campi principali della fattura
    ''' </summary>
    Private Function DatiObbligatoriFattura() As Boolean
        ' Each failed check appends a line break and " - reason", so the final message lists one
        ' reason per line under the heading.
        Dim MessageErrore As String = ""

        If Utility.TryParse(txtNumeroFattura.Text, "") = "" Then
            MessageErrore = MessageErrore & vbCrLf & " - Numero"
        End If
        If cboCliente.SelectedValue Is Nothing OrElse cboCliente.SelectedValue <= 0 Then
            MessageErrore = MessageErrore & vbCrLf & " - Selezionare Cliente"
        End If

        If Utility.TryParse(cboValuta.SelectedValue, 0) = 0 Then
            MessageErrore = MessageErrore & vbCrLf & " - Selezionare una valuta oppure impostarne una predefinita"
        End If

        If dgrProdotti.RowCount = 0 Then
            MessageErrore = MessageErrore & vbCrLf & " - Inserire almeno un dettaglio"
        End If
        ' The comparison is against the string "3", so it relies on VB's implicit conversion of
        ' tipologia.
        If tipologia <> "3" Then 'preventivo
            ' The loop stops at the first row flagged for a warehouse movement, so the causale
            ' message is added at most once, whatever the number of flagged rows.
            For i = 0 To dgrProdotti.RowCount - 1
                If dgrProdotti.Rows(i).Cells(IndexColFlgMovMagazzino).Value = "1" Then
                    If CboCausale.SelectedValue IsNot Nothing AndAlso CboCausale.SelectedValue <> 0 Then
                        Exit For
                    Else
                        MessageErrore = MessageErrore & vbCrLf & " - Causale movimento di magazzino"
                        Exit For
                    End If
                End If
            Next
        End If
        ' A destination address is required only when IBSpedizione is set.
        If IBSpedizione Then
            If cboIndirizzoDestinazione.SelectedValue Is Nothing OrElse cboIndirizzoDestinazione.SelectedValue <= 0 Then
                MessageErrore = MessageErrore & vbCrLf & " - Selezionare indirizzo di destinazione"
            End If
        End If

        If Utility.TryParse(CboSpese.SelectedValue, 0) > 0 Then
            ' The default is -1 rather than 0, so a VAT entry whose value is 0 still counts as
            ' selected.
            If Utility.TryParse(CboIvaSpese.SelectedValue, -1) = -1 Then
                MessageErrore = MessageErrore & vbCrLf & " - Selezionare Iva Spese"
            End If
        End If

        ' The balance is read from the label's displayed text and is not recalculated here.
        If Utility.tryparseDecimal(lblDaSaldare.Text, 0) < 0 Then
            MessageErrore = MessageErrore & vbCrLf & " - Totale da saldare minore di 0, controllare pagamenti"
        End If

        ' The transport document type is required only for transport documents, and only while its
        ' panel is visible.
        If tipologia = EnumTipologieDocumenti.DOCUMENTO_TRASPORTO AndAlso pnl_tipodoctrasporto.Visible Then
            If Utility.TryParse(cboTipoDocTrasporto.SelectedValue, 0) = 0 Then
                MessageErrore = MessageErrore & vbCrLf & " - Selezionare tipologia Doc. di trasporto"
            End If
        End If

        ' Carrier, reason, port, agent and goods appearance are all required together whenever
        ' IBSpedizione is set.
        If IBSpedizione Then
            If Utility.TryParse(cboVettore.SelectedValue, 0) = 0 Then
                MessageErrore = MessageErrore & vbCrLf & " - Selezionare vettore"
            End If
            If Utility.TryParse(cboCausaleTrasp.SelectedValue, 0) = 0 Then
                MessageErrore = MessageErrore & vbCrLf & " - Selezionare causale"
            End If
            If Utility.TryParse(CboPorto.SelectedValue, 0) = 0 Then
                MessageErrore = MessageErrore & vbCrLf & " - Selezionare porto"
            End If

            If Utility.TryParse(CboIncaricato.SelectedValue, 0) = 0 Then
                MessageErrore = MessageErrore & vbCrLf & " - Selezionare incaricato"
            End If
            If Utility.TryParse(CboAspetto.SelectedValue, 0) = 0 Then
                MessageErrore = MessageErrore & vbCrLf & " - Selezionare aspetto dei beni"
            End If
        End If

        If chkRitenuta.Checked Then
            ' A selected item with IdRitenuta 0 counts as no withholding percentage chosen.
            If DirectCast(Cbo_Ritenuta.SelectedItem, RitenuteAcconto).IdRitenuta = 0 Then
                MessageErrore = MessageErrore & vbCrLf & " - Selezionare percentuale ritenuta d'acconto"
            End If
        End If

        ' An empty message means every check passed.
        If Not MessageErrore.Equals("") Then
            MessageBox.Show("Impossibile procedere a causa dei seguenti motivi:" & MessageErrore, projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            Return True
        End If
    End Function
    Private Sub ImpostoAParzialeloStatoDocumentoCliente(IdDocCliente As String)
        Try
            For i = 0 To dgrProdotti.RowCount - 1
                ' A row matches only if its row type is not 1 and its DDT cell equals
                ' IdDocCliente; each matching row gets linked-order status 3, and the other rows
                ' keep their values.
                If (Utility.TryParse(dgrProdotti.Rows(i).Cells(IndexColTipoRow).Value, 0) <> 1 AndAlso dgrProdotti.Rows(i).Cells(IndexColDDT).Value = IdDocCliente) Then
                    dgrProdotti.Rows(i).Cells(IndexStOrdineCollegato).Value = 3
                End If
            Next

        Catch ex As Exception
            ' Throw without an argument rethrows the exception unchanged, leaving error handling
            ' to the caller.
            Throw

        End Try

    End Sub

#End Region

End Class
