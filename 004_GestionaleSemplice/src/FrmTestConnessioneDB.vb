''' <summary>
''' Form that loads, saves and tests the master database connection string. Load fills the text box.
''' The button saves the text, tests the session's master connection, and on success saves again
''' with a different flag value and closes. Errors are shown through Utility.mostraErrore.
''' </summary>
Public Class FrmTestConnessioneDB

    Public Sub New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Load errors are shown rather than rethrown, so the form still opens.
    ''' </summary>
    Private Sub FrmTestConnessioneDB_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try


            CaricaDatiConnessione()



        Catch ex As Exception
            Utility.mostraErrore(ex)


        End Try
    End Sub

    ''' <summary>
    ''' Only the connection string of the stored master data is copied into the text box.
    ''' </summary>
    Private Sub CaricaDatiConnessione()
        Try
            Dim oSrv As New GestionaleSempliceDataModels.Service.DBCoreUtenti.SrvDataBaseMaster
            Dim odto = oSrv.LeggiDatiConnessioneMaster
            txt_StringaConnessione.Text = odto.DbConnection


        Catch ex As Exception
            Throw

        End Try
    End Sub
    ''' <summary>
    ''' flagsave becomes IdDataBase on the saved record. The click handler passes 0 before the test
    ''' and 1 after a successful test.
    ''' </summary>
    Private Sub SalvaDatiConnessione(flagsave As Short)
        Try
            Dim oSrv As New GestionaleSempliceDataModels.Service.DBCoreUtenti.SrvDataBaseMaster
            Dim odto As New JalleNor.DBCoreUtenti.Database.DTOBas_DataBase
            odto.DbConnection = Utility.TryParse(txt_StringaConnessione.Text, "")
            odto.IdDataBase = flagsave

            oSrv.SalvaDatiConnessioneMaster(odto)

        Catch ex As Exception
            Throw

        End Try
    End Sub


    Private Sub btnAccendi_Click(sender As Object, e As EventArgs) Handles btnAccendi.Click
        Try

            SalvaDatiConnessione(0)
            Me.Cursor = Cursors.WaitCursor

            btnAccendi.Text = "Connessione in corso..."
            ' DoEvents lets the wait cursor and new caption repaint before the blocking connection
            ' test.
            Application.DoEvents()

            ' The test reads the session's master connection, not the text box.
            If License.Script.TestConnection(GestionaleSempliceDataModels.CurrentSession.DbMasterConnection) Then


                MessageBox.Show("Connessione Effettua!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                SalvaDatiConnessione(1)

                Me.Close()

            Else
                MessageBox.Show("Connessione Fallita! Impossibile procedere.", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If


        Catch ex As Exception
            Utility.mostraErrore(ex)

        Finally
            ' Runs on success, failure or error, so the cursor and caption are always restored.
            Me.Cursor = Cursors.Default
            btnAccendi.Text = "Accedi"
            Application.DoEvents()
        End Try
    End Sub


End Class
