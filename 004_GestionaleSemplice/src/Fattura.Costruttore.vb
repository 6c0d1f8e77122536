#Region "IMPORTS"

Imports GestionaleSempliceDataModels
Imports SupportUtility
Imports GestionaleSemplice.Manager
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Styles
Imports MigraDoc.Rendering
Imports MigraDoc.DocumentObjectModel.Tables
Imports License
Imports DataService
Imports System.Security.Cryptography
Imports MySql.Data.MySqlClient
#End Region

Partial Public Class Fattura
    Inherits DevComponents.DotNetBar.Office2007Form
    Implements ICalledFormSelProdotto

#Region "COSTANTI"

    Public MenuNuovo As New ContextMenu
    Public IdSottoTipoFattura As Integer = 0
    Private IBPagamenti As Boolean = True 'i bonifici sono attivi? il true non è utilizzato nel codice (ho solo pagamenti stornare) ma è la discriminante in altre form che utilizzano questa (ad es. statoincassi e all in one invoice)
    Private salvato As Boolean = False ' variabile utilizzata per evitare alert inutili sulla modifica fattura una volta salvata
    Public idOrdineRelativo As Long = 0 'nel caso in cui la fattura derivi direttamente da un ordine questa variabile contiene l'id del documento relativo
    Dim Duplica As Boolean = False
    Public FromPagamenti As Boolean = False
    Dim ListaDelProdotti As New List(Of Integer)
    Public ListaBonificaFattAcconto As New List(Of Long)
    Dim ListaDelPagamenti As New List(Of Integer)
    Dim ListaDelDDT As New List(Of Integer)

    Dim YearFattura As Integer = 0

    'COSTANTI GRIGLIA INSERIMENTO PRODOTTI
    Private IndexColImponibile As Integer = 11
    ''' <summary>
    ''' These are positional indices into the products grid columns and must follow the column order
    ''' set in the designer. Inserting or moving a column means renumbering every index from that
    ''' point on. No index here uses 12.
    ''' </summary>
    Private IndexColCheckRitenuta As Integer = 13
    Private IndexColFlgMovMagazzino As Integer = 14
    Private IndexColDDT As Integer = 15
    Private IndexColTipoRow As Integer = 16
    Private IndexStOrdineCollegato As Integer = 17
    Private IndexOrdineOriginarioFAcconto As Integer = 18
    Private IndexProdOrdineAttuale As Integer = 19
    Private IndexSiglaMisura As Integer = 20
    Private IndexRiferimento As Integer = 21
    Private IndexTipologiaProdotto As Integer = 22
    Private IndexSpostaRiga As Integer = 23
    Private IndexIdIva As Integer = 24

#End Region

    ''' <summary>
    ''' Call this only once per instance: AddHandler does not replace an existing subscription, so a
    ''' second call would make each filter and Enter/Leave handler run twice.
    ''' </summary>
    Private Sub MyInitialize()

        '' Using CancelButton
        Me.CancelButton = Me.btnChiudi


        ' Quantity, price, gross and discount get only the decimal key filter. Their text is left
        ' as typed when the field gains or loses focus.
        AddHandler txtSconto.KeyPress, AddressOf Utility.TextBox_KeyPressDecimal
        AddHandler txtPrezzo.KeyPress, AddressOf Utility.TextBox_KeyPressDecimal
        AddHandler txtLordo.KeyPress, AddressOf Utility.TextBox_KeyPressDecimal
        AddHandler txtQta.KeyPress, AddressOf Utility.TextBox_KeyPressDecimal

        ' Money amounts also get the Utility Enter/Leave handlers, which act on the field as focus
        ' moves in and out, on top of the decimal key filter.
        AddHandler txt_importoSpese.KeyPress, AddressOf Utility.TextBox_KeyPressDecimal
        AddHandler txt_importoSpese.Enter, AddressOf Utility.TextBox_EnterEuro
        AddHandler txt_importoSpese.Leave, AddressOf Utility.TextBox_LeaveEuro

        AddHandler txtImportoPagamento.KeyPress, AddressOf Utility.TextBox_KeyPressDecimal
        AddHandler txtImportoPagamento.Enter, AddressOf Utility.TextBox_EnterEuro
        AddHandler txtImportoPagamento.Leave, AddressOf Utility.TextBox_LeaveEuro

        ' The invoice number and the package count accept integer keys only.
        AddHandler txtNumeroFattura.KeyPress, AddressOf Utility.TextBox_KeyPressInteger
        AddHandler txtColli.KeyPress, AddressOf Utility.TextBox_KeyPressInteger

        ' Gross and net weight reuse the same three handlers as the money amounts, so they behave
        ' on focus like the expense and payment fields.
        AddHandler txtPesoLordo.KeyPress, AddressOf Utility.TextBox_KeyPressDecimal
        AddHandler txtPesoLordo.Enter, AddressOf Utility.TextBox_EnterEuro
        AddHandler txtPesoLordo.Leave, AddressOf Utility.TextBox_LeaveEuro

        AddHandler txtPesoNetto.KeyPress, AddressOf Utility.TextBox_KeyPressDecimal
        AddHandler txtPesoNetto.Enter, AddressOf Utility.TextBox_EnterEuro
        AddHandler txtPesoNetto.Leave, AddressOf Utility.TextBox_LeaveEuro


    End Sub

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        ' This must follow InitializeComponent, because the text boxes it wires up are created
        ' there. Before that call they are Nothing and AddHandler would fail.
        MyInitialize()
    End Sub

End Class
