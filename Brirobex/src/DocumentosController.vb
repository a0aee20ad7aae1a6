' Builds a ModelContext from the connection string and opens it during construction, then keeps it
' with the username for the rest of this partial class to use.
Imports System.Data.OleDb
Imports BrirobexIS.Util
Imports Brirobex.Utils
Imports System.Data.SqlClient
Imports BrirobexTypes
Imports Brirobex.DAC
Imports Brirobex.Model

Partial Public Class DocumentosController
    Private _modelContext As ModelContext
    Private _username As String


    Public Sub New(ByVal connectionString As String, ByVal username As String)
        _modelContext = New ModelContext(connectionString)
        _modelContext.Open()
        _username = username
    End Sub

    Public Property ModelContext As ModelContext
        Get
            Return _modelContext
        End Get
        Protected Set(value As ModelContext)
            _modelContext = value
        End Set
    End Property


End Class
