Imports GestionaleSempliceDataModels
''' <summary>
''' Backup of the company database. The folder (setting LOCALFOLDERBACKUP, read by CloudBackup)
''' and the daily time "HH:mm" (setting TIMESCHEDULERBACKUP; empty means no scheduled backup) are
''' read by Main.InitSchedulerBackup when the program starts.
''' </summary>
Public Class FrmBackup
    ''' <summary>
    ''' Declared without WithEvents, so its Click is wired by AddHandler in New.
    ''' </summary>
    Private btnEsci As Button

    Private Sub FrmBackup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            txtCartella.Text = New CloudBackup().LocalFolder
            ' An empty or unreadable setting gives "", which means no scheduled backup.
            Dim orario As String = Utility.TryParse(New Setting("TIMESCHEDULERBACKUP").getValore(), "")
            chkAutomatico.Checked = orario <> ""
            ' TimeSpan.Parse reads the "HH:mm" text written by btnSalva_Click: "21:30" gives today
            ' at 21:30. A malformed value throws into the Catch, leaving the controls as they were
            ' set up to that point. With no schedule, the picker shows the current time.
            dtpOrario.Value = If(orario <> "", Date.Today.Add(TimeSpan.Parse(orario)), Date.Now)
            dtpOrario.Enabled = chkAutomatico.Checked
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub chkAutomatico_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutomatico.CheckedChanged
        dtpOrario.Enabled = chkAutomatico.Checked
    End Sub

    Private Sub btnSfoglia_Click(sender As Object, e As EventArgs) Handles btnSfoglia.Click
        Dim cartella As New FolderBrowserDialog With {.SelectedPath = txtCartella.Text}
        If cartella.ShowDialog = DialogResult.OK Then
            txtCartella.Text = cartella.SelectedPath
        End If
    End Sub

    Private Sub btnSalva_Click(sender As Object, e As EventArgs) Handles btnSalva.Click
        Try
            ' The scheduled job does nothing without a folder.
            If chkAutomatico.Checked AndAlso txtCartella.Text.Trim = "" Then
                MessageBox.Show("Impossibile procedere:" & vbNewLine & " - Selezionare la cartella di backup", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' The folder is saved even when scheduling is off, and it may then be empty.
            Dim sett As New Setting("LOCALFOLDERBACKUP", txtCartella.Text.Trim)
            sett.save()
            ' Unchecked stores "", which FrmBackup_Load and the scheduler read as no schedule.
            ' Checked stores the picker's time, for example "07:05".
            sett = New Setting("TIMESCHEDULERBACKUP", If(chkAutomatico.Checked, dtpOrario.Value.ToString("HH:mm"), ""))
            sett.save()
            MessageBox.Show("Impostazioni salvate. Il backup automatico seguirà le nuove impostazioni dal prossimo avvio del programma.", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub btnBackup_Click(sender As Object, e As EventArgs) Handles btnBackup.Click
        Try
            ' Without a folder the backup goes where the restore looks first.
            Dim cartella As String = If(txtCartella.Text.Trim = "", Application.StartupPath & "\Backup", txtCartella.Text.Trim)
            Me.Cursor = Cursors.WaitCursor
            ' The backup runs on the UI thread while the wait cursor shows. Finally restores the
            ' cursor even when the backup fails.
            License.Script.BackupDatabase(cartella, CurrentSession.CurrentDBName, CurrentSession.DbConnection)
            MessageBox.Show("Backup completato con successo!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ' Failures are reported as an information message with the exception text only.
            MessageBox.Show(ex.Message, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnRestore_Click(sender As Object, e As EventArgs) Handles btnRestore.Click
        ' Restoring is delegated to the main form's menu handler, so both entry points share one
        ' path.
        Main.RestoreToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub btnEsci_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Public Sub New()
        InitializeComponent()
        ' Never added to Controls: it is only the CancelButton, so Esc closes the form.
        btnEsci = New Button
        AddHandler btnEsci.Click, AddressOf btnEsci_Click
        Me.CancelButton = btnEsci
    End Sub

End Class
