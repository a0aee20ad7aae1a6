Option Strict Off
Option Explicit On

Namespace BrirobexDatasetTableAdapters

    ''' <summary>
    ''' Document headers. The lists are per document type (Tipo_Doc), newest first. Suffix _N
    ''' leaves out cancelled documents (InvoiceStatus 'A'), _A lists only those, no suffix lists
    ''' both; _FOR (supplier documents) dates by the supplier's document date DataDocFor instead
    ''' of DataEmissao. The Pesquisa... queries take a LIKE pattern on the customer code, the
    ''' document code (or the supplier's document code for _For) or the customer name.
    ''' </summary>
    Public Class DOCUMENTO_CBTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.DOCUMENTO_CBDataTable)

        ''' <summary>
        ''' Every query includes this type test. The search fragments come before it, and the " AND
        ''' ..." fragments come after it.
        ''' </summary>
        Private Const W_TIPO As String = "Tipo_Doc = @Tipo_Doc"
        ''' <summary>
        ''' ISNULL counts a NULL status as not cancelled. Without it, NULL &lt;&gt; 'A' is not true
        ''' and those rows would be dropped.
        ''' </summary>
        Private Const W_NORMAL As String = " AND ISNULL(InvoiceStatus, '') <> 'A'"
        ''' <summary>
        ''' A NULL status never equals 'A', so documents with no status never appear in the _A
        ''' lists.
        ''' </summary>
        Private Const W_ANULADO As String = " AND InvoiceStatus = 'A'"
        Private Const W_ANO As String = " AND YEAR(DataEmissao) = @Ano"
        ''' <summary>
        ''' Month alone matches that month in every year: Mes 3 returns March documents of all years
        ''' unless W_ANO is also added.
        ''' </summary>
        Private Const W_MES As String = " AND MONTH(DataEmissao) = @Mes"
        ''' <summary>
        ''' These date on DataDocFor with no fallback, so a supplier document whose DataDocFor is
        ''' NULL never matches a _FOR year or month filter.
        ''' </summary>
        Private Const W_ANO_FOR As String = " AND YEAR(DataDocFor) = @Ano"
        Private Const W_MES_FOR As String = " AND MONTH(DataDocFor) = @Mes"
        Private Const W_CLIENTE As String = "Cod_Cliente LIKE @Pesquisa AND "
        Private Const W_NOME As String = "Nome_Cliente LIKE @Pesquisa AND "
        Private Const W_DOC As String = "Codigo LIKE @Pesquisa AND "
        ''' <summary>
        ''' The parentheses keep the OR inside the search. Without them, a CodDocFor match would
        ''' bypass the type and date conditions that follow.
        ''' </summary>
        Private Const W_DOC_FOR As String = "(Codigo LIKE @Pesquisa OR CodDocFor LIKE @Pesquisa) AND "

        Public Sub New()
            ' The default query returns every document of every type and status, newest
            ' Codigo_Auto first, the same order Docs uses.
            MyBase.New("SELECT * FROM DOCUMENTO_CB ORDER BY Codigo_Auto DESC")
        End Sub

        Private Function Docs(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal where As String, ByVal ParamArray parameters() As Global.System.Data.SqlClient.SqlParameter) As Integer
            Return Me.FillBy(dataTable, "SELECT * FROM DOCUMENTO_CB WHERE " & where & " ORDER BY Codigo_Auto DESC", parameters)
        End Function

        Public Overridable Function FillByCodigoAuto(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Codigo_Auto As Long) As Integer
            ' A single document by its number, with no type or status filter, so cancelled
            ' documents are returned too.
            Return Me.Docs(dataTable, "Codigo_Auto = @Codigo_Auto", P("@Codigo_Auto", Codigo_Auto))
        End Function

        Public Overridable Function FillByTipoDoc(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Tipo_Doc As Integer) As Integer
            ' Every document of the type, cancelled ones included. The _N and _A forms below split
            ' this list into two parts with no overlap.
            Return Me.Docs(dataTable, W_TIPO, P("@Tipo_Doc", Tipo_Doc))
        End Function

        Public Overridable Function FillByTipoDoc_N(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Tipo_Doc As Integer) As Integer
            Return Me.Docs(dataTable, W_TIPO & W_NORMAL, P("@Tipo_Doc", Tipo_Doc))
        End Function

        Public Overridable Function FillByTipoDoc_A(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Tipo_Doc As Integer) As Integer
            Return Me.Docs(dataTable, W_TIPO & W_ANULADO, P("@Tipo_Doc", Tipo_Doc))
        End Function

        Public Overridable Function FillByAnoX(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Tipo_Doc As Integer, ByVal Ano As Integer) As Integer
            ' Year on DataEmissao, both statuses.
            Return Me.Docs(dataTable, W_TIPO & W_ANO, P("@Tipo_Doc", Tipo_Doc), P("@Ano", Ano))
        End Function

        Public Overridable Function FillByMesX(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Tipo_Doc As Integer, ByVal Mes As Integer) As Integer
            ' Month only, so the list covers that month across all years on record.
            Return Me.Docs(dataTable, W_TIPO & W_MES, P("@Tipo_Doc", Tipo_Doc), P("@Mes", Mes))
        End Function

        Public Overridable Function FillByAno_e_Mes(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Tipo_Doc As Integer, ByVal Ano As Integer, ByVal Mes As Integer) As Integer
            ' Year and month together select one calendar month by DataEmissao, in both statuses.
            Return Me.Docs(dataTable, W_TIPO & W_ANO & W_MES, P("@Tipo_Doc", Tipo_Doc), P("@Ano", Ano), P("@Mes", Mes))
        End Function

        Public Overridable Function FillByAnoX_N(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Tipo_Doc As Integer, ByVal Ano As Integer) As Integer
            ' The _N forms put W_NORMAL last, after the date fragments, so it needs no reordering
            ' of the other conditions.
            Return Me.Docs(dataTable, W_TIPO & W_ANO & W_NORMAL, P("@Tipo_Doc", Tipo_Doc), P("@Ano", Ano))
        End Function

        Public Overridable Function FillByMesX_N(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Tipo_Doc As Integer, ByVal Mes As Integer) As Integer
            Return Me.Docs(dataTable, W_TIPO & W_MES & W_NORMAL, P("@Tipo_Doc", Tipo_Doc), P("@Mes", Mes))
        End Function

        Public Overridable Function FillByAno_e_Mes_N(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Tipo_Doc As Integer, ByVal Ano As Integer, ByVal Mes As Integer) As Integer
            Return Me.Docs(dataTable, W_TIPO & W_ANO & W_MES & W_NORMAL, P("@Tipo_Doc", Tipo_Doc), P("@Ano", Ano), P("@Mes", Mes))
        End Function

        Public Overridable Function FillByAnoX_A(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Tipo_Doc As Integer, ByVal Ano As Integer) As Integer
            ' The _A forms list only cancelled documents of the type in the period.
            Return Me.Docs(dataTable, W_TIPO & W_ANO & W_ANULADO, P("@Tipo_Doc", Tipo_Doc), P("@Ano", Ano))
        End Function

        Public Overridable Function FillByMesX_A(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Tipo_Doc As Integer, ByVal Mes As Integer) As Integer
            Return Me.Docs(dataTable, W_TIPO & W_MES & W_ANULADO, P("@Tipo_Doc", Tipo_Doc), P("@Mes", Mes))
        End Function

        Public Overridable Function FillByAno_e_Mes_A(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Tipo_Doc As Integer, ByVal Ano As Integer, ByVal Mes As Integer) As Integer
            Return Me.Docs(dataTable, W_TIPO & W_ANO & W_MES & W_ANULADO, P("@Tipo_Doc", Tipo_Doc), P("@Ano", Ano), P("@Mes", Mes))
        End Function

        Public Overridable Function FillByAnoX_FOR(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Tipo_Doc As Integer, ByVal Ano As Integer) As Integer
            ' Same as FillByAnoX but dated by DataDocFor, which lists supplier documents by their
            ' own date rather than the emission date.
            Return Me.Docs(dataTable, W_TIPO & W_ANO_FOR, P("@Tipo_Doc", Tipo_Doc), P("@Ano", Ano))
        End Function

        Public Overridable Function FillByMesX_FOR(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Tipo_Doc As Integer, ByVal Mes As Integer) As Integer
            Return Me.Docs(dataTable, W_TIPO & W_MES_FOR, P("@Tipo_Doc", Tipo_Doc), P("@Mes", Mes))
        End Function

        Public Overridable Function FillByAno_e_Mes_FOR(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Tipo_Doc As Integer, ByVal Ano As Integer, ByVal Mes As Integer) As Integer
            ' The year and month both test DataDocFor, so a NULL DataDocFor drops the row.
            Return Me.Docs(dataTable, W_TIPO & W_ANO_FOR & W_MES_FOR, P("@Tipo_Doc", Tipo_Doc), P("@Ano", Ano), P("@Mes", Mes))
        End Function

        Public Overridable Function FillByAnoX_N_FOR(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Tipo_Doc As Integer, ByVal Ano As Integer) As Integer
            ' Supplier period list without cancelled documents. A NULL status counts as valid here
            ' too.
            Return Me.Docs(dataTable, W_TIPO & W_ANO_FOR & W_NORMAL, P("@Tipo_Doc", Tipo_Doc), P("@Ano", Ano))
        End Function

        Public Overridable Function FillByMesX_N_FOR(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Tipo_Doc As Integer, ByVal Mes As Integer) As Integer
            Return Me.Docs(dataTable, W_TIPO & W_MES_FOR & W_NORMAL, P("@Tipo_Doc", Tipo_Doc), P("@Mes", Mes))
        End Function

        Public Overridable Function FillByAno_e_Mes_N_FOR(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Tipo_Doc As Integer, ByVal Ano As Integer, ByVal Mes As Integer) As Integer
            Return Me.Docs(dataTable, W_TIPO & W_ANO_FOR & W_MES_FOR & W_NORMAL, P("@Tipo_Doc", Tipo_Doc), P("@Ano", Ano), P("@Mes", Mes))
        End Function

        Public Overridable Function FillByAnoX_A_FOR(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Tipo_Doc As Integer, ByVal Ano As Integer) As Integer
            ' Cancelled supplier documents of the year, dated by DataDocFor.
            Return Me.Docs(dataTable, W_TIPO & W_ANO_FOR & W_ANULADO, P("@Tipo_Doc", Tipo_Doc), P("@Ano", Ano))
        End Function

        Public Overridable Function FillByMesX_A_FOR(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Tipo_Doc As Integer, ByVal Mes As Integer) As Integer
            Return Me.Docs(dataTable, W_TIPO & W_MES_FOR & W_ANULADO, P("@Tipo_Doc", Tipo_Doc), P("@Mes", Mes))
        End Function

        Public Overridable Function FillByAno_e_Mes_A_FOR(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Tipo_Doc As Integer, ByVal Ano As Integer, ByVal Mes As Integer) As Integer
            ' This is the last Fill form. Every Fill method is the same type test plus optional
            ' date and status fragments.
            Return Me.Docs(dataTable, W_TIPO & W_ANO_FOR & W_MES_FOR & W_ANULADO, P("@Tipo_Doc", Tipo_Doc), P("@Ano", Ano), P("@Mes", Mes))
        End Function

        Public Overridable Function PesquisaCodCliente(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Pesquisa As String, ByVal Tipo_Doc As Integer) As Integer
            ' Pesquisa is used as a LIKE pattern as given, so the caller adds any % wildcards.
            ' "C1%" matches every code starting with C1. No Pesquisa method filters by status, so
            ' cancelled documents are included.
            Return Me.Docs(dataTable, W_CLIENTE & W_TIPO, P("@Pesquisa", Pesquisa), P("@Tipo_Doc", Tipo_Doc))
        End Function

        Public Overridable Function PesquisaCodClienteAnoX(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Pesquisa As String, ByVal Tipo_Doc As Integer, ByVal Ano As Integer) As Integer
            ' The Pesquisa date forms add only year or month, never a status fragment.
            Return Me.Docs(dataTable, W_CLIENTE & W_TIPO & W_ANO, P("@Pesquisa", Pesquisa), P("@Tipo_Doc", Tipo_Doc), P("@Ano", Ano))
        End Function

        Public Overridable Function PesquisaCodClienteMesX(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Pesquisa As String, ByVal Tipo_Doc As Integer, ByVal Mes As Integer) As Integer
            Return Me.Docs(dataTable, W_CLIENTE & W_TIPO & W_MES, P("@Pesquisa", Pesquisa), P("@Tipo_Doc", Tipo_Doc), P("@Mes", Mes))
        End Function

        Public Overridable Function PesquisaCodClienteAnoMesX(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Pesquisa As String, ByVal Tipo_Doc As Integer, ByVal Ano As Integer, ByVal Mes As Integer) As Integer
            Return Me.Docs(dataTable, W_CLIENTE & W_TIPO & W_ANO & W_MES, P("@Pesquisa", Pesquisa), P("@Tipo_Doc", Tipo_Doc), P("@Ano", Ano), P("@Mes", Mes))
        End Function

        Public Overridable Function PesquisaCodClienteAnoX_FOR(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Pesquisa As String, ByVal Tipo_Doc As Integer, ByVal Ano As Integer) As Integer
            ' The _FOR search forms keep the customer-code test and only change the date column to
            ' DataDocFor.
            Return Me.Docs(dataTable, W_CLIENTE & W_TIPO & W_ANO_FOR, P("@Pesquisa", Pesquisa), P("@Tipo_Doc", Tipo_Doc), P("@Ano", Ano))
        End Function

        Public Overridable Function PesquisaCodClienteMesX_FOR(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Pesquisa As String, ByVal Tipo_Doc As Integer, ByVal Mes As Integer) As Integer
            Return Me.Docs(dataTable, W_CLIENTE & W_TIPO & W_MES_FOR, P("@Pesquisa", Pesquisa), P("@Tipo_Doc", Tipo_Doc), P("@Mes", Mes))
        End Function

        Public Overridable Function PesquisaCodClienteAnoMesX_FOR(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Pesquisa As String, ByVal Tipo_Doc As Integer, ByVal Ano As Integer, ByVal Mes As Integer) As Integer
            Return Me.Docs(dataTable, W_CLIENTE & W_TIPO & W_ANO_FOR & W_MES_FOR, P("@Pesquisa", Pesquisa), P("@Tipo_Doc", Tipo_Doc), P("@Ano", Ano), P("@Mes", Mes))
        End Function

        Public Overridable Function PesquisaNomeCliente(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Pesquisa As String, ByVal Tipo_Doc As Integer) As Integer
            ' Matches the Nome_Cliente stored on the document itself, not a name looked up
            ' elsewhere.
            Return Me.Docs(dataTable, W_NOME & W_TIPO, P("@Pesquisa", Pesquisa), P("@Tipo_Doc", Tipo_Doc))
        End Function

        Public Overridable Function PesquisaNomeClienteAnoX(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Pesquisa As String, ByVal Tipo_Doc As Integer, ByVal Ano As Integer) As Integer
            Return Me.Docs(dataTable, W_NOME & W_TIPO & W_ANO, P("@Pesquisa", Pesquisa), P("@Tipo_Doc", Tipo_Doc), P("@Ano", Ano))
        End Function

        Public Overridable Function PesquisaNomeClienteMesX(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Pesquisa As String, ByVal Tipo_Doc As Integer, ByVal Mes As Integer) As Integer
            Return Me.Docs(dataTable, W_NOME & W_TIPO & W_MES, P("@Pesquisa", Pesquisa), P("@Tipo_Doc", Tipo_Doc), P("@Mes", Mes))
        End Function

        Public Overridable Function PesquisaNomeClienteAnoMesX(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Pesquisa As String, ByVal Tipo_Doc As Integer, ByVal Ano As Integer, ByVal Mes As Integer) As Integer
            ' Name search within one month of one year by DataEmissao.
            Return Me.Docs(dataTable, W_NOME & W_TIPO & W_ANO & W_MES, P("@Pesquisa", Pesquisa), P("@Tipo_Doc", Tipo_Doc), P("@Ano", Ano), P("@Mes", Mes))
        End Function

        Public Overridable Function PesquisaNomeClienteAnoX_FOR(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Pesquisa As String, ByVal Tipo_Doc As Integer, ByVal Ano As Integer) As Integer
            ' Name search dated by DataDocFor, so supplier documents without that date are left
            ' out.
            Return Me.Docs(dataTable, W_NOME & W_TIPO & W_ANO_FOR, P("@Pesquisa", Pesquisa), P("@Tipo_Doc", Tipo_Doc), P("@Ano", Ano))
        End Function

        Public Overridable Function PesquisaNomeClienteMesX_FOR(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Pesquisa As String, ByVal Tipo_Doc As Integer, ByVal Mes As Integer) As Integer
            Return Me.Docs(dataTable, W_NOME & W_TIPO & W_MES_FOR, P("@Pesquisa", Pesquisa), P("@Tipo_Doc", Tipo_Doc), P("@Mes", Mes))
        End Function

        Public Overridable Function PesquisaNomeClienteAnoMesX_FOR(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Pesquisa As String, ByVal Tipo_Doc As Integer, ByVal Ano As Integer, ByVal Mes As Integer) As Integer
            Return Me.Docs(dataTable, W_NOME & W_TIPO & W_ANO_FOR & W_MES_FOR, P("@Pesquisa", Pesquisa), P("@Tipo_Doc", Tipo_Doc), P("@Ano", Ano), P("@Mes", Mes))
        End Function

        Public Overridable Function PesquisaCodDoc(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Pesquisa As String, ByVal Tipo_Doc As Integer) As Integer
            ' Matches the document's own Codigo only. The _For forms below also match CodDocFor.
            Return Me.Docs(dataTable, W_DOC & W_TIPO, P("@Pesquisa", Pesquisa), P("@Tipo_Doc", Tipo_Doc))
        End Function

        Public Overridable Function PesquisaCodDocAnoX(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Pesquisa As String, ByVal Tipo_Doc As Integer, ByVal Ano As Integer) As Integer
            Return Me.Docs(dataTable, W_DOC & W_TIPO & W_ANO, P("@Pesquisa", Pesquisa), P("@Tipo_Doc", Tipo_Doc), P("@Ano", Ano))
        End Function

        Public Overridable Function PesquisaCodDocMesX(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Pesquisa As String, ByVal Tipo_Doc As Integer, ByVal Mes As Integer) As Integer
            Return Me.Docs(dataTable, W_DOC & W_TIPO & W_MES, P("@Pesquisa", Pesquisa), P("@Tipo_Doc", Tipo_Doc), P("@Mes", Mes))
        End Function

        Public Overridable Function PesquisaCodDocAnoMesX(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Pesquisa As String, ByVal Tipo_Doc As Integer, ByVal Ano As Integer, ByVal Mes As Integer) As Integer
            ' Document code search within one month of one year by DataEmissao.
            Return Me.Docs(dataTable, W_DOC & W_TIPO & W_ANO & W_MES, P("@Pesquisa", Pesquisa), P("@Tipo_Doc", Tipo_Doc), P("@Ano", Ano), P("@Mes", Mes))
        End Function

        Public Overridable Function PesquisaCodDoc_For(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Pesquisa As String, ByVal Tipo_Doc As Integer) As Integer
            ' A document is returned when either its Codigo or CodDocFor matches, still limited to
            ' the given type.
            Return Me.Docs(dataTable, W_DOC_FOR & W_TIPO, P("@Pesquisa", Pesquisa), P("@Tipo_Doc", Tipo_Doc))
        End Function

        Public Overridable Function PesquisaCodDocAnoX_For(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Pesquisa As String, ByVal Tipo_Doc As Integer, ByVal Ano As Integer) As Integer
            Return Me.Docs(dataTable, W_DOC_FOR & W_TIPO & W_ANO_FOR, P("@Pesquisa", Pesquisa), P("@Tipo_Doc", Tipo_Doc), P("@Ano", Ano))
        End Function

        Public Overridable Function PesquisaCodDocMesX_For(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Pesquisa As String, ByVal Tipo_Doc As Integer, ByVal Mes As Integer) As Integer
            Return Me.Docs(dataTable, W_DOC_FOR & W_TIPO & W_MES_FOR, P("@Pesquisa", Pesquisa), P("@Tipo_Doc", Tipo_Doc), P("@Mes", Mes))
        End Function

        Public Overridable Function PesquisaCodDocAnoMesX_For(ByVal dataTable As BrirobexDataset.DOCUMENTO_CBDataTable, ByVal Pesquisa As String, ByVal Tipo_Doc As Integer, ByVal Ano As Integer, ByVal Mes As Integer) As Integer
            ' The most specific supplier search: a code or supplier document code pattern, the
            ' type, and year and month on DataDocFor.
            Return Me.Docs(dataTable, W_DOC_FOR & W_TIPO & W_ANO_FOR & W_MES_FOR, P("@Pesquisa", Pesquisa), P("@Tipo_Doc", Tipo_Doc), P("@Ano", Ano), P("@Mes", Mes))
        End Function

    End Class

End Namespace
