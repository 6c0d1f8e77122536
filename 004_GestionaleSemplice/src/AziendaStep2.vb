' Shows, checks and saves a company's identity data, logo and register and tax options as Setting
' values, inside the Main MDI parent. On Load it fills the three combo boxes through LoadCbo and,
' only when the zavesetting Setting reads "ok", copies stored values back into the controls;
' otherwise the controls keep their designer contents. Avanti runs DatiObbligatori, saves every
' field and opens AziendaStep3, while Indietro goes to Benvenuto or Azienda on the same "ok" test.
' The Load, upload and delete handlers all work on the logo file whose path is read into
' immagineAziendale, and KeyPress handlers limit what can be typed into the CAP, fax, telephone
' and province boxes.
Imports System.IO
Imports System.Drawing.Imaging
Imports GestionaleSempliceDataModels.PrivateModels

Public Class AziendaStep2
    ''' <summary>
    ''' Logo path read once, when the form instance is created. It is declared without a type, so it
    ''' holds an Object, and Load, lnkCarica and lnkElimina all read, overwrite or delete the file
    ''' at this path.
    ''' </summary>
    Dim immagineAziendale = ClsCurrent.CurrentPathImgAziendale
    ''' <summary>
    ''' Setting read by key only. Its value "ok" switches the form into edit mode in Load and picks
    ''' the back target in btnIndietro; any other value is treated as a first run.
    ''' </summary>
    Dim verifica As New Setting("zavesetting")

    Private Sub btnEsci_Click(sender As Object, e As EventArgs) Handles btnEsci.Click
        ' MessageBox.Show returns a DialogResult, stored here as an Integer, so the comparison
        ' below works on the enum's numeric value.
        Dim result As Integer = MessageBox.Show("Sicuro di voler abbandonare il setup?", Utility.projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = DialogResult.Yes Then
            ' Closes the MDI parent itself, so leaving here ends the whole setup and not just this
            ' step.
            Main.Close()
        End If
    End Sub

    Private Sub btnIndietro_Click(sender As Object, e As EventArgs) Handles btnIndietro.Click

        ' Same test as in Load: in edit mode the way back is to Benvenuto, otherwise to the
        ' earlier Azienda step. In both cases the target is a default form instance reparented
        ' under Main.
        If verifica.getValore = "ok" Then
            btnIndietro.Text = "Annulla"
            Me.Close()
            Benvenuto.MdiParent = Main
            Benvenuto.Show()
        Else

            Me.Close()
            Azienda.MdiParent = Main
            Azienda.Show()
        End If

    End Sub

    ''' <summary>
    ''' Collects every problem first and shows them all in one dialog, returning False if any was
    ''' found. For example, an empty Indirizzo plus a four-character CAP produce two lines in the
    ''' same message.
    ''' </summary>
    Private Function DatiObbligatori() As Boolean

        Dim messaggio As String = ""


        If Utility.TryParse(txtDenominazione.Text, "") = "" Then
            messaggio &= vbNewLine & " -Inserire Denominazione"
        End If

        If Utility.TryParse(txtIndirizzo.Text, "") = "" Then
            messaggio &= vbNewLine & " -Inserire Indirizzo"
        End If
        If Utility.TryParse(txtCitta.Text, "") = "" Then
            messaggio &= vbNewLine & " -Inserire Città"
        End If
        ' Or does not short-circuit, so both tests always run. A one-letter entry such as "M"
        ' fails the length test even though it is not empty.
        If Utility.TryParse(txtProvincia.Text, "") = "" Or txtProvincia.Text.Length < 2 Then
            messaggio &= vbNewLine & " -Inserire Provincia"
        End If

        ' Any entry shorter than five characters counts as missing, e.g. "2010". txtCap_KeyPress
        ' keeps the box to digits, so a value that passes is five or more digits.
        If Utility.TryParse(txtCap.Text, "") = "" Or txtCap.Text.Length < 5 Then
            messaggio &= vbNewLine & " -Inserire Cap"
        End If

        If Utility.TryParse(txtEmail.Text, "") = "" Then
            messaggio &= vbNewLine & " -Inserire email"
        Else
            If Not (Utility.TryParse(txtEmail.Text, "").Length > 9 AndAlso Utility.TryParse(txtEmail.Text, "").IndexOf("@") <> -1 AndAlso Utility.TryParse(txtEmail.Text, "").IndexOf(".") <> -1) Then
                messaggio &= vbNewLine & " -email formalmente errata"

            End If

        End If


        If Not messaggio.Equals("") Then
            MessageBox.Show("Impossibile procedere a causa dei seguenti motivi:" & messaggio, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Return True

    End Function

    Private Sub btnAvanti_Click(sender As Object, e As EventArgs) Handles btnAvanti.Click

        Try
            ' Nothing is built or saved unless every required field passes, so a failed check
            ' leaves the stored Settings untouched.
            If Not DatiObbligatori() Then Exit Sub
            Dim sottotitolo As String = txtSottotitolo.Text
            ' The placeholder text must match the literal used by the Click, LostFocus and Load
            ' handlers exactly, or the placeholder itself would be saved as the subtitle.
            If txtSottotitolo.Text = "Inserisci una Breve descrizione..." Then
                sottotitolo = ""
            End If

            Dim denominazione As New Setting("denominazione", txtDenominazione.Text)
            Dim sottotitolo_setting As New Setting("sottotitolo", sottotitolo)
            Dim indirizzo As New Setting("indirizzo", txtIndirizzo.Text)
            Dim citta As New Setting("citta", txtCitta.Text)
            Dim provincia As New Setting("provincia", txtProvincia.Text)
            Dim cap As New Setting("cap", txtCap.Text)
            Dim cod_fiscale As New Setting("codFiscale", txtCodiceFiscale.Text)

            Dim p_iva As New Setting("pIva", txtPartitaIva.Text)
            Dim fax As New Setting("fax", TxtFax.Text)
            Dim email As New Setting("email", txtEmail.Text)
            Dim tel As New Setting("tel", txtTelefono.Text)
            Dim home_page As New Setting("homepage", txtHomePage.Text)

            Dim RINumeroREA As New Setting("RINumeroREA", Me.txt_RegImpreseNumeroRea.Text)
            Dim RIProvincia As New Setting("RIProvincia", Me.txt_RegImpreseProv.Text.ToUpper)
            ' The capital is saved in the form returned by Utility.EuroIn with "2". Load reverses
            ' this through tryparseDecimal and EuroOut, defaulting to zero when the stored text
            ' does not parse.
            Dim RICapitaleSociale As New Setting("RICapitaleSociale", Utility.EuroIn(Me.txt_RegImpreseCapSoc.Text, "2"))
            ' Only the Key of the selected pair is stored. If no item were selected, CType would
            ' give Nothing, reading Key would throw, and the Catch below would report it before
            ' any save ran.
            Dim RINumeroSoci As New Setting("RINumeroSoci", CType(Me.cbo_RegImpreseSoci.SelectedItem, KeyValuePairString).Key)
            Dim RIStatoLiquidazione As New Setting("RIStatoLiquidazione", CType(Me.cbo_RegImpreseStatoLiquidazione.SelectedItem, KeyValuePairString).Key)
            Dim RIRegimeFiscale As New Setting("RIRegimeFiscale", CType(Me.Cbo_RegimeFiscale.SelectedItem, KeyValuePairString).Key)
            ' All Setting objects are built before the first save, so a failure while reading the
            ' controls saves nothing. A failure during a save leaves the earlier ones in this list
            ' already written.
            denominazione.save()
            sottotitolo_setting.save()
            indirizzo.save()
            citta.save()
            provincia.save()
            cap.save()
            cod_fiscale.save()
            p_iva.save()
            tel.save()
            email.save()
            fax.save()
            home_page.save()

            RINumeroREA.save()
            RIProvincia.save()
            RICapitaleSociale.save()
            RINumeroSoci.save()
            RIStatoLiquidazione.save()
            RIRegimeFiscale.save()
            ' Runs only after all saves have succeeded, passing the entered email through
            ' Utility.TryParse.
            License.License.log(Utility.projectkey, Utility.VersioneInUso, Utility.TryParse(txtEmail.Text, ""))
            ' Opens the next step as a default instance under Main; this form is not closed here.
            AziendaStep3.MdiParent = Main
            AziendaStep3.Show()

        Catch ex As Exception
            Utility.mostraErrore(ex)

        End Try


    End Sub

    ''' <summary>
    ''' Clearing first means repeated calls never duplicate entries. DisplayMember shows Value while
    ''' the code reads Key, and SelectedIndex 0 gives each box a defined selection before Load tries
    ''' to restore a stored key.
    ''' </summary>
    Public Sub LoadCbo()
        Try
            With cbo_RegImpreseSoci
                .Items.Clear()
                .DisplayMember = "Value"
                .ValueMember = "Key"
                ' A blank pair comes first, so leaving this box alone saves an empty key.
                .Items.Add(New KeyValuePairString() With {.Key = "", .Value = ""})
                .Items.Add(New KeyValuePairString() With {.Key = "SU", .Value = "Socio Unico"})
                .Items.Add(New KeyValuePairString() With {.Key = "SM", .Value = "Societa Pluripersonale"})

                .SelectedIndex = 0
            End With

            With cbo_RegImpreseStatoLiquidazione
                .Items.Clear()
                .DisplayMember = "Value"
                .ValueMember = "Key"
                .Items.Add(New KeyValuePairString() With {.Key = "", .Value = ""})
                .Items.Add(New KeyValuePairString() With {.Key = "LN", .Value = "Non in Liquidazione"})
                .Items.Add(New KeyValuePairString() With {.Key = "LS", .Value = "In stato di Liquidazione"})

                .SelectedIndex = 0
            End With
            ' This list has no blank entry, so index 0 (key "RF01") is preselected and some regime
            ' key is always saved.
            With Cbo_RegimeFiscale
                .Items.Clear()
                .DisplayMember = "Value"
                .ValueMember = "Key"
                .Items.Add(New KeyValuePairString() With {.Key = "RF01", .Value = "Ordinario"})
                .Items.Add(New KeyValuePairString() With {.Key = "RF02", .Value = "Contribuenti minimi (art.1, c.96-117, L. 244/07 )"})
                .Items.Add(New KeyValuePairString() With {.Key = "RF04", .Value = "Agricoltura e attività connesse e pesca (artt.34 e 34-bis, DPR 633/72 )"})
                .Items.Add(New KeyValuePairString() With {.Key = "RF05", .Value = "Vendita sali e tabacchi (art.74, c.1, DPR 633/72 )"})
                .Items.Add(New KeyValuePairString() With {.Key = "RF06", .Value = "Commercio fiammiferi (art.74, c.1, DPR 633/72 )"})
                .Items.Add(New KeyValuePairString() With {.Key = "RF07", .Value = "Editoria (art.74, c.1, DPR 633/72 )"})
                .Items.Add(New KeyValuePairString() With {.Key = "RF08", .Value = "Gestione servizi telefonia pubblica (art.74, c.1, DPR 633/72 )"})
                .Items.Add(New KeyValuePairString() With {.Key = "RF09", .Value = "Rivendita documenti di trasporto pubblico e di sosta (art.74, c.1, DPR 633/72 )"})
                .Items.Add(New KeyValuePairString() With {.Key = "RF10", .Value = "Intrattenimenti, giochi e altre attività di cui alla tariffa allegata al DPR 640/72 (art.74, c.6, DPR 633/72 )"})
                .Items.Add(New KeyValuePairString() With {.Key = "RF11", .Value = "Agenzie viaggi e turismo (art.74-ter, DPR 633/72 )"})
                .Items.Add(New KeyValuePairString() With {.Key = "RF12", .Value = "Agriturismo (art.5, c.2 L. 413/91 )"})
                .Items.Add(New KeyValuePairString() With {.Key = "RF13", .Value = "Vendite a domicilio (art.25-bis, c.6, DPR 600/73 )"})
                .Items.Add(New KeyValuePairString() With {.Key = "RF14", .Value = "Rivendita beni usati, oggetti d'arte, d'antiquariato o da collezione (art.36, DL 41/95 )"})
                .Items.Add(New KeyValuePairString() With {.Key = "RF15", .Value = "Agenzie di vendite all'asta di oggetti d'arte, antiquariato o da collezione (art.40-bis, DL 41/95 )"})
                .Items.Add(New KeyValuePairString() With {.Key = "RF16", .Value = "IVA per cassa P.A. (art.6, c.5, DPR 633/72 )"})
                .Items.Add(New KeyValuePairString() With {.Key = "RF17", .Value = "IVA per cassa soggetti con vol. d'affari inferiore ad euro 200.000 (art.7, DL 185/2008 )"})
                .Items.Add(New KeyValuePairString() With {.Key = "RF18", .Value = "Altro"})
                .Items.Add(New KeyValuePairString() With {.Key = "RF19", .Value = "Regime forfettario (art.1, c.54-89, L. 190/2014 )"})
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            ' Errors here go to a plain MsgBox rather than Utility.mostraErrore, and any boxes
            ' filled before the failure keep their items.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A click empties the box only while it shows the placeholder. LostFocus puts the placeholder back when it is left empty.
    ''' </summary>
    Private Sub txtSottotitolo_Click(sender As Object, e As EventArgs) Handles txtSottotitolo.Click
        If Me.txtSottotitolo.Text = "Inserisci una Breve descrizione..." Then Me.txtSottotitolo.Text = ""
    End Sub

    Private Sub txtSottotitolo_LostFocus(sender As Object, e As EventArgs) Handles txtSottotitolo.LostFocus
        If Me.txtSottotitolo.Text = "" Then Me.txtSottotitolo.Text = "Inserisci una Breve descrizione..."
    End Sub

    Private Sub lnkCarica_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkCarica.LinkClicked
        Try
            Using OpenFileDialog As New OpenFileDialog
                With OpenFileDialog
                    .CheckFileExists = True
                    .ShowReadOnly = False
                    ' The initial file name "*.jpg" is shown to the user as a pattern in the
                    ' dialog's name field.
                    .FileName = "*.jpg"

                    .FilterIndex = 2
                    If .ShowDialog = DialogResult.OK Then
                        ' Both branches load the chosen file and save it to the fixed logo path.
                        ' The existing-file branch deletes the old logo first, and the image is
                        ' re-encoded as JPEG whatever its source format.
                        If File.Exists(immagineAziendale) Then
                            File.Delete(immagineAziendale)
                            ImpostaLogo(.FileName)
                            ImageLogo.Image.Save(immagineAziendale, ImageFormat.Jpeg)
                        Else
                            ImpostaLogo(.FileName)
                            ImageLogo.Image.Save(immagineAziendale, ImageFormat.Jpeg)
                        End If
                        ' Shown after a successful upload so the new logo can be removed again.
                        lnkElimina.Visible = True
                    End If
                End With
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the picture into a new Bitmap and disposes the loaded Image at once, so the source
    ''' file is not held open. The old picture is disposed only after the PictureBox has been given
    ''' the new one.
    ''' </summary>
    Private Sub ImpostaLogo(percorso As String)
        Dim precedente As Image = ImageLogo.Image
        Using img As Image = Image.FromFile(percorso)
            ImageLogo.Image = New Bitmap(img)
        End Using
        If precedente IsNot Nothing Then precedente.Dispose()
    End Sub

    Private Sub AziendaStep2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' These handlers come from Utility and are attached in code, so the capital box gets
            ' its key filtering and its Enter/Leave formatting from there.
            AddHandler txt_RegImpreseCapSoc.KeyPress, AddressOf Utility.TextBox_KeyPressDecimal
            AddHandler txt_RegImpreseCapSoc.Enter, AddressOf Utility.TextBox_EnterEuro
            AddHandler txt_RegImpreseCapSoc.Leave, AddressOf Utility.TextBox_LeaveEuro

            ' Must run before the SetDropDownValuePairString calls below, which need the items to
            ' already exist.
            Me.LoadCbo()
            Dim denominazione As New Setting("denominazione")
            Dim sottotitolo As New Setting("sottotitolo")
            Dim indirizzo As New Setting("indirizzo")
            Dim cap As New Setting("cap")
            Dim citta As New Setting("citta")
            Dim partita_iva As New Setting("pIva")
            Dim provincia As New Setting("provincia")
            Dim cod_fiscale As New Setting("codFiscale")
            Dim tel As New Setting("tel")
            Dim fax As New Setting("fax")
            Dim email As New Setting("email")
            Dim ds As New Setting("homepage")
            Dim tipologia As New Setting("tipologia")


            Dim RINumeroREA As New Setting("RINumeroREA")
            Dim RIProvincia As New Setting("RIProvincia")
            Dim RICapitaleSociale As New Setting("RICapitaleSociale")
            Dim RINumeroSoci As New Setting("RINumeroSoci")
            Dim RIStatoLiquidazione As New Setting("RIStatoLiquidazione")
            Dim RIRegimeFiscale As New Setting("RIRegimeFiscale")

            ' The stored values and the logo are loaded only in edit mode. On a first run the text
            ' boxes keep their designer defaults.
            If verifica.getValore = "ok" Then

                btnIndietro.Text = "Annulla"

                Me.txtDenominazione.Text = denominazione.getValore
                Me.txtSottotitolo.Text = sottotitolo.getValore
                ' A stored subtitle of "False" is treated like an empty one and replaced by the
                ' placeholder.
                If (Me.txtSottotitolo.Text = "False") Or (Me.txtSottotitolo.Text = "") Then Me.txtSottotitolo.Text = "Inserisci una Breve descrizione..."

                Me.txtIndirizzo.Text = indirizzo.getValore
                Me.txtCap.Text = cap.getValore
                Me.txtCitta.Text = citta.getValore
                Me.txtPartitaIva.Text = partita_iva.getValore
                Me.txtCodiceFiscale.Text = cod_fiscale.getValore
                Me.txtProvincia.Text = provincia.getValore
                Me.txtTelefono.Text = tel.getValore
                Me.txtEmail.Text = email.getValore
                Me.TxtFax.Text = fax.getValore
                Me.txtHomePage.Text = ds.getValore


                Me.txt_RegImpreseCapSoc.Text = Utility.EuroOut(Utility.tryparseDecimal(RICapitaleSociale.getValore, Decimal.Zero), "2")
                Me.txt_RegImpreseProv.Text = RIProvincia.getValore
                Me.txt_RegImpreseNumeroRea.Text = RINumeroREA.getValore

                Utility.SetDropDownValuePairString(Me.cbo_RegImpreseSoci, RINumeroSoci.getValore)
                Utility.SetDropDownValuePairString(Me.cbo_RegImpreseStatoLiquidazione, RIStatoLiquidazione.getValore)
                Utility.SetDropDownValuePairString(Me.Cbo_RegimeFiscale, RIRegimeFiscale.getValore)
                ' With no saved logo, the built-in file resource is shown and lnkElimina keeps its
                ' designer visibility.
                If Not File.Exists(immagineAziendale) Then
                    ImageLogo.Image = My.Resources.file
                Else
                    ' The logo is copied into a new bitmap and the file is closed right away.
                    ' This releases the handle on the file that the upload and
                    ' delete handlers replace or remove.
                    ImpostaLogo(immagineAziendale)
                    lnkElimina.Visible = True
                End If
            End If
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub lnkElimina_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkElimina.LinkClicked
        Try

            ' The delete runs only if the logo file exists, after which the resource image
            ' replaces it and a confirmation is shown. The link is hidden in every non-throwing
            ' case, including when the file was already gone.
            If File.Exists(immagineAziendale) Then
                Dim fs As New System.IO.FileStream(immagineAziendale, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                ImageLogo.Image = System.Drawing.Image.FromStream(fs)
                ' The stream is closed before File.Delete, so the delete is not blocked by this
                ' handler's own handle on the file.
                fs.Close()
                System.IO.File.Delete(immagineAziendale)
                ImageLogo.Image = My.Resources.file
                MessageBox.Show("Logo eliminato con successo!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            lnkElimina.Visible = False
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub
    Private Sub InserisciSoloLettere(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs)
        Dim Carattere As Int16 = Asc(e.KeyChar) 'finisce nel seguente dato il car...
        If (Carattere < 65 And Carattere <> 24 And Carattere <> 8) Then 'Se il carattere non rientra nelle lettere 'alpahbet'  DEL CAR 24 E BACKSAPCE 8
            Carattere = 0   'inserisce il numerale neutrale 0
        ElseIf (Carattere > 90 And Carattere < 97) Then 'come sopra, sono i caratteri da 91 a 97 (parentesi quadra aperta ad apici in giu) 
            Carattere = 0
        ElseIf (Carattere > 122) Then
            Carattere = 0 'sono valori ascii che vanno oltre il 122 (spazio, è minore del 65
        End If
        e.KeyChar = Chr(Carattere) 'torna il carattere....
    End Sub
    Private Sub InserisciSoloNumeri(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs)
        Dim Carattere As Int16 = Asc(e.KeyChar) 'finisce nel seguente dato il car...
        If (Carattere < 48 And Carattere <> 24 And Carattere <> 8) Then 'DEL CAR 24 E BACKSAPCE 8
            Carattere = 0   'inserisce il numerale neutrale 0
        ElseIf (Carattere > 57) Then
            Carattere = 0
        End If
        e.KeyChar = Chr(Carattere) 'torna il carattere....
    End Sub
    ''' <summary>
    ''' Digit filter shared by the CAP, fax and telephone boxes; the sender argument is not used.
    ''' Codes 48 to 57, backspace 8 and 24 pass unchanged, and every other key, e.g. "-" (45) or "a"
    ''' (97), is replaced by code 0 rather than marked Handled.
    ''' </summary>
    Private Sub controllaCaratteri(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs)
        Dim Carattere As Int16 = Asc(e.KeyChar) 'finisce nel seguente dato il car...
        If (Carattere < 48 And Carattere <> 24 And Carattere <> 8) Then 'DEL CAR 24 E BACKSAPCE 8
            Carattere = 0   'inserisce il numerale neutrale 0
        ElseIf (Carattere > 57) Then
            Carattere = 0
        End If
        e.KeyChar = Chr(Carattere) 'torna il carattere....
    End Sub
    ''' <summary>
    ''' Each of the three KeyPress handlers just forwards its event to controllaCaratteri.
    ''' </summary>
    Private Sub txtCap_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCap.KeyPress
        controllaCaratteri(txtCap, e)
    End Sub
    Private Sub TxtFax_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtFax.KeyPress
        controllaCaratteri(TxtFax, e)
    End Sub
    Private Sub txtTelefono_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTelefono.KeyPress
        controllaCaratteri(txtTelefono, e)
    End Sub
    Private Sub txtOnlyLetter_KeyPress(sender As Object, e As KeyPressEventArgs)
        If Not Char.IsLetter(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Despite its name, this handles KeyPress on the province box. It keeps A to Z (65 to 90), a
    ''' to z (97 to 122), backspace 8 and 24, and swaps any other key for code 0. For example "["
    ''' (91) and the space (32) are replaced, while "m" (109) passes.
    ''' </summary>
    Private Sub txtProvincia_TextChanged(sender As Object, e As KeyPressEventArgs) Handles txtProvincia.KeyPress
        Dim Carattere As Int16 = Asc(e.KeyChar) 'finisce nel seguente dato il car...
        If (Carattere < 65 And Carattere <> 24 And Carattere <> 8) Then 'Se il carattere non rientra nelle lettere 'alpahbet'  DEL CAR 24 E BACKSAPCE 8
            Carattere = 0   'inserisce il numerale neutrale 0
        ElseIf (Carattere > 90 And Carattere < 97) Then 'come sopra, sono i caratteri da 91 a 97 (parentesi quadra aperta ad apici in giu) 
            Carattere = 0
        ElseIf (Carattere > 122) Then
            Carattere = 0 'sono valori ascii che vanno oltre il 122 (spazio, è minore del 65
        End If
        e.KeyChar = Chr(Carattere) 'torna il carattere....
    End Sub
End Class
