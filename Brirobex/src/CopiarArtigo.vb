' Duplicates a product row in PRODUTOS under a new code typed by the user, along with its
' component, customer and supplier rows and its image file. The OK handler checks that the code is
' non-empty and not yet in PRODUTOS, writes a log line, then calls Duplicar_Artigo.
' Duplicar_Artigo runs its statements one after another on one SqlConnection. The source product
' is identified by the two constructor values. Its Cod_Auto identity drives the copy of the
' PRODUTOS row, while its code drives the child tables, the image name and the optional hiding of
' the source. On load, the code box is pre-filled with the source code, so the user has to change
' it before the copy is accepted.
Imports System.Data.SqlClient

Public Class CopiarArtigo

    ''' <summary>
    ''' Identity of the source PRODUTOS row. Duplicar_Artigo replaces it with the identity looked up
    ''' by code when this value matches no row.
    ''' </summary>
    Private CodProdAuto As String
    ''' <summary>
    ''' Code of the source product. The child-table copies, the image file name, the log line and
    ''' the hiding of price lines all select by this code rather than by the identity.
    ''' </summary>
    Private CodProd As String

    ''' <summary>
    ''' Both arguments default to empty. They are only stored here and are read when OK is pressed.
    ''' </summary>
    Public Sub New(Optional ByVal CodigoProdAuto As String = "", Optional ByVal CodigoProd As String = "")
        CodProdAuto = CodigoProdAuto
        CodProd = CodigoProd
        InitializeComponent()
    End Sub

    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
        If Trim(TextBoxX1.Text).Length = 0 Then
            BrirobexComponents.MessageBox.Show("Código de produto inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' This is the count of products with the trimmed code. Zero lets the copy go on, any
        ' positive count stops with a warning, and -1 means the check itself failed and its
        ' message was already shown.
        Dim Existentes As Integer = Verifica_Codigo_Produto(TextBoxX1.Text.Trim)
        If Existentes < 0 Then Exit Sub
        If Existentes > 0 Then
            BrirobexComponents.MessageBox.Show("Código de produto já existente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The log line records the source code, not the new one.
        Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Me.Text + " - Copiar Produto : " + Me.CodProd)

        ' Duplicar_Artigo shows its own error message and returns nothing, so the dialog closes
        ' with OK whether or not the copy succeeded.
        Call Duplicar_Artigo()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ButtonX2_Click(sender As Object, e As EventArgs) Handles ButtonX2.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub TextBoxX1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxX1.KeyPress
        ' Any printable character outside the listed set is swallowed. Control keys such as
        ' Backspace and Enter pass through.
        If " ABCÇDEFGHIJKLMNOPQRSTUVWXYZabcçdefghijklmnopqrstuvwxyz.-+/0123456789".IndexOf(e.KeyChar) = -1 And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
        End If

        ' Lowercase letters, ç included, are turned into uppercase as they are typed. Text pasted
        ' into the box does not go through this handler.
        If Char.IsLower(e.KeyChar) Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If

        ' Enter only moves focus to the OK button. It does not press it.
        If e.KeyChar = Convert.ToChar(Keys.Return) Then
            Me.ButtonX1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens its own connection for a single COUNT query. With no As clause the result is returned
    ''' as Object holding an Integer.
    ''' </summary>
    Private Function Verifica_Codigo_Produto(ByVal CodProd As String)
        Dim Sql_Connection As SqlConnection = Nothing
        Dim strCnn As String = My.Settings.BrirobexConnectionString
        Dim Produtos As Integer = 0

        Try
            Sql_Connection = New SqlConnection(strCnn)
            Dim sqlCmd As New SqlCommand

            With sqlCmd
                .CommandType = CommandType.Text
                .CommandText = "SELECT COUNT(*) FROM PRODUTOS WHERE CODIGO = @Codigo"
                .Parameters.AddWithValue("@Codigo", CodProd)
                .Connection = Sql_Connection
            End With

            Sql_Connection.Open()

            Produtos = CInt(sqlCmd.ExecuteScalar())

        Catch err As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar código de produto!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' A failed check returns -1, so the caller stops without copying.
            Produtos = -1
        Finally
            Sql_Connection.Close()
        End Try

        Return Produtos
    End Function

    ''' <summary>
    ''' Reads the image folder from CONFIGURACOES. If several rows exist, ExecuteScalar takes the
    ''' first value. On an exception the message is shown and the empty string is returned.
    ''' </summary>
    Private Function Get_Pasta_Imagens()
        Dim Sql_Connection As SqlConnection = Nothing
        Dim strCnn As String = My.Settings.BrirobexConnectionString
        Dim Resultado As String = String.Empty

        Try
            Sql_Connection = New SqlConnection(strCnn)
            Dim sqlCmd As New SqlCommand

            With sqlCmd
                .CommandType = CommandType.Text
                .CommandText = "SELECT ImgProds FROM CONFIGURACOES"
                .Connection = Sql_Connection
            End With

            Sql_Connection.Open()

            Resultado = sqlCmd.ExecuteScalar()

        Catch err As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar pasta de imagens de artigos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            Sql_Connection.Close()
        End Try

        Return Resultado
    End Function

    Private Sub Duplicar_Artigo()
        Dim Erro As Boolean = False
        Dim Sql_Connection As SqlConnection = Nothing
        Dim strCnn As String = My.Settings.BrirobexConnectionString
        Dim Produtos As String = String.Empty
        Dim SqlCmd As SqlCommand = Nothing
        Dim CodAutoNovo As String = String.Empty
        Dim ExisteOrigem As Boolean = False

        ' The statements below run one by one with no transaction. An error after the PRODUTOS
        ' insert therefore leaves the new row in place while the later steps are skipped.
        Try
            Sql_Connection = New SqlConnection(strCnn)
            SqlCmd = New SqlCommand

            With SqlCmd
                .CommandType = CommandType.Text
                ' This query only checks whether the source row exists. The value of Composto is
                ' not used.
                .CommandText = "SELECT Top(1) Composto FROM PRODUTOS WHERE Cod_Auto = @CodAuto"
                .Parameters.Clear()
                .Parameters.AddWithValue("@CodAuto", Me.CodProdAuto)
                .Connection = Sql_Connection
            End With

            Sql_Connection.Open()

            ' A missing source row gives Nothing; a NULL Composto still counts as an existing row.
            ExisteOrigem = SqlCmd.ExecuteScalar() IsNot Nothing
            If ExisteOrigem = False Then
                ' A product just saved on the Produtos screen still shows the dataset's temporary
                ' Cod_Auto, so the source is then found by its code.
                SqlCmd.CommandText = "SELECT Top(1) Cod_Auto FROM PRODUTOS WHERE Codigo = @CodProd"
                SqlCmd.Parameters.AddWithValue("@CodProd", Me.CodProd)
                ' Convert.ToString turns Nothing (no product with that code) into "", which the
                ' next line treats as "not found".
                Me.CodProdAuto = Convert.ToString(SqlCmd.ExecuteScalar())
                ExisteOrigem = Me.CodProdAuto <> ""
            End If
            If ExisteOrigem = False Then
                ' The exception goes to the Catch below, which shows the generic copy error and
                ' sets Erro so the Finally part skips all further copying.
                Throw New Exception("Produto de origem não encontrado.")
            End If

            With SqlCmd
                .CommandType = CommandType.Text
                ' Every column except the identity is copied from the source row, stock figures
                ' included. SCOPE_IDENTITY returns the identity generated by this insert, which
                ' is taken as the new row's Cod_Auto.
                .CommandText = "INSERT INTO PRODUTOS (Codigo, Descricao, Categoria, Tipo_Prod_1, Tipo_Prod_2, Tipo_Prod_3, Tipo_Prod_4, Tipo_Prod_5, Tipo_Prod_6, Peso, Cor, Espessura, Recorte_X1, Recorte_Y1, Recorte_X2, Recorte_Y2, Distancia_Min, Molatura, Transv_X, Transv_Y, Desperdicio_X, Desperdicio_Y, Rec_Aut_Form, Ang_Rec_Aut, Armazem, Cavalete, Med_X, Med_Y, Transv_XY, Desperdicio, Notas, UM_Compra, UM_Venda, IVA, Fornecedor, Ref_Forn, Pelicula, Espessura2, Camara, Pelicula2, Espessura3, Existencias, Existen_Dispon, Existen_Encom, Existen_Min, CBarras, Modificado, TpPeca, GrupoContab, Move_Stock, Prioritario, Tipo, Quant_Etiq_Print, SubCategoria, QtCaixa, TpTemperado, TpArtigo, Visivel, Composto, CInterno, TipoInventario) " + _
                                  " SELECT @Codigo, Descricao, Categoria, Tipo_Prod_1, Tipo_Prod_2, Tipo_Prod_3, Tipo_Prod_4, Tipo_Prod_5, Tipo_Prod_6, Peso, Cor, Espessura, Recorte_X1, Recorte_Y1, Recorte_X2, Recorte_Y2, Distancia_Min, Molatura, Transv_X, Transv_Y, Desperdicio_X, Desperdicio_Y, Rec_Aut_Form, Ang_Rec_Aut, Armazem, Cavalete, Med_X, Med_Y, Transv_XY, Desperdicio, Notas, UM_Compra, UM_Venda, IVA, Fornecedor, Ref_Forn, Pelicula, Espessura2, Camara, Pelicula2, Espessura3, Existencias, Existen_Dispon, Existen_Encom, Existen_Min, CBarras, Modificado, TpPeca, GrupoContab, Move_Stock, Prioritario, Tipo, Quant_Etiq_Print, SubCategoria, QtCaixa, TpTemperado, TpArtigo, Visivel, Composto, CInterno, TipoInventario FROM PRODUTOS WHERE Cod_Auto = @CodAuto SELECT SCOPE_IDENTITY() "
                .Parameters.Clear()
                .Parameters.AddWithValue("@Codigo", TextBoxX1.Text.Trim)
                .Parameters.AddWithValue("@CodAuto", Me.CodProdAuto)
                .Connection = Sql_Connection
            End With

            ' The identity comes back as a numeric scalar and is held as a string. It is the key
            ' for the following UPDATE.
            CodAutoNovo = SqlCmd.ExecuteScalar()

            With SqlCmd
                .CommandType = CommandType.Text
                ' Writes the trimmed new code onto the row created by the insert, found by the
                ' identity just returned.
                .CommandText = "UPDATE PRODUTOS SET CODIGO = @Codigo WHERE COD_AUTO = @CodAuto"
                .Parameters.Clear()
                .Parameters.AddWithValue("@Codigo", Me.TextBoxX1.Text.Trim)
                .Parameters.AddWithValue("@CodAuto", CodAutoNovo)
                .Connection = Sql_Connection
            End With

            Produtos = SqlCmd.ExecuteNonQuery()

            ' With the box ticked, the source product is hidden: its PRODUTOS row by identity, and
            ' its TBPRECOS_LN lines by the old code. The copy keeps whatever Visivel value it took
            ' from the source.
            If Me.CheckBoxX1.Checked = True Then
                With SqlCmd
                    .CommandType = CommandType.Text
                    .CommandText = "UPDATE PRODUTOS SET VISIVEL = 0 WHERE COD_AUTO = @CodAuto"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@CodAuto", Me.CodProdAuto)
                    .Connection = Sql_Connection
                End With

                Produtos = SqlCmd.ExecuteNonQuery()

                With SqlCmd
                    .CommandType = CommandType.Text
                    .CommandText = "UPDATE TBPRECOS_LN SET VISIVEL = 0 WHERE CODPRODUTO = @CodProd"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@CodProd", Me.CodProd)
                    .Connection = Sql_Connection
                End With

                Produtos = SqlCmd.ExecuteNonQuery()

            End If

            With SqlCmd
                .CommandType = CommandType.Text
                ' Components are copied by code: each PRODUTOS_COMPOSTOS row under the source code
                ' gets a twin under the new code, with quantity, component and price unchanged.
                ' For example, three component rows for the source give three new rows.
                .CommandText = "INSERT INTO  PRODUTOS_COMPOSTOS (CodProd, Quantidade, CodComposto, Preco) " + _
                               " SELECT  @Codigo  as CodProd, Quantidade, CodComposto, Preco" + _
                               " FROM  PRODUTOS_COMPOSTOS WHERE CodProd = @CodProd"
                .Parameters.Clear()
                .Parameters.AddWithValue("@Codigo", Me.TextBoxX1.Text.Trim)
                .Parameters.AddWithValue("@CodProd", Me.CodProd)
                .Connection = Sql_Connection
            End With

            CodAutoNovo = SqlCmd.ExecuteScalar()

        Catch err As Exception
            BrirobexComponents.MessageBox.Show("Erro ao copiar artigo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Erro = True
        Finally
            ' Runs only when every step above succeeded. Errors from here on are shown by the
            ' inner Catch below. The connection is still open and is reused by SqlCmd below.
            Try
            If Erro = False Then
                Dim Pasta As String = Get_Pasta_Imagens()

                Try
                    ' Copies "<folder>\<old code>.png" to "<folder>\<new code>.png" and overwrites
                    ' an existing target. A missing image or folder is ignored by the empty Catch,
                    ' so the data copy still goes ahead.
                    My.Computer.FileSystem.CopyFile(Pasta + "\" + Me.CodProd + ".png", Pasta + "\" + Me.TextBoxX1.Text.Trim + ".png", True)

                Catch ex As Exception

                End Try

                'Duplica em TBPRECOS_LN
                Dim BrirobexConnectionString As String = My.Settings.BrirobexConnectionString
                ' This connection is separate and used only by the data adapters.
                ' SqlDataAdapter.Fill opens and closes it itself, while the inserts keep using the
                ' still-open Sql_Connection.
                Dim BrirobexConnection As New SqlConnection(BrirobexConnectionString)

                Dim daTbPrecosLN As New SqlDataAdapter("SELECT Id_CB, CodProduto, Preco, Modificado, MdCalculo, Visivel FROM TBPRECOS_LN WHERE CODPRODUTO = @CodProd", BrirobexConnection)
                daTbPrecosLN.SelectCommand.Parameters.AddWithValue("@CodProd", Me.CodProd)
                Dim dsTbPrecosLN As New DataSet

                daTbPrecosLN.Fill(dsTbPrecosLN, "TBPRECOS_LN")

                'Clientes
                Dim daClientes As New SqlDataAdapter("SELECT  CodAuto, CodProduto, CodCliente, NomeCliente, Preco, Data_Inicial, Data_Final, Fixo " & _
                                                     "FROM  PRODUTOS_CLIENTES WHERE CODPRODUTO = @CodProd", BrirobexConnection)
                daClientes.SelectCommand.Parameters.AddWithValue("@CodProd", Me.CodProd)
                Dim dsClientes As New DataSet

                ' The customer rows are loaded into memory before the loop, so the rows the loop
                ' inserts are not picked up again.
                daClientes.Fill(dsClientes, "PRODUTOS_CLIENTES")

                For Each drCliente As DataRow In dsClientes.Tables("PRODUTOS_CLIENTES").Rows
                    With SqlCmd
                        .CommandType = CommandType.Text
                        ' INSERT…SELECT copies the single source row, which still carries the old
                        ' code. The new identity comes back so the UPDATE that follows moves only
                        ' that row to the new code. For example, two customer prices for the
                        ' source give two new rows, each inserted under the old code and then
                        ' renamed.
                        .CommandText = "INSERT INTO PRODUTOS_CLIENTES (CodProduto, CodCliente, NomeCliente, Preco, Data_Inicial, Data_Final, Fixo) " + _
                                       " SELECT CodProduto, CodCliente, NomeCliente, Preco, Data_Inicial, Data_Final, Fixo FROM PRODUTOS_CLIENTES WHERE CodAuto = @CodAuto and codproduto = @CodProduto SELECT SCOPE_IDENTITY() "
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@CodAuto", drCliente.Item("CodAuto").ToString)
                        .Parameters.AddWithValue("@CodProduto", drCliente.Item("codproduto").ToString)
                        .Connection = Sql_Connection
                    End With

                    CodAutoNovo = SqlCmd.ExecuteScalar()

                    With SqlCmd
                        .CommandType = CommandType.Text
                        .CommandText = "UPDATE PRODUTOS_CLIENTES SET CodProduto = @Codigo WHERE CodAuto = @CodAuto"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@Codigo", Me.TextBoxX1.Text.Trim)
                        .Parameters.AddWithValue("@CodAuto", CodAutoNovo)
                        .Connection = Sql_Connection
                    End With

                    Produtos = SqlCmd.ExecuteNonQuery()
                Next

                'Fornecedores
                Dim daFornecedores As New SqlDataAdapter("SELECT CodAuto, CodPrdAuto, CodFornAuto, CodProduto, CodFornecedor, " + _
                                                         "NomeFornecedor, Ref_Forn, Stock, PrecoValor, PrecoData, PrecoDoc FROM  PRODUTOS_FORNECEDORES " + _
                                                         "WHERE CODPRODUTO = @CodProd", BrirobexConnection)
                daFornecedores.SelectCommand.Parameters.AddWithValue("@CodProd", Me.CodProd)
                Dim dsFornecedores As New DataSet

                daFornecedores.Fill(dsFornecedores, "PRODUTOS_FORNECEDORES")

                For Each drCliente As DataRow In dsFornecedores.Tables("PRODUTOS_FORNECEDORES").Rows
                    With SqlCmd
                        .CommandType = CommandType.Text
                        ' Supplier copies get Stock 0 and NULL price date and document, Ref_Forn
                        ' is set to the source product code, and the price value is kept.
                        .CommandText = "INSERT INTO PRODUTOS_FORNECEDORES (CodPrdAuto, CodFornAuto, CodProduto, CodFornecedor, NomeFornecedor, Ref_Forn, Stock, PrecoValor, PrecoData, PrecoDoc) " + _
                                       " SELECT CodPrdAuto, CodFornAuto, CodProduto, CodFornecedor, NomeFornecedor, @CodProduto, 0, PrecoValor, NULL, NULL FROM PRODUTOS_FORNECEDORES WHERE CodAuto = @CodAuto and codproduto = @CodProduto SELECT SCOPE_IDENTITY() "
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@CodProduto", drCliente.Item("codproduto").ToString)
                        .Parameters.AddWithValue("@CodAuto", drCliente.Item("CodAuto").ToString)
                        .Connection = Sql_Connection
                    End With

                    CodAutoNovo = SqlCmd.ExecuteScalar()

                    With SqlCmd
                        .CommandType = CommandType.Text
                        ' The subquery finds the new product's identity by the new code, which the
                        ' PRODUTOS insert already wrote. CodPrdAuto then points at the copy
                        ' instead of the source.
                        .CommandText = "UPDATE PRODUTOS_FORNECEDORES SET CodProduto = @Codigo,CodPrdAuto = (select top(1) cod_auto from produtos where codigo = @Codigo) WHERE CodAuto = @CodAuto"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@Codigo", Me.TextBoxX1.Text.Trim)
                        .Parameters.AddWithValue("@CodAuto", CodAutoNovo)
                        .Connection = Sql_Connection
                    End With

                    Produtos = SqlCmd.ExecuteNonQuery()
                Next

            End If
            Catch err As Exception
                BrirobexComponents.MessageBox.Show("Erro ao copiar artigo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                ' Closes the shared connection whether or not the child copies succeeded, or were
                ' skipped because of an earlier error.
                Sql_Connection.Close()
            End Try
        End Try

    End Sub

    Private Sub CopiarArtigo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Pressing OK without editing the pre-filled code finds one existing product and shows the
        ' "already existing" warning.
        Me.TextBoxX1.Text = Me.CodProd
    End Sub
End Class
