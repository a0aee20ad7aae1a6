Imports Brirobex.Model.ModelExtensions

Namespace Model
''' <summary>
''' Represents a record from the produtos_fornecedores table (ProdutosFornecedores).
''' </summary>
Public Class ProdutosFornecedoresTable
    Inherits AbstractEntity

    Property CodAuto As Long
        Get
            Return Me._CodAuto
        End Get
        Protected Set(value As Long)
            Me._CodAuto = value
        End Set
    End Property
    Private _CodAuto As Long
    ''' <summary>
    ''' The ID of the associated product.
    ''' </summary>
    ''' <remarks></remarks>
    Property CodPrdAuto As Nullable(Of Long)
    ''' <summary>
    ''' The ID of the associated supplier.
    ''' </summary>
    ''' <remarks></remarks>
    Property CodFornAuto As Nullable(Of Long)
    ''' <summary>
    ''' The produto code. This field is text.
    ''' </summary>
    ''' <remarks></remarks>
    Property CodProduto As String
    ''' <summary>
    ''' The supplier code.
    ''' </summary>
    ''' <remarks></remarks>
    Property CodFornecedor As Nullable(Of Integer)
    Property NomeFornecedor As String
    ''' <summary>
    ''' The supplier's reference for this product. This field is text.
    ''' </summary>
    ''' <remarks></remarks>
    Property Ref_Forn As String
    Property Stock As Nullable(Of Decimal)
    Property PrecoValor As Nullable(Of Decimal)
    Property PrecoData As Nullable(Of Date)
    Property PrecoDoc As String

    Public Sub New(ByVal modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
        MyBase.New(modelContext, id, id2)
    End Sub

    Protected Overrides Sub TableMetaSetup()
        Me.TableName = "produtos_fornecedores"
        Me.TableKey = "CodAuto"
        Me.TableIsKeyAuto = True
        Me.TableFieldTextSizes.Add("CodProduto", 50)        
        Me.TableFieldTextSizes.Add("NomeFornecedor", 150)
        Me.TableFieldTextSizes.Add("Ref_Forn", 50)        
        Me.TableFieldTextSizes.Add("PrecoDoc", 20)        
        Me.TableFieldDecimalSizes.Add("Stock", 18.3D)        
        Me.TableFieldDecimalSizes.Add("PrecoValor", 18.3D)

    End Sub

    ''' <summary>
    ''' Returns an empty initialized supplier when this row has no EntityId or
    ''' EntityLastDatabaseLoad, is deleted, or has a null or below-1 CodFornecedor; returns Nothing
    ''' when the existence check or Refresh fails.
    ''' </summary>
    Public Function GetFornecedor() As FornecedoresTable
        Dim fornecedor As New FornecedoresTable(Me.ModelContext)
        Dim res As Object
        Dim dbOk As Boolean
        fornecedor.Init()
        If IsNothing(Me.EntityId) Or IsNothing(Me.EntityLastDatabaseLoad) Or Me.EntityIsDeleted Or IsNothing(Me.CodFornecedor) Then
            Return fornecedor
        End If

        If Me.CodFornecedor < 1 Then
            Return fornecedor
        End If

        ' The supplier code goes in as the second id argument, leaving the first one empty.
        fornecedor = New FornecedoresTable(Me.ModelContext, , Me.CodFornecedor)
        fornecedor.Init()
        res = fornecedor.IsInDatabase()
        ' Only Failure counts as a database error; NotExists is still a valid answer and is
        ' handled below.
        dbOk = (res <> CrudOperationsResult.Failure)
        If Not dbOk Then
            Return Nothing
        ElseIf res = CrudOperationsResult.NotExists Then
            Return fornecedor 'this is a new record, and skips the refresh
        ElseIf Not fornecedor.Refresh Then
            Return Nothing
        End If
        Return fornecedor
    End Function

    ''' <summary>
    ''' Returns Nothing both when List fails and when more than one row matches; zero matches gives
    ''' a new initialized entity, so callers must treat Nothing and an empty entity differently.
    ''' </summary>
    Public Function GetFromFornecedorAndProdutoCodes(ByVal fornecedorCode As String, ByVal produtoCode As String) As ProdutosFornecedoresTable
        Dim dataQuery As EntityContext(Of ProdutosFornecedoresTable) = New EntityContext(Of ProdutosFornecedoresTable)(Me.ModelContext, New ProdutosFornecedoresTable(Me.ModelContext))
        Dim criteria As New Dictionary(Of String, Object)
        criteria.Add("CodFornecedor", fornecedorCode)
        criteria.Add("CodProduto", produtoCode)
        Dim results As Dictionary(Of String, ProdutosFornecedoresTable) = dataQuery.List(criteria)
        If IsNothing(results) Then
            Return Nothing
        ElseIf results.Count > 1 Then
            Return Nothing
        ElseIf results.Count = 0 Then
            Dim entity As ProdutosFornecedoresTable = New ProdutosFornecedoresTable(Me.ModelContext)
            entity.Init()
            Return entity
        End If

        ' Reached only when exactly one row matched, so Last is that row.
        Return results.Values.Last
    End Function

    ''' <summary>
    ''' Rows without CodFornAuto are ignored and the newest PrecoData wins: prices 10 and then 12
    ''' give 12. ISNULL turns no row, or a null price, into 0, while -1 signals a failed query that
    ''' has been logged.
    ''' </summary>
    Public Function GetLastPriceFromProdutoCode(ByVal produtoCode As String) As Decimal
        Dim sql As String = String.Empty
        Dim valid As Boolean
        Dim result As Object
        Dim parameters As Dictionary(Of SqlClient.SqlParameter, Object) = New Dictionary(Of SqlClient.SqlParameter, Object)
        sql += "SELECT ISNULL(("
        sql += "    SELECT TOP(1)"
        sql += "        PrecoValor"
        sql += "    FROM Produtos_Fornecedores"
        sql += "    WHERE"
        sql += "        CodFornAuto IS NOT NULL AND"
        sql += "        CodProduto = @CodProduto"
        sql += "    ORDER BY PrecoData DESC"
        sql += "), 0) AS PrecoValor"

        ' The parameter length of 50 matches the CodProduto text size set in TableMetaSetup.
        parameters.Add(New SqlClient.SqlParameter("@CodProduto", SqlDbType.VarChar, 50), produtoCode)

        result = Me.ModelContext.ExecuteScalar(sql, parameters, valid)
        If valid Then
            Return CType(result, Decimal)
        Else
            Me.ModelContext.LogException(Me.ModelContext.LastException)
            Return -1
        End If

    End Function

End Class
End Namespace
