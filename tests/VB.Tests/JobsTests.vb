Imports System.IO
Imports GestionaleSemplice
Imports GestionaleSempliceDataModels
Imports Quartz
Imports Xunit

''' <summary>
''' The scheduled jobs as Quartz runs them: e-mail and SMS actions, PEC and partner sending of
''' e-invoices, backup. Mail goes to scripts/smtpsink.py, SMS to the Mobyt stand-in.
''' </summary>
<Collection("Jobs")>
Public Class JobsTests

    ''' <summary>The SMTP sink on host:port, writing the messages it gets into Cartella.</summary>
    Friend Class Sink
        Implements IDisposable
        ''' <summary>
        ''' A fresh GUID-named folder under the temp path keeps each sink's messages apart from
        ''' other tests and runs. The script is told to write there, and Messaggi lists the files it
        ''' holds.
        ''' </summary>
        Public ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), "gsmail_" & Guid.NewGuid().ToString("N"))
        Private ReadOnly processo As Process

        Public Sub New(porta As Integer, Optional host As String = "127.0.0.1")
            ' The script is reached by climbing five levels from the test output folder to the
            ' scripts folder. Its arguments are host, port and Cartella, in that order, joined by
            ' spaces.
            Dim script = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "scripts", "smtpsink.py"))
            processo = Process.Start(New ProcessStartInfo("python3", String.Join(" ", script, host, porta, Cartella)) With {.UseShellExecute = False})
            ' Polls until the sink accepts a TCP connection: up to 50 tries, 100 ms apart, about 5
            ' s in all. The first successful connect leaves the loop. If none succeeds, the
            ' constructor still returns without error.
            For i = 1 To 50
                Try
                    Using c As New Net.Sockets.TcpClient(host, porta)
                        Exit For
                    End Using
                Catch ex As Net.Sockets.SocketException
                    Threading.Thread.Sleep(100)
                End Try
            Next
        End Sub

        Public Function Messaggi() As String()
            ' Files are sorted by name so the order of the returned texts does not depend on the
            ' file system. Each string is the whole text of one file.
            Return Directory.GetFiles(Cartella).OrderBy(Function(f) f).Select(Function(f) File.ReadAllText(f)).ToArray()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Kill, then WaitForExit, so the port is free again before the next test starts a sink
            ' on it. The Collection attribute puts these tests in one xUnit collection, which runs
            ' them one at a time; several of them bind ports 25 and 465.
            processo.Kill()
            processo.WaitForExit()
        End Sub
    End Class

    ''' <summary>
    ''' Builds the context Quartz would hand to a job: a JobDetail for the job's type, a trigger
    ''' started now, and a fired bundle with no calendar, not recovering, fired at the current UTC
    ''' time. No scheduler is passed, so this is used for jobs executed directly on the test thread.
    ''' </summary>
    Private Shared Function Contesto(job As IJob) As IJobExecutionContext
        Dim dettaglio = JobBuilder.Create(job.GetType()).Build()
        Dim trigger = CType(TriggerBuilder.Create().StartNow().Build(), Spi.IOperableTrigger)
        Return New Impl.JobExecutionContextImpl(Nothing, New Spi.TriggerFiredBundle(dettaglio, trigger, Nothing, False, DateTimeOffset.UtcNow, Nothing, Nothing, Nothing), job)
    End Function

    Private Shared Function Valore(db As TestDb, sql As String, ParamArray valori() As Object) As Object
        ' Runs the statement on CurrentSession.DbConnection through TestDb.Esegui, forwarding the
        ' values, and returns its result.
        Return TestDb.Esegui(CurrentSession.DbConnection, sql, valori)
    End Function

    ''' <summary>Waits (up to 30 s) until the query returns 1.</summary>
    Private Shared Sub Attendi(sql As String)
        ' 300 polls, 100 ms apart, give the 30 s. The query should yield 1 or 0, as a MySQL
        ' comparison such as COUNT(*) = 2 does.
        For i = 1 To 300
            If Convert.ToInt32(TestDb.Esegui(CurrentSession.DbConnection, sql)) = 1 Then Exit Sub
            Threading.Thread.Sleep(100)
        Next
        Assert.Fail("timeout: " & sql)
    End Sub

    ''' <summary>Runs a scheduling job as Quartz does, under a started scheduler, and waits until the query returns 1.</summary>
    Private Shared Sub Programma(job As IJob, sql As String)
        ' A scheduler is started before the job runs, because the jobs passed here work under a
        ' running scheduler. The job itself gets no context, so it must not read one.
        Dim sched = New Impl.StdSchedulerFactory().GetScheduler()
        sched.Start()
        Try
            job.Execute(Nothing)
            ' The rows are polled for rather than checked once, so the test does not depend on
            ' when the scheduler's work finishes.
            Attendi(sql)
        Finally
            ' Shutdown(True) waits for running jobs to finish. Being in Finally, it also runs
            ' after a timeout, so no scheduler is left running into the next test.
            sched.Shutdown(True)
        End Try
    End Sub

    <Fact>
    Public Sub DueEmailActionsAreSentAsHtmlWithAttachmentOrRecordedInError()
        Using db As New TestDb, sink As New Sink(25)
            ' Ends with the directory separator so the relative paths below can be appended
            ' directly. The attachment row stores Azioni\1\offerta.txt (each doubled backslash
            ' becomes one in MySQL), and the job finds that file under this folder, as the
            ' attachment check shows.
            Dim allegati = Path.Combine(Path.GetTempPath(), "gsall_" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
            Directory.CreateDirectory(allegati & "Azioni/1")
            File.WriteAllText(allegati & "Azioni/1/offerta.txt", "offerta")
            Call New Setting("AllegatiFilePath", allegati).save()
            ' Only account 2 gets a server. Action 1 is due and uses account 2, so it is sent.
            ' Action 2 is due but uses account 1, which has no server here, so it gets an error.
            ' Action 3 is due tomorrow and is left alone. That gives the 2 rows with a result that
            ' the wait expects.
            Valore(db, "UPDATE Bas_AccountEmail SET Server = '127.0.0.1', Email = 'azioni@rossi.it' WHERE IdAccount = 2")
            Valore(db, "INSERT INTO Dat_Azioni (IdAzione, NomeAzione, IdTipoAzione, TestoAzione, OggettoAzione, DataAzione, DataIns, Email, IdAccountEmail) VALUES " &
                   "(1, 'Offerta', 2, '<p>Gentile cliente</p><img src=""cid:logo"">', 'Offerta 2026', NOW() - INTERVAL 1 MINUTE, NOW(), 'bianchi@cliente.it', 2)," &
                   "(2, 'Senza server', 2, 'x', 'x', NOW() - INTERVAL 1 MINUTE, NOW(), 'verdi@cliente.it', 1)," &
                   "(3, 'Domani', 2, 'x', 'x', NOW() + INTERVAL 1 DAY, NOW(), 'neri@cliente.it', 2);" &
                   "INSERT INTO Dat_AllegatiAzione (IdAzione, Percorso, DataCaricamento) VALUES (1, 'Azioni\\1\\offerta.txt', NOW())")
            Programma(New Scheduler.ScheduleEmail, "SELECT COUNT(*) = 2 FROM Dat_Azioni WHERE DesEsitoAzione IS NOT NULL")
            ' CONCAT turns DataEvasione IS NOT NULL into 1 or 0. The sent action is marked done;
            ' the failed one keeps its error text and gets no evasion date.
            Assert.Equal("OK1", Valore(db, "SELECT CONCAT(DesEsitoAzione, DataEvasione IS NOT NULL) FROM Dat_Azioni WHERE IdAzione = 1"))
            Assert.Equal("smtp non configurato0", Valore(db, "SELECT CONCAT(DesEsitoAzione, DataEvasione IS NOT NULL) FROM Dat_Azioni WHERE IdAzione = 2"))
            ' Single: neither the failed action nor the future one produces mail. The HTML body
            ' keeps its cid reference, and the attachment's file name appears in the message.
            Dim mail = Assert.Single(sink.Messaggi())
            Assert.Contains("bianchi@cliente.it", mail)
            Assert.Contains("text/html", mail)
            Assert.Contains("cid:logo", mail)
            Assert.Contains("offerta.txt", mail)
        End Using
    End Sub

    <Fact>
    Public Sub DueSmsActionsGoToTheGatewayUntilTheCreditEnds()
        Using db As New TestDb
            ' A random user name keys this test's credit file and its outbox line, so leftovers
            ' from other runs in the shared folder never match.
            Dim utente = "gs" & Guid.NewGuid().ToString("N").Substring(0, 8)
            Directory.CreateDirectory(Mobyt.SMSCHTTPConnection.Folder)
            ' The credit file lets one message through. Of the two due actions, one is sent and
            ' the other is recorded with a credits error.
            File.WriteAllText(Path.Combine(Mobyt.SMSCHTTPConnection.Folder, utente & ".credits"), "MEDIA=1")
            For Each s In {({"MITTENTESMS", "Rossi"}), ({"USERSMS", utente}), ({"PASSWORDSMS", "pw"})}
                Call New Setting(s(0), s(1)).save()
            Next
            Valore(db, "INSERT INTO Dat_Azioni (IdAzione, NomeAzione, IdTipoAzione, TestoAzione, DataAzione, DataIns, Cellulare) VALUES " &
                   "(1, 'Promemoria', 3, 'Appuntamento domani', NOW(), NOW(), '3331234567'), (2, 'Saldi', 3, 'Saldi', NOW(), NOW(), '3337654321')")
            Programma(New Scheduler.ScheduleSms, "SELECT COUNT(*) = 2 FROM Dat_Azioni WHERE DesEsitoAzione IS NOT NULL")
            Assert.Equal(1, Convert.ToInt32(Valore(db, "SELECT COUNT(*) FROM Dat_Azioni WHERE DesEsitoAzione = 'OK' AND DataEvasione IS NOT NULL")))
            Assert.Contains("credits", CStr(Valore(db, "SELECT DesEsitoAzione FROM Dat_Azioni WHERE DataEvasione IS NULL")))
            ' outbox.txt is tab-separated and shared across runs. Single picks this user's one
            ' line, so only one SMS went out. Both numbers begin with 333, so the check holds
            ' whichever action got the credit; the sender and a +39 prefix are added to the stored
            ' number.
            Dim inviato = File.ReadAllLines(Path.Combine(Mobyt.SMSCHTTPConnection.Folder, "outbox.txt")).Single(Function(l) l.Contains(vbTab & utente & vbTab))
            Assert.Contains(vbTab & "Rossi" & vbTab & "+39333", inviato)
        End Using
    End Sub

    ''' <summary>Two XML files pending: one is mailed to PecSdi, the other's file is missing.</summary>
    <Fact>
    Public Sub PendingInvoiceXmlIsMailedToTheSdiPecAndTheResultRecorded()
        Using db As New TestDb, sink As New Sink(465)
            ClsCurrent.Initialize(1)
            Dim cartella = Path.Combine(Path.GetTempPath(), "gsfe_" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
            Call New Setting("AllegatiFilePath", cartella).save()
            Call New Setting("PecSdi", "sdi01@pec.fatturapa.it").save()
            Directory.CreateDirectory(cartella & "FileFE")
            ' Only invoice 1's XML exists on disk. Invoice 2 is registered below with a file that
            ' was never written.
            File.WriteAllText(cartella & "FileFE/IT01234567897_00001.xml", "<FatturaElettronica/>")
            ' Account 7 is the one the PEC job sends through, as the single message at the sink
            ' shows. The two orders are the invoices that the XML records point to.
            Valore(db, "UPDATE Bas_AccountEmail SET Server = '127.0.0.1', Email = 'pec@rossi.it', Utente = 'pec', Pwd = 'pw' WHERE IdAccount = 7;" &
                   "INSERT INTO Ordine (idOrdine, tipologia, IdValuta) VALUES (1, 1, 1), (2, 1, 1)")
            Using dal As New FEImplementation.Services.DAL(CurrentSession.DbConnection)
                dal.RegistraCreazioneFileXml(1, "IT01234567897_00001.xml", "File XML creato", 1)
                dal.RegistraCreazioneFileXml(2, "IT01234567897_00002.xml", "File XML creato", 1)
            End Using
            Dim job As New Scheduler.InviaEmailFE
            ' Runs directly with a built context. The checks follow at once, with no polling.
            job.Execute(Contesto(job))
            ' Invoice 1 moves to Inviata PEC with status 2. Invoice 2 stays in status 1, and its
            ' status text names the missing file.
            Assert.Equal("Inviata PEC2", Valore(db, "SELECT CONCAT(FEStatus, IdStatus) FROM FE_StatoFatture WHERE IdFattura = 1"))
            Assert.Equal(1, Convert.ToInt32(Valore(db, "SELECT IdStatus FROM FE_StatoFatture WHERE IdFattura = 2 AND FEStatus LIKE '%00002.xml%'")))
            Dim mail = Assert.Single(sink.Messaggi())
            Assert.Contains("sdi01@pec.fatturapa.it", mail)
            Assert.Contains("IT01234567897_00001.xml", mail)
        End Using
    End Sub

    <Fact>
    Public Sub PartnerSendingLogsOnAndStopsAtTheLicenceCreditCheck()
        Using db As New TestDb, api As New Net.HttpListener
            ClsCurrent.Initialize(1)
            ' The listener takes the prefix the application uses for the partner API. HttpListener
            ' accepts only prefixes ending in '/', so that setting must end with one.
            api.Prefixes.Add(Configuration.ConfigurationManager.AppSettings("B2BWebApiUrl"))
            api.Start()
            ' A password containing '&' and '=' shows whether the login body encodes it. Left
            ' unencoded, it would split into extra form fields.
            Call New Setting("FEPwdpartner", "p&ss=1").save()
            Dim chiamate As New List(Of String), richiesta As String = Nothing
            ' Answers exactly one request on a background task. GetContext blocks until the job
            ' calls; then the path and body are recorded and a bearer token is returned as JSON.
            Dim risponde = Threading.Tasks.Task.Run(Sub()
                                                         Dim c = api.GetContext()
                                                         chiamate.Add(c.Request.Url.AbsolutePath)
                                                         richiesta = New StreamReader(c.Request.InputStream).ReadToEnd()
                                                         Dim corpo = Text.Encoding.UTF8.GetBytes("{""access_token"":""t1"",""token_type"":""bearer""}")
                                                         c.Response.ContentType = "application/json; charset=utf-8"
                                                         c.Response.OutputStream.Write(corpo, 0, corpo.Length)
                                                         c.Response.Close()
                                                     End Sub)
            Valore(db, "INSERT INTO Ordine (idOrdine, tipologia, IdValuta) VALUES (1, 1, 1)")
            Using dal As New FEImplementation.Services.DAL(CurrentSession.DbConnection)
                dal.RegistraCreazioneFileXml(1, "IT01234567897_00001.xml", "File XML creato", 1)
            End Using
            Dim job As New Scheduler.InviaPartnerFE
            job.Execute(Contesto(job))
            risponde.Wait(5000)
            ' Login is the only call made: the job stops at the credit check and sends nothing.
            Assert.Equal({"/b2bwebapi/login"}, chiamate)
            ' Splitting the body on '&' works because the password was encoded: p&ss=1 becomes
            ' p%26ss%3D1, which stays one field.
            Assert.Contains("password=" & Net.WebUtility.UrlEncode("p&ss=1"), richiesta.Split("&"c))
            Assert.Equal("File XML creato1", Valore(db, "SELECT CONCAT(FEStatus, IdStatus) FROM FE_StatoFatture WHERE IdFattura = 1"))
        End Using
    End Sub

    ''' <summary>FrmBackup's button and the scheduled job write a dump; the restore loads one back.</summary>
    <Fact>
    Public Sub BackupWritesADumpThatTheRestoreLoadsBack()
        Using db As New TestDb, ui As New TestUi
            ' The folder is not created here; the backup writes into it, and it is removed at the
            ' end.
            Dim cartella = Path.Combine(Path.GetTempPath(), "gsbak_" & Guid.NewGuid().ToString("N"))
            Valore(db, "INSERT INTO Cliente (idCliente, tipologia, ragioneSociale, attivo) VALUES (1, 2, 'Bianchi Spa', 1)")
            Using frm As New FrmBackup
                frm.Show()
                frm.Controls.Find("txtCartella", True)(0).Text = cartella
                CType(frm.Controls.Find("btnBackup", True)(0), Button).PerformClick()
            End Using
            Assert.Equal({"Backup completato con successo!"}, ui.Messaggi)
            Dim dump = Assert.Single(Directory.GetFiles(cartella, "*.bak"))

            ' Waits over a second so the job's dump does not take the same name as the button's;
            ' the count of two relies on the names differing.
            Threading.Thread.Sleep(1100)
            ' The scheduled job reads its target folder from this setting, not from the form.
            Call New Setting("LOCALFOLDERBACKUP", cartella).save()
            Dim job As New Scheduler.Backup
            job.Execute(Contesto(job))
            Assert.Equal(2, Directory.GetFiles(cartella, "*.bak").Length)

            ' The row is changed after the dump, then the button's dump is restored. Reading
            ' Bianchi Spa again shows that the restore replaced the data.
            Valore(db, "UPDATE Cliente SET ragioneSociale = 'Cambiata'")
            License.Script.RestoreDatabase(Application.StartupPath, dump, CurrentSession.CurrentDBName, CurrentSession.DbMasterConnection)
            Assert.Equal("Bianchi Spa", Valore(db, "SELECT ragioneSociale FROM Cliente"))
            Directory.Delete(cartella, True)
        End Using
    End Sub

    ''' <summary>FrmAzioni refuses an e-mail action without a name, then saves one per recipient with the
    ''' attachment picked in its file dialog (no folder set in Opzioni); FrmEleAzioni lists them; the
    ''' e-mail job sends both, each with the attachment.</summary>
    <Fact>
    Public Sub ActionFormSavesAnEmailPerRecipientThatTheListShowsAndTheJobSends()
        Using db As New TestDb, ui As New TestUi, d As New AcquistiIvaTests.Dialoghi, sink As New Sink(25)
            ClsCurrent.Initialize(1)
            ' Salva is the path the dialogs return. The file is named after this test's database,
            ' so the attachment name is unique to the test.
            d.Salva = Path.Combine(Path.GetTempPath(), db.Nome & "_listino.txt")
            File.WriteAllText(d.Salva, "listino")
            Valore(db, "UPDATE Bas_AccountEmail SET Server = '127.0.0.1', Email = 'azioni@rossi.it' WHERE IdAccount = 2;" &
                   "INSERT INTO Cliente (idCliente, tipologia, ragioneSociale, attivo) VALUES (1, 2, 'Bianchi Spa', 1), (2, 2, 'Verdi Srl', 1)")
            Using frm As New FrmAzioni
                frm.Show()
                ' Index 2 is the type stored as IdTipoAzione 2, the one ScheduleEmail sends.
                CType(frm.Controls.Find("cboTipologia", True)(0), ComboBox).SelectedIndex = 2
                frm.ValorizzaTesto("<p>Nuovo listino</p>")
                frm.ValorizzaDestinatari(New List(Of ClsDestinatariAzione) From {
                    New ClsDestinatariAzione With {.IdDest = 1, .IsCliente = True, .RagSoc = "Bianchi Spa", .Email = "info@bianchi.it"},
                    New ClsDestinatariAzione With {.IdDest = 2, .IsCliente = True, .RagSoc = "Verdi Srl", .Email = "info@verdi.it"}})
                ' The attachment button sits on a tab that is not shown, so its handler is called
                ' directly; the file dialog returns d.Salva.
                AcquistiIvaTests.Chiama(frm, "cmdInsAllegato_Click", Nothing, Nothing) ' on the tab not shown
                Dim inserisci = CType(frm.Controls.Find("cmdSaveIndirizzi", True)(0), Button)
                ' The first click has no name yet and is refused. The same button saves once
                ' txtNome is set, which gives the first and the last message.
                inserisci.PerformClick()
                frm.Controls.Find("txtNome", True)(0).Text = "Listino 2027"
                inserisci.PerformClick()
            End Using
            Assert.Contains("Fornire un nome per l'Azione", ui.Messaggi(0))
            Assert.Equal("Azione inserita con successo!", ui.Messaggi.Last)
            ' One action is saved per recipient. GROUP_CONCAT joins the rows with commas, and
            ' CONCAT_WS joins customer id, e-mail and account with spaces, so both rows use
            ' account 2.
            Assert.Equal("1 info@bianchi.it 2,2 info@verdi.it 2", Valore(db, "SELECT GROUP_CONCAT(CONCAT_WS(' ', IdCliente, Email, IdAccountEmail) ORDER BY IdCliente) FROM Dat_Azioni WHERE IdTipoAzione = 2 AND TestoAzione LIKE '%Nuovo listino%'"))
            Using lista As New FrmEleAzioni
                lista.Show()
                Assert.Equal(2, CType(lista.Controls.Find("GsGrid", True)(0), ZalmeLia.ZalmeLia).DGGridView.Rows.Count)
            End Using
            ' Both actions are due and use account 2, which now has a server, so each gets OK and
            ' a mail carrying the picked file.
            Programma(New Scheduler.ScheduleEmail, "SELECT COUNT(*) = 2 FROM Dat_Azioni WHERE DesEsitoAzione IS NOT NULL")
            Assert.Equal("OK,OK", Valore(db, "SELECT GROUP_CONCAT(DesEsitoAzione) FROM Dat_Azioni"))
            Dim mail = sink.Messaggi()
            Assert.Equal(2, mail.Length)
            Assert.All(mail, Sub(m) Assert.Contains(db.Nome & "_listino.txt", m))
        End Using
    End Sub

    ''' <summary>The "Crea XML" link of FrmEleDocAttivi writes and records the XML, or shows why the invoice is refused.</summary>
    <Fact>
    Public Sub DocumentListWritesTheInvoiceXmlOrShowsTheValidationMessage()
        Using db As New TestDb, ui As New TestUi
            Dim cartella = Path.Combine(Path.GetTempPath(), "gsfe_" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
            Call New Setting("AllegatiFilePath", cartella).save()
            ' Loads the e-invoice fixture shared with GS.Tests, found four levels up from the test
            ' output folder.
            TestDb.Esegui(CurrentSession.DbConnection, File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "GS.Tests", "Data", "EInvoice.sql")))
            Using frm As New FrmEleDocAttivi
                frm.Show()
                Dim griglia = CType(frm.Controls.Find("GsGrid", True)(0), ZalmeLia.ZalmeLia).DGGridView
                ' Column positions come from DataPropertyName, so the lookups do not depend on
                ' column order.
                Dim colonna = griglia.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.DataPropertyName = "FE").Index
                Dim id = griglia.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.DataPropertyName = "Protocollo").Index
                ' Orders 1 and 3 are found by their Protocollo cell. Clicking the FE cell of order
                ' 1 writes its XML; clicking the FE cell of order 3 shows the validation message.
                For Each idOrdine In {"1", "3"}
                    Dim riga = griglia.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(id).Value) = idOrdine).Index
                    FormsTests.Cella(griglia, riga, colonna)
                Next
            End Using
            ' Backslashes are turned into slashes so the expected path, which is joined with '/',
            ' matches on any platform.
            Assert.Equal("File creato: " & cartella & "FileFE/IT01234567897_00001.xml", ui.Messaggi(0).Replace("\", "/"))
            Assert.Contains("CodiceDestinatario", ui.Messaggi(1))
            ' Only invoice 1's file name is recorded; the refused invoice adds none.
            Assert.Equal("IT01234567897_00001.xml", Valore(db, "SELECT GROUP_CONCAT(FileName) FROM FE_StatoFatture"))
        End Using
    End Sub
End Class
