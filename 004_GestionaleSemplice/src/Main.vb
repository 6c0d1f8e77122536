Imports System.IO
Imports System.Threading
Imports MySql.Data.MySqlClient
Imports System.Data.Common
Imports System.Web

Imports GestionaleSempliceDataModels
Imports Ionic.Zip
Imports System.Security.Cryptography
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Layout
Imports DevComponents.DotNetBar.Metro
Imports DevComponents.DotNetBar.Rendering
Imports System.Globalization

Imports GestionaleSempliceDataModels.SingletonSession
Imports GestionaleSempliceDataModels.DBCoreUtenti
Imports GestionaleSempliceDataModels.Service.DBCoreUtenti
Imports Quartz
Imports Quartz.Impl


''' <summary>
''' Main MDI shell of the application: on load it sets the Italian culture and checks the database
''' connection parameters for a slave station. It then validates the licence (possibly launching the
''' updater), creates or upgrades the core users database, runs the login, picks the working
''' database and creates or upgrades that too. Next it opens either the company setup wizard or the
''' welcome form. On a non-slave station it starts the shared Quartz scheduler and registers the
''' backup, email, SMS and e-invoice jobs, which FormClosing shuts down. The menu handlers then open
''' list forms as maximised MDI children, reusing default instances, or editors and lookup tables as
''' modal dialogs, often with a wait cursor around them.
''' </summary>
Public Class Main


    ''' <summary>
    ''' One factory and one scheduler per Main form, built when the form is constructed; the
    ''' scheduler stays idle until Form1_Load calls Start, which happens only when the station is
    ''' not a slave.
    ''' </summary>
    Dim schedFact As ISchedulerFactory = New StdSchedulerFactory()
    Dim sched As IScheduler = schedFact.GetScheduler()

    ''' <summary>
    ''' Shutdown(True) waits for jobs that are currently running to finish before returning, so
    ''' closing the window can pause while a backup or send is in progress; any exception is
    ''' swallowed so the form always closes.
    ''' </summary>
    Private Sub Main_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            sched.Shutdown(True)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Returns True straight away for a non-slave station. A slave reads the master connection
    ''' data, and if IdDataBase is 0 it shows the connection test dialog. It then reads the data
    ''' again so that whatever the dialog saved is what decides the result. Any exception is shown
    ''' and turned into False, which makes Form1_Load close the form.
    ''' </summary>
    Private Function ControlloParametriDbSlave() As Boolean
        Try
            If Utility.slave Then
                '--------------------
                'lo slave beve i parametri di connessione dal master se non ci sono li chiede
                Dim master As New SrvDataBaseMaster
                'connessione non trovata
                If master.LeggiDatiConnessioneMaster().IdDataBase = 0 Then
                    FrmTestConnessioneDB.ShowDialog()
                End If
                ' The second read is deliberate: the first one was taken before the dialog, so
                ' reusing it would report failure even after the user has configured a valid
                ' connection.
                Return master.LeggiDatiConnessioneMaster().IdDataBase > 0


            Else
                Return True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Startup sequence whose order matters: culture, slave connection check, mapping
    ''' initialisation, licence and update check, core users database validation, login, database
    ''' choice, validation of the chosen database, and only then the MDI layout, settings-driven
    ''' menus and schedulers. Any failure in the database part shows a message and closes the form
    ''' before the window is built.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Both cultures are set on the UI thread before anything else, so the long date in lblData
        ' and any parsing or formatting done later follow Italian conventions regardless of the
        ' Windows settings.
        System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        System.Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo("it-IT")
        '------------------------- check per slave ---------------------
        If Not ControlloParametriDbSlave() Then
            ' Exit Sub is needed after Close because Close only queues the closing; without it the
            ' rest of the load would still run against a missing connection.
            Me.Close()
            Exit Sub
        End If

        ' Runs once here, before any repository or form code below needs the mapping
        ' configuration.
        GSBLL.AutoMapperInitialize.Initialize()

        ' prodLock becomes True only when Validagg returns a positive number. It then hides the
        ' activation menu and later skips the block that sets menu visibility from record counts
        ' and logs the invoice count; with 0 or a negative result that block runs.
        Dim prodLock As Boolean = False
        'perform ad autovalidation for license
        Dim n As Decimal = License.License.Validagg(Utility.projectkey, Utility.VersioneInUso)
        If n > 0 Then
            Dim stringData As String
            prodLock = True
            AttivaProdottoToolStripMenuItem.Visible = False

            'Verifica se ci sono nuove versioni
            stringData = License.License.getNuovaVersione(Utility.projectkey, Utility.VersioneInUso)
            ' A non-empty string means a newer version is available. The same value is passed to
            ' the updater twice, once appended to the download address and once as a separate
            ' argument; answering Yes starts the updater and closes this form.
            If stringData <> "" Then
                If MessageBox.Show("Gentile Cliente è disponibile una nuova versione del software,desidera procedere con l'installazione?  Se si decide di proseguire il programma sarà chiuso.", Utility.projectName, _
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Dim p As New Process()
                    p.StartInfo.FileName = Windows.Forms.Application.StartupPath & "\Aggiornamenti\NewVersioning.exe"
                    p.StartInfo.Arguments = "http://www.updates.example/setup/" & stringData & " " & stringData
                    p.Start()
                    Me.Close()
                    Exit Sub
                End If
            End If

        End If

        'Controllo DB 
        Try

            ' Slave stations validate the core users database with the multi-station routine,
            ' which takes no master connection, and hide the Backup menu. The master station
            ' passes the master connection so the routine can create or upgrade the database
            ' itself.
            If Utility.slave Then
                ' ricreazione del db in automatico
                License.Script.ValidaDatabaseMultiPostazione(Windows.Forms.Application.StartupPath, Utility.DbCoreUtenti, Utility.VersioneDBCore, Utility.scriptCoreUtenti, CurrentSession.DbCoreConnection)
                BackupToolStripMenuItem.Visible = False
            Else
                ' ricreazione del db in automatico
                License.Script.ValidaDatabase(Windows.Forms.Application.StartupPath, Utility.DbCoreUtenti, Utility.VersioneDBCore, Utility.scriptCoreUtenti, CurrentSession.DbCoreConnection, CurrentSession.DbMasterConnection)
            End If


            'query in DbCoreUtenti con check login
            Dim frm As New FrmLogin
            ' Login is modal. If it ends without setting CurrentSession.Utente, End stops the
            ' process at once instead of closing the form, so none of the following steps run.
            frm.ShowDialog()

            If CurrentSession.Utente Is Nothing Then
                End
            End If


            'get ele database utente
            Dim repo As New RepoDataBase
            ' With exactly one database the session is initialised directly with its key. Zero or
            ' several entries both lead to the selection dialog, and if nothing ends up selected
            ' the alias check below ends the process.
            Dim lst As List(Of PrivateModels.KeyValuePairInt) = repo.GetListaDataBase
            If lst.Count = 1 Then
                'initialize dbname connection session
                ClsCurrent.Initialize(lst.Item(0).Key)
            Else
                FrmSelDataBase.ShowDialog()
            End If

            If ClsCurrent.CurrentDBAliasName Is Nothing Then
                End
            End If

            ' The second validation targets the database the user just chose, using the program
            ' version and the application script rather than the core users version and script
            ' used above.
            If Utility.slave Then
                ' ricreazione del db in automatico
                License.Script.ValidaDatabaseMultiPostazione(Windows.Forms.Application.StartupPath, CurrentSession.CurrentDBName, Utility.VersioneInUso, Utility.scriptDB, CurrentSession.DbConnection)
                BackupToolStripMenuItem.Visible = False
            Else
                ' ricreazione del db in automatico
                License.Script.ValidaDatabase(Windows.Forms.Application.StartupPath, CurrentSession.CurrentDBName, Utility.VersioneInUso, Utility.scriptDB, CurrentSession.DbConnection, CurrentSession.DbMasterConnection)
            End If
        Catch ex As Exception
            ' A leading "#" marks a message meant for the user and is stripped before display; for
            ' example "#Database non valido" is shown as "Database non valido". A "#" anywhere
            ' else is left as it is.
            If ex.Message.IndexOf("#") = 0 Then
                MessageBox.Show(ex.Message.Substring(1), Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show(ex.Message, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            Me.Close()
            Exit Sub
        End Try

        'apertura maschera
        Me.IsMdiContainer = True

        ' Must come after IsMdiContainer is set to True, because the MdiClient control that gets
        ' recoloured only exists once the form is an MDI container.
        Call CambiaColoreAstoCazzoDiMDI()
        Me.WindowState = FormWindowState.Maximized


        ' The "denominazione" setting decides whether the company has been configured: DBNull or
        ' the text "False" opens the setup wizard, and any other value goes through the normal
        ' start.
        Dim sett As New Setting("denominazione")
        Dim stringaSettings = sett.getValore()

        lblData.Text = Date.Now.ToLongDateString
        lblversione.Text = Utility.projectName

        ' The wizard steps and the welcome form are default instances. They are attached to this
        ' MDI parent before any of them is shown, so each step opens inside the main window.
        Azienda.MdiParent = Me
        AziendaStep2.MdiParent = Me
        AziendaStep3.MdiParent = Me
        AziendaStep4.MdiParent = Me
        AziendaStep5.MdiParent = Me
        AziendaCongratulation.MdiParent = Me
        Benvenuto.MdiParent = Me


        If CObj(stringaSettings) Is System.DBNull.Value Or stringaSettings = "False" Then
            'apre maschera setting
            Call Azienda.Show()
        Else
            ' On the normal path the Loader dialog runs first. Then each flag setting is parsed
            ' with False as the fallback, so a missing or unreadable value hides the currency menu
            ' and both DDT menus.
            Loader.ShowDialog()
            sett = New Setting("FLGVALUTEMULTIPLE")
            Dim flgvalute = sett.getValore()
            ValuteToolStripMenuItem.Visible = Utility.TryParse(flgvalute, False)
            sett = New Setting("FLGABIDDT")
            Dim flgDDT = sett.getValore()
            Dim flgDDTBol As Boolean = Utility.TryParse(flgDDT, False)
            If flgDDTBol = False Then
                DDTToolStripMenuItem.Visible = False
                DocumentoDiTraspostoToolStripMenuItem.Visible = False
            End If
            Try
                sett = New Setting("tipologia")
                ' Only the part before the first "-" is kept; for example "AUTN-Officina" gives
                ' "AUTN". Any exception is ignored, which leaves TipologiaAttivita at its previous
                ' value.
                Dim tipoAttivita = sett.getValore().Split("-")(0)
                Utility.TipologiaAttivita = tipoAttivita
            Catch ex As Exception

            End Try

            ' The AUTN activity type hides the expenses menu; InitMenu uses the same code to
            ' relabel the product menus.
            If Utility.TipologiaAttivita = PrivateModels.Enum.TipologiaAttivita.AUTN.ToString Then
                SpeseToolStripMenuItem.Visible = False
            End If
            Benvenuto.Show()
        End If

        '----------- inizializzazione scheduler del BackupDatabase all'avvio del programma -----------
        If Not Utility.slave Then
            ' The scheduler is started before the jobs are added. Quartz accepts jobs on a started
            ' scheduler, and they begin firing on their triggers right away; slave stations
            ' register none of these jobs.
            sched.Start()
            InitSchedulerBackup()
            InitSendEmail()
            InitSendSms()
            sett = New Setting("FlgTipoInvioFE")
            Dim flgTipoInvioFe As String = sett.getValore()
            ' FlgTipoInvioFE selects at most one e-invoice job: "2" sends by email, "3" sends
            ' through the partner, and any other value, empty included, schedules nothing.
            Select Case flgTipoInvioFe
                Case "2"
                    InitSchedulerSendFileFeEmail()
                Case "3"
                    InitSchedulerSendFileFePartner()
            End Select
        End If

        ' While the setup wizard is open the toolbar is disabled, so the user cannot open other
        ' forms before the company data exist.
        If Azienda.Visible = True Then
            toolBar.Enabled = False
        End If
        GestioneLayoutStampaToolStripMenuItem.Visible = True

        ' Runs only when licence validation did not return a positive number. Each menu's
        ' visibility comes from the matching Utility count function, and the number of registered
        ' invoices is then logged with a "FAT:" prefix, for example "FAT:12".
        If prodLock = False Then
            RicevutaFiscaleToolStripMenuItem.Visible = Utility.CountRicevuteFiscali()
            FornitoreToolStripMenuItem.Visible = Utility.CountFornitori()
            ClienteToolStripMenuItem.Visible = Utility.CountClienti()
            '------------------MENU ESTESO-------------------------
            ProdottoToolStripMenuItem.Visible = Utility.CountProdotto()
            FatturaToolStripMenuItem.Visible = Utility.CountFatture()
            PreventivoToolStripMenuItem.Visible = Utility.CountPreventivo()
            Me.DocumentoDiTraspostoToolStripMenuItem.Visible = Utility.CountDDT()
            ' The orders menu reuses the DDT count, so orders and transport documents are shown or
            ' hidden together.
            OrdiniToolStripMenuItem.Visible = Utility.CountDDT()
            MenuNuoveAzioni.Visible = Utility.CountAzioni()
            FatturaDAcquistoToolStripMenuItem.Visible = Utility.CountFattureAcquisto()
            License.License.log(Utility.projectkey, Utility.VersioneInUso, "FAT:" & Utility.CountFattureRegistrate())
            '-----------------------------------------------------
        End If

    End Sub

    ''' <summary>
    ''' Registers a job that fires every 5 minutes indefinitely. Job and trigger share the name
    ''' "tskEmail" and the same group, which Quartz allows because job keys and trigger keys are
    ''' separate. Any exception, such as a job already registered under this key, is swallowed so
    ''' startup continues.
    ''' </summary>
    Private Sub InitSendEmail()
        Try
            Dim scheduleemail As IJobDetail = JobBuilder.Create(Of Scheduler.ScheduleEmail)().WithIdentity("tskEmail", "tskEmailgroup").Build()
            Dim triggerEmail As ISimpleTrigger

            ' metto a fuoco un trigger 
            triggerEmail = TriggerBuilder.Create().WithIdentity("tskEmail", "tskEmailgroup").ForJob(scheduleemail).WithSimpleSchedule(
              Function(x) x.WithIntervalInMinutes(5).RepeatForever()
            ).Build()

            ' faccio partire il job 
            sched.ScheduleJob(scheduleemail, triggerEmail)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The SMS job is registered only when a sender is configured. An empty or unparsable
    ''' MITTENTESMS exits before anything is scheduled; otherwise it runs every 5 minutes, and
    ''' errors are swallowed like in InitSendEmail.
    ''' </summary>
    Private Sub InitSendSms()
        Try
            Dim sett = New Setting("MITTENTESMS")
            Dim mittenteSMS As String = Utility.TryParse(sett.getValore(), "")
            If mittenteSMS = "" Then Exit Sub

            Dim scheduleSMS As IJobDetail = JobBuilder.Create(Of Scheduler.ScheduleSms)().WithIdentity("tskSms", "tskSmsgroup").Build()
            Dim triggerSMS As ISimpleTrigger

            ' metto a fuoco un trigger 
            triggerSMS = TriggerBuilder.Create().WithIdentity("tskSms", "tskSmsgroup").ForJob(scheduleSMS).WithSimpleSchedule(
              Function(x) x.WithIntervalInMinutes(5).RepeatForever()
            ).Build()

            ' faccio partire il job 
            sched.ScheduleJob(scheduleSMS, triggerSMS)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Builds a daily Quartz cron expression from TIMESCHEDULERBACKUP, reading hours from
    ''' characters 0-1 and minutes from characters 3-4. For example "23:30" gives "0 30 23 * * ?",
    ''' which is every day at 23:30:00. The value needs at least five characters, and this method
    ''' has no Try block.
    ''' </summary>
    Private Sub InitSchedulerBackup()
        Dim sett As New Setting("TIMESCHEDULERBACKUP")
        Dim timeSchedule As String = Utility.TryParse(sett.getValore(), "")
        If timeSchedule <> "" Then
            Dim groupBck As String = "bckgroup"
            Dim cronBck As String = "0 "
            cronBck += timeSchedule.Substring(3, 2) & " "
            cronBck += timeSchedule.Substring(0, 2) & " * * ?"
            Dim bckjob As IJobDetail = JobBuilder.Create(Of Scheduler.Backup)().WithIdentity("bckjob", groupBck).Build()
            Dim bcktrigger As ITrigger = TriggerBuilder.Create().WithIdentity("bcktrigger", groupBck).WithCronSchedule(cronBck).Build()
            sched.ScheduleJob(bckjob, bcktrigger)
        End If

    End Sub

    ''' <summary>
    ''' E-invoice email job, repeated every 30 minutes indefinitely. Its trigger is named
    ''' "tskfegroup" inside group tskFEEmailgroup.
    ''' </summary>
    Private Sub InitSchedulerSendFileFeEmail()
        Dim groupFe As String = "tskFEEmailgroup"

        Dim scheduleFE As IJobDetail = JobBuilder.Create(Of Scheduler.InviaEmailFE)().WithIdentity("tskMailFE", groupFe).Build()
        Dim triggerFE As ISimpleTrigger

        ' metto a fuoco un trigger 
        triggerFE = TriggerBuilder.Create().WithIdentity("tskfegroup", groupFe).ForJob(scheduleFE).WithSimpleSchedule(
          Function(x) x.WithIntervalInMinutes(30).RepeatForever()
        ).Build()

        ' faccio partire il job 
        sched.ScheduleJob(scheduleFE, triggerFE)
    End Sub

    ''' <summary>
    ''' Partner variant of the e-invoice job, also every 30 minutes. It reuses the trigger name
    ''' "tskfegroup" in a different group, so the two trigger keys stay distinct; Form1_Load
    ''' registers only one of the two anyway.
    ''' </summary>
    Private Sub InitSchedulerSendFileFePartner()
        Dim groupFe As String = "tskFEPartnergroup"

        Dim scheduleFE As IJobDetail = JobBuilder.Create(Of Scheduler.InviaPartnerFE)().WithIdentity("tskPartnetFE", groupFe).Build()
        Dim triggerFE As ISimpleTrigger

        ' metto a fuoco un trigger 
        triggerFE = TriggerBuilder.Create().WithIdentity("tskfegroup", groupFe).ForJob(scheduleFE).WithSimpleSchedule(
          Function(x) x.WithIntervalInMinutes(30).RepeatForever()
        ).Build()

        ' faccio partire il job 
        sched.ScheduleJob(scheduleFE, triggerFE)
    End Sub

    ''' <summary>
    ''' Only the controls directly on the form are scanned, and the MdiClient is the area behind the
    ''' child windows, whose default colour is replaced by white.
    ''' </summary>
    Private Sub CambiaColoreAstoCazzoDiMDI()
        Dim control As Control
        For Each control In Me.Controls
            If TypeOf (control) Is MdiClient Then
                control.BackColor = Color.White
            End If
        Next
    End Sub
    ''' <summary>
    ''' Opens a new quotation editor with idOrdine 0 as a modal dialog and disposes it afterwards,
    ''' so each click starts from a fresh Fattura instance. The same pattern is used by every
    ''' document menu below.
    ''' </summary>
    Private Sub PreventivoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreventivoToolStripMenuItem.Click

        Dim frm As Fattura

        Me.Cursor = Cursors.WaitCursor

        frm = New Fattura
        frm.idOrdine = 0
        frm.tipologia = EnumTipologieDocumenti.PREVENTIVO
        frm.ShowDialog()
        frm.Dispose()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses the default instance of FrmEleClienti, so repeated clicks bring back the same list
    ''' window inside the MDI area rather than opening new ones.
    ''' </summary>
    Private Sub ClientiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClientiToolStripMenuItem.Click


        FrmEleClienti.MdiParent = Me

        FrmEleClienti.WindowState = FormWindowState.Maximized
        FrmEleClienti.Show()

    End Sub
    Private Sub FornitoriToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FornitoriToolStripMenuItem.Click


        FrmFornitori.MdiParent = Me
        FrmFornitori.WindowState = FormWindowState.Maximized
        FrmFornitori.Show()

    End Sub

    Private Sub CopiaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    ''' <summary>
    ''' LoadGriglia is called after Show on every click, so reopening the product list also
    ''' refreshes its data.
    ''' </summary>
    Private Sub ProdottiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProdottiToolStripMenuItem.Click

        FrmEleProdotti.MdiParent = Me
        FrmEleProdotti.WindowState = FormWindowState.Maximized
        FrmEleProdotti.Show()
        FrmEleProdotti.LoadGriglia()

    End Sub


    Private Sub AliquoteIvaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AliquoteIvaToolStripMenuItem.Click
        FrmIva.ShowDialog()
    End Sub

    Private Sub OpzioniToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpzioniToolStripMenuItem.Click
        Dim frmOpzioni As New Opzioni
        frmOpzioni.ShowDialog()
    End Sub

    Private Sub MovimentiMagazzinoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MovimentiMagazzinoToolStripMenuItem.Click

        FrmMovimenti.ShowDialog()

    End Sub

    Private Sub MagazzinoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MagazzinoMenuItem1.Click


        FrmMagazzino.MdiParent = Me
        FrmMagazzino.WindowState = FormWindowState.Maximized
        FrmMagazzino.Show()
    End Sub
    ''' <summary>
    ''' FrmTabelle is one generic table editor whose content is chosen by the Tabella value. Every
    ''' lookup menu builds a new instance, shows it modally and disposes it; the cursor reset is
    ''' harmless even though no wait cursor was set.
    ''' </summary>
    Private Sub VettoriToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VettoriToolStripMenuItem.Click
        Dim tabelle As New FrmTabelle
        tabelle.Tabella = Utility.Tabella.Vettori
        tabelle.ShowDialog()
        tabelle.Dispose()
        Me.Cursor = Cursors.Default


    End Sub

    Private Sub CategorieToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CategorieToolStripMenuItem.Click

        FrmCategorie.ShowDialog()
    End Sub

    Private Sub CausaliTrasportoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CausaliTrasportoToolStripMenuItem.Click

        Dim tabelle As New FrmTabelle
        tabelle.Tabella = Utility.Tabella.CasualiTrasporto
        tabelle.ShowDialog()
        tabelle.Dispose()
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub MetodiDiPagamentoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MetodiDiPagamentoToolStripMenuItem.Click
        Dim tabelle As New FrmTabelle
        tabelle.Tabella = Utility.Tabella.MetodiPagamento
        tabelle.ShowDialog()
        tabelle.Dispose()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' LoadAzioni runs after Show so the welcome form's actions are reloaded each time it is
    ''' brought back, and it is then maximised.
    ''' </summary>
    Private Sub StartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartToolStripMenuItem.Click

        Benvenuto.MdiParent = Me
        Benvenuto.Show()
        Benvenuto.LoadAzioni()

        Benvenuto.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub ProduttoriToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProduttoriToolStripMenuItem.Click
        Dim tabelle As New FrmTabelle
        tabelle.Tabella = Utility.Tabella.Produttori
        tabelle.ShowDialog()
        tabelle.Dispose()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' New customer editor with IdSelCliente 0. Errors are swallowed, and the Finally block
    ''' restores the cursor in every case.
    ''' </summary>
    Private Sub ClienteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClienteToolStripMenuItem.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim frm As New FrmClienti
            frm.IdSelCliente = 0
            frm.ShowDialog()

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Opens the same default FrmFornitori instance used by the suppliers list menu, so both menus
    ''' share one window.
    ''' </summary>
    Private Sub FornitoreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FornitoreToolStripMenuItem.Click

        Me.Cursor = Cursors.WaitCursor
        FrmFornitori.Show()
        FrmFornitori.MdiParent = Me
        FrmFornitori.WindowState = FormWindowState.Maximized
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ProdottoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProdottoToolStripMenuItem.Click
        Me.Cursor = Cursors.WaitCursor

        Dim frm As New FrmProdotti

        frm.IdProdotto = 0
        frm.ShowDialog()
        frm.Dispose()

        Me.Cursor = Cursors.Default
    End Sub


    Private Sub UpdateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Click Aggiorna
    End Sub

    Private Sub PagamentiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PagamentiToolStripMenuItem.Click

        Try

            Me.Cursor = Cursors.WaitCursor
            FrmElePagamenti.MdiParent = Me
            FrmElePagamenti.WindowState = FormWindowState.Maximized
            FrmElePagamenti.Show()

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub



    Private Sub FaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'fattura specifica
    End Sub

    Private Sub Home_Click(sender As Object, e As ClickEventArgs)
        'click sul pulsante home
        Me.Cursor = Cursors.WaitCursor
        Benvenuto.MdiParent = Me
        Benvenuto.Show()
        Benvenuto.WindowState = FormWindowState.Maximized


        Me.Cursor = Cursors.Default

    End Sub




    Private Sub AssistenzaRemotaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AssistenzaRemotaToolStripMenuItem.Click
        assistenza.ShowDialog()
    End Sub
    Private Sub ServerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ServerToolStripMenuItem.Click


    End Sub


    ''' <summary>
    ''' Opens the online guide address with the default shell handler; any failure, such as no
    ''' registered browser, is ignored.
    ''' </summary>
    Private Sub HelpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HelpToolStripMenuItem.Click
        'apre il link ad assistenza online
        Try
            Dim psi As ProcessStartInfo = New ProcessStartInfo("http://www.assistenza.example/guida")
            Process.Start(psi)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Setting StyleManager.Style changes the style globally for the DotNetBar forms before the
    ''' licensing dialog appears.
    ''' </summary>
    Private Sub AttivaProdottoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AttivaProdottoToolStripMenuItem.Click
        'attiva prodotto in licenza
        StyleManager.Style = eStyle.Metro
        FrmLicencing.ShowDialog()
    End Sub


    Private Sub NewCliToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewCliToolStripMenuItem.Click

    End Sub

    Private Sub FatturaDAcquistoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FatturaDAcquistoToolStripMenuItem.Click
        Dim form As New FatturaAcquisto(0, 4)
        form.ShowDialog()
    End Sub

    Private Sub EseguiToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Restores a .bak file over the current database. After confirmation, every MDI child except
    ''' the welcome form is closed first so that no open form keeps working on the data being
    ''' replaced. The database name and master connection come from the session, and errors are
    ''' shown rather than raised. The Finally block resets the cursor on cancel as well.
    ''' </summary>
    Friend Sub RestoreToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Try
            If MessageBox.Show("Questa operazione provocherà la chiusura di tutte le maschere attive. Procedere?", Utility.projectName, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Cancel Then Exit Sub
            '--------------------------------------------------------------------------

            For Each frm As Form In Me.MdiChildren
                ' Children are matched by their Name property, so any form named "Benvenuto" stays
                ' open.
                If frm.Name <> "Benvenuto" Then
                    frm.Close()
                End If
            Next
            '------------------------------------------------------------------------
            Dim File As New OpenFileDialog
            File.InitialDirectory = Windows.Forms.Application.StartupPath & "\Backup"
            File.Filter = "bak files (*.bak)|*.bak"

            If File.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.Cursor = Cursors.WaitCursor

                License.Script.RestoreDatabase(Windows.Forms.Application.StartupPath, File.FileName, CurrentSession.CurrentDBName, CurrentSession.DbMasterConnection)


                MessageBox.Show("Restore completato con successo!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Re-activation first checks that the licence can be written, and without that it asks for the
    ''' program to be run as administrator. A result of "0" from isRiattivaAttivazione is reported
    ''' as a failure. Any other value closes every MDI child except the welcome form and reports
    ''' success. Exceptions are only displayed.
    ''' </summary>
    Private Sub RiattivaProdottoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RiattivaProdottoToolStripMenuItem.Click
        Try
            If License.License.testWrite = False Then
                MessageBox.Show("Attenzione! Per riattivare la licenza lanciare il programma come Amministratore del computer.", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim n As String = License.License.isRiattivaAttivazione("2", Utility.VersioneInUso)
            If n = "0" Then
                MessageBox.Show("Ops, riattivazione fattita!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                For Each frm As Form In Me.MdiChildren
                    If frm.Name <> "Benvenuto" Then
                        frm.Close()
                    End If
                Next
                MessageBox.Show("Complimenti, attivazione avvenuta con successo!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Utility.projectName) 'forse il file di licenza è corrotto
        End Try
    End Sub

    Private Sub ComuniToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ComuniToolStripMenuItem.Click
        FrmComuni.ShowDialog()
    End Sub

    Private Sub UnitàDiMisuraToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UnitàDiMisuraToolStripMenuItem.Click
        Dim tabelle As New FrmTabelle
        tabelle.Tabella = Utility.Tabella.UnitaMisura
        tabelle.ShowDialog()
        tabelle.Dispose()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub RegistriELiquidazioneIVAToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegistriELiquidazioneIVAToolStripMenuItem.Click
        Dim Proliqiva As New FrmProsLiqIVA
        Proliqiva.ShowDialog()
    End Sub

    Private Sub SpeseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpeseToolStripMenuItem.Click
        FrmSpese.ShowDialog()
    End Sub

    ''' <summary>
    ''' DoEvents lets the newly shown list form finish painting before LoadGriglia runs on the UI
    ''' thread, so the window appears before the grid is filled. The same order is used for the
    ''' passive documents, orders and actions lists.
    ''' </summary>
    Private Sub DocumentiAttiviToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DocumentiAttivi.Click
        Try

            Me.Cursor = Cursors.WaitCursor

            FrmEleDocAttivi.MdiParent = Me
            FrmEleDocAttivi.WindowState = FormWindowState.Maximized
            FrmEleDocAttivi.Show()
            Application.DoEvents()
            FrmEleDocAttivi.LoadGriglia()
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub DocumentiPassiviToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DocumentiPassivi.Click
        Try

            Me.Cursor = Cursors.WaitCursor

            FrmEleDocPassivi.MdiParent = Me
            FrmEleDocPassivi.WindowState = FormWindowState.Maximized
            FrmEleDocPassivi.Show()
            Application.DoEvents()
            FrmEleDocPassivi.LoadGriglia()
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub NazioniToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NazioniToolStripMenuItem.Click
        FrmNazioni.ShowDialog()
    End Sub

    ''' <summary>
    ''' Immediate, deferred, accompanying and advance invoices differ only in IdSottoTipoFattura;
    ''' all use tipologia FATTURA and idOrdine 0.
    ''' </summary>
    Private Sub ImmediataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImmediataToolStripMenuItem.Click
        Me.Cursor = Cursors.WaitCursor
        Dim frm As Fattura = New Fattura With {.idOrdine = 0, .tipologia = EnumTipologieDocumenti.FATTURA, .IdSottoTipoFattura = IdSottotipo.Immediata}
        frm.ShowDialog()
        frm.Dispose()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub DifferitaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DifferitaToolStripMenuItem.Click
        Me.Cursor = Cursors.WaitCursor
        Dim frm As Fattura = New Fattura With {.idOrdine = 0, .tipologia = EnumTipologieDocumenti.FATTURA, .IdSottoTipoFattura = IdSottotipo.Differita}

        frm.ShowDialog()
        frm.Dispose()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub AccompagantoriaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AccompagantoriaToolStripMenuItem.Click
        Me.Cursor = Cursors.WaitCursor
        Dim frm As Fattura = New Fattura With {.idOrdine = 0, .tipologia = EnumTipologieDocumenti.FATTURA, .IdSottoTipoFattura = IdSottotipo.Accompagnatoria}

        frm.ShowDialog()
        frm.Dispose()
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Transport document editor: the same Fattura form with tipologia DOCUMENTO_TRASPORTO and no
    ''' subtype.
    ''' </summary>
    Private Sub DocumentoDiTraspostoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DocumentoDiTraspostoToolStripMenuItem.Click
        Me.Cursor = Cursors.WaitCursor
        Dim frm As Fattura = New Fattura With {.idOrdine = 0, .tipologia = EnumTipologieDocumenti.DOCUMENTO_TRASPORTO}
        frm.ShowDialog()
        frm.Dispose()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub AspettoBeniToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AspettoBeniToolStripMenuItem.Click
        Dim tabelle As New FrmTabelle
        tabelle.Tabella = Utility.Tabella.AspettoBeni
        tabelle.ShowDialog()
        tabelle.Dispose()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub IncaricatoBeniToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IncaricatoBeniToolStripMenuItem.Click
        Dim tabelle As New FrmTabelle
        tabelle.Tabella = Utility.Tabella.IncaricatoTrasporto
        tabelle.ShowDialog()
        tabelle.Dispose()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub PortoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PortoToolStripMenuItem.Click
        Dim tabelle As New FrmTabelle
        tabelle.Tabella = Utility.Tabella.Porto
        tabelle.ShowDialog()
        tabelle.Dispose()
        Me.Cursor = Cursors.Default
    End Sub


    Private Sub TipologiaDDTToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TipologiaDDTToolStripMenuItem.Click
        Dim tabelle As New FrmTabelle
        tabelle.Tabella = Utility.Tabella.TipologiaDDT
        tabelle.ShowDialog()
        tabelle.Dispose()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Customer order editor, again the shared Fattura form, selected by tipologia ORDINECLIENTE.
    ''' </summary>
    Private Sub OrdineClienteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OrdineClienteToolStripMenuItem.Click
        Me.Cursor = Cursors.WaitCursor
        Dim frm As Fattura = New Fattura With {.idOrdine = 0, .tipologia = EnumTipologieDocumenti.ORDINECLIENTE}
        frm.ShowDialog()
        frm.Dispose()
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub AccontoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AccontoToolStripMenuItem.Click
        'tipo fattura = 1 ovverosia fattura
        'sottotipo fattura = 4 ovverosia sottotipo: acconto
        Me.Cursor = Cursors.WaitCursor
        Dim frm As Fattura = New Fattura With {.idOrdine = 0, .tipologia = EnumTipologieDocumenti.FATTURA, .IdSottoTipoFattura = IdSottotipo.Acconto}
        frm.ShowDialog()
        frm.Dispose()
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Opens the DDT list as a maximised default-instance MDI child; unlike the other lists it does
    ''' not reload a grid after Show.
    ''' </summary>
    Private Sub DDTToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DDTToolStripMenuItem.Click
        FrmEleDocTrasporto.MdiParent = Me
        FrmEleDocTrasporto.WindowState = FormWindowState.Maximized
        FrmEleDocTrasporto.Show()

    End Sub

    Private Sub OrdiniToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles OrdiniToolStripMenuItem.Click
        Try

            Me.Cursor = Cursors.WaitCursor

            FrmEleOrdini.MdiParent = Me
            FrmEleOrdini.WindowState = FormWindowState.Maximized
            FrmEleOrdini.Show()
            Application.DoEvents()
            FrmEleOrdini.LoadGriglia()
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Adapts the product menus to the activity type, read the same way as in Form1_Load by
    ''' splitting "tipologia" on "-". With AUTN the warehouse menu is hidden and both product menus
    ''' are relabelled "Autovetture" with the car image; any other type restores "Prodotti" and
    ''' shows the warehouse again, so the method can be called repeatedly.
    ''' </summary>
    Public Sub InitMenu()
        'Split per togliere il sottoribrubbrica
        Dim sett = New Setting("tipologia")
        Dim tipoAttivita As String = sett.getValore.Split("-")(0)
        If tipoAttivita = "AUTN" Then
            MagazzinoMenuItem1.Visible = False
            ProdottiToolStripMenuItem.Text = "Autovetture"
            ProdottiToolStripMenuItem.Image = My.Resources.mnuAUTO
            ProdottoToolStripMenuItem.Text = "Autovetture"
            ProdottoToolStripMenuItem.Image = My.Resources.mnuAUTO

        Else
            MagazzinoMenuItem1.Visible = True
            ProdottiToolStripMenuItem.Text = "Prodotti"
            ProdottiToolStripMenuItem.Image = My.Resources.mnuPRODOTTI
            ProdottoToolStripMenuItem.Text = "Prodotti"
            ProdottoToolStripMenuItem.Image = My.Resources.mnuPRODOTTI
        End If
    End Sub
    Private Sub GestioneLayoutStampaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GestioneLayoutStampaToolStripMenuItem.Click
        FrmGestioneLayout.ShowDialog()
    End Sub

    ''' <summary>
    ''' Manual backup dialog, created fresh and disposed after use; on slave stations this menu was
    ''' hidden during load.
    ''' </summary>
    Private Sub BackupToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BackupToolStripMenuItem.Click
        Me.Cursor = Cursors.WaitCursor

        Dim frm As New FrmBackup
        frm.ShowDialog()

        frm.Dispose()

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub ContoSpeseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ContoSpeseToolStripMenuItem.Click

        Dim tabelle As New FrmTabelle
        tabelle.Tabella = Utility.Tabella.ContoSpese
        tabelle.ShowDialog()
        tabelle.Dispose()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Disposing the default instance after the modal call means the next click makes VB create a
    ''' fresh FrmStampaRegistriSpese.
    ''' </summary>
    Private Sub RiepilogoAcquistiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RiepilogoAcquistiToolStripMenuItem.Click
        FrmStampaRegistriSpese.ShowDialog()
        FrmStampaRegistriSpese.Dispose()
    End Sub

    Private Sub ListiniToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListiniToolStripMenuItem.Click
        Dim tabelle As New FrmListini
        tabelle.ShowDialog()
        tabelle.Dispose()
    End Sub

    Private Sub ValuteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ValuteToolStripMenuItem.Click
        Dim tabelle As New FrmTabelle
        tabelle.Tabella = Utility.Tabella.Valute
        tabelle.ShowDialog()
        tabelle.Dispose()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub MenuElencoAzioni_Click(sender As Object, e As EventArgs) Handles MenuElencoAzioni.Click
        Try

            Me.Cursor = Cursors.WaitCursor

            FrmEleAzioni.MdiParent = Me
            FrmEleAzioni.WindowState = FormWindowState.Maximized
            FrmEleAzioni.Show()
            Application.DoEvents()
            FrmEleAzioni.LoadGriglia()
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens a new action editor modally. Errors are swallowed and the cursor is restored in
    ''' Finally.
    ''' </summary>
    Private Sub MenuNuoveAzioni_Click(sender As Object, e As EventArgs) Handles MenuNuoveAzioni.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            Dim d As New FrmAzioni
            d.ShowDialog()

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub GestioneAccountToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GestioneAccountToolStripMenuItem.Click
        Dim frm As New FrmAccount
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Receipt editor with tipologia RICEVUTARICEVUTAFISCALE and subtype 0; this menu's visibility
    ''' can be driven by CountRicevuteFiscali during load.
    ''' </summary>
    Private Sub RicevutaFiscaleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RicevutaFiscaleToolStripMenuItem.Click
        Me.Cursor = Cursors.WaitCursor
        Dim frm As Fattura = New Fattura With {.idOrdine = 0, .tipologia = EnumTipologieDocumenti.RICEVUTARICEVUTAFISCALE, .IdSottoTipoFattura = 0}
        frm.ShowDialog()
        frm.Dispose()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub RegimeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegimeToolStripMenuItem.Click
        Dim frm As New FrmRegimi
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' User management dialog, opened under a wait cursor and disposed after it closes.
    ''' </summary>
    Private Sub GestioneUtentiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GestioneUtentiToolStripMenuItem.Click
        Me.Cursor = Cursors.WaitCursor
        Dim frm As New FrmGestioneUtenti
        frm.ShowDialog()
        frm.Dispose()

        Me.Cursor = Cursors.Default
    End Sub


End Class
