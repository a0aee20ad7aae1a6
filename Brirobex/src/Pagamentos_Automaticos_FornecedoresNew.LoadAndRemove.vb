' Loads supplier and automatic supplier payment lists for searching, loads one supplier by id, and
' cancels the payment currently loaded on the form. The two list loaders take table names and
' column types and sizes from freshly initialised table objects, build parameterised SQL and run
' it through _modelContext.ExecuteReader. On a failed read they log the exception and return
' Nothing. RemoveFormData works on the form's _pagamentoAutoFornCb and _pagamentoAutoFornLnList
' inside one transaction: it first reopens every paid document, then marks the payment header, and
' only after commit does it log, tell the user and return the form to Master mode.
Imports Brirobex.Model
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar


Partial Public Class Pagamentos_Automaticos_FornecedoresNew
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Fields"

#End Region

#Region "Methods"

    ''' <summary>
    ''' The same search text is matched against both Codigo_Manual and Nome, so a row is returned if
    ''' either column contains it.
    ''' </summary>
    Private Function LoadFornecedores(text As String) As DataTable

		Dim ok As Boolean
		Dim dt As DataTable
		Dim sqlexpression As String

		Dim sqlparameters As New Dictionary(Of SqlParameter, Object)
		' The temporary supplier object only supplies the table name and column metadata, and Init
		' is called before any of those are read.
		Dim fornecedorTmp As New FornecedoresTable(_modelContext, Nothing, Nothing)
		fornecedorTmp.Init()

		' The wildcards are concatenated inside SQL around the parameters, so user text never
		' becomes part of the statement; empty text gives '%%', which matches every non-null
		' value.
		sqlexpression = "SELECT Codigo, Codigo_Manual, Nome " &
						"FROM " & fornecedorTmp.TableName & " " &
						"WHERE Codigo_Manual LIKE '%' + @Codigo_Manual + '%' OR Nome LIKE '%' + @Nome + '%' " &
						"ORDER BY Codigo ASC"

		sqlparameters.Add(
			New SqlParameter("@Codigo_Manual",
							 fornecedorTmp.GetDBType(fornecedorTmp.GetPropertyType("Codigo_Manual")),
							 fornecedorTmp.TableFieldTextSizes("Codigo_Manual")),
			text)
		sqlparameters.Add(
			New SqlParameter("@Nome",
							 fornecedorTmp.GetDBType(fornecedorTmp.GetPropertyType("Nome")),
							 fornecedorTmp.TableFieldTextSizes("Nome")),
			text)

		' ok is set by ExecuteReader and decides between returning the table and logging
		' _modelContext.LastException.
		dt = _modelContext.ExecuteReader(sqlexpression, sqlparameters, ok)

		If ok Then
			Return dt
		Else
			_modelContext.LogException(_modelContext.LastException)
			Return Nothing
		End If

    End Function

    ''' <summary>
    ''' Returns Nothing when Refresh fails or when Codigo_Manual or Nome is null or blank after
    ''' trimming (a Nome of "   " trims to length 0), so callers only get suppliers with both a
    ''' manual code and a name.
    ''' </summary>
    Private Function LoadFornecedor(id As Long) As FornecedoresTable

        Dim fornecedor As New FornecedoresTable(_modelContext, id, Nothing)
        If Not fornecedor.Refresh() Then
            Return Nothing
        End If
        If IsNothing(fornecedor.Codigo_Manual) Then
            Return Nothing
        ElseIf fornecedor.Codigo_Manual.Trim.Length = 0 Then
            Return Nothing
        End If
        If IsNothing(fornecedor.Nome) Then
            Return Nothing
        ElseIf fornecedor.Nome.Trim.Length = 0 Then
            Return Nothing
        End If
        Return fornecedor

    End Function

    ''' <summary>
    ''' Rows come from a subquery over the automatic payment table, joined to suppliers by manual
    ''' code, filtered by the text, and ordered by Codigo_Auto with the newest first.
    ''' </summary>
    Private Function LoadPagamentos(text As String,
									Optional year As Integer? = Nothing,
									Optional month As Integer? = Nothing) As DataTable

		Dim ok As Boolean
		Dim dt As DataTable
		Dim sqlexpression As String

		Dim sqlparameters As New Dictionary(Of SqlParameter, Object)
		Dim fornecedorTmp As New FornecedoresTable(_modelContext, Nothing, Nothing)
		Dim pagamentoAutomaticoTmp As New PagamentoAutoFornCbTable(_modelContext, Nothing, Nothing)
		fornecedorTmp.Init()
		pagamentoAutomaticoTmp.Init()

		' Tipo takes the letter of the first set flag in the fixed order Numerario, Cheque,
		' Transferencia, Letras, Debito, ENCCONTAS, PgPConta, Multibanco, else 'O'; a row with
		' Cheque=1 and Debito=1 gives 'C'. The year filter is always in the SQL, while the month
		' filter is added only when month has a value other than 0, so 0 means the whole year.
		sqlexpression = "SELECT p.Codigo, p.Tipo, p.Cod_Fornecedor AS Cod_Fornecedor, p.Nome_Fornecedor, p.Data_Emissao, p.Desconto, p.GrandTotal, p.PaymentStatus, p.Codigo_Auto " &
						"FROM (SELECT Codigo, CAST(Cod_Fornecedor AS INT) AS Cod_Fornecedor, Nome_Fornecedor, Data_Emissao, Desconto, GrandTotal, PaymentStatus, Codigo_Auto, " &
						"CASE WHEN Numerario = 1 THEN 'N' Else Case When Cheque = 1 Then 'C' ELSE CASE WHEN Transferencia = 1 THEN 'T' ELSE CASE WHEN Letras = 1 THEN 'L' ELSE CASE WHEN Debito = 1 THEN 'D' ELSE CASE WHEN ENCCONTAS = 1 THEN 'E' ELSE CASE WHEN PgPConta = 1 THEN 'P' ELSE CASE WHEN Multibanco = 1 THEN 'M' ELSE 'O' END END END END END END END END AS 'Tipo' " &
						"FROM " & pagamentoAutomaticoTmp.TableName & " WHERE YEAR(Data_Emissao) = @Data_Emissao_Year" & If(IsNothing(month) OrElse (month = 0), "", " AND MONTH(Data_Emissao) = @Data_Emissao_Month") & ") p " &
						"LEFT OUTER JOIN fornecedores c ON p.Cod_Fornecedor = c.Codigo_Manual " &
						"WHERE (p.Codigo LIKE '%' + @Codigo + '%' OR p.Nome_Fornecedor LIKE '%' + @Nome_Fornecedor + '%') " &
                        "ORDER BY p.Codigo_Auto DESC"

        sqlparameters.Add(
            New SqlParameter("@Codigo",
                             pagamentoAutomaticoTmp.GetDBType(pagamentoAutomaticoTmp.GetPropertyType("Codigo")),
                             pagamentoAutomaticoTmp.TableFieldTextSizes("Codigo")),
            text)

		sqlparameters.Add(
			New SqlParameter("@Nome_Fornecedor",
							 pagamentoAutomaticoTmp.GetDBType(pagamentoAutomaticoTmp.GetPropertyType("Nome_Fornecedor")),
							 pagamentoAutomaticoTmp.TableFieldTextSizes("Nome_Fornecedor")),
			text)

		If Not IsNothing(year) Then
			sqlparameters.Add(
				New SqlParameter("@Data_Emissao_Year",
								 SqlDbType.Int),
				year)
		End If

		' A month of 0 still adds this parameter, though the SQL then does not reference it.
		If Not IsNothing(month) Then
			sqlparameters.Add(
				New SqlParameter("@Data_Emissao_Month",
								 SqlDbType.Int),
				month)
		End If

		dt = _modelContext.ExecuteReader(sqlexpression, sqlparameters, ok)

		If ok Then
			Return dt
		Else
			_modelContext.LogException(_modelContext.LastException)
			Return Nothing
		End If

    End Function

    Private Sub RemoveFormData()

        If IsNothing(_pagamentoAutoFornCb) Then
            BrirobexComponents.MessageBox.Show("Não existe pagamento para anular!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If BrirobexComponents.MessageBox.Show("Deseja anular o pagamento seleccionado?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        Me.TstPagamentos.Enabled = False

        ' The transaction is opened before any write, so all document updates and the header
        ' update either commit together or roll back together.
        If Not BeginTransaction() Then
            Me.TstPagamentos.Enabled = True
            Exit Sub
        End If

        Dim paymentId As String

        ' Each payment line points to its paid document through Cod_Recibo. The document is
        ' unlinked from the payment, and the amount paid and the discount come back as pending.
        ' With VPendente 0, VPago -100 and VDesconto 5, VPendente becomes 105.
        For Each pagamentoAutoFornLnTmp As PagamentoAutoFornLnTable In _pagamentoAutoFornLnList.Values

            ' Documentos

            Dim docCbTmp As New DocumentoCbTable(_modelContext, Nothing, pagamentoAutoFornLnTmp.Cod_Recibo)

            If Not docCbTmp.Refresh Then
                RollbackTransaction()
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - Erro ao ler documento pago!")
                BrirobexComponents.MessageBox.Show("Erro ao ler documento pago!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.TstPagamentos.Enabled = True
                Exit Sub
            End If

            docCbTmp.CodPagamento = Nothing
            docCbTmp.DataPago = Nothing
            docCbTmp.PagoPor = Nothing
            ' VPago and VDesconto are read with .Value, so every line must have both set.
            docCbTmp.VPendente = docCbTmp.VPendente + Math.Abs(pagamentoAutoFornLnTmp.VPago.Value) + Math.Abs(pagamentoAutoFornLnTmp.VDesconto.Value)
            docCbTmp.Liquidado = False

            ' Only the listed columns are written, so other document fields stay as loaded.
            If docCbTmp.Save(New String() {"CodPagamento",
																"DataPago",
																"PagoPor",
																"VPendente",
																"Liquidado"}) = False Then
                RollbackTransaction()
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - Erro ao atualizar documento pago!")
                BrirobexComponents.MessageBox.Show("Erro ao atualizar documento pago!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.TstPagamentos.Enabled = True
                Exit Sub
            End If

        Next

        ' The id is kept before the header changes, for the log message written after commit.
        paymentId = _pagamentoAutoFornCb.EntityId2
        ' Status "A" marks the payment as cancelled, stamped with the date from GetDate and with
        ' the current user as the source.
        _pagamentoAutoFornCb.PaymentStatus = "A"
        _pagamentoAutoFornCb.PaymentStatusDate = _pagamentoAutoFornCb.GetDate()
        _pagamentoAutoFornCb.PaymentStatusReason = Nothing
        _pagamentoAutoFornCb.PaymentStatusSourceID = Principal.lblUser.Text

        If _pagamentoAutoFornCb.Save(New String() {"PaymentStatus", "PaymentStatusDate", "PaymentStatusReason", "PaymentStatusSourceID"}) = False Then
            RollbackTransaction()
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - Erro ao atualizar documento pago!")
            BrirobexComponents.MessageBox.Show("Erro ao atualizar estado do pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.TstPagamentos.Enabled = True
            Exit Sub
        End If

        ' A failed commit re-enables the toolbar and exits without a message or log entry of its
        ' own here.
        If Not CommitTransaction() Then
            Me.TstPagamentos.Enabled = True
            Exit Sub
        End If

        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ANULADO - Pagamento " & paymentId & " Anulado!")

        BrirobexComponents.MessageBox.Show("Pagamento Anulado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' The form returns to Master mode with no record only after a successful commit.
        ChangeFormMode(FormModeEnum.Master, Nothing)
        Me.TstPagamentos.Enabled = True

    End Sub

#End Region

End Class
