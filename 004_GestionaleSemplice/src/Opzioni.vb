' Lets the user view and change the application's options and the master database connection
' string, and shows the e-invoice sending choices. On load, the regime combo and the connection
' string are filled first. Each stored Setting key is then mapped onto its control, two
' comma-separated lists of nation ids are read, and the contributions and withholding controls are
' synced to the loaded values. On save, the form is validated and every control placed directly on
' a tab page is written as a Setting keyed by its Tag. The sending mode and partner credentials
' are stored under fixed keys, menu visibility in Main is updated, and the connection string is
' saved last.
Imports GestionaleSempliceDataModels.Service.DBCoreUtenti
Imports JalleNor.DBCoreUtenti.Database
Imports MySql.Data.MySqlClient
Public Class Opzioni
    Dim objConn As MySqlConnection
    Dim settings() As Setting
    ''' <summary>
    ''' Nation ids parsed from the PCH4NazCEId setting by RetrieveListeNazioni, or replaced
    ''' wholesale by ValorizzaListaCE.
    ''' </summary>
    Dim listanazioniidCE As New List(Of Integer)
    Dim listanazioniidEXC As New List(Of Integer)

    Private Sub Opzioni_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles Me.Load
        Try
            ' Runs before the settings loop so that CboRegimi already has its data source when
            ' ABIREGCONMIN selects a value in it.
            LoadRegimi()
            CaricaDatiConnessione()
            Dim stK As New Setting()
            ' Each stored key is matched by exact, case-sensitive name, and keys without a
            ' matching Case are ignored. Boolean values are read with Convert.ToBoolean, which
            ' accepts the "True"/"False" strings that Salva writes through CStr. Any other text
            ' throws, and the outer Catch then skips the rest of Load.
            For Each sTmpKey In stK.getAllKeys()
                Dim sTmpValue As String = sTmpKey.valore.ToString()
                Dim chiave As String = sTmpKey.chiave.ToString()
                Select Case chiave
                    Case "FLGNUMNOTECREDITO"
                        chk_numNotecredito.Checked = Convert.ToBoolean(sTmpValue)
                    Case "DesRifFattura"
                        txt_DesRifFattura.Text = sTmpValue
                    Case "FLGCONTRRITACCONTO"
                        chk_ContrRitAcconto.Checked = Convert.ToBoolean(sTmpValue)
                    Case "FLGRITACCONTO"
                        ChkRitenutaAcconto.Checked = Convert.ToBoolean(sTmpValue)
                    Case "VISTIPODDT"
                        chk_GestTipoDDT.Checked = Convert.ToBoolean(sTmpValue)
                    Case "REGCONMIN"
                        Chk_RegimeMinimi.Checked = Convert.ToBoolean(sTmpValue)

                    Case "FLGVALUTEMULTIPLE"
                        chk_valutemultiple.Checked = Convert.ToBoolean(sTmpValue)
                    Case "FLGABIDDT"
                        chk_abiddt.Checked = Convert.ToBoolean(sTmpValue)
                    Case "ABIREGCONMIN"
                        Utility.SetDropDownValuePair(CboRegimi, Utility.TryParse(sTmpValue, 0))
                    ' The key is recognised but leaves every control unchanged.
                    Case "PrintFilePath"
                    Case "ContributiAbilita"
                        ckbContributi.Checked = Convert.ToBoolean(sTmpValue)
                    Case "ContributiDes"
                        txtContributiDes.Text = Utility.TryParse(sTmpValue, "")
                    Case "ContributiVal"
                        txtContributiVal.Text = Utility.TryParse(sTmpValue, "")
                    Case "TestoAggIntestazione"
                        txtAggInt.Text = Utility.TryParse(sTmpValue, "")
                    Case "AllegatiFilePath"
                        txt_AllegatiFilePath.Text = Utility.TryParse(sTmpValue, "")
                    Case "FlgTipoInvioFE"
                        Dim x As String = Utility.TryParse(sTmpValue, "")

                        ' Codes 1, 2 and 3 are the same ones Salva writes back. Any other value
                        ' leaves all three option buttons as they are.
                        Select Case x
                            Case "1"
                                optSemplice.Checked = True
                            Case "2"
                                OptPec.Checked = True
                            Case "3"
                                OptPartner.Checked = True

                        End Select

                    Case "FEUserpartner"
                        txtuserpartner.Text = Utility.TryParse(sTmpValue, "")
                    Case "FEPwdpartner"
                        txtpwdpartner.Text = Utility.TryParse(sTmpValue, "")

                    Case Else
                End Select
            Next
            RetrieveListeNazioni()
            ' When no attachments folder is stored yet, the current PDF path is used as the
            ' default and saved at once, so it persists even if the user never presses Save.
            If Utility.TryParse(txt_AllegatiFilePath.Text, "") = "" Then
                txt_AllegatiFilePath.Text = ClsCurrent.CurrentPathFilePdf
                Dim usAllegati As New Setting("AllegatiFilePath", Utility.TryParse(txt_AllegatiFilePath.Text, ""))
                usAllegati.save()

            End If

            AddHandler txtContributiVal.KeyPress, AddressOf Utility.TextBox_KeyPressDecimal
            AddHandler txtContributiVal.Enter, AddressOf Utility.TextBox_EnterEuro
            AddHandler txtContributiVal.Leave, AddressOf Utility.TextBox_LeaveEuro
            ' Attached only after the settings have been applied, so setting Checked during load
            ' does not pop up the warning.
            AddHandler chk_numNotecredito.CheckedChanged, AddressOf chk_numNotecredito_CheckedChanged
            ' The handler is called directly because CheckedChanged fires only on a change. A box
            ' that loads unchecked would otherwise keep its designer colours and stay editable.
            ckbContributi_CheckedChanged(Nothing, Nothing)

            ChkRitenutaAcconto_CheckedChanged(Nothing, Nothing)

        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Binds the regime list with Key as the stored value and Value as the text, then preselects
    ''' the repository's default regime when it has one. Errors are rethrown to Load's handler.
    ''' </summary>
    Private Sub LoadRegimi()
        Try
            CboRegimi.DisplayMember = "Value"
            CboRegimi.ValueMember = "Key"
            Dim RegimiRep As New GestionaleSempliceDataModels.RepoBasRegimi

            CboRegimi.DataSource = RegimiRep.ListaRepoBasRegimi

            Dim kvRegimePreferito As GestionaleSempliceDataModels.PrivateModels.KeyValuePair = RegimiRep.Predefinito
            If kvRegimePreferito IsNot Nothing Then
                Utility.SetDropDownValuePair(CboRegimi, kvRegimePreferito.Key)
            End If

            RegimiRep = Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Reads two settings holding comma-separated ids. For example, "3,7,12" adds 3, 7 and 12 to
    ''' the list, each part going through Utility.TryParse with 0 as the default. The ids are
    ''' appended, not replaced, and an empty setting adds nothing.
    ''' </summary>
    Private Sub RetrieveListeNazioni()
        Try
            Dim st As New Setting("PCH4NazCEId")
            Dim stEXC As New Setting("PCH4NazEXCId")

            Dim chiaveCE As String = st.getValore()
            Dim chiaveEXC As String = stEXC.getValore()

            If Utility.TryParse(chiaveCE, "") <> "" Then
                Dim chiaveCEList As String() = chiaveCE.Split(","c)
                For Each chiavePart As String In chiaveCEList
                    listanazioniidCE.Add(Utility.TryParse(chiavePart, 0))
                Next

            End If
            If Utility.TryParse(chiaveEXC, "") <> "" Then
                Dim chiaveEXCList As String() = chiaveEXC.Split(","c)
                For Each chiavePart As String In chiaveEXCList
                    listanazioniidEXC.Add(Utility.TryParse(chiavePart, 0))
                Next
            End If


        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try

    End Sub

    Private Sub cmdSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cmdSalva.Click
        Try
            Salva(True)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try

    End Sub

    ''' <summary>
    ''' IbAlert only controls the success message. Validation failure returns before the cursor
    ''' changes or anything is written.
    ''' </summary>
    Private Sub Salva(ByVal IbAlert As Boolean)
        Try
            If Not DatiObbligatori() Then
                Return
            End If
            Me.Cursor = Cursors.WaitCursor

            Dim currentSetting As New Setting()


            ' Only controls directly inside a tab page are visited, and each one's Tag is used as
            ' the setting key. Controls nested in panels or group boxes are not reached by this
            ' loop.
            For Each currentTab In tabOpzioni.TabPages
                For Each currentControl As Control In currentTab.Controls
                    'CHECKBOX
                    If TypeOf currentControl Is CheckBox Then
                        currentSetting = New Setting(currentControl.Tag, CStr(CType(currentControl, CheckBox).Checked))
                        currentSetting.save()
                    End If
                    'TEXTBOX
                    If TypeOf currentControl Is TextBox Then
                        ' The nextFatturazione box falls back to 1 rather than an empty string.
                        If currentControl.Tag = "nextFatturazione" Then
                            currentSetting = New Setting(currentControl.Tag, Utility.TryParse(CType(currentControl, TextBox).Text, 1))
                        Else
                            currentSetting = New Setting(currentControl.Tag, Utility.TryParse(CType(currentControl, TextBox).Text, ""))

                        End If
                        currentSetting.save()
                    End If

                    'COMBOBOX
                    If TypeOf currentControl Is ComboBox Then
                        ' The combo saves its bound Key, or 0 when nothing is selected.
                        currentSetting = New Setting(currentControl.Tag, Utility.TryParse(CType(currentControl, ComboBox).SelectedValue, 0))
                        currentSetting.save()
                    End If

                    'DateTimePiker
                    If TypeOf currentControl Is DateTimePicker Then
                        Dim sValoreDatePicker As String = ""
                        With CType(currentControl, DateTimePicker)
                            ' Only the time part is kept, as two-digit hours and minutes. For
                            ' example, 9:05 is saved as "09:05".
                            sValoreDatePicker = .Value.Hour.ToString("00") & ":" & .Value.Minute.ToString("00")
                        End With
                        currentSetting = New Setting(currentControl.Tag, sValoreDatePicker)
                        currentSetting.save()
                    End If
                Next
            Next
            ' Despite its name, this holds the sending-mode code 1, 2 or 3 that is stored under
            ' FlgTipoInvioFE.
            Dim fileName As String
            If optSemplice.Checked Then fileName = "1"
            If OptPec.Checked Then fileName = "2"

            ' Partner credentials are written only in partner mode. With the other modes,
            ' previously stored values stay untouched.
            If OptPartner.Checked Then
                fileName = "3"
                currentSetting = New Setting("FEUserpartner", txtuserpartner.Text)
                currentSetting.save()
                currentSetting = New Setting("FEPwdpartner", txtpwdpartner.Text)
                currentSetting.save()

            End If

            currentSetting = New Setting("FlgTipoInvioFE", fileName)
            currentSetting.save()

            ''Aggiorno Valute
            Main.ValuteToolStripMenuItem.Visible = chk_valutemultiple.Checked
            Main.DDTToolStripMenuItem.Visible = chk_abiddt.Checked
            Main.DocumentoDiTraspostoToolStripMenuItem.Visible = chk_abiddt.Checked

            ' Runs after all settings are stored. A failure here reaches the Catch below, but the
            ' settings written above are already saved.
            SalvaDatiConnessione()

            If IbAlert Then
                MessageBox.Show("Modifica effettuata con successo!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            Utility.mostraErrore(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the text box value in a DTOBas_DataBase and hands it to SrvDataBaseMaster. Exceptions
    ''' pass up to Salva.
    ''' </summary>
    Private Sub SalvaDatiConnessione()
        Try
            Dim rep As New GestionaleSempliceDataModels.Service.DBCoreUtenti.SrvDataBaseMaster
            Dim DataBaseModel As New JalleNor.DBCoreUtenti.Database.DTOBas_DataBase
            DataBaseModel.DbConnection = Utility.TryParse(txt_StringaConnessione.Text, "")
            rep.SalvaDatiConnessioneMaster(DataBaseModel)


        Catch ex As Exception
            Throw

        End Try
    End Sub
    ''' <summary>
    ''' Called from Load before the settings loop. An exception here propagates to Load's Catch, so
    ''' none of the settings get applied.
    ''' </summary>
    Private Sub CaricaDatiConnessione()
        Try
            Dim rep As New GestionaleSempliceDataModels.Service.DBCoreUtenti.SrvDataBaseMaster
            Dim DataBaseModel As DTOBas_DataBase = rep.LeggiDatiConnessioneMaster()
            txt_StringaConnessione.Text = DataBaseModel.DbConnection

        Catch ex As Exception
            Throw

        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Closing a modal dialog only hides it (Hide would leave Main disabled under Mono). Load
        ' runs once per instance, so showing it again does not reload the settings.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks only apply when contributions are enabled, and every problem is collected into one
    ''' message. For example, an empty description together with a value of "0" produces two lines
    ''' and returns False.
    ''' </summary>
    Private Function DatiObbligatori() As Boolean
        Dim sErrore As String = ""

        If ckbContributi.Checked Then
            If Utility.TryParse(txtContributiDes.Text, "").Equals("") Then sErrore &= vbCrLf & " - Inserire Descrizione Contributi"
            If Utility.TryParse(txtContributiVal.Text, "").Equals("") Or Utility.tryparseDecimal(txtContributiVal.Text, 0) = 0 Then sErrore &= vbCrLf & " - Inserire Percentuale Contributi"

        End If

        If Not sErrore.Equals("") Then
            MessageBox.Show("Impossibile procedere:" & sErrore, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Yellow marks the fields as editable and required, while silver with ReadOnly shows them as
    ''' disabled.
    ''' </summary>
    Private Sub ckbContributi_CheckedChanged(sender As Object, e As EventArgs) Handles ckbContributi.CheckedChanged
        If ckbContributi.Checked Then
            txtContributiDes.BackColor = Color.Yellow
            txtContributiVal.BackColor = Color.Yellow
            txtContributiDes.ReadOnly = False
            txtContributiVal.ReadOnly = False
        Else
            txtContributiDes.ReadOnly = True
            txtContributiVal.ReadOnly = True
            txtContributiDes.BackColor = Color.Silver
            txtContributiVal.BackColor = Color.Silver

        End If
    End Sub

    ''' <summary>
    ''' Wired through AddHandler in Load, not Handles, so it only reacts to changes the user makes
    ''' after loading.
    ''' </summary>
    Private Sub chk_numNotecredito_CheckedChanged(sender As Object, e As EventArgs)
        MessageBox.Show("Attenzione! la modifica di questa impostazione avrà effetto solo sui nuovi documenti emessi.", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Unchecking withholding hides the dependent contribution flag and clears it, so a hidden flag
    ''' cannot remain checked.
    ''' </summary>
    Private Sub ChkRitenutaAcconto_CheckedChanged(sender As Object, e As EventArgs) Handles ChkRitenutaAcconto.CheckedChanged

        If ChkRitenutaAcconto.Checked Then
            chk_ContrRitAcconto.Visible = True
        Else
            chk_ContrRitAcconto.Visible = False
            chk_ContrRitAcconto.Checked = False
        End If
    End Sub

    Private Sub btn_AllegatiFilePath_Click(sender As Object, e As EventArgs) Handles btn_AllegatiFilePath.Click
        Dim s As String = ""
        If fbd_AllegatiFilePath.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' A trailing backslash is appended, so "C:\Docs" becomes "C:\Docs\". The text changes
            ' only when the dialog returns OK.
            s = Utility.TryParse(fbd_AllegatiFilePath.SelectedPath, "") & "\"
            txt_AllegatiFilePath.Text = s.Trim()
        End If
    End Sub

    ''' <summary>
    ''' The field takes the caller's list itself, so later changes the caller makes to that list are
    ''' seen here. Both loops build ", "-prefixed strings, and Mid(...,3) drops the leading
    ''' separator. For example, names Italia and Francia give ", Italia, Francia", which becomes
    ''' "Italia, Francia".
    ''' </summary>
    Public Sub ValorizzaListaCE(ListaSelezionatiId As List(Of Integer), ListaSElezionatinomi As List(Of String))
        Try
            listanazioniidCE = ListaSelezionatiId
            Dim stringheNazioniCE As String = ""
            Dim stringheNazioniCEID As String = ""
            For Each stringacomune As String In ListaSElezionatinomi
                stringheNazioniCE = stringheNazioniCE + ", " + stringacomune
            Next
            For Each stringacomuneid As Integer In ListaSelezionatiId
                stringheNazioniCEID = stringheNazioniCEID & ", " & Utility.TryParse(stringacomuneid, "")
            Next
            stringheNazioniCE = Mid(stringheNazioniCE, 3)
            stringheNazioniCEID = Mid(stringheNazioniCEID, 3)

        Catch ex As Exception

        End Try
    End Sub


    Private Sub OptPartner_CheckedChanged(sender As Object, e As EventArgs) Handles OptPartner.CheckedChanged

        VisualizzaOpzioniPec()

    End Sub

    Private Sub OptPec_CheckedChanged(sender As Object, e As EventArgs) Handles OptPec.CheckedChanged
        VisualizzaOpzioniPec()
    End Sub

    Private Sub optSemplice_CheckedChanged(sender As Object, e As EventArgs) Handles optSemplice.CheckedChanged
        VisualizzaOpzioniPec()
    End Sub

    ''' <summary>
    ''' All three option handlers route here, so exactly the controls of the chosen mode are shown:
    ''' the PEC button for PEC and the panel for partner.
    ''' </summary>
    Private Sub VisualizzaOpzioniPec()
        btnconfigdatipec.Visible = OptPec.Checked

        PnlPartner.Visible = OptPartner.Checked
    End Sub

    ''' <summary>
    ''' Opens the account form as a modal dialog from the PEC button.
    ''' </summary>
    Private Sub btnconfigdatipec_Click(sender As Object, e As EventArgs) Handles btnconfigdatipec.Click
        Dim frm As New FrmAccount
        frm.ShowDialog()
    End Sub
End Class
