' Holds the state of a partial form class: a model context, lookup tables, text, year and month
' filters, the selected client, a payment header with its lines, running debt and payment amounts,
' and email notification settings. The constructor only calls InitializeComponent; every field
' starts at Nothing, zero or False.
Imports System.Data.SqlClient
Imports BrightIdeasSoftware
Imports Brirobex.Model
Imports Brirobex.Configuration
Imports BrirobexComponents
Imports Brirobex.Utils
Imports Brirobex.Report
Imports RenmeVo
Imports TorviDex
Imports Brirobex.Erp


Partial Public Class Pagamentos_Automaticos_ClientesNew

    ''' <summary>
    ''' The form always starts in Master mode.
    ''' </summary>
    Private _formMode As FormModeEnum = FormModeEnum.Master

    Private _modelContext As ModelContext
    Private _bancosDataTable As DataTable = Nothing
    Private _tipoDocumento As TiposDocumentosTable = Nothing
    Private _empresa As EmpresaTable = Nothing
    Private _tipoMoeda As TipoMoedaTable = Nothing

    Private _anosFilter As String() = Nothing
    Private _mesesFilter As String() = Nothing

    Private _pagamentoAutoCliCbDataTable As DataTable = Nothing
    Private _clientesDataTable As DataTable = Nothing
    Private _cliente As ClientesTable = Nothing
    ''' <summary>
    ''' Both dictionaries are keyed by String and stay Nothing until assigned, so any reader must
    ''' check for Nothing before looking up a key.
    ''' </summary>
    Private _documentoCbPorLiquidarList As Dictionary(Of String, DocumentoCbTable) = Nothing
    Private _documentoCbCodigos As String = Nothing

    Private _pagamentoAutoCliCb As PagamentoAutoCliCbTable = Nothing
    Private _pagamentoAutoCliLnList As Dictionary(Of String, PagamentoAutoCliLnTable) = Nothing
    Private _impairmentBody As ImpairmentBodyTable = Nothing

    Private _pagamentosFilterText As String = Nothing
    Private _pagamentosFilterAno As Integer = 0
    Private _pagamentosFilterMes As Integer = 0

    Private _clientesFilterText As String = Nothing

    ''' <summary>
    ''' Amounts use Decimal, so sums of money stay exact in base ten, with none of the rounding that
    ''' Double would bring.
    ''' </summary>
    Private _clienteDivida As Decimal = 0
    Private _clienteDividaDocumento As Decimal = 0
    Private _clienteDividaPercentDocumento As Decimal = 0
    Private _clienteCredito As Decimal = 0

    Private _pagamentoValorAtribuido As Decimal = 0
    Private _pagamentoValorNaoAtribuido As Decimal = 0

    Private _pagamentoValor As Decimal = 0
    Private _pagamentoValorExtenso As String = Nothing
    Private _pagamentoDescontos As Decimal = 0

    Private _documentosValorNaoAtribuido As Decimal = 0
    Private _pagamentoLinhaIni As Boolean = False
    Private _pagamentoLinhaPagamentoIni As Decimal = 0
    Private _pagamentoLinhaVDescontoIni As Decimal = 0

    Private _lastPagamentoAutoCliCbId As Long = 0
    Private _lastClienteId As Long = 0

    ''' <summary>
    ''' These settings have no initializer and start as Nothing; port and SSL are held as text and
    ''' must be converted before use as a number or Boolean.
    ''' </summary>
    Private _emailNotifySmtp As String
    Private _emailNotifyPort As String
    Private _emailNotifySsl As String
    Private _emailNotifyFrom As String
    Private _emailNotifyBcc As String
    Private _emailNotifyUsername As String
    Private _emailNotifyPassword As String

    ''' <summary>
    ''' InitializeComponent must run before any control on the form is touched.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
