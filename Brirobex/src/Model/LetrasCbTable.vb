' Entity with an ID, a Codigo, two optional dates, an optional Valor amount and the Banco,
' Cliente, Criado and Modificado text fields. TableMetaSetup declares the table name, the ID and
' Codigo keys, and the text sizes. It also registers a decimal size for Valor, the only entry of
' that kind in these entity files.
Option Explicit On
Option Strict On

Namespace Model
    Public Class LetrasCbTable
        Inherits AbstractEntity

        Private _ID As Long
        Private _Codigo As String
        ''' <summary>
        ''' DataLetra, DataVencimento and Valor are nullable, so a missing value is Nothing rather
        ''' than a type default. Check HasValue before reading .Value, which throws when empty.
        ''' </summary>
        Private _DataLetra As Date?
        Private _DataVencimento As Date?
        Private _Valor As Decimal?
        Private _Banco As String
        Private _Cliente As String
        ''' <summary>
        ''' This class never fills Criado or Modificado itself; they are ordinary settable strings
        ''' with their own registered text sizes.
        ''' </summary>
        Private _Criado As String
        Private _Modificado As String

        ''' <summary>
        ''' The ID setter is Protected, so outside code can read the key but cannot assign it.
        ''' </summary>
        Public Property ID() As Long
            Get
                Return _ID
            End Get
            Protected Set(value As Long)
                _ID = value
            End Set
        End Property

        Public Property Codigo() As String
            Get
                Return _Codigo
            End Get
            Set(value As String)
                _Codigo = value
            End Set
        End Property

        Public Property DataLetra() As Date?
            Get
                Return _DataLetra
            End Get
            Set(value As Date?)
                _DataLetra = value
            End Set
        End Property

        Public Property DataVencimento() As Date?
            Get
                Return _DataVencimento
            End Get
            Set(value As Date?)
                _DataVencimento = value
            End Set
        End Property

        Public Property Valor() As Decimal?
            Get
                Return _Valor
            End Get
            Set(value As Decimal?)
                _Valor = value
            End Set
        End Property

        Public Property Banco() As String
            Get
                Return _Banco
            End Get
            Set(value As String)
                _Banco = value
            End Set
        End Property

        Public Property Cliente() As String
            Get
                Return _Cliente
            End Get
            Set(value As String)
                _Cliente = value
            End Set
        End Property

        Public Property Criado() As String
            Get
                Return _Criado
            End Get
            Set(value As String)
                _Criado = value
            End Set
        End Property

        Public Property Modificado() As String
            Get
                Return _Modificado
            End Get
            Set(value As String)
                _Modificado = value
            End Set
        End Property

        Public Sub New(modelContext As ModelContext,
                       Optional ByVal id As Object = Nothing,
                       Optional ByVal id2 As Object = Nothing)

            MyBase.New(modelContext,
                       id, id2)
        End Sub

        Protected Overrides Sub TableMetaSetup()
            TableName = "letras_cb"

            TableKey = "ID"
            TableKey2 = "Codigo"
            TableIsKeyAuto = True

            TableFieldTextSizes.Add("Codigo", 50)
            TableFieldTextSizes.Add("Banco", 100)
            TableFieldTextSizes.Add("Cliente", 150)
            TableFieldTextSizes.Add("Criado", 150)
            TableFieldTextSizes.Add("Modificado", 50)
            ' Unlike the text sizes, the Valor entry is a Decimal built with the constructor that
            ' takes a Decimal's raw four-integer bit layout, so its value is not written as a
            ' readable literal here.
            TableFieldDecimalSizes.Add("Valor", New Decimal(New Integer() {182, 0, 0, 65536}))

        End Sub
    End Class
End Namespace
