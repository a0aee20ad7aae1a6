Imports DevComponents.DotNetBar.SuperGrid
Imports QRCoder
Imports System.Drawing.Imaging
Imports Brirobex.Model

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Clientes
    Inherits DevComponents.DotNetBar.Office2007Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Permite Fechar o Form
    Private m_blnCloseEnabled As Boolean

    Private _modelContext As ModelContext

End Class
