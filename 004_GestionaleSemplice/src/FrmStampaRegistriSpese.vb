''' <summary>
''' Lets the user choose a date range and whether to group expenses by account, then prints the
''' expense register to a PDF file. Loading the form fills the range with today and tomorrow.
''' Clicking print builds a default file name from the range, asks where to save, and passes the
''' dates, the grouping flag, a caption and the chosen path to StampaRegistriSpese. Pressing Esc
''' closes the form through a button created in code.
''' </summary>
Public Class FrmStampaRegistriSpese

#Region "Variabili"

	Private btnEsci As Button
	Private RowEdit As Integer

#End Region

#Region "Costante"

	Public Sub New()

		MyBase.New()

		'This call is required by the designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call.
		btnEsci = New Button()
		AddHandler btnEsci.Click, AddressOf Me.btnEsci_Click

		' Making btnEsci the CancelButton ties the Esc key to btnEsci_Click.
		Me.CancelButton = btnEsci
	End Sub

#End Region

#Region "Controlli Form"

	Private Sub FrmStampaRegistriSpese_Load(sender As Object, e As EventArgs) Handles Me.Load
		Dim Data As Date = Date.Now

		dtDal.Value = Data
		dtAl.Value = Data.AddDays(1)
	End Sub

#End Region

#Region "Btn Click"

	Private Sub btn_Stampa_Click(sender As Object, e As EventArgs) Handles btn_Stampa.Click
		Try
			Dim PathFile As String = ClsCurrent.CurrentPathFilePdf
			' 1900-01-01 is passed to Utility.TryParse as the fallback date.
			Dim DataDal As Date = Utility.TryParse(dtDal.Value, New Date(1900, 1, 1))
			Dim DataAl As Date = Utility.TryParse(dtAl.Value, New Date(1900, 1, 1))
			Dim NomeFile As String = ""

			If cbx_PerConto.Checked = True Then
				' Dashes in the formatted dates become underscores so the suggested file name
				' avoids them.
				NomeFile = "Stampa Registro Spese (Ragg. per Conto) dal " & Utility.DateOutput(DataDal).Replace("-", "_") & " al " & Utility.DateOutput(DataAl).Replace("-", "_")
			Else
				NomeFile = "Stampa Registro Spese dal " & Utility.DateOutput(DataDal).Replace("-", "_") & " al " & Utility.DateOutput(DataAl).Replace("-", "_")
			End If

			Using objDialog As SaveFileDialog = New SaveFileDialog()

			objDialog.InitialDirectory = PathFile
			objDialog.Filter = "pdf files (*.pdf)|*.pdf"
			objDialog.AddExtension = True
			objDialog.DefaultExt = "pdf"
			objDialog.FileName = NomeFile

			' If the dialog is cancelled, nothing is printed.
			If (objDialog.ShowDialog() = DialogResult.OK) Then

				Cursor = Cursors.WaitCursor

				Dim Stampa As New StampaRegistriSpese

				If cbx_PerConto.Checked = True Then
					' The caption keeps the dates as Utility.DateOutput formats them, dashes
					' included.
					Stampa.StampaRegistroSpese(DataDal, DataAl, True, "dal " & Utility.DateOutput(DataDal) & " al " & Utility.DateOutput(DataAl), objDialog.FileName)
				Else
					Stampa.StampaRegistroSpese(DataDal, DataAl, False, "dal " & Utility.DateOutput(DataDal) & " al " & Utility.DateOutput(DataAl), objDialog.FileName)
				End If
			End If
			End Using

			Cursor = Cursors.Default

		Catch ex As Exception
			Utility.mostraErrore(ex)
		Finally
			' This also runs when printing throws, so the wait cursor never stays on.
			Cursor = Cursors.Default
		End Try
	End Sub

	Private Sub btnEsci_Click(sender As Object, e As EventArgs)
		Me.Close()
	End Sub

#End Region

End Class
