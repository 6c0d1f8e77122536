Imports GestionaleSemplice
Imports GestionaleSempliceDataModels
Imports Xunit

''' <summary>Start, login, company wizard, home, options, users, e-mail accounts, licence.</summary>
Public Class StartSettingsTests

    ''' <summary>
    ''' Controls.Find with True searches every nested container, not only f's direct children. If no
    ''' control has that name, indexing (0) throws, and a control of another type makes CType throw.
    ''' Either way a renamed control fails the test here.
    ''' </summary>
    Private Shared Function C(Of T As Control)(f As Control, nome As String) As T
        Return CType(f.Controls.Find(nome, True)(0), T)
    End Function

    ''' <summary>
    ''' PerformClick runs the button's Click handlers as a user click would. Any message box the
    ''' handler opens is answered by the TestUi in scope, so the call returns.
    ''' </summary>
    Private Shared Sub Clic(f As Control, nome As String)
        C(Of Button)(f, nome).PerformClick()
    End Sub

    ''' <summary>
    ''' Esegui returns ExecuteScalar's result, the first column of the first row. A key with no row
    ''' therefore reads as Nothing, and the refused options save relies on that with Assert.Null.
    ''' </summary>
    Private Shared Function Valore(chiave As String) As Object
        Return TestDb.Esegui(CurrentSession.DbConnection, "SELECT valore FROM Impostazioni WHERE chiave = @k", chiave)
    End Function

    <Fact>
    Public Sub LoginAdmitsActiveUsersOnly()
        Using db As New TestDb, ui As New TestUi, f As New FrmLogin
            ' The extra user is stored with FlgAttivo = 0, so the login must refuse it even when
            ' its own password is right.
            TestDb.Esegui(CurrentSession.DbCoreConnection, "INSERT INTO Dat_Utenti (Utente, Password, FlgAttivo) VALUES ('LUCIA', 'luc1', 0)")
            f.Show()
            ' There are three attempts in order: ADMIN with a wrong password, the inactive user
            ' with its correct password, then ADMIN/ADMIN. The first two each show the same error
            ' box, and the last leaves a valid session user.
            For Each prova In {({"ADMIN", "sbagliata"}), ({"LUCIA", "luc1"}), ({"ADMIN", "ADMIN"})}
                C(Of TextBox)(f, "txt_user").Text = prova(0)
                C(Of TextBox)(f, "txt_password").Text = prova(1)
                Clic(f, "btn_accedi")
            Next
            ' There are exactly two messages, so the successful ADMIN login opens no box.
            Assert.Equal({"Utenza e/o password errati!", "Utenza e/o password errati!"}, ui.Messaggi)
            Assert.True(CurrentSession.Utente.IsValid)
        End Using
    End Sub

    <Fact>
    Public Sub SeveralCompaniesAreChosenInFrmSelDataBase()
        Using db As New TestDb, f As New FrmSelDataBase
            ' This adds a second company row next to the one the core script creates. That is why
            ' the repository list counts 2 and the combo has an index 1 to pick.
            TestDb.Esegui(CurrentSession.DbCoreConnection, "INSERT INTO Bas_DataBase (IdDataBase, AliasDataBase, NomeDataBase, DbConnection) VALUES (2, 'Seconda', 'seconda_db', @c)", TestDb.Master)
            Assert.Equal(2, New DBCoreUtenti.RepoDataBase().GetListaDataBase().Count)
            f.Show()
            ' Picking index 1 and clicking loads the second row: the session takes its
            ' NomeDataBase as CurrentDBName and its AliasDataBase as the alias.
            C(Of ComboBox)(f, "cboNegozio").SelectedIndex = 1
            Clic(f, "btnAccendi")
            Assert.Equal("seconda_db", CurrentSession.CurrentDBName)
            Assert.Equal("Seconda", ClsCurrent.CurrentDBAliasName)
        End Using
    End Sub

    <Fact>
    Public Sub FirstStartWizardSavesTheCompanyAndHomeShowsIt()
        Using db As New TestDb, ui As New TestUi, s2 As New AziendaStep2, s3 As New AziendaStep3
            ClsCurrent.Initialize(1)
            ' On a fresh company database the "denominazione" setting reads back as the text
            ' "False" before the wizard has saved anything.
            Assert.Equal("False", New Setting("denominazione").getValore())
            s2.Show()
            ' With every field still empty, step 2 refuses to go on and shows exactly one
            ' "Impossibile procedere" box.
            Clic(s2, "btnAvanti")
            Assert.StartsWith("Impossibile procedere", ui.Messaggi.Single())
            ' Each entry is "controlName|text". It is split on the pipe into the TextBox to find
            ' and the value to type.
            For Each campo In {"txtDenominazione|Rossi Ferramenta Srl", "txtIndirizzo|Via Roma 12", "txtCitta|Milano", "txtProvincia|MI", "txtCap|20121", "txtEmail|info@rossiferramenta.it", "txtSottotitolo|Ferramenta dal 1950"}
                C(Of TextBox)(s2, campo.Split("|"c)(0)).Text = campo.Split("|"c)(1)
            Next
            C(Of ComboBox)(s2, "Cbo_RegimeFiscale").SelectedIndex = 1
            ' Clicking into the subtitle to edit it keeps the text typed there.
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(C(Of TextBox)(s2, "txtSottotitolo"), {EventArgs.Empty})
            Clic(s2, "btnAvanti")
            ' Leaving step 2 has already stored the subtitle under the key "sottotitolo", with the
            ' text kept after the click into the box.
            Assert.Equal("Ferramenta dal 1950", Valore("sottotitolo"))
            s3.Show()
            C(Of RadioButton)(s3, "RdbNegozio").Checked = True
            Clic(s3, "btnAvanti")
            ' The regime picked at index 1 in step 2 is checked only after step 3. It is checked
            ' together with the tipologia that step 3's shop radio button stores.
            Assert.Equal("RF02", Valore("RIRegimeFiscale"))
            Assert.Equal("NEG-Negozio", Valore("tipologia"))
            ' Three actions are inserted: one open and dated today, one open and dated yesterday,
            ' and one dated today but already evaded (DataEvasione set). The home grid must show
            ' only the first.
            TestDb.Esegui(CurrentSession.DbConnection, "INSERT INTO Dat_Azioni (NomeAzione, IdTipoAzione, TestoAzione, DataAzione, DataIns, DataEvasione) VALUES ('a', 1, 'oggi', NOW(), NOW(), NULL), ('b', 1, 'ieri', NOW() - INTERVAL 1 DAY, NOW(), NULL), ('c', 1, 'evasa', NOW(), NOW(), NOW())")
            Using home As New Benvenuto
                home.Show()
                Assert.Equal("Rossi Ferramenta Srl", C(Of Control)(home, "lblDenominazione").Text)
                ' Single with Not IsNewRow skips the grid's placeholder row. It also fails if more
                ' than one real row appears, and Cells(4) is the column showing TestoAzione.
                Assert.Equal("oggi", C(Of DataGridView)(home, "dgListaAzioni").Rows.Cast(Of DataGridViewRow).Single(Function(r) Not r.IsNewRow).Cells(4).Value)
                ' Main is not shown, so Visible reads False up the chain: read the panel's own flag (Mono).
                Assert.True(CBool(GetType(Control).GetField("is_visible", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(C(Of Panel)(home, "pnlTrial"))))
            End Using
        End Using
    End Sub

    ''' <summary>A program folder of the test's own, holding the Settings\db.set that the build ships.</summary>
    Private Shared Function CartellaProgramma() As String
        ' CreateDirectory builds both the GUID folder and its Settings child and returns Settings.
        ' Parent is therefore the program root, and the fresh GUID keeps each call's folder apart.
        Dim prova = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"), "Settings")).Parent.FullName
        ' The file is copied from the build output's Settings folder. File.Copy throws if the
        ' build did not place db.set there.
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Settings", "db.set"), IO.Path.Combine(prova, "Settings", "db.set"))
        Return prova
    End Function

    ''' <summary>A workstation's start (slave) asks for the connection: the form shows the shipped one and keeps it once tested.</summary>
    <Fact>
    Public Sub ConnectionFormTestsAndKeepsTheShippedConnection()
        Dim cartella = IO.Directory.GetCurrentDirectory()
        ' The working directory becomes the temporary program folder, so anything that opens
        ' Settings\db.set by a relative path gets the copy. Finally restores the old directory
        ' even when an assertion fails.
        IO.Directory.SetCurrentDirectory(CartellaProgramma())
        Try
            CurrentSession.DbMasterConnection = Nothing
            ' With the session's master connection cleared, the master data read back has
            ' IdDataBase 0 until the form has tested and kept a connection. Afterwards it reads 1.
            Assert.Equal(0, New Service.DBCoreUtenti.SrvDataBaseMaster().LeggiDatiConnessioneMaster().IdDataBase)
            Using ui As New TestUi, f As New FrmTestConnessioneDB
                f.Show()
                ' The form opens filled with the shipped connection string, which names the local
                ' loopback server.
                Assert.Contains("server=127.0.0.1", C(Of TextBox)(f, "txt_StringaConnessione").Text)
                Clic(f, "btnAccendi")
                Assert.Equal({"Connessione Effettua!"}, ui.Messaggi)
            End Using
            Assert.Equal(1, New Service.DBCoreUtenti.SrvDataBaseMaster().LeggiDatiConnessioneMaster().IdDataBase)
        Finally
            IO.Directory.SetCurrentDirectory(cartella)
        End Try
    End Sub

    <Fact>
    Public Sub OptionsAreSavedUnderTheirTagsAndReadBack()
        Dim cartella = IO.Directory.GetCurrentDirectory()
        Dim prova = CartellaProgramma()
        IO.Directory.SetCurrentDirectory(prova)
        Try
            Using db As New TestDb, ui As New TestUi
                ClsCurrent.Initialize(1)
                Using f As New Opzioni
                    f.Show()
                    C(Of CheckBox)(f, "ckbContributi").Checked = True
                    ' The first save turns Contributi on with no description or percentage. It is
                    ' refused with one box listing both missing fields, so ContributiAbilita is
                    ' never written.
                    Clic(f, "cmdSalva")
                    Assert.Null(Valore("ContributiAbilita"))
                    C(Of CheckBox)(f, "ckbContributi").Checked = False
                    C(Of CheckBox)(f, "chk_abiddt").Checked = True
                    C(Of CheckBox)(f, "chk_valutemultiple").Checked = True
                    C(Of TextBox)(f, "txt_DesRifFattura").Text = "Rif. ns fattura"
                    ' Only the port changes, from 3306 to 3307, so the second save can be seen
                    ' rewriting the copied db.set.
                    C(Of TextBox)(f, "txt_StringaConnessione").Text = TestDb.Master.Replace("port=3306", "port=3307")
                    Clic(f, "cmdSalva")
                End Using
                ' The two boxes come in order: the refused save, then the successful one.
                Assert.Equal({"Impossibile procedere:" & vbCrLf & " - Inserire Descrizione Contributi" & vbCrLf & " - Inserire Percentuale Contributi", "Modifica effettuata con successo!"}, ui.Messaggi)
                Assert.Contains("port=3307", IO.File.ReadAllText(IO.Path.Combine(prova, "Settings", "db.set")))
                ' A new Opzioni instance has to read the saved flags and text back from storage,
                ' so these checks cannot pass on the first form's state.
                Using f As New Opzioni
                    f.Show()
                    Assert.True(C(Of CheckBox)(f, "chk_abiddt").Checked)
                    Assert.True(C(Of CheckBox)(f, "chk_valutemultiple").Checked)
                    Assert.Equal("Rif. ns fattura", C(Of TextBox)(f, "txt_DesRifFattura").Text)
                End Using
            End Using
        Finally
            IO.Directory.SetCurrentDirectory(cartella)
        End Try
    End Sub

    <Fact>
    Public Sub UsersAreAddedChangedWithTheOldPasswordAndDeactivated()
        Using db As New TestDb, ui As New TestUi, f As New FrmGestioneUtenti
            f.Show()
            ' scrivi fills the user form the way an operator would, typing the new password into
            ' both the new and confirm boxes, and then saves.
            Dim scrivi = Sub(utente As String, nuova As String, vecchia As String, attivo As Boolean)
                             C(Of TextBox)(f, "txtUtente").Text = utente
                             C(Of TextBox)(f, "txtNewPwd").Text = nuova
                             C(Of TextBox)(f, "txtConfermaPwd").Text = nuova
                             C(Of TextBox)(f, "txtOldPwd").Text = vecchia
                             C(Of CheckBox)(f, "chkAttivo").Checked = attivo
                             Clic(f, "cmdSaveIndirizzi")
                         End Sub
            ' The private dgrLista_CellClick handler is invoked with a click on column 2 of row
            ' riga, which loads that grid row into the edit fields. The calls below expect ADMIN
            ' in row 0 and the new user in row 1.
            Dim modifica = Sub(riga As Integer) f.GetType().GetMethod("dgrLista_CellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, New DataGridViewCellEventArgs(2, riga)})
            ' An empty old password is accepted here because the user does not exist yet, so this
            ' save adds it.
            scrivi("MARIO", "pwd1", "", True)
            modifica(1)
            ' A wrong old password refuses the change and shows the first expected message.
            scrivi("MARIO", "nuova1", "sbagliata", True)
            modifica(1)
            ' With the right old password the change to nuova1 goes through and shows no box.
            scrivi("MARIO", "nuova1", "pwd1", True)
            modifica(0)
            ' Trying to deactivate ADMIN is refused with the second message, and ADMIN still logs
            ' in at the end.
            scrivi("ADMIN", "ADMIN", "ADMIN", False)
            Assert.Equal({"Per effettuare la modifica inserire la password valida!", "Impossibile modificare il nome utente e/o lo stato per questo utente"}, ui.Messaggi)
            Dim utenti As New GSBLL.Utenti.BLLDatUtenti
            Assert.True(utenti.ValidateUser(New JalleNor.Utenti.DTOUtente With {.Utente = "MARIO", .Password = "nuova1"}).IsValid)
            modifica(1)
            ' The user is deactivated using its current password as the old one. Afterwards
            ' ValidateUser rejects the correct credentials.
            scrivi("MARIO", "nuova1", "nuova1", False)
            Assert.False(utenti.ValidateUser(New JalleNor.Utenti.DTOUtente With {.Utente = "MARIO", .Password = "nuova1"}).IsValid)
            Assert.True(utenti.ValidateUser(New JalleNor.Utenti.DTOUtente With {.Utente = "ADMIN", .Password = "ADMIN"}).IsValid)
        End Using
    End Sub

    <Fact>
    Public Sub AccountsAreSavedAndTestMailsGoThroughTheSink()
        ' Next(2, 250) gives 2 to 249, so the SMTP host is a random 127.0.8.x loopback address.
        ' The same address goes to the sink and into the forms' SMTP boxes.
        Dim host = "127.0.8." & New Random().Next(2, 250)
        Using sink As New JobsTests.Sink(25, host)
                Using db As New TestDb, ui As New TestUi
                    ClsCurrent.Initialize(1)
                    IO.Directory.CreateDirectory(Mobyt.SMSCHTTPConnection.Folder)
                    ' A credits file named after the SMS user is written with "MEDIA=250" into the
                    ' SMS connection's folder. The credit check is expected to show that 250 in
                    ' lbl_nSMSMEDIA.
                    IO.File.WriteAllText(IO.Path.Combine(Mobyt.SMSCHTTPConnection.Folder, "rossism.credits"), "MEDIA=250")
                    Using f As New FrmAccount
                        f.Show()
                        Dim schede = C(Of TabControl)(f, "tabOpzioni")
                        ' Each entry lists tab, enable checkbox, SMTP, e-mail, user, password and
                        ' test button for one of the two accounts. The sender address is built
                        ' from the checkbox name, so each account's mail can be told apart.
                        For Each t In {"tabMail|ckbAbilitaMail|txtSmtp|txtemail|txtuser|txtpwd|btnTestaMail", "tabEmailAzioni|ckbAbilitaMailAZ|txtSmtpAZ|txtemailAZ|txtuserAZ|txtpwdAZ|btnTestaMailAz"}
                            Dim n = t.Split("|"c)
                            schede.SelectedTab = C(Of TabPage)(f, n(0))
                            C(Of CheckBox)(f, n(1)).Checked = True
                            C(Of TextBox)(f, n(2)).Text = host
                            C(Of TextBox)(f, n(3)).Text = n(1) & "@rossi.it"
                            C(Of TextBox)(f, n(4)).Text = "utente"
                            C(Of TextBox)(f, n(5)).Text = "segreta"
                            ' On the first tab only, the save is clicked before subject and body
                            ' are filled, and it is refused with the mandatory-fields box. Subject
                            ' and body are then filled before the test mail is sent.
                            If n(0) = "tabMail" Then
                                Clic(f, "cmdSalva")
                                C(Of TextBox)(f, "txtOggetto").Text = "Documento"
                                CType(f.Controls.Find("HtmlEditor1", True)(0), WinHtmlEditor.HtmlEditor).BodyInnerHTML = "Gentile <b>cliente</b>"
                            End If
                            ' Each test button sends one mail, giving the two "Email inviata con
                            ' successo!" boxes and the two mails captured by the sink.
                            Clic(f, n(6))
                        Next
                        schede.SelectedTab = C(Of TabPage)(f, "TabAccountSms")
                        C(Of TextBox)(f, "txt_mittenteSMS").Text = "Rossi"
                        C(Of TextBox)(f, "txt_UserSMS").Text = "rossism"
                        C(Of TextBox)(f, "txt_pwdsms").Text = "x"
                        Clic(f, "btn_ValidaeCheckCredito")
                        Assert.Equal("250", C(Of Label)(f, "lbl_nSMSMEDIA").Text)
                    End Using
                    Assert.Equal({"Impossibile procedere:- valorizzare tutti i campi obbligatori (in giallo) nel Tab 'E-mail a Clienti'", "Email inviata con successo!", "Email inviata con successo!"}, ui.Messaggi)
                    ' The actions account is stored as IdAccount 2 with sending enabled and its
                    ' own address.
                    Assert.Equal("ckbAbilitaMailAZ@rossi.it", TestDb.Esegui(CurrentSession.DbConnection, "SELECT Email FROM Bas_AccountEmail WHERE IdAccount = 2 AND FlgAbilitaInvio = 1"))
                    Assert.Equal("rossism", Valore("USERSMS"))
                    Dim mail = sink.Messaggi()
                    Assert.Equal(2, mail.Length)
                    ' The first captured mail carries the HTML typed into the editor, and the
                    ' second is addressed to the actions account.
                    Assert.Contains("Gentile <b>cliente</b>", mail(0))
                    Assert.Contains("To: ckbAbilitaMailAZ@rossi.it", mail(1))
                    Using f As New FrmAccount
                        f.Show()
                        ' A new form shows the same body, so the editor's HTML was kept and
                        ' reloaded.
                        Assert.Equal("Gentile <b>cliente</b>", CType(f.Controls.Find("HtmlEditor1", True)(0), WinHtmlEditor.HtmlEditor).BodyInnerHTML)
                    End Using
                    ' Reopening the form adds no box, so the count stays at the three checked
                    ' above.
                    Assert.Equal(3, ui.Messaggi.Count)
                End Using
        End Using
    End Sub

    <Fact>
    Public Sub NewInvoiceAndDeliveryNoteOpenOnAFreshDatabase()
        Using db As New TestDb, ui As New TestUi
            ClsCurrent.Initialize(1)
            For Each tipo As Byte In {1, 6}
                ' Types 1 and 6 each open with idOrdine 0 on an empty database. Type 1 also gets
                ' IdSottoTipoFattura 1, and Assert.Empty requires that neither shows any box while
                ' loading.
                Using f As New Fattura With {.idOrdine = 0, .tipologia = tipo, .IdSottoTipoFattura = If(tipo = 1, 1, 0)}
                    f.Show()
                End Using
            Next
            Assert.Empty(ui.Messaggi)
        End Using
    End Sub

    <Fact>
    Public Sub LicenceFormRefusesEmptyAndInvalidKeys()
        Using ui As New TestUi, f As New FrmLicencing
            f.Show()
            ' The first save has an empty key and reports it as missing. The second uses a
            ' well-formed but invalid key, and the form stays open after both.
            Clic(f, "cmdSave")
            C(Of TextBox)(f, "txt_1").Text = "ABCD-1234-EFGH-5678"
            Clic(f, "cmdSave")
            Assert.Equal({"Inserire i seguenti dati:" & vbNewLine & " - Chiave di attivazione", "Ops, la chiave non è valida!"}, ui.Messaggi)
            Assert.True(f.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingMainShutsTheSchedulerDown()
        Using m As New Main
            ' The scheduler is read from Main's private field and started, so a later shutdown can
            ' be observed.
            Dim sched = CType(GetType(Main).GetField("sched", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(m), Quartz.IScheduler)
            sched.Start()
            ' The form is never shown, so the closing handler is invoked directly with a user
            ' close that is not cancelled.
            GetType(Main).GetMethod("Main_FormClosing", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m, {m, New FormClosingEventArgs(CloseReason.UserClosing, False)})
            Assert.True(sched.IsShutdown)
        End Using
    End Sub
End Class
