Imports System.ComponentModel
Imports System.Configuration
Imports System.Net.Mail
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports GestionaleSempliceDataModels
Imports MySql.Data.MySqlClient
Imports SupportUtility
Imports ZalmeLia

''' <summary>
''' Program-wide values and helpers. A module, so its members are also used unqualified. The parsing
''' and formatting helpers are those of SupportUtility.Utilities and ZalmeLia.GsControlUtility.
''' </summary>
Public Module Utility

    ''' <summary>
    ''' projectName is the caption of every message box in this module, and projectkey is the key
    ''' passed to the licence check.
    ''' </summary>
    Public Const projectName As String = "Gestionale Semplice"
    Public Const projectkey As String = "GestionaleSemplice"
    ''' <summary>Schema versions, written to the project table of the company and core databases.</summary>
    Public Const VersioneInUso As Integer = 1
    Public Const VersioneDBCore As Integer = 1
    Public Const DbCoreUtenti As String = "DbCoreUtenti"
    Public Const scriptDB As String = "Database\GestionaleSemplice.sql"
    Public Const scriptCoreUtenti As String = "Database\DbCoreUtenti.sql"
    Public Const RegioneEstera As String = "Regione Estera "

    ''' <summary>
    ''' Trial quota: without a valid licence each kind of record (documents per type, customers,
    ''' products...) can be added while fewer than this many exist.
    ''' </summary>
    Public Const QuotaProva As Integer = 30

    ''' <summary>Workstation that takes its connection from the master (appSettings "slave").</summary>
    Public ReadOnly slave As Boolean = Utilities.TryParse(ConfigurationManager.AppSettings("slave"), False)

    ''' <summary>Activity type code, the part of setting "tipologia" before the "-".</summary>
    Public TipologiaAttivita As String = ""
    ''' <summary>Bas_TipologiaProdotti rows whose visibility follows the activity type.</summary>
    Public Const idTipologiaProdottoAutovettura As Byte = 3
    Public Const idTipologiaProdottoImpresa As Byte = 4

    Public ReadOnly ColorCampiObbligatori As Color = Color.Yellow
    Public ReadOnly ColorCampiFacoltativi As Color = Color.White

    Public Enum Tabella
        Vettori
        Produttori
        Porto
        IncaricatoTrasporto
        CasualiTrasporto
        AspettoBeni
        Valute
        UnitaMisura
        TipologiaDDT
        MetodiPagamento
        ContoSpese
    End Enum

#Region "Parse"
    ''' <summary>
    ''' The overload is chosen by the type of DefReturn, so TryParse(x, "") returns a String,
    ''' TryParse(x, 0) an Integer and TryParse(x, 0.0) a Double. Each one hands the work to
    ''' SupportUtility.Utilities.
    ''' </summary>
    Public Function TryParse(par As Object, DefReturn As String) As String
        Return Utilities.TryParse(par, DefReturn)
    End Function
    Public Function TryParse(par As Object, DefReturn As Integer) As Integer
        Return Utilities.TryParse(par, DefReturn)
    End Function
    Public Function TryParse(par As Object, DefReturn As Short) As Short
        Return Utilities.TryParse(par, DefReturn)
    End Function
    Public Function TryParse(par As Object, DefReturn As Boolean) As Boolean
        Return Utilities.TryParse(par, DefReturn)
    End Function
    Public Function TryParse(par As Object, DefReturn As Decimal) As Decimal
        Return Utilities.TryParse(par, DefReturn)
    End Function
    Public Function TryParse(par As Object, DefReturn As Double) As Double
        Return Utilities.TryParse(par, DefReturn)
    End Function
    Public Function TryParse(par As Object, DefReturn As Date) As Date
        Return Utilities.TryParse(par, DefReturn)
    End Function
    Public Function TryParseByte(par As Object, DefReturn As Byte) As Byte
        Return Utilities.TryParseByte(par, DefReturn)
    End Function
    ''' <summary>
    ''' Uses GsControlUtility rather than the Utilities parser behind TryParse(par, Decimal).
    ''' </summary>
    Public Function tryparseDecimal(val As Object, defval As Decimal) As Decimal
        Return GsControlUtility.tryparseDecimal(val, defval)
    End Function
    Public Function tryparseDouble(val As Object, defval As Double) As Double
        Return Utilities.TryParse(val, defval)
    End Function

    ''' <summary>The trimmed text, or DefReturn when it is empty.</summary>
    Public Function TryParseDefault(par As Object, DefReturn As String) As String
        ' A blank layout field thus falls back, so TryParseDefault("", "Verdana") gives "Verdana",
        ' and any non-blank text is returned as read.
        Dim s As String = TryParse(par, "")
        Return If(s = "", DefReturn, s)
    End Function

    Public Function BoolToInt(var As Boolean, DefReturn As Integer) As Integer
        Return Utilities.BoolToNumber(var, DefReturn)
    End Function
    Public Function BoolToByte(var As Boolean, DefReturn As Byte) As Byte
        Return Utilities.BoolToNumber(var, DefReturn)
    End Function
    Public Function IntToBool(var As Integer, DefReturn As Boolean) As Boolean
        ' Any nonzero value, such as -1 or 2, gives True.
        Return var <> 0
    End Function
    ''' <summary>1 shows as "Si", anything else as "No", as the grids read them back.</summary>
    Public Function ConvertBitToString(var As Integer) As String
        Return If(var = 1, "Si", "No")
    End Function
#End Region

#Region "Output"
    Public Function DateOutput(par As Object) As String
        Return GsControlUtility.DateOutput(par)
    End Function
    Public Function DateLongOutput(par As Object) As String
        Return GsControlUtility.DateLongOutput(par)
    End Function
    ''' <summary>Time of day as "HH:mm"; blank when par is no date.</summary>
    Public Function OraOutput(par As Object) As String
        Try
            ' DBNull is tested first because CDate cannot convert it. Any other value that is no
            ' date makes CDate throw and ends in the Catch.
            If par Is DBNull.Value Then Return ""
            Return CDate(par).ToString("HH:mm")
        Catch ex As Exception
            Return ""
        End Try
    End Function
    Public Function EuroOut(Num As Decimal, Optional NumDec As String = "2") As String
        Return GsControlUtility.EuroOut(Num, NumDec)
    End Function
    Public Function EuroOutSimbolo(Num As Decimal, Optional NumDec As String = "2") As String
        ' The euro sign is always written, whatever currency is set. ValutaOutSimbolo below takes
        ' the symbol from the caller instead.
        Return "€ " & EuroOut(Num, NumDec)
    End Function
    Public Function ValutaOutSimbolo(valuta As String, Num As Decimal, Optional NumDec As String = "2") As String
        ' The caller's currency text comes first, then one space, then the number formatted by
        ' Utilities.ValutaOut.
        Return valuta & " " & Utilities.ValutaOut(Num, NumDec)
    End Function
    ''' <summary>The editable form of an amount: no thousands separator, NumDec decimals.</summary>
    Public Function EuroIn(testo As String, Optional NumDec As String = "2") As String
        ' The F format has no thousands grouping, so 1234.5 with NumDec "2" gives 1234.50 with the
        ' current culture's decimal separator. Text that tryparseDecimal cannot read falls back to
        ' 0.
        Return String.Format("{0:F" & NumDec & "}", tryparseDecimal(testo, 0))
    End Function
    ''' <summary>Drops the characters a file name cannot hold, so "12" and "/A" give "12A".</summary>
    Public Function SostituisciCarattereSpeciale(testo As String) As String
        Dim s As String = TryParse(testo, "")
        ' The explicit list is appended to the platform set, and a character listed twice only
        ' makes its second Replace find nothing.
        For Each c In IO.Path.GetInvalidFileNameChars().Concat("\/:*?""<>|")
            s = s.Replace(c, "")
        Next
        Return s
    End Function
#End Region

#Region "Checks"
    Public Function DatasetIsFull(Ds As DataSet) As Boolean
        Return GsControlUtility.DatasetIsFull(Ds)
    End Function
    Public Function DataTableIsFull(Ds As DataSet) As Boolean
        ' AndAlso stops at the first false test, so a Nothing dataset or one with no tables
        ' returns False without an exception. Only the first table is checked.
        Return Ds IsNot Nothing AndAlso Ds.Tables.Count > 0 AndAlso Ds.Tables(0).Rows.Count > 0
    End Function
    Public Function EmailAddressChecker(email As String) As Boolean
        Return Regex.IsMatch(TryParse(email, ""), "^[^@\s]+@[^@\s]+\.[^@\s]+$")
    End Function
    ''' <summary>False, after a warning, when the period starts after it ends.</summary>
    Public Function ControlloDate(dal As DateTimePicker, al As DateTimePicker) As Boolean
        ' An unchecked picker means an open end, so the check runs only when both are set.
        ' Comparing .Date ignores the time, so two values on the same day always pass.
        If dal.Checked AndAlso al.Checked AndAlso dal.Value.Date > al.Value.Date Then
            MessageBox.Show("Attenzione! La data iniziale è successiva alla data finale.", projectName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        Return True
    End Function
    Public Sub mostraErrore(ex As Exception)
        MessageBox.Show(ex.Message, projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
    Public Sub mostraErrore(err As ErrObject)
        MessageBox.Show(err.Description, projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
#End Region

#Region "Combo"
    ''' <summary>Selects the item whose ValueMember equals value (numbers compare by value); none matching clears the selection.</summary>
    Public Sub SetDropDownValuePair(cbo As ComboBox, value As Object)
        ' Items are scanned in order and the first match wins.
        For i As Integer = 0 To cbo.Items.Count - 1
            Dim item = cbo.Items(i)
            Dim v As Object = item
            ' With no ValueMember, or one the item has no property for, the item itself is
            ' compared.
            If cbo.ValueMember <> "" Then
                Dim p = TypeDescriptor.GetProperties(item).Find(cbo.ValueMember, True)
                If p IsNot Nothing Then v = p.GetValue(item)
            End If
            If v IsNot Nothing AndAlso value IsNot Nothing AndAlso
                If(IsNumeric(v) AndAlso IsNumeric(value), CDec(v) = CDec(value), v.ToString = value.ToString) Then
                cbo.SelectedIndex = i
                Exit Sub
            End If
        Next
        ' Reached only when no item matched, so the combo is left with nothing selected.
        cbo.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' This wrapper and the typed ones below all pass straight to SetDropDownValuePair and differ
    ''' only in their parameter type.
    ''' </summary>
    Public Sub SetDropDownValuePairs(Of T)(cbo As ComboBox, value As T)
        SetDropDownValuePair(cbo, value)
    End Sub
    Public Sub SetDropDownValuePairString(cbo As ComboBox, value As String)
        SetDropDownValuePair(cbo, value)
    End Sub
    Public Sub SetDropDownValuePairInt(cbo As ComboBox, value As Integer)
        SetDropDownValuePair(cbo, value)
    End Sub
    Public Sub SetDropDownValueNumerazioneDocumenti(cbo As ComboBox, value As Integer)
        SetDropDownValuePair(cbo, value)
    End Sub
    Public Sub SetDropDownValueSpese(cbo As ComboBox, value As Integer)
        SetDropDownValuePair(cbo, value)
    End Sub
    Public Sub SetDropDownValueProdottiLista(cbo As ComboBox, value As Long)
        SetDropDownValuePair(cbo, value)
    End Sub
    Public Sub SetDropDownValueRitenuteAcconto(cbo As ComboBox, value As Integer)
        SetDropDownValuePair(cbo, value)
    End Sub

    ''' <summary>Search kinds for the list filters: "+++" stands for the searched text.</summary>
    Public Function LoadTipoFiltro() As List(Of PrivateModels.KeyValuePairString)
        ' Key holds the condition text with its operator and quotes, and Value is the caption
        ' shown to the user.
        Return New List(Of PrivateModels.KeyValuePairString) From {
            New PrivateModels.KeyValuePairString With {.Key = " LIKE '%+++%' ", .Value = "Contiene"},
            New PrivateModels.KeyValuePairString With {.Key = " LIKE '+++%' ", .Value = "Inizia per"},
            New PrivateModels.KeyValuePairString With {.Key = " = '+++' ", .Value = "Uguale a"}}
    End Function
#End Region

#Region "TextBox"
    Public Sub TextBox_KeyPressDecimal(sender As Object, e As KeyPressEventArgs)
        Dim sep As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        ' Both "." and "," become the culture's separator, so either key types the right one.
        If e.KeyChar = "."c OrElse e.KeyChar = ","c Then e.KeyChar = sep(0)
        ' A second separator is refused because the text already holds one. Digits, "-" and
        ' control keys such as Backspace pass.
        e.Handled = Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar) OrElse
            e.KeyChar = "-"c OrElse (e.KeyChar = sep(0) AndAlso Not CType(sender, TextBox).Text.Contains(sep)))
    End Sub
    Public Sub TextBox_KeyPressInteger(sender As Object, e As KeyPressEventArgs)
        ' Only digits and control keys pass. Ctrl+V is a control key, so pasted text is not
        ' checked here.
        e.Handled = Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar))
    End Sub
    Public Sub TextBox_EnterEuro(sender As Object, e As EventArgs)
        Dim t = CType(sender, TextBox)
        ' Enter and Leave work as a pair: on focus the amount turns into its plain editable form,
        ' and on leave it goes back to EuroOut's display form. A blank box stays blank instead of
        ' showing 0.
        If t.Text.Trim <> "" Then t.Text = EuroIn(t.Text, "2")
    End Sub
    Public Sub TextBox_LeaveEuro(sender As Object, e As EventArgs)
        Dim t = CType(sender, TextBox)
        If t.Text.Trim <> "" Then t.Text = EuroOut(tryparseDecimal(t.Text, 0), "2")
    End Sub
#End Region

#Region "Trial quotas"
    Private Function Licenziato() As Boolean
        ' Any result above zero from the licence check counts as licensed.
        Return License.License.Validagg(projectkey, VersioneInUso) > 0
    End Function
    Private Function CountDocumenti(tipologia As Byte) As Integer
        ' Each call opens its own context, so the count reflects what is saved at that moment.
        Using ctx As New GSDataModel
            Return ctx.Ordine.Count(Function(o) o.tipologia = tipologia)
        End Using
    End Function
    Public Function CountCodAttivi(tipologia As Byte) As Boolean
        ' OrElse skips the count when licensed. For example, with 29 invoices saved the check
        ' gives True (29 < 30), so one more can be added, and once 30 exist it gives False.
        Return Licenziato() OrElse CountDocumenti(tipologia) < QuotaProva
    End Function
    Public Function CountFatture() As Boolean
        Return CountCodAttivi(1)
    End Function
    Public Function CountPreventivo() As Boolean
        Return CountCodAttivi(3)
    End Function
    Public Function CountDDT() As Boolean
        Return CountCodAttivi(6)
    End Function
    Public Function CountOrdini() As Boolean
        Return CountCodAttivi(7)
    End Function
    Public Function CountRicevuteFiscali() As Boolean
        Return CountCodAttivi(10)
    End Function
    ''' <summary>The number of sales invoices, for the licence log.</summary>
    Public Function CountFattureRegistrate() As Integer
        ' Counts even when licensed, unlike the Boolean checks around it.
        Return CountDocumenti(1)
    End Function
    Public Function CountFattureAcquisto() As Boolean
        ' Each check from here on applies the same rule to its own table: licensed, or fewer than
        ' QuotaProva rows.
        If Licenziato() Then Return True
        Using ctx As New GSDataModel
            Return ctx.FatturaAcquisto.Count() < QuotaProva
        End Using
    End Function
    Public Function CountClienti() As Boolean
        If Licenziato() Then Return True
        Using ctx As New GSDataModel
            Return ctx.Cliente.Count() < QuotaProva
        End Using
    End Function
    Public Function CountFornitori() As Boolean
        If Licenziato() Then Return True
        Using ctx As New GSDataModel
            Return ctx.Fornitore.Count() < QuotaProva
        End Using
    End Function
    Public Function CountProdotto() As Boolean
        If Licenziato() Then Return True
        Using ctx As New GSDataModel
            Return ctx.Prodotto.Count() < QuotaProva
        End Using
    End Function
    Public Function CountMagazzino() As Boolean
        If Licenziato() Then Return True
        Using ctx As New GSDataModel
            Return ctx.MovimentoMagazzino.Count() < QuotaProva
        End Using
    End Function
    Public Function CountAzioni() As Boolean
        If Licenziato() Then Return True
        Using ctx As New GSDataModel
            Return ctx.Dat_Azioni.Count() < QuotaProva
        End Using
    End Function
#End Region

#Region "Refresh of the open forms"
    '''<summary>Calls each "Form.Method" on the open forms of that type, so their lists show the saved data.</summary>
    Private Sub RicaricaForm(ParamArray metodi() As String)
        ' ToList takes a snapshot, so a called method that opens or closes a form does not break
        ' the loop over OpenForms.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            For Each m In metodi
                ' Each entry must read "TypeName.MethodName". The type is matched on its short
                ' name and the method is called late-bound, so it must be public and take no
                ' arguments, and every open form of that type is refreshed.
                If f.GetType().Name = m.Split("."c)(0) Then CallByName(f, m.Split("."c)(1), CallType.Method)
            Next
        Next
    End Sub
    Public Sub RefreshProdotti()
        ' Only the forms listed here reload their products.
        RicaricaForm("FrmEleProdotti.LoadGriglia", "Fattura.LoadProdotti", "FatturaAcquisto.LoadProdotti", "FrmMagazzino.LoadProdotti", "FrmGruppiFatturazione.LoadProdotti")
    End Sub
    Public Sub RefreshListaDocPassivi()
        RicaricaForm("FrmEleDocPassivi.LoadGriglia")
    End Sub
    Public Sub RefreshListeFornitori()
        RicaricaForm("FatturaAcquisto.LoadFornitori", "FrmMagazzino.LoadFornitori", "FrmProdotti.LoadFornitori")
    End Sub
    Public Sub RefreshListeIVA()
        RicaricaForm("Fattura.LoadIva", "FatturaAcquisto.LoadIva", "FrmProdotti.LoadIva", "FrmGruppiFatturazione.LoadIva", "FrmSpese.LoadIva")
    End Sub
    Public Sub RefreshListaMovimentoMagazzino()
        RicaricaForm("Fattura.LoadCausali", "FatturaAcquisto.LoadCausali", "FrmMagazzino.LoadTipologiaMovimentoMagazzino")
    End Sub
#End Region

#Region "Settings"
    Private _idNazioneItalia As Integer = -1
    ''' <summary>Bas_Nazioni id of Italy (sigla "IT"), read once.</summary>
    Public ReadOnly Property IdNazioneItalia As Integer
        Get
            ' -1 marks a value not yet read, and once queried the result is kept for the rest of
            ' the run. When no row matches, FirstOrDefault gives 0 and that 0 is kept too.
            If _idNazioneItalia = -1 Then
                Using ctx As New GSDataModel
                    _idNazioneItalia = ctx.Bas_Nazioni.Where(Function(n) n.SiglaNazione = "IT" OrElse n.DesNazione = "Italia").Select(Function(n) n.IdNazione).FirstOrDefault()
                End Using
            End If
            Return _idNazioneItalia
        End Get
    End Property

    ''' <summary>All the e-mail accounts (Bas_AccountEmail).</summary>
    Public Function GetImpostazioniAccountEmail() As DataTable
        Dim dt As New DataTable
        ' Fill opens and closes the connection by itself, and the adapter is disposed when the
        ' block ends.
        Using da As New MySqlDataAdapter("SELECT * FROM Bas_AccountEmail", CurrentSession.DbConnection)
            da.Fill(dt)
        End Using
        Return dt
    End Function
    ''' <summary>The account with this id, or Nothing.</summary>
    Public Function GetImpostazioniAccountEmail(idAccount As Integer) As DataRow
        Dim dt As New DataTable
        Using da As New MySqlDataAdapter("SELECT * FROM Bas_AccountEmail WHERE IdAccount = @IdAccount", CurrentSession.DbConnection)
            ' The id goes in as a parameter rather than into the SQL text.
            da.SelectCommand.Parameters.AddWithValue("@IdAccount", idAccount)
            da.Fill(dt)
        End Using
        ' Nothing when the id is unknown, so callers must test the result before reading columns.
        Return If(dt.Rows.Count > 0, dt.Rows(0), Nothing)
    End Function
    ''' <summary>The account's address becomes the sender of the message.</summary>
    Public Sub SetImpostazioniEmail(account As DataRow, mail As MailMessage)
        Dim email As String = TryParse(account("Email"), "")
        ' A blank address leaves From as it was, and a malformed one makes MailAddress throw a
        ' FormatException.
        If email <> "" Then mail.From = New MailAddress(email)
    End Sub

    ''' <summary>The export plug-in: the first class in the DLL that implements IPluginExport, or Nothing.</summary>
    Public Function LoadAssemblyExportFatturePCH4(path As String) As PluginIterfaceExportFatture.IPluginExport
        Dim asm = Assembly.LoadFrom(path)
        ' Interfaces count as abstract, so the IsAbstract test also skips the interface itself.
        ' GetTypes throws when a type in the DLL cannot be loaded, and Activator needs a public
        ' parameterless constructor.
        Dim t = asm.GetTypes().FirstOrDefault(Function(x) Not x.IsAbstract AndAlso GetType(PluginIterfaceExportFatture.IPluginExport).IsAssignableFrom(x))
        If t Is Nothing Then Return Nothing
        Return CType(Activator.CreateInstance(t), PluginIterfaceExportFatture.IPluginExport)
    End Function

    ''' <summary>
    ''' Rebuilds the busiest tables of the company database and their indexes at start. (ANALYZE
    ''' TABLE answers with utf8mb3 columns, which MySql.Data 6.9 cannot read.)
    ''' </summary>
    Public Sub ElaboraIndici()
        Using conn As New MySqlConnection(CurrentSession.DbConnection)
            conn.Open()
            Using cmd As New MySqlCommand("ALTER TABLE Ordine FORCE; ALTER TABLE ProdottoOrdine FORCE; ALTER TABLE Pagamento FORCE; ALTER TABLE MovimentoMagazzino FORCE", conn)
                ' The four statements run as one batch on the open connection, and a failure
                ' raises an exception from ExecuteNonQuery to the caller.
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub
#End Region

End Module
