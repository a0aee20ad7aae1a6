Imports Brirobex.Model.ModelExtensions

Namespace Model
''' <summary>
''' Represents a record from the produtos_clientes table (ProdutosClientes).
''' </summary>
Public Class ProdutosClientesTable
    Inherits AbstractEntity

    ''' <summary>
    ''' Set only in this class or its subclasses; TableIsKeyAuto marks it as generated.
    ''' </summary>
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
    ''' The product code associated with this price. This field is text.
    ''' </summary>
    ''' <remarks></remarks>
    Property CodProduto As String    
    ''' <summary>
    ''' The code of the client associated with this price.
    ''' </summary>
    ''' <remarks></remarks>
    Property CodCliente As Nullable(Of Integer)    
    ''' <summary>
    ''' The name of the client associated with this price.
    ''' </summary>
    ''' <remarks></remarks>
    Property NomeCliente As String    
    ''' <summary>
    ''' The price associated with this client's record. Corresponds to field Preco. This field is decimal.
    ''' </summary>
    ''' <remarks></remarks>
    Property Preco As Nullable(Of Decimal)    
    Property Data_Inicial As Nullable(Of Date)    
    Property Data_Final As Nullable(Of Date)    
    ''' <summary>
    ''' Fixo starts True, while Data_Inicial and Data_Final stay Nothing until set.
    ''' </summary>
    Property Fixo As Nullable(Of Boolean) = True

    Public Sub New(ByVal modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
        MyBase.New(modelContext, id, id2)
    End Sub

    ''' <summary>
    ''' Only one key is declared, with no TableKey2. Field names must match the property names
    ''' exactly.
    ''' </summary>
    Protected Overrides Sub TableMetaSetup()
        Me.TableName = "produtos_clientes"
        Me.TableKey = "CodAuto"        
        Me.TableIsKeyAuto = True
        Me.TableFieldTextSizes.Add("CodProduto", 50)        
        Me.TableFieldTextSizes.Add("NomeCliente", 100)        
        ' Preco uses 18.3D, as the supplier prices do, not the 18.2D of the profile measures.
        Me.TableFieldDecimalSizes.Add("Preco", 18.3D)        
    End Sub

End Class
End Namespace
