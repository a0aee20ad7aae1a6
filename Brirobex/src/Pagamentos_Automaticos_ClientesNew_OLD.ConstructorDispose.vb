Partial Public Class Pagamentos_Automaticos_ClientesNew_OLD
    Inherits DevComponents.DotNetBar.Office2007Form

    'Exigido pelo Windows Form Designer

    Dim report As FastReport.Report = New FastReport.Report
    Dim NovoPedido As Boolean = False
    Dim codauto As String = "0"
    Dim msg As String = String.Empty
    Dim ValorP As Double = 0.0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are left alone when called from the finalizer.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally so the base form still releases its resources even when disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
