<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Ordem_Prod_Man
    Inherits DevComponents.DotNetBar.Office2007Form

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

End Class
