<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Pagamentos_Automaticos_FornecedoresNew
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Creates the controls, then joins the form's Load, Shown, FormClosing and Closed handlers, as
    ''' Pagamentos_Automaticos_ClientesNew does through its Handles clauses.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf Pagamentos_Automaticos_FornecedoresNew_Load
        AddHandler Me.Shown, AddressOf Pagamentos_Automaticos_FornecedoresNew_Shown
        AddHandler Me.FormClosing, AddressOf Pagamentos_Automaticos_FornecedoresNew_FormClosing
        AddHandler Me.Closed, AddressOf Pagamentos_Automaticos_FornecedoresNew_Closed
    End Sub

End Class
