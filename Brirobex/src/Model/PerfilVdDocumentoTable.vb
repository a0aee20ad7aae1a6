Imports Brirobex.Model.ModelExtensions

Namespace Model
''' <summary>
''' Represents a record from the Perfil_VD_Documento table (Perfil_VD_Documento).
''' </summary>
Public Class PerfilVdDocumentoTable
    Inherits AbstractEntity

    ''' <summary>
    ''' Read by anyone but set only in this class or its subclasses, since TableIsKeyAuto marks this
    ''' key as generated.
    ''' </summary>
    Property Codigo_Auto As Long
        Get
            Return Me._Codigo_Auto
        End Get
        Protected Set(value As Long)
            Me._Codigo_Auto = value
        End Set
    End Property
    Private _Codigo_Auto As Long
    ''' <summary>
    ''' Documento Codigo_Compra
    ''' </summary>    
    ''' <remarks></remarks>
    Property Codigo As Nullable(Of Long)    
    ''' <summary>
    ''' Quantidade de peças com medida(A).
    ''' </summary>
    ''' <remarks></remarks>
    Property Quant_A As Nullable(Of Integer)    
    ''' <summary>
    ''' Medida(A).
    ''' </summary>
    ''' <remarks></remarks>
    Property Med_A As Nullable(Of Decimal)    
    ''' <summary>
    ''' Quantidade de peças com medida(B).
    ''' </summary>
    ''' <remarks></remarks>
    Property Quant_B As Nullable(Of Integer)    
    ''' <summary>
    ''' Medida(B).
    ''' </summary>
    ''' <remarks></remarks>
    Property Med_B As Nullable(Of Decimal)    
    ''' <summary>
    ''' Quantidade de peças com medida(C).
    ''' </summary>
    ''' <remarks></remarks>
    Property Quant_C As Nullable(Of Integer)    
    ''' <summary>
    ''' Medida(C).
    ''' </summary>
    ''' <remarks></remarks>
    Property Med_C As Nullable(Of Decimal)    
    ''' <summary>
    ''' Quantidade de peças com medida(D).
    ''' </summary>
    ''' <remarks></remarks>
    Property Quant_D As Nullable(Of Integer)    
    ''' <summary>
    ''' Medida(D). 
    ''' </summary>
    ''' <remarks></remarks>
    Property Med_D As Nullable(Of Decimal)    
    ''' <summary>
    ''' Codigo do Perfil
    ''' </summary>
    ''' <remarks></remarks>
    Property Cod_Perfil As String    
    ''' <summary>
    ''' Corte Recto.
    ''' </summary>
    ''' <remarks></remarks>
    Property Corte_Recto As Nullable(Of Boolean) = False    
    ''' <summary>
    ''' Corte Inclinado.
    ''' </summary>
    ''' <remarks></remarks>
    Property Corte_Inclinado As Nullable(Of Boolean) = True    
    ''' <summary>
    ''' Cruzeta
    ''' </summary>
    ''' <remarks></remarks>
    Property Cruzeta As Nullable(Of Decimal) = 0

    ''' <summary>
    ''' New records start with Corte_Inclinado True, Corte_Recto False and Cruzeta 0; every other
    ''' field starts as Nothing. This table, unlike ProdutosClientes, also declares a TableKey2
    ''' (Codigo).
    ''' </summary>
    Public Sub New(ByVal modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
        MyBase.New(modelContext, id, id2)
    End Sub

    ''' <summary>
    ''' Field names here are plain strings and must match the property names exactly, so rename both
    ''' together.
    ''' </summary>
    Protected Overrides Sub TableMetaSetup()
        Me.TableName = "perfil_vd_documento"
        Me.TableKey = "Codigo_Auto"
        Me.TableKey2 = "Codigo"
        Me.TableIsKeyAuto = True
        Me.TableFieldTextSizes.Add("Cod_Perfil", 30)        
        ' Med_A to Med_D and Cruzeta share one decimal size, 18.2D, unlike the 18.3D used for
        ' prices and stock in the other tables.
        Me.TableFieldDecimalSizes.Add("Med_A", 18.2D)        
        Me.TableFieldDecimalSizes.Add("Med_B", 18.2D)        
        Me.TableFieldDecimalSizes.Add("Med_C", 18.2D)        
        Me.TableFieldDecimalSizes.Add("Med_D", 18.2D)        
        Me.TableFieldDecimalSizes.Add("Cruzeta", 18.2D)        
    End Sub

End Class
End Namespace
