' Edits and stores the mail and SMS settings. On load the form is filled from the key/value
' settings list and from account-email rows 1, 2 and 7, and Salva writes both stores back. Salva
' validates first through DatiObbligatori. It then stores every checkbox and textbox on each tab
' under its Tag, and updates the three account rows in one SaveChanges. The test and credit
' buttons call Salva before acting, so they use what is on screen, and the test buttons go on only
' when the shared salvaOk flag shows the save completed. The three CheckedChanged handlers show or
' hide a tab's fields according to its enable box.
Imports GestionaleSempliceDataModels
Imports System.Web.Mail
Imports Mobyt

Public Class FrmAccount

    ''' <summary>
    ''' Base folder for copied editor images, ending in a backslash. Salva appends the account id
    ''' and another backslash to get each account's folder.
    ''' </summary>
    Dim pathimghtml As String = Application.StartupPath & "\Azienda\imghtml\"

    ''' <summary>
    ''' Result of the last Salva call. Callers must read this because Salva reports its own errors
    ''' and returns nothing.
    ''' </summary>
    Private salvaOk As Boolean = False

    ''' <summary>
    ''' The form is filled in two passes: the loop maps known setting keys to controls, then a few
    ''' keys are read one by one. An exception stops filling at that point and is shown, so later
    ''' fields keep their designer values.
    ''' </summary>
    Private Sub Opzioni_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Holds one row per account id. The cases below pick row 1 for customer mail, row 2
            ' for mail from actions and row 7 for PEC, matching the tab comments.
            Dim dtAcc = Utility.GetImpostazioniAccountEmail()
            Dim lista As List(Of GestionaleSempliceDataModels.Impostazioni) = New Setting().getAllKeys

            ' Only the three SMS keys use the setting's own value. For the SMTP keys the value is
            ' ignored and the key only triggers reading a column from the account row, so a field
            ' is filled only if its key exists in the settings list.
            For Each a In lista
                Dim valore As String = a.valore.ToString
                Dim chiave As String = a.chiave.ToString
                Select Case chiave
                    'Parametri Invio SMS
                    Case "MITTENTESMS"
                        txt_mittenteSMS.Text = Utility.TryParse(valore, "")
                    Case "USERSMS"
                        txt_UserSMS.Text = Utility.TryParse(valore, "")
                    Case "PASSWORDSMS"
                        txt_pwdsms.Text = Utility.TryParse(valore, "")
                        'Parametri email azienda
                    Case "SMTPServer"
                        ' Select(...)(0) expects the row to exist. With no row for id 1 the
                        ' indexing throws, the catch below shows the error, and the remaining keys
                        ' are skipped.
                        txtSmtp.Text = Utility.TryParse(dtAcc.Select("idaccount = " & 1)(0)("Server"), "")
                    Case "SMTPMail"
                        txtemail.Text = Utility.TryParse(dtAcc.Select("idaccount = " & 1)(0)("Email"), "")
                    Case "SMTPUser"
                        txtuser.Text = Utility.TryParse(dtAcc.Select("idaccount = " & 1)(0)("Utente"), "")
                    Case "SMTPPwd"
                        txtpwd.Text = Utility.TryParse(dtAcc.Select("idaccount = " & 1)(0)("Pwd"), "")
                    Case "SMTPCC"
                        ' Flag columns are read as integers and turned into checkbox states, with
                        ' 0 and False passed as the defaults.
                        ckbCCN.Checked = Utility.IntToBool(Utility.TryParse(dtAcc.Select("idaccount = " & 1)(0)("FlgRiceviCopia"), 0), False)
                    Case "SMTPMsg"
                        HtmlEditor1.BodyInnerHTML = Utility.TryParse(dtAcc.Select("idaccount = " & 1)(0)("Testo"), "")
                    Case "SMTPAbilita"
                        ckbAbilitaMail.Checked = Utility.IntToBool(Utility.TryParse(dtAcc.Select("idaccount = " & 1)(0)("FlgAbilitaInvio"), 0), False)
                    Case "SMTPSSL"
                        ckbSSL.Checked = Utility.IntToBool(Utility.TryParse(dtAcc.Select("idaccount = " & 1)(0)("FlgAbilitaSSL"), 0), False)
                    Case "SMTPSbj"
                        txtOggetto.Text = Utility.TryParse(dtAcc.Select("idaccount = " & 1)(0)("Oggetto"), "")

                        'Parametri email da Azioni
                    Case "SMTPServerAZ"
                        txtSmtpAZ.Text = Utility.TryParse(dtAcc.Select("idaccount = " & 2)(0)("Server"), "")
                    Case "SMTPMailAZ"
                        txtemailAZ.Text = Utility.TryParse(dtAcc.Select("idaccount = " & 2)(0)("Email"), "")
                    Case "SMTPUserAZ"
                        txtuserAZ.Text = Utility.TryParse(dtAcc.Select("idaccount = " & 2)(0)("Utente"), "")
                    Case "SMTPPwdAZ"
                        txtpwdAZ.Text = Utility.TryParse(dtAcc.Select("idaccount = " & 2)(0)("Pwd"), "")
                    Case "SMTPCCAZ"
                        ckbCCNAZ.Checked = Utility.IntToBool(Utility.TryParse(dtAcc.Select("idaccount = " & 2)(0)("FlgRiceviCopia"), 0), False)
                    Case "SMTPAbilitaAZ"
                        ckbAbilitaMailAZ.Checked = Utility.IntToBool(Utility.TryParse(dtAcc.Select("idaccount = " & 2)(0)("FlgAbilitaInvio"), 0), False)
                    Case "SMTPSSLAZ"
                        ckbSSLAZ.Checked = Utility.IntToBool(Utility.TryParse(dtAcc.Select("idaccount = " & 2)(0)("FlgAbilitaSSL"), 0), False)
                    'Parametri email PEC per Fatturazione Elettronica
                    Case "SMTPServerPecFE"
                        txtSmtpPecFE.Text = Utility.TryParse(dtAcc.Select("idaccount = " & 7)(0)("Server"), "")
                    Case "SMTPMailPecFE"
                        txtemailPecFE.Text = Utility.TryParse(dtAcc.Select("idaccount = " & 7)(0)("Email"), "")
                    Case "SMTPUserPecFE"
                        txtuserPecFE.Text = Utility.TryParse(dtAcc.Select("idaccount = " & 7)(0)("Utente"), "")
                    Case "SMTPPwdPecFE"
                        txtpwdPecFE.Text = Utility.TryParse(dtAcc.Select("idaccount = " & 7)(0)("Pwd"), "")

                End Select
            Next

            ' Whether the PEC tab is enabled comes from this setting, which Salva writes from the
            ' checkbox, not from row 7's FlgAbilitaInvio.
            Dim s As Setting = New Setting("SMTPAbilitaPecFE")
            ' The value is lower-cased before comparing, so both "True" and "true" enable the PEC
            ' fields. When PEC is enabled, the fields are also filled from the account 7 row.
            If s.getValore.ToLower() = "true" Then
                ckbAbilitaMailPecFE.Checked = True
                Dim rows = dtAcc.Select("idaccount = " & 7)
                If rows.Length > 0 Then
                    txtSmtpPecFE.Text = Utility.TryParse(rows(0)("Server"), "")
                    txtemailPecFE.Text = Utility.TryParse(rows(0)("Email"), "")
                    txtuserPecFE.Text = Utility.TryParse(rows(0)("Utente"), "")
                    txtpwdPecFE.Text = Utility.TryParse(rows(0)("Pwd"), "")
                End If
            End If

            ' PecSdi is kept only in the settings store, and Salva writes it back explicitly.
            s = New Setting("PecSdi")
            txtPecSdi.Text = s.getValore

            ' Setting Checked from code raises CheckedChanged only when the value changes, so a
            ' box that loads unchecked would leave its fields visible. Calling the handlers
            ' directly makes each tab match its loaded state.
            ckbAbilitaMail_CheckedChanged(Nothing, Nothing)
            ckbAbilitaMailAZ_CheckedChanged(Nothing, Nothing)
            ckbAbilitaMailPecFE_CheckedChanged(Nothing, Nothing)

        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Salva catches its own exceptions, so this Try only covers anything thrown outside it.
    ''' </summary>
    Private Sub cmdSalva_Click(sender As Object, e As EventArgs) Handles cmdSalva.Click
        Try
            Salva(True)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' IbAlert chooses whether the success box appears. The test and credit buttons pass False and
    ''' decide what to do from salvaOk.
    ''' </summary>
    Private Sub Salva(IbAlert As Boolean)
        ' Reset first so a validation failure or any exception leaves the flag False for callers.
        salvaOk = False
        Try
            If DatiObbligatori() = False Then
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor

            ' Only direct children of each tab page are visited, so a checkbox or textbox inside a
            ' panel or group box on a tab is not saved here. Each control is stored under its Tag,
            ' which makes the Tag the setting key it maps to.
            For Each tab As TabPage In tabOpzioni.TabPages
                For Each c As Control In tab.Controls

                    If TypeOf c Is CheckBox Then
                        Dim ckb As CheckBox = c
                        Dim s As Setting = New Setting(ckb.Tag, ckb.Checked)
                        s.save()
                    End If
                    If TypeOf c Is TextBox Then
                        Dim txt As TextBox = c
                        Dim s As Setting = New Setting(txt.Tag, Utility.TryParse(txt.Text, ""))
                        s.save()
                    End If

                Next
            Next

            ' Written after the loop, so this value replaces anything a control tagged with the
            ' same key stored above.
            Dim s1 As Setting = New Setting("SMTPAbilitaPecFE", ckbAbilitaMailPecFE.Checked)
            s1.save()

            s1 = New Setting("PecSdi", txtPecSdi.Text)
            s1.save()

            ' The settings saved above are already stored when this block runs. If an account row
            ' is missing, FirstOrDefault returns Nothing, the assignment after it throws, nothing
            ' in this context is saved, and salvaOk stays False.
            Using db As New GestionaleSempliceDataModels.GSDataModel()
                Dim a = db.Bas_AccountEmail.FirstOrDefault(Function(c1) c1.IdAccount = 1)
                a.Email = Utility.TryParse(txtemail.Text, "")
                a.FlgAbilitaInvio = Utility.BoolToInt(ckbAbilitaMail.Checked, 0)
                a.FlgAbilitaSSL = Utility.BoolToInt(ckbSSL.Checked, 0)
                a.FlgRiceviCopia = Utility.BoolToInt(ckbCCN.Checked, 0)
                a.Oggetto = Utility.TryParse(txtOggetto.Text, "")
                a.Pwd = Utility.TryParse(txtpwd.Text, "")
                a.Server = Utility.TryParse(txtSmtp.Text, "")
                Dim txtHtml As String = Utility.TryParse(HtmlEditor1.BodyHtmlComplete, "")
                ' Images in the editor HTML are copied into a folder for this account, pathimghtml
                ' followed by "1\" for account 1, and the stored body is the HTML returned by that
                ' step.
                txtHtml = ParseImmagini(txtHtml, pathimghtml & a.IdAccount.ToString() & "\")
                a.Testo = txtHtml
                a.Utente = Utility.TryParse(txtuser.Text, "")

                Dim b = db.Bas_AccountEmail.FirstOrDefault(Function(c1) c1.IdAccount = 2)
                b.Email = Utility.TryParse(txtemailAZ.Text, "")
                b.FlgAbilitaInvio = Utility.BoolToInt(ckbAbilitaMailAZ.Checked, 0)
                b.FlgAbilitaSSL = Utility.BoolToInt(ckbSSLAZ.Checked, 0)
                b.FlgRiceviCopia = Utility.BoolToInt(ckbCCNAZ.Checked, 0)
                ' Accounts 2 and 7 carry no subject or body template, since only account 1's tab
                ' edits them, so both are cleared on every save.
                b.Oggetto = Nothing
                b.Pwd = Utility.TryParse(txtpwdAZ.Text, "")
                b.Server = Utility.TryParse(txtSmtpAZ.Text, "")
                b.Testo = Nothing
                b.Utente = Utility.TryParse(txtuserAZ.Text, "")

                Dim c = db.Bas_AccountEmail.FirstOrDefault(Function(c1) c1.IdAccount = 7)
                c.Email = Utility.TryParse(txtemailPecFE.Text, "")
                c.FlgAbilitaInvio = Utility.BoolToInt(ckbAbilitaMailPecFE.Checked, 0)
                ' The PEC account is always stored with SSL on and copy-to-self off, whatever the
                ' form shows. Its test below also sends over SSL on port 465.
                c.FlgAbilitaSSL = 1
                c.FlgRiceviCopia = 0
                c.Oggetto = Nothing
                c.Pwd = Utility.TryParse(txtpwdPecFE.Text, "")
                c.Server = Utility.TryParse(txtSmtpPecFE.Text, "")
                c.Testo = Nothing
                c.Utente = Utility.TryParse(txtuserPecFE.Text, "")

                db.SaveChanges()
                ' Set only after SaveChanges returns, so True means both stores were written.
                salvaOk = True
            End Using
            If IbAlert Then
                MessageBox.Show("Modifica effettuata con successo!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        Catch ex As Exception
            Utility.mostraErrore(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Returns the rewritten HTML. If any step throws, the error is shown and the original text is
    ''' returned, because testohtml is reassigned only by the last call.
    ''' </summary>
    Private Function ParseImmagini(testohtml As String, pathimg As String) As String
        Try
            Dim ListaImage1 As New List(Of String)
            Dim ListaImage As List(Of String) = New List(Of String)()
            Dim ListaImageDestination As List(Of String) = New List(Of String)()
            ' Sources are found in the HTML, destinations are built from them and pathimg, and
            ' both lists go together to the copy step.
            ListaImage = SupportUtility.ParseHtml.getListaImmagini(testohtml)

            ListaImageDestination = SupportUtility.ParseHtml.CreaListaImmaginiDestinazione(pathimg, ListaImage)
            testohtml = SupportUtility.ParseHtml.CopiaListaImmagini(pathimg, testohtml, ListaImage, ListaImageDestination)

            Return testohtml
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
        Return testohtml
    End Function

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        ' Closing a modal dialog only hides it (Hide would leave its owner disabled under Mono), so
        ' the instance and any unsaved edits persist. Load does not run again when it is shown.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Applies the same all-or-nothing SMS rule as the end of DatiObbligatori, but alone, so
    ''' mail-tab errors do not block the credit check. Example: sender and user filled with the
    ''' password empty gives an error, while all three empty passes.
    ''' </summary>
    Private Function DatiObbligatoriSMS() As Boolean
        Dim errors As String = ""

        If Utility.TryParse(txt_mittenteSMS.Text, "") <> "" OrElse Utility.TryParse(txt_UserSMS.Text, "") <> "" OrElse Utility.TryParse(txt_pwdsms.Text, "") <> "" Then
            If Utility.TryParse(txt_mittenteSMS.Text, "") = "" OrElse Utility.TryParse(txt_UserSMS.Text, "") = "" OrElse Utility.TryParse(txt_pwdsms.Text, "") = "" Then
                errors &= vbCrLf & " - Inserire tutti e 3 i dati richiesti per l'attivazione dell'invio sms."
            End If
        End If

        If errors.Equals("") = False Then
            MessageBox.Show("Impossibile procedere:" & errors, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Collects every problem into one message instead of stopping at the first. A tab's fields are
    ''' required only when its enable box is checked. With ckbAbilitaMail unchecked, a blank server
    ''' and subject pass; with it checked and a blank subject, the 'E-mail a Clienti' line is added.
    ''' </summary>
    Private Function DatiObbligatori() As Boolean
        Dim errors As String = ""
        ' Mail fields are trimmed, so a value of only spaces counts as empty. The editor HTML is
        ' compared untrimmed.
        If (ckbAbilitaMail.Checked = True And (txtSmtp.Text.Trim = "" OrElse txtemail.Text.Trim = "" OrElse txtuser.Text.Trim = "" OrElse txtpwd.Text.Trim = "" OrElse txtOggetto.Text.Trim = "" OrElse HtmlEditor1.BodyHtmlComplete = "")) Then
            errors = "- valorizzare tutti i campi obbligatori (in giallo) nel Tab 'E-mail a Clienti'"
        End If
        If (ckbAbilitaMailAZ.Checked = True And (txtSmtpAZ.Text.Trim = "" OrElse txtemailAZ.Text.Trim = "" OrElse txtuserAZ.Text.Trim = "" OrElse txtpwdAZ.Text.Trim = "")) Then
            errors &= vbCrLf & "- valorizzare tutti i campi obbligatori (in giallo) nel Tab 'E-mail da Azioni'"
        End If

        '####### Inizio Fatturazione Elettronica
        If (ckbAbilitaMailPecFE.Checked = True And (txtPecSdi.Text.Trim = "" OrElse txtSmtpPecFE.Text.Trim = "" OrElse txtemailPecFE.Text.Trim = "" OrElse txtuserPecFE.Text.Trim = "" OrElse txtpwdPecFE.Text.Trim = "")) Then
            ' Besides the four row-7 fields, the PEC rule also requires txtPecSdi, which is a
            ' settings value.
            errors &= vbCrLf & "- valorizzare tutti i campi obbligatori (in giallo) nel Tab 'PEC per Fatturazione Elettronica'"
        End If
        '####### Fine Fatturazione Elettronica

        If Utility.TryParse(txt_mittenteSMS.Text, "") <> "" OrElse Utility.TryParse(txt_UserSMS.Text, "") <> "" OrElse Utility.TryParse(txt_pwdsms.Text, "") <> "" Then
            ' Reached only when at least one SMS field has text; an empty one among them is then
            ' an error.
            If Utility.TryParse(txt_mittenteSMS.Text, "") = "" OrElse Utility.TryParse(txt_UserSMS.Text, "") = "" OrElse Utility.TryParse(txt_pwdsms.Text, "") = "" Then
                errors &= vbCrLf & " - Inserire tutti e 3 i dati richiesti per l'attivazione dell'invio sms."
            End If
        End If


        ' The message starts with 'Impossibile procedere:', followed by the collected errors, each
        ' after a line break except the customer-mail one, which has none.
        If errors.Equals("") = False Then
            MessageBox.Show("Impossibile procedere:" & errors, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Saves first so the test message uses the values on screen, then sends through ClsEmail for
    ''' account 1. A failed save has already shown its own error, so the handler just returns.
    ''' </summary>
    Private Sub btnTestaMail_Click(sender As Object, e As EventArgs) Handles btnTestaMail.Click
        Try
            Salva(False)
            If Not salvaOk Then Exit Sub
            Me.Cursor = Cursors.WaitCursor

            ' Using disposes the mail object even when Initialize or Send throws, and the error
            ' then reaches the catch below.
            Using m As New ClsEmail(1, True)
                m.Initialize()
                m.Send()
            End Using

            MessageBox.Show("Email inviata con successo!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same save-then-send sequence as the account 1 test, for account 2.
    ''' </summary>
    Private Sub btnTestaMailAz_Click(sender As Object, e As EventArgs) Handles btnTestaMailAz.Click
        Try

            Salva(False)
            If Not salvaOk Then Exit Sub
            Me.Cursor = Cursors.WaitCursor

            Using m As New ClsEmail(2, True)
                m.Initialize()
                m.Send()
            End Using

            MessageBox.Show("Email inviata con successo!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#Region "Fatturazione Elettronica"
    ''' <summary>
    ''' Unlike the other tests, this builds the message directly with System.Web.Mail, reading row 7
    ''' back after the save. The account sends a message to its own address.
    ''' </summary>
    Private Sub btnTestaMailPecFE_Click(sender As Object, e As EventArgs) Handles btnTestaMailPecFE.Click
        Try
            Salva(False)
            If Not salvaOk Then Exit Sub
            Me.Cursor = Cursors.WaitCursor

            Using db As New GestionaleSempliceDataModels.GSDataModel()
                Dim a = db.Bas_AccountEmail.FirstOrDefault(Function(c) c.IdAccount = 7)
                ' If row 7 is missing nothing is sent, and the success box below is still shown.
                If a IsNot Nothing Then
                    Dim Msg As System.Web.Mail.MailMessage = New System.Web.Mail.MailMessage
                    ' These CDO fields set the server, port 465, authenticated sending with the
                    ' row's user and password, and SSL.
                    Msg.Fields.Add("http://schemas.microsoft.com/cdo/configuration/smtpserver", a.Server)
                    Msg.Fields.Add("http://schemas.microsoft.com/cdo/configuration/smtpserverport", "465")
                    Msg.Fields.Add("http://schemas.microsoft.com/cdo/configuration/sendusing", "2")
                    Msg.Fields.Add("http://schemas.microsoft.com/cdo/configuration/smtpauthenticate", "1") 'CDO SMTP AUTH Constants: auto = 0 basic = 1 ntlm = 2 (used for Exchange authentication)
                    Msg.Fields.Add("http://schemas.microsoft.com/cdo/configuration/sendusername", a.Utente)
                    Msg.Fields.Add("http://schemas.microsoft.com/cdo/configuration/sendpassword", a.Pwd)
                    Msg.Fields.Add("http://schemas.microsoft.com/cdo/configuration/smtpusessl", "true")
                    Msg.From = a.Email
                    Msg.To = a.Email
                    Msg.Subject = "[FE]"
                    Msg.BodyFormat = System.Web.Mail.MailFormat.Text
                    Msg.Body = "[body]"
                    Msg.Priority = System.Web.Mail.MailPriority.High

                    ' SmtpMail.SmtpServer is a shared static property, so this server and port
                    ' stay set for later SmtpMail.Send calls in the process.
                    System.Web.Mail.SmtpMail.SmtpServer = String.Concat(a.Server, ":465")

                    System.Web.Mail.SmtpMail.Send(Msg)
                End If
            End Using
            MessageBox.Show("Email inviata con successo!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' When unchecked, every control on the tab is hidden and then the enable box is shown again so
    ''' the user can turn the tab back on. This depends on the box being a direct child of TabPecFE.
    ''' </summary>
    Private Sub ckbAbilitaMailPecFE_CheckedChanged(sender As Object, e As EventArgs) Handles ckbAbilitaMailPecFE.CheckedChanged
        If ckbAbilitaMailPecFE.Checked Then
            For Each ctl As Control In TabPecFE.Controls
                ctl.Visible = True
            Next
        Else
            For Each ctl As Control In TabPecFE.Controls
                ctl.Visible = False
            Next
            ckbAbilitaMailPecFE.Visible = True
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Applies the same show/hide rule to the customer mail tab.
    ''' </summary>
    Private Sub ckbAbilitaMail_CheckedChanged(sender As Object, e As EventArgs) Handles ckbAbilitaMail.CheckedChanged
        If ckbAbilitaMail.Checked Then
            For Each ctl As Control In tabMail.Controls
                ctl.Visible = True
            Next
        Else
            For Each ctl As Control In tabMail.Controls
                ctl.Visible = False
            Next
            ckbAbilitaMail.Visible = True
        End If
    End Sub


    ''' <summary>
    ''' Applies the same show/hide rule to the mail-from-actions tab.
    ''' </summary>
    Private Sub ckbAbilitaMailAZ_CheckedChanged(sender As Object, e As EventArgs) Handles ckbAbilitaMailAZ.CheckedChanged
        If ckbAbilitaMailAZ.Checked Then
            For Each ctl As Control In tabEmailAzioni.Controls
                ctl.Visible = True
            Next
        Else
            For Each ctl As Control In tabEmailAzioni.Controls
                ctl.Visible = False
            Next
            ckbAbilitaMailAZ.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Checks the SMS credentials by asking the Mobyt connection for the account's credits, then
    ''' shows the MEDIA count.
    ''' </summary>
    Private Sub btn_ValidaeCheckCredito_Click(sender As Object, e As EventArgs) Handles btn_ValidaeCheckCredito.Click
        Try
            If DatiObbligatoriSMS() = False Then
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            ' Hidden first so a failed check leaves no old count on screen.
            Pnl_smsDisponibili.Visible = False

            ' The connection uses the textbox values directly. Salva then stores them, and because
            ' its outcome is not checked, the lookup runs even when the save failed.
            Dim connection As SMSCHTTPConnection = New SMSCHTTPConnection(txt_UserSMS.Text, txt_pwdsms.Text)
            Salva(False)

            ' Only the MEDIA credit type is displayed; if the list has none, the label keeps its
            ' previous text.
            Dim crList As List(Of Credit) = connection.getCredits

            For Each c In crList
                If c.CreditType.Code = CreditType.MEDIA.Code Then
                    Me.lbl_nSMSMEDIA.Text = c.Count
                End If
            Next

            Pnl_smsDisponibili.Visible = True
        Catch ex As Exception
            ' Every exception in this block, whatever its cause, is reported as a connection or
            ' credentials problem. Errors raised inside Salva were already shown there.
            MessageBox.Show("Attenzione! Connessione non riuscita,controllare le credenziali.", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
