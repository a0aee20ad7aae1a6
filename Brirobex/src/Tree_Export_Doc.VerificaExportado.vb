' Checks whether a source document in DOCUMENTO_CB has already been exported, either to one
' destination kind at a time or as a batch just before an export runs. Each Verifica_Exportado_p_*
' method reads one export flag for a document code through _modelContext.ExecuteScalar and maps
' the result to 1 (flag set), 0 (flag clear) or -1 (query failed or returned Nothing). Each -1 is
' preceded by a message box. ValidateExportData takes the document-to-lines map from
' GetDataToExport and the form's _tpDocDestino and _tpExportacao values. It re-queries header and
' line flags and then billed-line status, so stale form data is caught at export time. Every
' method shares _modelContext for queries and exception logging.
Imports System.Data.SqlClient
Imports Brirobex.Licensing
Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports Brirobex.Utilities.ATCUD
Imports BSE.Windows.Forms
Imports Brirobex.Utilities
Imports Brirobex.Logger
Imports Brirobex.Configuration
Imports Brirobex.Utilities.ManageEmails
Imports Brirobex.Model
Imports Brirobex.ManageQRCode

Partial Public Class Tree_Export_Doc
    Inherits Form

    REM *Verifica se o documento atual j?foi exportado para Fatura
    REM *INPUT: CodDocumento
    REM *OUTPUT: (1) Documento j?exportado
    REM *         (0) Documento n? j?exportado
    REM *         (-1) Erro
    Private Function Verifica_Exportado_p_Factura(ByVal CodDocumento As String) As Integer
        ' Params stays Nothing because the document code is spliced into the SQL text instead of
        ' being bound as a parameter.
        Dim Params As Dictionary(Of SqlParameter, Object) = Nothing
        Dim Sql As String
        ' FnRes starts False and is set by ExecuteScalar to report whether the query ran; the
        ' result is only trusted after this flag is checked.
        Dim FnRes As Boolean = False
        Dim nRes As Object = Nothing

        ' Single quotes in the code are doubled so the value stays inside the string literal, e.g.
        ' a code A'1 becomes 'A''1'. Only the Export_FT column of the header row whose Codigo
        ' matches is read.
        Sql = "SELECT Export_FT FROM DOCUMENTO_CB WHERE Codigo = '" & CodDocumento.Replace("'", "''") & "'"
        ' ExecuteScalar yields the first column of the first row and reports failure through FnRes
        ' rather than by throwing, which the branch below relies on.
        nRes = _modelContext.ExecuteScalar(Sql, Params, FnRes)
        ' On failure the exception held in LastException is logged before the user is warned, so
        ' the cause is kept even after the dialog is closed.
        If FnRes = False Then
            REM ***Erro "ExecuteScalar()"
            _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' -1 keeps an error apart from a plain "not exported" answer, so callers must test for
            ' it separately from 0.
            Verifica_Exportado_p_Factura = -1
        Else
            ' A Nothing result is reported to the user as the document not being found and is
            ' mapped to -1, not to 0.
            If IsNothing(nRes) Then
                REM ***Erro "Objecto nao instanciado"
                BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado (não encontrado)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Verifica_Exportado_p_Factura = -1
            Else
                ' The flag is converted with CBool, so a stored 1 gives 1 and a stored 0 gives 0.
                Verifica_Exportado_p_Factura = If(CBool(nRes), 1, 0)
            End If
        End If
    End Function

    REM *Verifica se o documento atual j?foi exportado para OP
    REM *INPUT: CodDocumento
    REM *OUTPUT: (1) Documento j?exportado
    REM *         (0) Documento n? j?exportado
    REM *         (-1) Erro
    Private Function Verifica_Exportado_p_OP(ByVal CodDocumento As String) As Integer
        ' Same tri-state pattern as the invoice check, applied to the Export_OP flag.
        Dim Params As Dictionary(Of SqlParameter, Object) = Nothing
        Dim Sql As String
        Dim FnRes As Boolean = False
        Dim nRes As Object = Nothing

        ' The code is quote-doubled before being spliced in, so a code with an apostrophe still
        ' matches its row.
        Sql = "SELECT Export_OP FROM DOCUMENTO_CB WHERE Codigo = '" & CodDocumento.Replace("'", "''") & "'"
        nRes = _modelContext.ExecuteScalar(Sql, Params, FnRes)
        ' A failed query is logged and answered with -1 before the result is looked at.
        If FnRes = False Then
            REM ***Erro "ExecuteScalar()"
            _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Verifica_Exportado_p_OP = -1
        Else
            ' Nothing is treated as no matching header row and also returns -1.
            If IsNothing(nRes) Then
                REM ***Erro "Objecto nao instanciado"
                BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado (não encontrado)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Verifica_Exportado_p_OP = -1
            Else
                ' 1 means Export_OP is set on the header, 0 means it is clear.
                Verifica_Exportado_p_OP = If(CBool(nRes), 1, 0)
            End If
        End If
    End Function

    REM *Verifica se o documento atual j?foi exportado para OPM
    REM *INPUT: CodDocumento
    REM *OUTPUT: (1) Documento j?exportado
    REM *         (0) Documento n? j?exportado
    REM *         (-1) Erro
    Private Function Verifica_Exportado_p_OPM(ByVal CodDocumento As String) As Integer
        ' Reads the Export_OPM header flag with the same 1, 0 or -1 contract.
        Dim Params As Dictionary(Of SqlParameter, Object) = Nothing
        Dim Sql As String
        Dim FnRes As Boolean = False
        Dim nRes As Object = Nothing

        ' Only the Export_OPM column is read, for the single row keyed by Codigo.
        Sql = "SELECT Export_OPM FROM DOCUMENTO_CB WHERE Codigo = '" & CodDocumento.Replace("'", "''") & "'"
        nRes = _modelContext.ExecuteScalar(Sql, Params, FnRes)
        ' Query failure is logged and shown before -1 is returned.
        If FnRes = False Then
            REM ***Erro "ExecuteScalar()"
            _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Verifica_Exportado_p_OPM = -1
        Else
            If IsNothing(nRes) Then
                REM ***Erro "Objecto nao instanciado"
                BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado (não encontrado)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Verifica_Exportado_p_OPM = -1
            Else
                ' CBool maps the OPM flag to 1 or 0.
                Verifica_Exportado_p_OPM = If(CBool(nRes), 1, 0)
            End If
        End If
    End Function

    REM *Verifica se o documento atual j?foi exportado para OPNC
    REM *INPUT: CodDocumento
    REM *OUTPUT: (1) Documento j?exportado
    REM *         (0) Documento n? j?exportado
    REM *         (-1) Erro
    Private Function Verifica_Exportado_p_OPNC(ByVal CodDocumento As String) As Integer
        ' Reads the Export_OPNC header flag with the same 1, 0 or -1 contract.
        Dim Params As Dictionary(Of SqlParameter, Object) = Nothing
        Dim Sql As String
        Dim FnRes As Boolean = False
        Dim nRes As Object = Nothing

        ' The quote-doubled code selects the header row whose Export_OPNC flag is returned.
        Sql = "SELECT Export_OPNC FROM DOCUMENTO_CB WHERE Codigo = '" & CodDocumento.Replace("'", "''") & "'"
        nRes = _modelContext.ExecuteScalar(Sql, Params, FnRes)
        ' A failed query returns -1 after the logged exception and the warning dialog.
        If FnRes = False Then
            REM ***Erro "ExecuteScalar()"
            _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Verifica_Exportado_p_OPNC = -1
        Else
            If IsNothing(nRes) Then
                REM ***Erro "Objecto nao instanciado"
                BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado (não encontrado)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Verifica_Exportado_p_OPNC = -1
            Else
                ' A set OPNC flag yields 1; a clear one yields 0.
                Verifica_Exportado_p_OPNC = If(CBool(nRes), 1, 0)
            End If
        End If
    End Function

    REM *Verifica se o documento atual j?foi exportado para OPMT
    REM *INPUT: CodDocumento
    REM *OUTPUT: (1) Documento j?exportado
    REM *         (0) Documento n? j?exportado
    REM *         (-1) Erro
    Private Function Verifica_Exportado_p_OPMT(ByVal CodDocumento As String) As Integer
        ' Reads the Export_OPMT header flag with the same 1, 0 or -1 contract.
        Dim Params As Dictionary(Of SqlParameter, Object) = Nothing
        Dim Sql As String
        Dim FnRes As Boolean = False
        Dim nRes As Object = Nothing

        ' Only Export_OPMT is fetched for the given code.
        Sql = "SELECT Export_OPMT FROM DOCUMENTO_CB WHERE Codigo = '" & CodDocumento.Replace("'", "''") & "'"
        nRes = _modelContext.ExecuteScalar(Sql, Params, FnRes)
        If FnRes = False Then
            REM ***Erro "ExecuteScalar()"
            _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Verifica_Exportado_p_OPMT = -1
        Else
            ' Nothing gives -1, the same value as a failed query, so callers cannot tell the two
            ' apart by the return value alone.
            If IsNothing(nRes) Then
                REM ***Erro "Objecto nao instanciado"
                BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado (não encontrado)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Verifica_Exportado_p_OPMT = -1
            Else
                ' 1 for a set OPMT flag, 0 for a clear one.
                Verifica_Exportado_p_OPMT = If(CBool(nRes), 1, 0)
            End If
        End If
    End Function

    REM *Verifica se o documento atual j?foi exportado para for certificado
    REM *INPUT: CodDocumento
    REM *OUTPUT: (1) Documento j?exportado
    REM *         (0) Documento n? j?exportado
    REM *         (-1) Erro
    Private Function Verifica_Exportado_p_GRM(ByVal CodDocumento As String) As Integer
        ' Unlike the other checks, the answer here is computed in SQL from several export flags
        ' rather than read from a single column.
        Dim Params As Dictionary(Of SqlParameter, Object) = Nothing
        Dim Sql As String
        Dim FnRes As Boolean = False
        Dim nRes As Object = Nothing

        ' When Export_GRM is 1, the five flags export_enc, export_opmt, export_opnc, export_op and
        ' export_orc are cast to INT and summed, and the sum is cast to BIT. SQL Server turns any
        ' nonzero sum into 1; otherwise Export_GRM itself is returned. For example, Export_GRM = 1
        ' with only export_op = 1 gives a sum of 1, hence 1. Export_GRM = 1 with all five at 0
        ' gives 0, so a GRM export alone reads as not exported. Export_GRM = 0 gives 0.
        Sql = "SELECT CASE WHEN Export_GRM = 1 THEN CAST((CAST(export_enc AS INT) + CAST(export_opmt AS INT) + CAST(export_opnc AS INT) + CAST(export_op AS INT) + CAST(export_orc AS INT)) AS BIT) ELSE Export_GRM END FROM DOCUMENTO_CB WHERE Codigo = '" & CodDocumento.Replace("'", "''") & "'"
        nRes = _modelContext.ExecuteScalar(Sql, Params, FnRes)
        ' Failure handling matches the single-flag checks: log, warn, return -1.
        If FnRes = False Then
            REM ***Erro "ExecuteScalar()"
            _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Verifica_Exportado_p_GRM = -1
        Else
            If IsNothing(nRes) Then
                REM ***Erro "Objecto nao instanciado"
                BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado (não encontrado)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Verifica_Exportado_p_GRM = -1
            Else
                ' 1 therefore means the GRM flag plus at least one of the five further exports,
                ' the same combination the header-status query in ValidateExportData tests.
                Verifica_Exportado_p_GRM = If(CBool(nRes), 1, 0)
            End If
        End If
    End Function

    REM *Verifica se o documento atual j?foi exportado para for GT
    REM *INPUT: CodDocumento
    REM *OUTPUT: (1) Documento j?exportado
    REM *         (0) Documento n? j?exportado
    REM *         (-1) Erro
    Private Function Verifica_Exportado_p_GT(ByVal CodDocumento As String) As Integer
        ' Reads the Export_GT header flag with the same 1, 0 or -1 contract.
        Dim Params As Dictionary(Of SqlParameter, Object) = Nothing
        Dim Sql As String
        Dim FnRes As Boolean = False
        Dim nRes As Object = Nothing

        ' The code is quote-doubled and matched against Codigo to fetch Export_GT.
        Sql = "SELECT Export_GT FROM DOCUMENTO_CB WHERE Codigo = '" & CodDocumento.Replace("'", "''") & "'"
        nRes = _modelContext.ExecuteScalar(Sql, Params, FnRes)
        ' On query failure the stored exception is logged and -1 is returned.
        If FnRes = False Then
            REM ***Erro "ExecuteScalar()"
            _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Verifica_Exportado_p_GT = -1
        Else
            If IsNothing(nRes) Then
                REM ***Erro "Objecto nao instanciado"
                BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado (não encontrado)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Verifica_Exportado_p_GT = -1
            Else
                ' CBool maps the GT flag to 1 or 0.
                Verifica_Exportado_p_GT = If(CBool(nRes), 1, 0)
            End If
        End If
    End Function

    REM *Verifica se o documento atual já foi exportado para DEV
    REM *INPUT: CodDocumento
    REM *OUTPUT: (1) Documento já exportado
    REM *         (0) Documento n? j?exportado
    REM *         (-1) Erro
    Private Function Verifica_Exportado_p_DEV(ByVal CodDocumento As String) As Integer
        ' Reads the Export_DEV header flag with the same 1, 0 or -1 contract.
        Dim Params As Dictionary(Of SqlParameter, Object) = Nothing
        Dim Sql As String
        Dim FnRes As Boolean = False
        Dim nRes As Object = Nothing

        ' Only the Export_DEV column of the matching header row is read.
        Sql = "SELECT Export_DEV FROM DOCUMENTO_CB WHERE Codigo = '" & CodDocumento.Replace("'", "''") & "'"
        nRes = _modelContext.ExecuteScalar(Sql, Params, FnRes)
        If FnRes = False Then
            REM ***Erro "ExecuteScalar()"
            _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Verifica_Exportado_p_DEV = -1
        Else
            ' A Nothing result is shown as "not found" and returns -1.
            If IsNothing(nRes) Then
                REM ***Erro "Objecto nao instanciado"
                BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado (não encontrado)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Verifica_Exportado_p_DEV = -1
            Else
                ' 1 when the DEV flag is set, 0 when it is clear.
                Verifica_Exportado_p_DEV = If(CBool(nRes), 1, 0)
            End If
        End If
    End Function

    REM *Verifica se o documento atual já foi exportado para eGAR
    REM *INPUT: CodDocumento
    REM *OUTPUT: (1) Documento já exportado
    REM *         (0) Documento n? j?exportado
    REM *         (-1) Erro
    Private Function Verifica_Exportado_p_EMP(ByVal CodDocumento As String) As Integer
        ' Reads the Export_EMP column even though the heading above names another destination; the
        ' result is 1, 0 or -1 as in the other checks.
        Dim Params As Dictionary(Of SqlParameter, Object) = Nothing
        Dim Sql As String
        Dim FnRes As Boolean = False
        Dim nRes As Object = Nothing

        ' Export_EMP is fetched for the header row whose Codigo equals the quote-doubled code.
        Sql = "SELECT Export_EMP FROM DOCUMENTO_CB WHERE Codigo = '" & CodDocumento.Replace("'", "''") & "'"
        nRes = _modelContext.ExecuteScalar(Sql, Params, FnRes)
        ' A failed query returns -1 after logging and a warning.
        If FnRes = False Then
            REM ***Erro "ExecuteScalar()"
            _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Verifica_Exportado_p_EMP = -1
        Else
            If IsNothing(nRes) Then
                REM ***Erro "Objecto nao instanciado"
                BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado (não encontrado)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Verifica_Exportado_p_EMP = -1
            Else
                ' CBool maps the EMP flag to 1 or 0.
                Verifica_Exportado_p_EMP = If(CBool(nRes), 1, 0)
            End If
        End If
    End Function

    REM *Verifica se o documento atual j?foi exportado para Nota de Encomenda
    REM *INPUT: CodDocumento
    REM *OUTPUT: (1) Documento j?exportado
    REM *         (0) Documento n? j?exportado
    REM *         (-1) Erro
    Private Function Verifica_Exportado_p_ENC(ByVal CodDocumento As String) As Integer
        ' Reads the Export_ENC header flag with the same 1, 0 or -1 contract.
        Dim Params As Dictionary(Of SqlParameter, Object) = Nothing
        Dim Sql As String
        Dim FnRes As Boolean = False
        Dim nRes As Object = Nothing

        ' Export_ENC is also one of the five flags summed in the GRM check, so a set value here
        ' can make that check return 1 as well.
        Sql = "SELECT Export_ENC FROM DOCUMENTO_CB WHERE Codigo = '" & CodDocumento.Replace("'", "''") & "'"
        nRes = _modelContext.ExecuteScalar(Sql, Params, FnRes)
        ' Query failure is logged, shown and answered with -1.
        If FnRes = False Then
            REM ***Erro "ExecuteScalar()"
            _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Verifica_Exportado_p_ENC = -1
        Else
            If IsNothing(nRes) Then
                REM ***Erro "Objecto nao instanciado"
                BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado (não encontrado)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Verifica_Exportado_p_ENC = -1
            Else
                ' 1 for a set ENC flag, 0 for a clear one.
                Verifica_Exportado_p_ENC = If(CBool(nRes), 1, 0)
            End If
        End If
    End Function

    REM *Verifica se o documento atual j?foi exportado para GTO
    REM *INPUT: CodDocumento
    REM *OUTPUT: (1) Documento j?exportado
    REM *         (0) Documento n? j?exportado
    REM *         (-1) Erro
    Private Function Verifica_Exportado_p_GTO(ByVal CodDocumento As String) As Integer
        ' Reads the Export_GTO header flag with the same 1, 0 or -1 contract.
        Dim Params As Dictionary(Of SqlParameter, Object) = Nothing
        Dim Sql As String
        Dim FnRes As Boolean = False
        Dim nRes As Object = Nothing

        ' Only Export_GTO is read for the matching code.
        Sql = "SELECT Export_GTO FROM DOCUMENTO_CB WHERE Codigo = '" & CodDocumento.Replace("'", "''") & "'"
        nRes = _modelContext.ExecuteScalar(Sql, Params, FnRes)
        If FnRes = False Then
            REM ***Erro "ExecuteScalar()"
            _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Verifica_Exportado_p_GTO = -1
        Else
            ' Nothing is reported as "not found" and returns -1.
            If IsNothing(nRes) Then
                REM ***Erro "Objecto nao instanciado"
                BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado (não encontrado)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Verifica_Exportado_p_GTO = -1
            Else
                ' CBool maps the GTO flag to 1 or 0.
                Verifica_Exportado_p_GTO = If(CBool(nRes), 1, 0)
            End If
        End If
    End Function

    REM *Verifica se o documento atual j?foi exportado para Nota de Despacho
    REM *INPUT: CodDocumento
    REM *OUTPUT: (1) Documento j?exportado
    REM *         (0) Documento n? j?exportado
    REM *         (-1) Erro
    Private Function Verifica_Exportado_p_NTD(ByVal CodDocumento As String) As Integer
        ' Reads the Export_NTD header flag with the same 1, 0 or -1 contract.
        Dim Params As Dictionary(Of SqlParameter, Object) = Nothing
        Dim Sql As String
        Dim FnRes As Boolean = False
        Dim nRes As Object = Nothing

        ' Export_NTD is fetched for the header row keyed by the quote-doubled code.
        Sql = "SELECT Export_NTD FROM DOCUMENTO_CB WHERE Codigo = '" & CodDocumento.Replace("'", "''") & "'"
        nRes = _modelContext.ExecuteScalar(Sql, Params, FnRes)
        ' Failure returns -1 only after the exception has been logged.
        If FnRes = False Then
            REM ***Erro "ExecuteScalar()"
            _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Verifica_Exportado_p_NTD = -1
        Else
            If IsNothing(nRes) Then
                REM ***Erro "Objecto nao instanciado"
                BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado (não encontrado)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Verifica_Exportado_p_NTD = -1
            Else
                ' 1 for a set NTD flag, 0 for a clear one.
                Verifica_Exportado_p_NTD = If(CBool(nRes), 1, 0)
            End If
        End If
    End Function

    REM *Verifica se o documento atual j?foi exportado para Nota de Crédito
    REM *INPUT: CodDocumento
    REM *OUTPUT: (1) Documento j?exportado
    REM *         (0) Documento n? j?exportado
    REM *         (-1) Erro
    Private Function Verifica_Exportado_p_NTC(ByVal CodDocumento As String) As Integer
        ' Reads the Export_NTC header flag with the same 1, 0 or -1 contract.
        Dim Params As Dictionary(Of SqlParameter, Object) = Nothing
        Dim Sql As String
        Dim FnRes As Boolean = False
        Dim nRes As Object = Nothing

        ' Only Export_NTC is read for the matching code.
        Sql = "SELECT Export_NTC FROM DOCUMENTO_CB WHERE Codigo = '" & CodDocumento.Replace("'", "''") & "'"
        nRes = _modelContext.ExecuteScalar(Sql, Params, FnRes)
        If FnRes = False Then
            REM ***Erro "ExecuteScalar()"
            _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Verifica_Exportado_p_NTC = -1
        Else
            ' A missing value returns -1, the same as a failed query.
            If IsNothing(nRes) Then
                REM ***Erro "Objecto nao instanciado"
                BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado (não encontrado)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Verifica_Exportado_p_NTC = -1
            Else
                ' CBool maps the NTC flag to 1 or 0.
                Verifica_Exportado_p_NTC = If(CBool(nRes), 1, 0)
            End If
        End If
    End Function

    REM *Verifica se o documento atual j?foi exportado para Orçamento
    REM *INPUT: CodDocumento
    REM *OUTPUT: (1) Documento j?exportado
    REM *         (0) Documento n? j?exportado
    REM *         (-1) Erro
    Private Function Verifica_Exportado_p_ORC(ByVal CodDocumento As String) As Integer
        ' Reads the Export_ORC header flag with the same 1, 0 or -1 contract.
        Dim Params As Dictionary(Of SqlParameter, Object) = Nothing
        Dim Sql As String
        Dim FnRes As Boolean = False
        Dim nRes As Object = Nothing

        ' Export_ORC is another of the five flags summed in the GRM check.
        Sql = "SELECT Export_ORC FROM DOCUMENTO_CB WHERE Codigo = '" & CodDocumento.Replace("'", "''") & "'"
        nRes = _modelContext.ExecuteScalar(Sql, Params, FnRes)
        ' Query failure is logged, shown and answered with -1.
        If FnRes = False Then
            REM ***Erro "ExecuteScalar()"
            _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Verifica_Exportado_p_ORC = -1
        Else
            If IsNothing(nRes) Then
                REM ***Erro "Objecto nao instanciado"
                BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado (não encontrado)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Verifica_Exportado_p_ORC = -1
            Else
                ' 1 for a set ORC flag, 0 for a clear one.
                Verifica_Exportado_p_ORC = If(CBool(nRes), 1, 0)
            End If
        End If
    End Function

    REM *Verifica se o documento atual já foi exportado para venda na loja
    REM *INPUT: CodDocumento
    REM *OUTPUT: (1) Documento já exportado
    REM *         (0) Documento n? j?exportado
    REM *         (-1) Erro
    Private Function Verifica_Exportado_p_VND(ByVal CodDocumento As String) As Integer
        ' Reads the Export_VND header flag with the same 1, 0 or -1 contract.
        Dim Params As Dictionary(Of SqlParameter, Object) = Nothing
        Dim Sql As String
        Dim FnRes As Boolean = False
        Dim nRes As Object = Nothing

        ' Export_VND also makes the header-status count in ValidateExportData non-zero.
        Sql = "SELECT Export_VND FROM DOCUMENTO_CB WHERE Codigo = '" & CodDocumento.Replace("'", "''") & "'"
        nRes = _modelContext.ExecuteScalar(Sql, Params, FnRes)
        If FnRes = False Then
            REM ***Erro "ExecuteScalar()"
            _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Verifica_Exportado_p_VND = -1
        Else
            ' Nothing is reported as "not found" and returns -1.
            If IsNothing(nRes) Then
                REM ***Erro "Objecto nao instanciado"
                BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado (não encontrado)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Verifica_Exportado_p_VND = -1
            Else
                ' CBool maps the VND flag to 1 or 0.
                Verifica_Exportado_p_VND = If(CBool(nRes), 1, 0)
            End If
        End If
    End Function

    REM *Validate data before export (protection)
    REM *INPUT: -
    REM *OUTPUT: -1 - Error 
    REM *         0 - false
    REM *         1 - true
    Private Function ValidateExportData() As Long
        ' Params is Nothing because codes and line ids are put into the SQL text by replacing
        ' placeholders.
        Dim Params As Dictionary(Of SqlParameter, Object) = Nothing
        ' Success is reused by every ExecuteScalar call in the method and is re-checked after each
        ' one.
        Dim Success As Boolean = False

        ' docData maps each source document code to the Long ids of its lines chosen for export.
        ' Keys are used as header codes and list values as codigo_auto ids in documento_ln. An
        ' empty map skips both loops and the method returns 1.
        Dim docData As Dictionary(Of String, List(Of Long)) = GetDataToExport()

        Dim sqlTipoDoc As String = "SELECT tipo_doc FROM documento_cb WHERE codigo = '{Codigo}'"
        ' Counts the header row with the given code if any one of three conditions holds. The
        ' first is INVOICESTATUS = 'A'. The second is a tipo_doc in the listed set together with a
        ' cod_cliente equal to the codigo_manual of a client whose tipo_cliente is 4. The third is
        ' an export flag showing the document was already taken further: export_ft, export_vnd, or
        ' export_grm combined with one of the five flags used by the GRM check. A count above 0
        ' blocks the document.
        Dim sqlEstadoDoc As String = "SELECT COUNT(*)
                                FROM documento_cb
                                WHERE 
	                                (
		                                INVOICESTATUS = 'A' OR
		                                (
			                                (tipo_doc IN(1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 19, 26, 28)) AND
			                                cod_cliente IN (SELECT codigo_manual FROM clientes WHERE tipo_cliente = 4)
		                                ) OR
		                                (export_ft = 1 OR (export_grm = 1 AND (export_enc = 1 OR export_opmt = 1 OR export_opnc = 1 OR export_op = 1 OR export_orc = 1)) OR export_vnd = 1)
	                                ) AND 
	                                codigo = '{Codigo}'"
        ' Counts lines with the given codigo_auto whose export_ft, export_grm or export_vnd flag
        ' is set. Unlike the header query, export_grm counts here on its own. The id is inserted
        ' without quotes because it is numeric.
        Dim sqlExportado As String = "SELECT COUNT(*)
                                    FROM documento_ln
                                    WHERE 
	                                    (
		                                    (export_ft = 1 OR export_grm = 1 OR export_vnd = 1)
	                                    ) AND 
	                                    codigo_auto = {Codigo_Auto}"

        'Verify if the number of lines exported to invoice and the number of lines that have been invoiced are the same
        For Each documento As String In docData.Keys
            'Document type
            sqlTipoDoc.Replace("{Codigo}", documento)

            'Document status
            Dim sqlDocStatusTemp As String = sqlEstadoDoc.Replace("{Codigo}", documento.Replace("'", "''"))

            ' The header and line checks run only for destinations 1, 7, 13, 14, 16 and 24; for
            ' any other destination the loop passes every document without querying.
            Select Case _tpDocDestino
                Case 1, 7, 13, 14, 16, 24
                    'Get DOCUMENTO_CB STATUS based on the code
                    Dim docStatus As Long = CLng(_modelContext.ExecuteScalar(sqlDocStatusTemp, Params, Success))

                    ' A failed count stops the whole validation with -1 at the first failing
                    ' document, so later documents are not checked.
                    If Not Success Then
                        _modelContext.LogException(_modelContext.LastException)
                        BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado - ValidateData!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return -1
                    End If

                    If IsNothing(docStatus) Then
                        BrirobexComponents.MessageBox.Show("Erro ao verificar se o documento já foi exportado - ValidateData(não encontrado)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return -1
                    End If

                    ' A matching header row means the form's data is out of date, so the user is
                    ' told to restart the export.
                    If docStatus > 0 Then
                        BrirobexComponents.MessageBox.Show("Os dados no formulário não estão atualizados. Por favor, reinicie o processo de exportação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ' False converts to 0 in this Long function, so callers get the "false"
                        ' result rather than -1.
                        Return False
                    End If

                    ' Each line selected for this document is then checked on its own against
                    ' documento_ln.
                    For Each Detail As Long In docData(documento)
                        Dim sqlExportadoTemp As String = sqlExportado.Replace("{Codigo_Auto}", CStr(Detail))
                        ' CLng converts the COUNT(*) scalar to a number, which is 0 when the line
                        ' carries none of the three flags.
                        Dim linhaStatus As Long = CLng(_modelContext.ExecuteScalar(sqlExportadoTemp, Params, Success))

                        ' A failed line query aborts with -1, just as a failed header query does.
                        If Not Success Then
                            _modelContext.LogException(_modelContext.LastException)
                            BrirobexComponents.MessageBox.Show("Erro ao verificar se as linhas do documento já foram exportadas - ValidateData!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return -1
                        End If

                        If IsNothing(linhaStatus) Then
                            BrirobexComponents.MessageBox.Show("Erro ao verificar se as linhas do documento já foram exportadas - ValidateData(não encontrado)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return -1
                        End If

                        ' A single already-exported line blocks the whole batch. For example, with
                        ' three selected lines where only the second has export_ft = 1, the method
                        ' returns 0 at the second line.
                        If linhaStatus > 0 Then
                            BrirobexComponents.MessageBox.Show("Os dados no formulário não estão atualizados. Por favor, reinicie o processo de exportação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False
                        End If
                    Next
            End Select
        Next

        ' The billed-lines phase runs only for an "EXPORTA" export to destination 1, 7, 13, 14,
        ' 16, 24 or 33. Destination 33 reaches this phase without the header and line checks
        ' above, because it is absent from that Case list.
        If _tpExportacao = "EXPORTA" And (_tpDocDestino = "1" Or _tpDocDestino = "13" Or _tpDocDestino = "14" Or _tpDocDestino = "24" Or _tpDocDestino = "33" Or _tpDocDestino = "7" Or _tpDocDestino = "16") Then
            ' One DocumentExportTable, initialised once by Init before the loop, serves the
            ' billed-line lookup for every document.
            Dim docExportStatus As New DocumentExportTable(_modelContext, Nothing, Nothing)

            docExportStatus.Init()

            For Each documento As String In docData.Keys
                ' Each source document is loaded by its code and must refresh successfully before
                ' its id can be read.
                Dim docCb As New DocumentoCbTable(_modelContext, Nothing, documento)

                If Not docCb.Refresh() Then
                    BrirobexComponents.MessageBox.Show("Erro ao ler documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                ' EntityId is converted to the numeric id that DocumentBilledExportStatus takes,
                ' linking the code-keyed docData to the billing data.
                Dim CodDoc As Long = CLng(docCb.EntityId)

                If Not IsNumeric(CodDoc) Then
                    BrirobexComponents.MessageBox.Show("Erro ao obter ID de documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                ' An id of zero or less counts as no valid source document and returns 0.
                If CodDoc <= 0 Then
                    BrirobexComponents.MessageBox.Show("Erro ao obter ID de documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                ' The returned list holds the ids of lines already billed for this document;
                ' Nothing is treated as a lookup error and returns 0.
                Dim linhasFaturadas As List(Of Long) = docExportStatus.DocumentBilledExportStatus(CodDoc)

                If IsNothing(linhasFaturadas) Then
                    BrirobexComponents.MessageBox.Show("Erro ao obter informação de exportação de documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                ' Each selected line id is looked up in the billed list. For example, selected ids
                ' 10 and 11 against billed id 11 return 0 when 11 is reached.
                For Each linhasTemp As Long In docData(documento)
                    If linhasFaturadas.Contains(linhasTemp) Then
                        BrirobexComponents.MessageBox.Show("Erro: Existem linhas já faturadas!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                Next
            Next
        End If

        ' 1 is reached only when no check above has returned early, including when docData is
        ' empty.
        Return 1
    End Function

End Class
