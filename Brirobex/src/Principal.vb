' Declares the designer-held half of the application's main window, a DotNetBar Office 2007 ribbon
' form. Its controls are held as WithEvents fields so that Handles clauses elsewhere in the class
' can wire their events: ribbon tabs, bars and buttons, super tab panels, status label items,
' pictures and labels, three Windows Forms timers, and a typed dataset with a binding source and
' an ON_USERS table adapter. Plain Public fields follow. Any code holding a reference to the form
' can read or write them. Private counters, flags and auto-update settings close the class.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Principal
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents PictureBox20 As System.Windows.Forms.PictureBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents PictureBox19 As System.Windows.Forms.PictureBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents PictureBox18 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Clock As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Typed dataset instance; the table adapter type below comes from that dataset's generated
    ''' TableAdapters namespace, and it only loads rows into this instance when a call passes the
    ''' dataset's table to it.
    ''' </summary>
    Friend WithEvents BrirobexDataSet As BrirobexDataset
    Friend WithEvents ON_USERSBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ON_USERSTableAdapter As Brirobex.BrirobexDatasetTableAdapters.ON_USERSTableAdapter
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents User_Level As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' All three timers are Windows Forms timers, whose Tick events run on the UI thread, so their
    ''' handlers can update controls directly without Invoke; they do nothing until Enabled is set
    ''' or Start is called.
    ''' </summary>
    Friend WithEvents smsTimer As System.Windows.Forms.Timer
    Friend WithEvents Timer_Actualiza As System.Windows.Forms.Timer
    Friend WithEvents Timer_Restart As System.Windows.Forms.Timer
    ''' <summary>
    ''' This DotNetBar TabStrip is a separate control from SuperTabControl1 further down, so tabs
    ''' added to one never appear in the other.
    ''' </summary>
    Friend WithEvents tabStrip1 As DevComponents.DotNetBar.TabStrip
    Friend WithEvents RibbonControl1 As DevComponents.DotNetBar.RibbonControl
    Friend WithEvents RibbonPanel2 As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents RibbonBar5 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ButtonItem44 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBar4 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ButtonItem28 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem29 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem30 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem31 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem35 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem36 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem37 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem32 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem33 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem34 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonPanel1 As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents RibbonBar3 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ButtonItem27 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBar2 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ButtonItem23 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem24 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem26 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBar1 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonTabItem4 As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents RibbonTabItem5 As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents RibbonTabItem6 As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents ButtonItem14 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem15 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem16 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem17 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem18 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem22 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem12 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonPanel7 As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents RibbonBar17 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ButtonItem25 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem38 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonTabItem7 As DevComponents.DotNetBar.RibbonTabItem
    ''' <summary>
    ''' Despite its name, this is a DotNetBar LabelItem rather than a Windows Forms
    ''' ToolStripStatusLabel like the fields with similar names above, so code that sets its text or
    ''' style must use LabelItem members.
    ''' </summary>
    Friend WithEvents ToolStripStatusLabel4 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents PBarRestart As DevComponents.DotNetBar.ProgressBarItem
    Friend WithEvents LabelItem2 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents lblUser As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItem4 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents lbluserLevel As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItem6 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents stsBDados As DevComponents.DotNetBar.LabelItem
    Friend WithEvents lblBuild As DevComponents.DotNetBar.LabelItem
    Friend WithEvents SuperTabControl1 As DevComponents.DotNetBar.SuperTabControl
    Friend WithEvents SuperTabControlPanel4 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents SuperTabItem4 As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel3 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents SuperTabItem3 As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel2 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents SuperTabItem2 As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel1 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents SuperTabControlPanel6 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents SuperTabItem5 As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel5 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents SuperTabItem1 As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents ButtonItem41 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem42 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem45 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonX13 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX16 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX23 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX17 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX18 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX19 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX20 As DevComponents.DotNetBar.ButtonX

    ''' <summary>
    ''' Declared with Dim at class level, this field is Private and starts as False until code sets
    ''' it.
    ''' </summary>
    Dim m_blnCloseEnabled As Boolean
    'LogOff
    Public LogOff As Boolean
    Public DelPass As Boolean
    ''' <summary>
    ''' These Int32 fields start at 0, so code that reads them before any assignment sees zero,
    ''' which cannot be told apart from a real zero value.
    ''' </summary>
    Public TpMapa As Int32
    Public CodLoteOptzc As Int32
    Public TpDocOrigem As Int32
    Public TpDocDestino As Int32
    Public TpDocOrigem_FC As Int32
    Public TpDocDestino_FC As Int32
    ''' <summary>
    ''' String fields start as Nothing; VB's = operator treats Nothing as equal to an empty string,
    ''' but calling instance members such as Length or Trim on an unassigned one throws
    ''' NullReferenceException.
    ''' </summary>
    Public TipoDocumento As String
    ''' <summary>
    ''' The five sms fields are independent strings with no shared validation, so each one must be
    ''' assigned separately before anything reads the group as a whole.
    ''' </summary>
    Public smsFrom As String
    Public smsTo As String
    Public smsAssunto As String
    Public smsBody As String
    Public smsType As String
    'RELATORIOS
    Public cboAnos As String
    ''' <summary>
    ''' Like cboAnos, this holds a String value, not a combo box control, even though its name
    ''' carries a control prefix.
    ''' </summary>
    Public cboMeses As String

    Public VerificaVersao As String
    'Imagem Principal FOM
    Public CodClienteFOM As String
    Public NomeClienteFOM As String
    Public ClienteSelecFOM As String
    Public VidroSelecFOM As String
    Public CodOrdemFOM As String
    ''' <summary>
    ''' Height and width are kept as String, so any arithmetic or comparison must parse them first
    ''' and handle text that is not a number.
    ''' </summary>
    Public Vidro_Altura As String
    Public Vidro_Largura As String

    ''' <summary>
    ''' The four address parts are separate strings with no link between them, so setting one leaves
    ''' the others with their previous values.
    ''' </summary>
    Public Localidade As String
    Public Cidade As String
    Public Rua As String
    Public CodPostal As String

    'VARIAVEIS DE ADICAO REGISTOS

    Public C_planoPedido As String
    Public C_Descricao As String
    Public C_data As String

    'Stocks
    Public Numero_Linhas_Lote As String

    ''' <summary>
    ''' TempoActualiza and TempoRestart share the same type, because Integer is VB's alias for
    ''' Int32; both start at 0.
    ''' </summary>
    Private TempoActualiza As Int32

    Private TempoRestart As Integer
    ''' <summary>
    ''' Both flags start as False and are private, so only code inside this class can change them.
    ''' </summary>
    Private RExpand As Boolean
    Private sair As Boolean

    'AutoUpdate Variables


    Private Const delExtension As String = ".delete"
    Private Const uptExtension As String = ".update"

    Private txtInfo As String
    Private txtChanges As String
    ''' <summary>
    ''' The array is Nothing until something assigns it, so indexing it or reading its Length before
    ''' then throws.
    ''' </summary>
    Private txtInfoArray As String()

    Private appFullName As String '// C:\Windows\System32\calc.exe
    ''' <summary>
    ''' As the example shows, the directory has no trailing backslash, so joining it with appName
    ''' needs a separator, or Path.Combine, to produce the value held in appFullName.
    ''' </summary>
    Private appDirectory As String '// C:\Windows\System32
    Private appName As String '// calc.exe

    ''' <summary>
    ''' A Thread created here runs off the UI thread, so any work it does on the form's controls
    ''' must be marshalled back with Invoke or BeginInvoke; the field stays Nothing until a thread
    ''' is assigned.
    ''' </summary>
    Private threadUpdate As Threading.Thread

End Class
