' Declares the designer-managed part of the Fattura form, a DevComponents Office2007Form that also
' implements SupportUtility.ICalledFormSelProdotto, so it can be passed wherever that interface is
' expected. The Dispose override releases the components container before handing off to the base
' form. The WithEvents fields hold the controls, so that handlers declared with Handles clauses
' bind to them. The remaining fields are per-instance state: the Public ones can be set from
' outside the class, while the Private and Dim ones are reachable only from code inside Fattura,
' including its other partial declarations.
#Region "Imports"
Imports GSBLL.MagazzinoPassaggi
Imports GSBLL.MagazzinoPassaggiDettaglio
Imports GSBLL.RitenuteFiscaliTipo
Imports SupportUtility
Imports GSBLL.SottoTipoFattura
Imports GSBLL.Logs
Imports GSBLL.FatturaElettronica.FEFatture
Imports GSBLL.FatturaElettronica
Imports GSBLL.Documenti
Imports GSBLL.DocumentiPrimaNota
Imports GSBLL.LogsAction
Imports GSBLL.ControlloAccessi
Imports GSBLL.CausaliAzione
Imports System.Runtime.InteropServices
Imports GSBLL.DocumentiDettaglio
Imports GSBLL.CategorieMerc
Imports GSBLL.Aliquota
Imports GSBLL.ListinoSue
Imports GSBLL.Customers
Imports GSBLL.OrdiniSospesiTesta
Imports GSBLL.FatturaElettronica.FEImplementation
Imports GSBLL.FatturaElettronica.SoloXml
Imports GSBLL.Quartz
Imports MigraDoc.Rendering
Imports MigraDoc.DocumentObjectModel
Imports PdfSharp.Drawing
Imports GSBLL.Clienti

#End Region
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Fattura
    Inherits DevComponents.DotNetBar.Office2007Form
    Implements SupportUtility.ICalledFormSelProdotto

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes MyBase.Dispose run even if disposing the components container throws,
        ' so the base form's own cleanup is not skipped.
        Try
            ' The container is released only when disposing is True; when called with False, it is
            ' left alone. The Nothing check covers a components field that was never assigned.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods subscribe through Handles clauses, and assigning a new control to
    ''' one of these fields moves those handlers to it automatically.
    ''' </summary>
    Friend WithEvents tabExtras As TabControl
    Friend WithEvents tabPagamenti As TabPage
    Friend WithEvents tabNote As TabPage
    Friend WithEvents tabSpedizione As TabPage
    Friend WithEvents dtpData As DateTimePicker
    Friend WithEvents cboCliente As ComboBox
    Friend WithEvents cboIndirizzoDestinazione As ComboBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents txtNumeroFattura As TextBox
    Friend WithEvents lblNumero As Label
    Friend WithEvents lblDataFattura As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents cmdPrint As Button
    Friend WithEvents cmdSave As Button
    Friend WithEvents lblImponibile As Label
    Friend WithEvents lblIva As Label
    Friend WithEvents lblTotaleFattura As Label
    Friend WithEvents cboTipologiaPagamento As ComboBox
    Friend WithEvents txtNote As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtPesoLordo As TextBox
    Friend WithEvents txtColli As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents lbColli As Label
    Friend WithEvents lblVettore As Label
    Friend WithEvents cboVettore As ComboBox
    Friend WithEvents cboNumerazione As ComboBox
    Friend WithEvents txtTotaleFattura As TextBox
    Friend WithEvents txtTotaleImponibile As TextBox
    Friend WithEvents txtTotaleIva As TextBox
    Friend WithEvents picCliente As PictureBox
    Friend WithEvents cboIndirizzoFatturazione As ComboBox
    Friend WithEvents txtIndirizzoFatturazione As TextBox
    Friend WithEvents txtIndirizzoDestinazione As TextBox
    Friend WithEvents chkSaldato As CheckBox
    Friend WithEvents btnNotaCredito As Button
    Friend WithEvents btnChiudi As Button
    Friend WithEvents lbl_desmovmaga As Label
    Friend WithEvents CboCausale As ComboBox
    Friend WithEvents btnEmettiFattura As Button
    Friend WithEvents picgestnumerazione As PictureBox
    Friend WithEvents CboGruppi As ComboBox
    Friend WithEvents lblDesGruppi As Label
    Friend WithEvents AddGruppi As PictureBox
    Friend WithEvents TabDettagli As TabPage
    Friend WithEvents txtLordo As TextBox
    Friend WithEvents txt_Imponibile As TextBox
    Friend WithEvents txtPrezzo As TextBox
    Friend WithEvents txtSconto As TextBox
    Friend WithEvents txtQta As TextBox
    Friend WithEvents pnl_totaledovuto As Panel
    Friend WithEvents chkRitenuta As CheckBox
    Friend WithEvents pnl_ritenutadacconto As Panel
    Friend WithEvents txtImponibileRitenuta As TextBox
    Friend WithEvents txt_ritenuta As TextBox
    Friend WithEvents Cbo_Ritenuta As ComboBox
    Friend WithEvents cboListino As ComboBox
    Friend WithEvents lbldeslistino As Label
    Friend WithEvents CboIvaContributi As ComboBox
    Friend WithEvents Txt_ContributiTotale As TextBox
    Friend WithEvents Label23 As Label
    Friend WithEvents cboValuta As ComboBox
    Friend WithEvents pnlValute As Panel
    Friend WithEvents Pnl_Vetreria As Panel
    Friend WithEvents Chk_BolloVirtuale As CheckBox

    ''' <summary>
    ''' Private, unlike the Friend controls, so only Fattura's own code can reach this UsrVetro
    ''' instance.
    ''' </summary>
    Private _UsrVetro As UsrVetro
    ''' <summary>
    ''' These Public fields can be read or written by any code holding a Fattura reference; the
    ''' Integer ones start at 0 and idSelOrdine starts at Nothing until assigned.
    ''' </summary>
    Public idSelCliente As Integer
    Public idSelOrdine As String
    Public tipologia As Integer
    Public idOrdine As Integer
    ''' <summary>
    ''' A class-level Dim declares a Private field in VB, so this and the following Dim fields are
    ''' visible only inside Fattura; Booleans start False, and Integers and Decimals start at 0.
    ''' </summary>
    Dim IBSpedizione As Boolean
    Private loading As Boolean
    Dim RowIndexEditing As Integer, ColumnIndexEditing As Integer 'Mi serve a controllare che la colonne editata sia quella prevista
    Dim stringcercaprodotto As String
    Dim RowIndexIndirizzo As Integer
    Dim RowIndexPagamento As Integer
    Dim TotaleSaldato As Decimal
    Dim NumeraSeparatamenteNCF As Boolean
    Dim RitenutaAcconto As Boolean
    Dim ContributiSoggettiRitenuta As Boolean
    Dim PrgFattura As Integer

    ''' <summary>
    ''' Both start as Nothing, and nothing in these declarations creates them, so they must be
    ''' assigned before any member is called on them.
    ''' </summary>
    Dim _RpClienti As GestionaleSempliceDataModels.RepoClienti
    Dim _BllClienti As BLLClienti

    ''' <summary>
    ''' Typed as the IFormElenco interface, so any implementing form can be assigned here; it stays
    ''' Nothing until set.
    ''' </summary>
    Public FormCalled As SupportUtility.IFormElenco

End Class
