Imports System.Collections
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Reflection
Imports System.Threading

' WinForms tests share the one UI thread of the process: none run in parallel.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
<Assembly: AnswerForgottenMessageBoxes>

''' <summary>
''' What the screens need in a test: the program's start (its culture) and Principal's user fields as
''' the login sets them, the database, the screens opened and worked as the user does, and the data
''' the jobs start from. The settings are the program's own, as it reads them from the config.
''' </summary>
Friend Module Apoio

    Private _pronto As Boolean
    Private _ultimo As Long
    Private _produto As Integer
    Private ReadOnly Todas As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>The program's connection string, as the program reads it (My.Settings).</summary>
    Public ReadOnly Property Ligacao As String
        Get
            Return Global.Brirobex.My.MySettings.Default.BrirobexConnectionString
        End Get
    End Property

    ''' <summary>The tests' own connections are not pooled, so they never share a session with the program's.</summary>
    Private ReadOnly Property LigacaoTeste As String
        Get
            Return Ligacao & ";Pooling=false"
        End Get
    End Property

    ''' <summary>The program's settings (My.Settings).</summary>
    Public ReadOnly Property Definicoes As System.Configuration.SettingsBase
        Get
            Return Global.Brirobex.My.MySettings.Default
        End Get
    End Property

    ''' <summary>The folder where the mail stand-in (stubs/Smtp) keeps each message it receives.</summary>
    Public ReadOnly Property PastaCorreio As String
        Get
            Return Path.Combine(If(Environment.GetEnvironmentVariable("BRIROBEX_STATE"), "/tmp/brirobex"), "mail")
        End Get
    End Property

    ''' <summary>
    ''' Runs a send and tells whether a mail server's certificate was checked meanwhile: the mail went
    ''' over an encrypted connection (STARTTLS). The stand-in keeps the messages but not how they came.
    ''' </summary>
    Public Function PorStartTls(ByVal envio As Action) As Boolean
        Dim cifrado As Boolean = False
        Dim antes = ServicePointManager.ServerCertificateValidationCallback
        ServicePointManager.ServerCertificateValidationCallback = Function(s, c, cadeia, erros)
                                                                      If TypeOf s Is SslStream Then cifrado = True
                                                                      Return erros = SslPolicyErrors.None
                                                                  End Function
        Try
            envio()
        Finally
            ServicePointManager.ServerCertificateValidationCallback = antes
        End Try
        Return cifrado
    End Function

    ''' <summary>Principal's default instance, as the program's code reaches it.</summary>
    Public ReadOnly Property Principal As Global.Brirobex.Principal
        Get
            Return Global.Brirobex.My.MyProject.Forms.Principal
        End Get
    End Property

    ''' <summary>
    ''' The culture that the program's start gives (My.MyApplication), and Principal's user fields as
    ''' the login sets them for a user of that level. Principal's default instance is made anew when
    ''' another test has closed it (its fields read CONFIGURACOES and may warn).
    ''' </summary>
    Public Sub Prepara(Optional ByVal nivel As String = "1 - Administrador")
        Global.Brirobex.My.MyApplication.DefineCultura()
        Using New Dialogos()
            Dim p = Principal
            p.lblUser.Text = "admin"
            p.lbluserLevel.Text = nivel
            p.User_Level.Text = nivel
            p.LblDeviceID.Text = Environment.MachineName
        End Using
        If _pronto Then Return
        Exec("IF NOT EXISTS (SELECT 1 FROM PRODUTOS WHERE Codigo = 'VTESTE') INSERT INTO PRODUTOS (Codigo, Descricao, Tipo, IVA) VALUES ('VTESTE', 'Vidro', 'P', 'NOR')")
        _pronto = True
    End Sub

    ''' <summary>@p0, @p1... take the values in order.</summary>
    Private Function Comando(ByVal cn As SqlConnection, ByVal sql As String, ByVal valores() As Object) As SqlCommand
        Dim cmd As New SqlCommand(sql, cn)
        For i As Integer = 0 To valores.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, If(valores(i), DBNull.Value))
        Next
        Return cmd
    End Function

    Public Function Exec(ByVal sql As String, ParamArray valores() As Object) As Integer
        Using cn As New SqlConnection(LigacaoTeste), cmd As SqlCommand = Comando(cn, sql, valores)
            cn.Open()
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Public Function Valor(ByVal sql As String, ParamArray valores() As Object) As Object
        Using cn As New SqlConnection(LigacaoTeste), cmd As SqlCommand = Comando(cn, sql, valores)
            cn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Public Function Linhas(ByVal sql As String, ParamArray valores() As Object) As DataTable
        Using cn As New SqlConnection(LigacaoTeste), cmd As SqlCommand = Comando(cn, sql, valores)
            Dim dt As New DataTable
            cn.Open()
            dt.Load(cmd.ExecuteReader())
            Return dt
        End Using
    End Function

    ''' <summary>A value from the documents' database (NewIndustryDoc), as the program derives its connection.</summary>
    Public Function ValorDoc(ByVal sql As String, ParamArray valores() As Object) As Object
        Using cn As New SqlConnection(LigacaoTeste.Replace("NewIndustry", "NewIndustryDoc")), cmd As SqlCommand = Comando(cn, sql, valores)
            cn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>A new number of 8 digits, different each call (entity codes are numbers: the program casts them to INT).</summary>
    Public Function Numero() As String
        Dim n As Long = Math.Max(DateTime.Now.Ticks \ 10000 Mod 80000000L + 10000000L, _ultimo + 1)
        _ultimo = n
        Return n.ToString()
    End Function

    ''' <summary>A new code: the prefix followed by a new number (<see cref="Numero"/>).</summary>
    Public Function NovoCodigo(Optional ByVal prefixo As String = "") As String
        Return prefixo & Numero()
    End Function

    ''' <summary>A control, component or field of a form by name.</summary>
    Public Function Ctl(Of T)(ByVal form As Object, ByVal nome As String) As T
        Dim tipo As Type = form.GetType()
        While tipo IsNot Nothing
            Dim p = tipo.GetProperty(nome, Todas Or BindingFlags.DeclaredOnly)
            If p IsNot Nothing Then Return CType(p.GetValue(form), T)
            Dim f = tipo.GetField(nome, Todas Or BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then Return CType(f.GetValue(form), T)
            tipo = tipo.BaseType
        End While
        Throw New ArgumentException(nome)
    End Function

    ''' <summary>A private method of a form, called as the program calls it.</summary>
    Public Function Chama(ByVal form As Object, ByVal nome As String, ParamArray args() As Object) As Object
        Return form.GetType().GetMethod(nome, Todas).Invoke(form, args)
    End Function

    ''' <summary>Lets the windows handle what is pending (Shown, BeginInvoke, timers, the answers to dialogs).</summary>
    Public Sub Espera(Optional ByVal ms As Integer = 300)
        Dim fim As DateTime = DateTime.Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While DateTime.Now < fim
    End Sub

    ''' <summary>Shows a screen as Principal's buttons do (AddChildForm) and lets it load.</summary>
    Public Function Abre(Of F As Form)(ByVal form As F) As F
        form.Show()
        Espera(600)
        Return form
    End Function

    Private _janelaPrincipal As DevComponents.DotNetBar.Office2007RibbonForm

    ''' <summary>
    ''' Opens a screen as an MDI child of the main window, as Principal's AddChildForm does (the
    ''' window is of Principal's own base class: Principal itself stops at its licence check). The
    ''' screens that derive from plain Form get their data bindings mended there.
    ''' </summary>
    Public Function AbreFilho(Of F As Form)(ByVal form As F) As F
        If _janelaPrincipal Is Nothing OrElse _janelaPrincipal.IsDisposed Then
            _janelaPrincipal = New DevComponents.DotNetBar.Office2007RibbonForm With {.IsMdiContainer = True}
            _janelaPrincipal.Show()
        End If
        form.MdiParent = _janelaPrincipal
        Return Abre(form)
    End Function

    ''' <summary>Clicks a tool strip item or a button of a form, as the user does.</summary>
    Public Sub Clica(ByVal form As Object, ByVal nome As String)
        Dim alvo As Object = Ctl(Of Object)(form, nome)
        If TypeOf alvo Is ToolStripItem Then
            CType(alvo, ToolStripItem).PerformClick()
        ElseIf TypeOf alvo Is Button Then
            CType(alvo, Button).PerformClick()
        Else
            alvo.GetType().GetMethod("OnClick", Todas).Invoke(alvo, New Object() {EventArgs.Empty})
        End If
        Espera()
    End Sub

    ''' <summary>Clicks a control as the user does, also on a window that is not shown (PerformClick needs a visible control).</summary>
    Public Sub Clica(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", Todas).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>A double-click on a grid cell, as the user's.</summary>
    Public Sub DuploClique(ByVal dgv As DataGridView, ByVal celula As DataGridViewCell)
        GetType(DataGridView).GetMethod("OnCellDoubleClick", Todas).Invoke(dgv, New Object() {New DataGridViewCellEventArgs(celula.ColumnIndex, celula.RowIndex)})
        Espera()
    End Sub

    ''' <summary>Types text into a box and leaves it, as the user does (the box's binding takes the text).</summary>
    Public Sub Escreve(ByVal caixa As Control, ByVal texto As String)
        Mostra(caixa)
        If TypeOf caixa Is CheckBox Then
            CType(caixa, CheckBox).Checked = CBool(texto)
        ElseIf TypeOf caixa Is RadioButton Then
            CType(caixa, RadioButton).Checked = CBool(texto)
        Else
            caixa.Text = texto
        End If
        Deixa(caixa)
    End Sub

    ''' <summary>Picks an item of a list box by its text (or, given a number, by its position) and leaves it.</summary>
    Public Sub Escolhe(ByVal lista As ComboBox, ByVal item As Object)
        Mostra(lista)
        If TypeOf item Is Integer Then
            lista.SelectedIndex = CInt(item)
        Else
            lista.SelectedIndex = lista.FindStringExact(CStr(item))
        End If
        Deixa(lista)
    End Sub

    ''' <summary>Chooses a combo box item by value and commits it, as the user's pick does.</summary>
    Public Sub EscolheValor(ByVal combo As ComboBox, ByVal valor As Object)
        combo.SelectedValue = valor
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Todas).Invoke(combo, New Object() {EventArgs.Empty})
        Espera()
    End Sub

    ''' <summary>Brings the tab that holds a control to the front, as the user does before typing in it.</summary>
    Public Sub Mostra(ByVal c As Control)
        Dim mudou As Boolean = False
        Dim p As Control = c
        While p IsNot Nothing AndAlso p.Parent IsNot Nothing
            If TypeOf p Is TabPage AndAlso TypeOf p.Parent Is TabControl AndAlso CType(p.Parent, TabControl).SelectedTab IsNot p Then
                CType(p.Parent, TabControl).SelectedTab = CType(p, TabPage)
                mudou = True
            ElseIf TypeOf p.Parent Is DevComponents.DotNetBar.SuperTabControl Then
                Dim separadores As Object = CType(p.Parent, DevComponents.DotNetBar.SuperTabControl).Tabs
                For i As Integer = 0 To separadores.Count - 1
                    If separadores(i).AttachedControl Is p AndAlso CType(p.Parent, DevComponents.DotNetBar.SuperTabControl).SelectedTabIndex <> i Then
                        CType(p.Parent, DevComponents.DotNetBar.SuperTabControl).SelectedTabIndex = i
                        mudou = True
                    End If
                Next
            End If
            p = p.Parent
        End While
        If mudou Then Espera(100)
    End Sub

    ''' <summary>Leaves a control: its Validating writes its bindings.</summary>
    Public Sub Deixa(ByVal c As Control)
        GetType(Control).GetMethod("OnValidating", Todas).Invoke(c, New Object() {New System.ComponentModel.CancelEventArgs()})
        GetType(Control).GetMethod("OnValidated", Todas).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>Ends a grid cell edit with a new value, as typing it and leaving the cell does.</summary>
    Public Sub EditaCelula(ByVal dgv As DataGridView, ByVal linha As Integer, ByVal coluna As String, ByVal novo As Object)
        dgv.CurrentCell = dgv.Rows(linha).Cells(coluna)
        dgv.BeginEdit(True)
        If dgv.EditingControl IsNot Nothing Then dgv.EditingControl.Text = Convert.ToString(novo) Else dgv.CurrentCell.Value = novo
        dgv.NotifyCurrentCellDirty(True)
        dgv.EndEdit()
        Espera(50)
    End Sub

    ''' <summary>A file dropped on a window from the file manager.</summary>
    Public Sub LargaFicheiro(ByVal form As Form, ByVal ficheiro As String)
        Dim dados As New DataObject(DataFormats.FileDrop, New String() {ficheiro})
        GetType(Control).GetMethod("OnDragDrop", Todas).Invoke(form, New Object() {New DragEventArgs(dados, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)})
    End Sub

    ''' <summary>Accepts an input box (Interaction.InputBox) with the text it proposes.</summary>
    Public Function RespondeInputBox(ByVal f As Form) As Boolean
        Dim botao = Todos(f).OfType(Of Button)().FirstOrDefault(Function(b) b.DialogResult = DialogResult.OK OrElse b.Text.Replace("&", "") = "OK")
        If botao Is Nothing OrElse Not Todos(f).OfType(Of TextBox)().Any() Then Return False
        botao.PerformClick()
        Return True
    End Function

    ''' <summary>No message box was shown (else the test fails with their texts).</summary>
    Public Sub SemMensagens(ByVal d As Dialogos)
        Assert.True(d.Mensagens.Count = 0, "Mensagens: " & String.Join(" | ", d.Mensagens))
    End Sub

    ''' <summary>Every control of a form, nested ones included.</summary>
    Public Function Todos(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(Todos(x)))
    End Function

    ''' <summary>A folder of its own for a test's files.</summary>
    Public Function Pasta(ByVal nome As String) As String
        Dim p As String = Path.Combine(Path.GetTempPath(), "brirobex-md", nome & "-" & Numero())
        Directory.CreateDirectory(p)
        Return p
    End Function

    ''' <summary>
    ''' What the receipt archive (Pagamentos_Automaticos_ClientesNew.StoreFormMode.vb) needs on this machine beside
    ''' the file server's folders (scripts/services.sh makes them): its work folder "D:\Temp", the
    ''' PDF-sealing certificate where the code opens it (the program's folder followed by
    ''' "\506122590.pfx") and its password in CONFIGURACOES.
    ''' </summary>
    Public Sub PreparaArquivo()
        ' D:\Temp as start.sh prepares it: Mono's FileStream reads the backslashes as "/" and
        ' File.Exists does not, so the folder stands under both names.
        If Not Directory.Exists("D:\Temp") Then
            Directory.CreateDirectory("D:/Temp")
            Process.Start("ln", "-sfn D:/Temp ""D:\Temp""").WaitForExit()
        End If
        Dim certificado As String = Application.StartupPath & "\506122590.pfx"
        Dim origem As String = Path.Combine(Path.GetDirectoryName(New Uri(GetType(Global.Brirobex.Letras).Assembly.CodeBase).LocalPath), "506122590.pfx")
        If Not File.Exists(certificado) Then File.Copy(origem, certificado)
        Exec("UPDATE CONFIGURACOES SET PWDCertPFX = 'brirobex' WHERE PWDCertPFX IS NULL OR PWDCertPFX = ''")
    End Sub

    Public Function NovoCliente(Optional ByVal email As String = "cliente@example.com") As String
        Dim codigo As String = NovoCodigo()
        Exec("INSERT INTO CLIENTES (Nome_Cliente, Codigo_Manual, NIF, Morada, Localidade, Cod_Postal, Cidade, Pais, Email, Activo, Moeda) VALUES (@p0, @p1, '123456789', 'Rua Um', 'Lisboa', '1000-001', 'Lisboa', 'Portugal', @p2, 1, 'EUR')",
             "Cliente " & codigo, codigo, email)
        Return codigo
    End Function

    Public Function NovoClienteNum(Optional ByVal zona As Object = Nothing) As String
        Dim codigo As String = Numero()
        Exec("INSERT INTO CLIENTES (Nome_Cliente, Codigo_Manual, NIF, Morada, Localidade, Cod_Postal, Cidade, Pais, Email, Activo, Moeda, Zona_Cliente, Nacional, Estrangeiro, Email_Cobr_Diario, PagAtrasoBloqueiaDocs, ContratoSEPA, Pagamento, Tipo_IVA) VALUES (@p0, @p1, '123456789', 'Rua Um', 'Lisboa', '1000-001', 'Lisboa', 'Portugal', 'cliente@example.com', 1, 'EUR', @p2, 1, 0, 0, 0, 0, 'PP', 'NOR')",
             "Cliente " & codigo, codigo, zona)
        Return codigo
    End Function

    Public Function NovoFornecedor() As String
        Dim codigo As String = NovoCodigo()
        Exec("INSERT INTO FORNECEDORES (Nome, Codigo_Manual, NIF, Morada, Localidade, Cod_Postal, Cidade, Pais) VALUES (@p0, @p1, '987654321', 'Rua Dois', 'Porto', '4000-001', 'Porto', 'Portugal')",
             "Fornecedor " & codigo, codigo)
        Return codigo
    End Function

    ''' <summary>A visible stocked product of a category (created when missing), VAT 23%.</summary>
    Public Function NovoProduto(ByVal categoria As String, Optional ByVal existencias As Decimal = 10D, Optional ByVal minimo As Decimal = 2D) As String
        _produto += 1
        Dim codigo As String = "T" & Numero() & _produto.ToString()
        If CInt(Valor("SELECT COUNT(*) FROM CATEGORIAS WHERE Descricao = @p0", categoria)) = 0 Then Exec("INSERT INTO CATEGORIAS (Descricao) VALUES (@p0)", categoria)
        Exec("INSERT INTO PRODUTOS (Codigo, Descricao, Categoria, IVA, UM_Venda, UM_Compra, Existencias, Existen_Dispon, Existen_Encom, Existen_Min, Visivel, Move_Stock, Tipo, TipoInventario, Armazem) VALUES (@p0, @p1, @p2, 'NOR', 1, 1, @p3, @p3, 0, @p4, 1, 1, 'P', 'M', 'A1')",
             codigo, "Vidro " & codigo, categoria, existencias, minimo)
        Return codigo
    End Function

    ''' <summary>An issued invoice (or another customer document type) with one line at 23% VAT, still open.</summary>
    Public Function NovaFatura(ByVal cliente As String, ByVal base As Decimal, Optional ByVal tipo As Integer = 1, Optional ByVal dias As Integer = 10) As Long
        Dim iva As Decimal = Math.Round(base * 0.23D, 2)
        Dim codigo As String = "FT T" & NovoCodigo() & "/1"
        Dim id As Long = CLng(Valor("INSERT INTO DOCUMENTO_CB (Codigo, Cod_Cliente, Nome_Cliente, Tipo_Doc, DataEmissao, DataVencimento, Emitir, InvoiceStatus, Liquidado, ValorTotal, Valor_Base, ValorIva, GrandTotal, Total_Sem_Retencao, VPendente, NIF, Pais, Moeda) " &
                                    "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, 1, 'N', 0, @p6, @p6, @p7, @p8, @p8, @p8, '123456789', 'Portugal', 'EUR'); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)",
                                    codigo, cliente, "Cliente " & cliente, tipo, Date.Today.AddDays(-dias), Date.Today.AddDays(30 - dias), base, iva, base + iva))
        Exec("INSERT INTO DOCUMENTO_LN (Codigo, Linha, Cod_Prod, TpProd, Quantidade, Descricao, UMedida, MdCalc, Preco_M2, Preco_Unit, PrecoBase, Preco_Total, Taxa_Iva, Valor_Iva, TaxCountryRegion, TaxCode) " &
             "VALUES (@p0, 1, 'VTESTE', 'P', 1, 'Vidro', 'un', 'Quantidade', @p1, @p1, @p1, @p1, 23, @p2, 'PT', 'NOR')", id, base, iva)
        Return id
    End Function

    ''' <summary>A supplier's invoice (or another supplier document type) as registered, still open.</summary>
    Public Function NovaFaturaFornecedor(ByVal fornecedor As String, ByVal base As Decimal, Optional ByVal tipo As Integer = 14, Optional ByVal retencao As Decimal = 0D) As Long
        Dim iva As Decimal = Math.Round(base * 0.23D, 2)
        Dim numero As String = NovoCodigo()
        Return CLng(Valor("INSERT INTO DOCUMENTO_CB (Codigo, Cod_Cliente, Nome_Cliente, Nome, Tipo_Doc, DataEmissao, CodDocFor, DataDocFor, DataVencimento, Emitir, InvoiceStatus, Liquidado, ValorTotal, Valor_Base, ValorIva, GrandTotal, Total_Sem_Retencao, Percent_Retencao, Valor_Retencao, VPendente, NIF, Pais, Moeda) " &
                          "VALUES (@p0, @p1, @p2, @p2, @p3, @p4, @p5, @p4, @p6, 1, 'N', 0, @p7, @p7, @p8, @p9, @p9, @p10, @p11, @p9, '987654321', 'Portugal', 'EUR'); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)",
                          "FTF T" & numero & "/1", fornecedor, "Fornecedor " & fornecedor, tipo, Date.Today.AddDays(-5), "F" & numero, Date.Today.AddDays(25), base, iva, base + iva, If(retencao = 0D, 0D, Math.Round(retencao / base * 100D, 2)), retencao))
    End Function

    ''' <summary>An issued document (invoice by default) of one product line at 23% VAT, in DOCUMENTO_* or DOCFINAL_*.</summary>
    Public Function NovaFaturaArtigo(ByVal cliente As String, ByVal produto As String, ByVal quantidade As Decimal, ByVal preco As Decimal, Optional ByVal tipo As Integer = 1, Optional ByVal tabela As String = "DOCUMENTO", Optional ByVal vendedor As Object = Nothing) As Long
        Dim base As Decimal = quantidade * preco
        Dim iva As Decimal = Math.Round(base * 0.23D, 2)
        Dim codigo As String = If(tipo = 14, "FTF ", "FT ") & "T" & Numero() & "/1"
        Dim id As Long = CLng(Valor("INSERT INTO " & tabela & "_CB (Codigo, Cod_Cliente, Nome_Cliente, Tipo_Doc, DataEmissao, DataVencimento, Emitir, InvoiceStatus, Liquidado, ValorTotal, Valor_Base, ValorIva, GrandTotal, Total_Sem_Retencao, Vendedor, CodDocFor, DataDocFor, Hash, HashControl) " &
                                    "VALUES (@p0, @p1, @p2, @p3, @p4, @p4, 1, 'N', 0, @p5, @p5, @p6, @p7, @p5, @p8, @p0, @p4, 'AbCd', '1'); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)",
                                    codigo, cliente, "Cliente " & cliente, tipo, Date.Today.AddDays(-2), base, iva, base + iva, vendedor))
        Exec("INSERT INTO " & tabela & "_LN (Codigo, Cod_Prod, Descricao, Quantidade, Preco_M2, Preco_Unit, Preco_Total, Taxa_Iva, Valor_Iva, TpProd, UMedida, Area) VALUES (@p0, @p1, @p2, @p3, @p4, @p4, @p5, 23, @p6, 'VD', 'm2', @p3)",
             id, produto, "Vidro " & produto, quantidade, preco, base, iva)
        Return id
    End Function

    Public Function Codigo(ByVal id As Long, Optional ByVal tabela As String = "DOCUMENTO") As String
        Return CStr(Valor("SELECT Codigo FROM " & tabela & "_CB WHERE Codigo_Auto = @p0", id))
    End Function

End Module

''' <summary>
''' While it lives, answers the message boxes, input boxes, file dialogs and report previews the
''' screens open (a Windows Forms timer on the test's thread, so it also ticks inside their modal
''' loops), and keeps their texts. A message box gets the answer of the first rule whose text it
''' holds, else OK, else No (or Cancel). A preview is exported to PDF with its own "Guardar PDF"
''' button when PdfEm is set.
''' </summary>
Friend NotInheritable Class Dialogos
    Implements IDisposable

    Private Const Privado As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
    Private ReadOnly _relogio As New System.Windows.Forms.Timer With {.Interval = 50}
    Private ReadOnly _regras As New List(Of KeyValuePair(Of String, DialogResult))
    Private ReadOnly _vistos As New HashSet(Of Form)
    ''' <summary>Texts of the message boxes shown, in order.</summary>
    Public ReadOnly Mensagens As New List(Of String)
    ''' <summary>Names of the report previews shown (the layout's name), in order.</summary>
    Public ReadOnly Relatorios As New List(Of String)
    ''' <summary>The text of each report preview shown (its cells, one line per row, joined by " | ").</summary>
    Public ReadOnly Textos As New List(Of String)
    ''' <summary>The answers to the input boxes, in order (an empty queue accepts what they propose).</summary>
    Public ReadOnly Entradas As New Queue(Of String)
    ''' <summary>The file names the file dialogs are given, in order (with none, Outros gets the dialog).</summary>
    Public ReadOnly Ficheiros As New Queue(Of String)
    ''' <summary>The folder where each preview is saved as a PDF (its name .pdf); Nothing leaves them unsaved.</summary>
    Public PdfEm As String
    ''' <summary>Other modal forms: return True when handled (they are not offered again).</summary>
    Public Outros As Func(Of Form, Boolean)
    ''' <summary>Called with the text of each message box while it is open, before it is answered.</summary>
    Public Enquanto As Action(Of String)

    Public Sub New(Optional ByVal resposta As String = Nothing, Optional ByVal botao As DialogResult = DialogResult.OK)
        If resposta IsNot Nothing Then Responde(resposta, botao)
        AddHandler _relogio.Tick, AddressOf Tick
        _relogio.Start()
    End Sub

    ''' <summary>Message boxes whose text holds <paramref name="texto"/> get <paramref name="botao"/>.</summary>
    Public Function Responde(ByVal texto As String, ByVal botao As DialogResult) As Dialogos
        _regras.Add(New KeyValuePair(Of String, DialogResult)(texto, botao))
        Return Me
    End Function

    Public Function Viu(ByVal texto As String) As Boolean
        Return Mensagens.Any(Function(m) m.Contains(texto))
    End Function

    ''' <summary>The text of the last preview whose name holds <paramref name="nome"/>, or Nothing.</summary>
    Public Function Relatorio(ByVal nome As String) As String
        For i As Integer = Relatorios.Count - 1 To 0 Step -1
            If Relatorios(i).Contains(nome) Then Return Textos(i)
        Next
        Return Nothing
    End Function

    ''' <summary>Ticks also inside the modal loops this handler itself opens (a preview's save dialog, a confirmation).</summary>
    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Visible OrElse f.IsDisposed Then Continue For
            Dim tipo As String = f.GetType().Name
            If tipo = "MessageBoxForm" Then
                Dim texto As String = CStr(f.GetType().GetField("msgbox_text", Privado).GetValue(f))
                If _vistos.Add(f) Then
                    Mensagens.Add(texto)
                    If Enquanto IsNot Nothing Then Enquanto(texto)
                End If
                Dim quer As DialogResult = _regras.Where(Function(r) texto.Contains(r.Key)).Select(Function(r) r.Value).DefaultIfEmpty(DialogResult.OK).First()
                Dim botoes = CType(f.GetType().GetField("buttons", Privado).GetValue(f), Button()).Where(Function(b) b IsNot Nothing).ToList()
                Dim botao As Button = Nothing
                For Each alvo In {quer, DialogResult.OK, DialogResult.No, DialogResult.Cancel}
                    botao = botoes.FirstOrDefault(Function(b) Resultado(b) = alvo)
                    If botao IsNot Nothing Then Exit For
                Next
                If botao IsNot Nothing Then botao.PerformClick() Else f.Close()
            ElseIf tipo = "PreviewForm" Then
                If Not _vistos.Add(f) Then Continue For
                Dim nome As String = f.Text.Substring(f.Text.LastIndexOfAny({"\"c, "/"c}) + 1)
                Relatorios.Add(nome)
                Textos.Add(Texto(f))
                If PdfEm IsNot Nothing Then
                    Ficheiros.Enqueue(Path.Combine(PdfEm, nome & ".pdf"))
                    Dim barra = Apoio.Todos(f).OfType(Of ToolStrip)().First()
                    barra.Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = "Guardar PDF").PerformClick()
                End If
                f.Close()
            ElseIf tipo = "DialogForm" AndAlso Ficheiros.Count > 0 Then
                ' A file dialog (Open/Save): its file name box and its Open/Save button.
                If Not _vistos.Add(f) Then Continue For
                Dim caixa = Apoio.Todos(f).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                caixa.Text = Ficheiros.Dequeue()
                Apoio.Todos(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Save" OrElse b.Text.Replace("&", "") = "Open").PerformClick()
            ElseIf f.Modal AndAlso Not _vistos.Contains(f) Then
                Dim tratado As Boolean = False
                If Outros IsNot Nothing Then
                    Try
                        tratado = Outros(f)
                    Catch ex As Exception
                        Mensagens.Add("Erro no teste: " & ex.Message)
                        f.Close()
                    End Try
                End If
                If Not tratado AndAlso EInputBox(f) Then
                    tratado = True
                    Dim caixa = Apoio.Todos(f).OfType(Of TextBox)().First()
                    If Entradas.Count > 0 Then caixa.Text = Entradas.Dequeue()
                    Apoio.Todos(f).OfType(Of Button)().First(Function(b) b.DialogResult = DialogResult.OK OrElse b.Text.Replace("&", "") = "OK").PerformClick()
                End If
                If tratado Then _vistos.Add(f)
            End If
        Next
    End Sub

    ''' <summary>The answer a message box button gives (its DialogResult, or its caption).</summary>
    Private Shared Function Resultado(ByVal b As Button) As DialogResult
        If b.DialogResult <> DialogResult.None Then Return b.DialogResult
        Select Case b.Text.Replace("&", "").Trim().ToLowerInvariant()
            Case "yes", "sim" : Return DialogResult.Yes
            Case "no", "não" : Return DialogResult.No
            Case "ok" : Return DialogResult.OK
            Case "cancel", "cancelar" : Return DialogResult.Cancel
        End Select
        Return DialogResult.None
    End Function

    ''' <summary>Interaction.InputBox's window (not one of the program's): one text box, OK and Cancel.</summary>
    Private Shared Function EInputBox(ByVal f As Form) As Boolean
        Dim botoes = Apoio.Todos(f).OfType(Of Button)().Select(Function(b) b.Text.Replace("&", "")).ToList()
        Return f.GetType().Assembly IsNot GetType(Global.Brirobex.Principal).Assembly AndAlso Apoio.Todos(f).OfType(Of TextBox)().Count() = 1 AndAlso botoes.Contains("OK") AndAlso botoes.Contains("Cancel")
    End Function

    ''' <summary>The rows of the prepared report a preview shows, as text.</summary>
    Private Shared Function Texto(ByVal f As Form) As String
        Dim rep = f.GetType().GetField("report", Privado).GetValue(f)
        Dim linhas As New List(Of String)
        For Each pagina In CType(rep.GetType().GetField("Pages").GetValue(rep), IEnumerable)
            For Each linha In CType(pagina.GetType().GetField("Rows").GetValue(pagina), IEnumerable)
                linhas.Add(String.Join(" | ", CType(linha.GetType().GetField("Cells").GetValue(linha), String())))
            Next
        Next
        Return String.Join(vbLf, linhas)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _relogio.Stop()
        _relogio.Dispose()
    End Sub
End Class

''' <summary>
''' No message box may wait forever for a user who isn't there: a background watchdog answers any
''' box that stays open longer than a test waits for one (with its first button), so that a test
''' which didn't expect it fails on what it checks instead of hanging the whole run.
''' </summary>
<AttributeUsage(AttributeTargets.Assembly)>
Public NotInheritable Class AnswerForgottenMessageBoxesAttribute
    Inherits Xunit.Sdk.BeforeAfterTestAttribute

    Private Shared _watchdog As Threading.Thread

    Public Overrides Sub Before(methodUnderTest As MethodInfo)
        If _watchdog IsNot Nothing Then Return
        _watchdog = New Threading.Thread(AddressOf Watch) With {.IsBackground = True}
        _watchdog.Start()
    End Sub

    Private Shared Sub Watch()
        Dim seen As New Dictionary(Of Form, Date)
        Do
            Threading.Thread.Sleep(1000)
            Try
                For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Visible).ToList()
                    If Not seen.ContainsKey(box) Then seen(box) = Now
                    If (Now - seen(box)).TotalSeconds < 20 Then Continue For
                    Dim button = CType(box.GetType().GetField("buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box), Button()).First(Function(b) b IsNot Nothing)
                    Console.Error.WriteLine("Unanswered message box closed: " & CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                    box.BeginInvoke(New MethodInvoker(AddressOf button.PerformClick))
                    seen.Remove(box)
                Next
            Catch ex As InvalidOperationException
                ' The list of open forms changed while it was read: look again next time.
            End Try
        Loop
    End Sub

End Class
