' Builds a PDF of one document from the FastReport template Documento.frx, asks the user for
' recipients, and emails the PDF to each address separately. The document header and lines are
' read by two SQL queries that replace the template's own data-source commands. The document code
' is the key for both queries and for the temp PDF file name. The PDF is written to the temp
' folder and opened once as an attachment that every message shares. It is deleted when the user
' cancels, when an address is rejected, and after sending. Per-recipient outcomes are collected
' into success and error lists, which drive the final summary message.
Imports FastReport
Imports FastReport.Data
Imports FastReport.Export.Pdf
Imports System.Data.SqlClient
Imports System.IO
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.DotNetBar
Imports QRCoder

Imports System.Drawing.Printing
Imports BSE.Windows.Forms
Imports System.Xml
Imports System.Data.Odbc
Imports System.Net
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.Text
Imports Microsoft.VisualBasic.PowerPacks
Imports NorriTix.AtAuth.WebAuth
Imports NorriTix

Partial Public Class Documentos
    Inherits Form

    ''' <summary>
    ''' CodDocumento is the document's Codigo, not its Codigo_Auto. Mensagem becomes the plain-text
    ''' body of every message. TipoDoc must be a numeric string; its value picks whether the default
    ''' address comes from the client or the supplier lookup. The sequence is: load the template,
    ''' inject the SQL, prepare the report, export the PDF, run the address dialog, then send.
    ''' </summary>
    Private Sub Envia_Documento_Email(CodDocumento As String, Mensagem As String, TipoDoc As String)
        ' Declared as Object, so the FastReport calls below are late-bound and resolved at run
        ' time.
        Dim FReport As Object = New FastReport.Report
        Dim Reporte As String = String.Empty

        Dim Q1 As String

        ' Header query for the template's DOC_CB data source. Besides the plain Documento_Cb
        ' columns, it derives a delivery location, an exemption summary, a phone number, the
        ' salesperson name and a QR code image through the joins below.
        Q1 = "SELECT" & vbNewLine
        Q1 &= "    dcb.Codigo_Auto" & vbNewLine
        Q1 &= "    ,dcb.Codigo" & vbNewLine
        Q1 &= "    ,dcb.Cod_Cliente AS Cod_Entidade" & vbNewLine
        Q1 &= "    ,dcb.Data_Pedido" & vbNewLine
        Q1 &= "    ,dcb.Data_Entrega" & vbNewLine
        Q1 &= "    ,dcb.Requisicao" & vbNewLine
        Q1 &= "    ,dcb.Area_Total" & vbNewLine
        Q1 &= "    ,dcb.N_Linhas" & vbNewLine
        Q1 &= "    ,dcb.Total_PC" & vbNewLine
        Q1 &= "    ,dcb.Modificado" & vbNewLine
        Q1 &= "    ,dcb.Observacoes" & vbNewLine
        Q1 &= "    ,dcb.Nome_Cliente AS Nome_Entidade" & vbNewLine
        Q1 &= "    ,dcb.CBarras" & vbNewLine
        Q1 &= "    ,dcb.Peso_Total" & vbNewLine
        Q1 &= "    ,dcb.OPrinted" & vbNewLine
        Q1 &= "    ,dcb.Valor_Base" & vbNewLine
        Q1 &= "    ,dcb.Descontos" & vbNewLine
        Q1 &= "    ,dcb.CstTransp" & vbNewLine
        Q1 &= "    ,dcb.ValorTotal" & vbNewLine
        Q1 &= "    ,dcb.ValorIva" & vbNewLine
        Q1 &= "    ,dcb.AgrvEnergetico" & vbNewLine
        Q1 &= "    ,dcb.GrandTotal" & vbNewLine
        Q1 &= "    ,dcb.Desconto_PP" & vbNewLine
        Q1 &= "    ,dcb.PercentDescontoPP" & vbNewLine
        Q1 &= "    ,dcb.ValorDescPP" & vbNewLine
        Q1 &= "    ,dcb.PercentDescontoGlobal" & vbNewLine
        Q1 &= "    ,dcb.DescontosGlobais" & vbNewLine
        Q1 &= "    ,dcb.DataEmissao" & vbNewLine
        Q1 &= "    ,dcb.CodRecibo" & vbNewLine
        Q1 &= "    ,dcb.Export_GRM" & vbNewLine
        Q1 &= "    ,dcb.CodGRM" & vbNewLine
        Q1 &= "    ,dcb.Export_FT" & vbNewLine
        Q1 &= "    ,dcb.CodFT" & vbNewLine
        Q1 &= "    ,dcb.Export_GT" & vbNewLine
        Q1 &= "    ,dcb.CodGT" & vbNewLine
        Q1 &= "    ,dcb.Export_GTO" & vbNewLine
        Q1 &= "    ,dcb.CodGTO" & vbNewLine
        Q1 &= "    ,dcb.Export_OP" & vbNewLine
        Q1 &= "    ,dcb.CodOP" & vbNewLine
        Q1 &= "    ,dcb.Export_OPNC" & vbNewLine
        Q1 &= "    ,dcb.CodOPNC" & vbNewLine
        Q1 &= "    ,dcb.Export_OPM" & vbNewLine
        Q1 &= "    ,dcb.CodOPM" & vbNewLine
        Q1 &= "    ,dcb.Total_VD" & vbNewLine
        Q1 &= "    ,dcb.Cod_Obra" & vbNewLine
        Q1 &= "    ,dcb.Viatura" & vbNewLine
        Q1 &= "    ,dcb.Local_Carga" & vbNewLine

        ' Usar localização de Entrega se a "Ship To Address" estiver especificada
        Q1 &= "    ,CASE WHEN LEN(dcb.AddressTo_Detail) > 0 THEN CONCAT(dcb.AddressTo_Detail, (CASE WHEN LEN(dcb.AddressTo_PostalCode) > 0 OR LEN(dcb.AddressTo_City) > 0 THEN CONCAT(' | ', dcb.AddressTo_PostalCode) ELSE '' END), (CASE WHEN LEN(dcb.AddressTo_City) > 0 THEN CONCAT(' ', dcb.AddressTo_City) ELSE '' END)) ELSE dcb.Local_Descarga END AS Local_Descarga" & vbNewLine

        ' The computed Local_Descarga above uses the ship-to detail when it is not empty. It
        ' appends " | postal code" when either the postal code or the city is present, then "
        ' city". For example, detail "Rua X", postal code "1000" and city "Lisboa" give "Rua X |
        ' 1000 Lisboa". Otherwise the stored Local_Descarga is used.
        Q1 &= "    ,dcb.Data_Carga" & vbNewLine
        Q1 &= "    ,dcb.Hora_Carga" & vbNewLine
        Q1 &= "    ,dcb.Nome" & vbNewLine
        Q1 &= "    ,dcb.Morada" & vbNewLine
        Q1 &= "    ,dcb.Localidade" & vbNewLine
        Q1 &= "    ,dcb.Cod_Postal" & vbNewLine
        Q1 &= "    ,dcb.Cidade" & vbNewLine
        Q1 &= "    ,dcb.Pais" & vbNewLine
        Q1 &= "    ,dcb.Mesmo_Destino" & vbNewLine
        Q1 &= "    ,dcb.Tipo_Doc" & vbNewLine
        Q1 &= "    ,dcb.Criado" & vbNewLine
        Q1 &= "    ,dcb.CodOrc" & vbNewLine
        Q1 &= "    ,dcb.Export_ORC" & vbNewLine
        Q1 &= "    ,dcb.CodOPMT" & vbNewLine
        Q1 &= "    ,dcb.Export_OPMT" & vbNewLine
        Q1 &= "    ,dcb.CodNTD" & vbNewLine
        Q1 &= "    ,dcb.Export_NTD" & vbNewLine
        Q1 &= "    ,dcb.CodNTC" & vbNewLine
        Q1 &= "    ,dcb.Export_NTC" & vbNewLine
        Q1 &= "    ,dcb.CodVND" & vbNewLine
        Q1 &= "    ,dcb.Export_VND" & vbNewLine
        Q1 &= "    ,dcb.Pronto" & vbNewLine
        Q1 &= "    ,dcb.Executing" & vbNewLine
        Q1 &= "    ,dcb.Optimizado" & vbNewLine
        Q1 &= "    ,dcb.AreaOptz" & vbNewLine
        Q1 &= "    ,dcb.CodDEV" & vbNewLine
        Q1 &= "    ,dcb.Export_DEV" & vbNewLine
        Q1 &= "    ,dcb.CodEMP" & vbNewLine
        Q1 &= "    ,dcb.Export_EMP" & vbNewLine
        Q1 &= "    ,dcb.CodENC" & vbNewLine
        Q1 &= "    ,dcb.Export_ENC" & vbNewLine
        Q1 &= "    ,dcb.Liquidado" & vbNewLine
        Q1 &= "    ,dcb.CodDocFor" & vbNewLine
        Q1 &= "    ,dcb.DataDocFor" & vbNewLine
        Q1 &= "    ,dcb.Vendedor" & vbNewLine
        Q1 &= "    , fu.Nome AS Vendedor_Nome" & vbNewLine
        Q1 &= "    ,dcb.ExportCont" & vbNewLine
        Q1 &= "    ,dcb.Emitir" & vbNewLine
        Q1 &= "    ,dcb.Area_Total_Optz" & vbNewLine
        Q1 &= "    ,dcb.Peso_Total_Optz" & vbNewLine
        Q1 &= "    ,dcb.Cod_NC" & vbNewLine
        Q1 &= "    ,dcb.Export_NC" & vbNewLine
        Q1 &= "    ,dcb.Total_ML" & vbNewLine
        Q1 &= "    ,dcb.Data_Conclusao" & vbNewLine
        Q1 &= "    ,dcb.Export_FT_FC" & vbNewLine
        Q1 &= "    ,dcb.CodFT_FC" & vbNewLine
        Q1 &= "    ,dcb.Export_GRM_FC" & vbNewLine
        Q1 &= "    ,dcb.CodGRM_FC" & vbNewLine
        Q1 &= "    ,dcb.Export_GT_FC" & vbNewLine
        Q1 &= "    ,dcb.CodGT_FC" & vbNewLine
        Q1 &= "    ,dcb.Export_GTO_FC" & vbNewLine
        Q1 &= "    ,dcb.CodGTO_FC" & vbNewLine
        Q1 &= "    ,dcb.Export_VND_FC" & vbNewLine
        Q1 &= "    ,dcb.CodVND_FC" & vbNewLine
        Q1 &= "    ,dcb.InvoiceStatus" & vbNewLine
        Q1 &= "    ,dcb.Hash" & vbNewLine
        Q1 &= "    ,dcb.HashControl" & vbNewLine
        Q1 &= "    ,dcb.Desc_Vendedor" & vbNewLine
        Q1 &= "    ,dcb.DataPago" & vbNewLine
        Q1 &= "    ,dcb.Etiq_Caixa" & vbNewLine
        Q1 &= "    ,dcb.Liquidado1" & vbNewLine
        Q1 &= "    ,dcb.Contencioso" & vbNewLine
        Q1 &= "    ,dcb.VPendente" & vbNewLine
        Q1 &= "    ,dcb.DataVencimento" & vbNewLine
        Q1 &= "    ,dcb.Export_XML" & vbNewLine
        Q1 &= "    ,dcb.IntNumero" & vbNewLine
        Q1 &= "    ,dcb.InEdit" & vbNewLine
        Q1 &= "    ,dcb.PagoPor" & vbNewLine
        Q1 &= "    ,dcb.CodPagamento" & vbNewLine
        Q1 &= "    ,dcb.Taxa_Iva" & vbNewLine
        Q1 &= "    ,dcb.Cond_Pagamento" & vbNewLine
        Q1 &= "    ,dcb.RIsencao" & vbNewLine
        Q1 &= "    ,dcb.TipoDespesa" & vbNewLine
        Q1 &= "    ,dcb.NIF" & vbNewLine
        Q1 &= "    ,dcb.Serie" & vbNewLine
        Q1 &= "    ,dcb.SentAT" & vbNewLine
        Q1 &= "    ,dcb.ATDocCodeID" & vbNewLine
        Q1 &= "    ,dcb.Percent_Retencao" & vbNewLine
        Q1 &= "    ,dcb.Valor_Retencao" & vbNewLine
        Q1 &= "    ,dcb.Total_Sem_Retencao" & vbNewLine
        Q1 &= "    ,dcb.ObservInternas" & vbNewLine
        Q1 &= "    ,dcb.SEPA" & vbNewLine
        Q1 &= "    ,dcb.EmailSEPA" & vbNewLine
        Q1 &= "    ,dcb.FicheiroSEPA" & vbNewLine
        Q1 &= "    ,dcb.Cambio" & vbNewLine
        Q1 &= "    ,dcb.Moeda" & vbNewLine
        Q1 &= "    ,dcb.MoedaSec" & vbNewLine
        Q1 &= "    ,dcb.HashText" & vbNewLine
        Q1 &= "    ,dcb.InEditUser" & vbNewLine
        Q1 &= "    ,dcb.InEditDev" & vbNewLine
        Q1 &= "    ,dcb.InEditDateTime" & vbNewLine
        Q1 &= "    ,dcb.ATCUD" & vbNewLine
        Q1 &= "    ,dcb.AdiantFTBanco" & vbNewLine
        Q1 &= "    ,dcb.TempCode" & vbNewLine
        Q1 &= "    ,dcb.EmailSEPASentDay" & vbNewLine
        Q1 &= "    ,dcb.FileSEPASentDay" & vbNewLine
        ' STUFF with FOR XML PATH('') joins the distinct exemption reasons of the document's
        ' lines, excluding code M17. Each reason is written as " | (code) text". STUFF then
        ' removes the first three characters, so codes A and B give "(A) text | (B) text". When no
        ' line qualifies, the result is NULL.
        Q1 &= "    , IsencoesIVA = STUFF((" & vbNewLine
        Q1 &= "          SELECT DISTINCT ' | ' + '(' + dln.RIsencaoCode + ') ' + dln.RIsencao" & vbNewLine
        Q1 &= "          FROM Documento_Ln dln" & vbNewLine
        Q1 &= "          WHERE dcb.Codigo_Auto = dln.Codigo AND dln.RIsencaoCode <> 'M17'" & vbNewLine
        Q1 &= "          FOR XML PATH(''), TYPE).value('.', 'NVARCHAR(MAX)'), 1, 3, '')" & vbNewLine
        ' Obter número de telefone do Cliente/Fornecedor
        Q1 &= "    , ISNULL(f.Telefone_1, c.Telefone_1) AS 'Telefone_1'" & vbNewLine
        'QR Code Texto
        Q1 &= "    , iqr.QRCodeImage" & vbNewLine

        ' Only one of the Clientes and Fornecedores joins can match a given row, because their
        ' Tipo_Doc lists do not overlap. So ISNULL(f.Telefone_1, c.Telefone_1) returns the phone
        ' number of whichever party applies.
        Q1 &= "FROM Documento_Cb dcb" & vbNewLine
        ' These Tipo_Doc values are the same list used by the client branch of the Select Case
        ' further down. The two lists must be changed together, or the phone number and the email
        ' lookup will disagree.
        Q1 &= "LEFT OUTER JOIN Clientes c ON dcb.Cod_Cliente = c.Codigo_manual AND Tipo_Doc IN (1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 19, 26, 28, 30, 32, 33, 34, 35, 36)" & vbNewLine
        Q1 &= "LEFT OUTER JOIN Fornecedores f ON dcb.Cod_Cliente = f.Codigo_manual AND Tipo_Doc IN (14, 15, 16, 17, 18, 20, 21, 22, 23, 24, 25, 27, 31)" & vbNewLine
        ' The employee is joined only when flagged as a salesperson. Otherwise Vendedor_Nome is
        ' NULL while Vendedor still holds the code.
        Q1 &= "LEFT OUTER JOIN Funcionarios fu ON dcb.Vendedor = fu.Codigo AND fu.Vendedor = 1" & vbNewLine
        ' Obter QRCode do Documento
        Q1 &= "LEFT OUTER JOIN ImageDocQRCode iqr ON dcb.Codigo_Auto = iqr.DocumentID" & vbNewLine

        Q1 &= "WHERE" & vbNewLine
        ' Doubling every single quote keeps the code inside the SQL string literal. For example,
        ' O'1 becomes 'O''1'.
        Q1 &= "    dcb.Codigo = '" & Replace(CodDocumento, "'", "''") & "'"

        Dim Q2 As String

        ' Lines query for the DOC_LN data source. It returns every Documento_Ln row of the
        ' document plus a per-line stock summary.
        Q2 = "SELECT" & vbNewLine
        Q2 &= "    dln.Codigo_Auto" & vbNewLine
        Q2 &= "    ,dln.Codigo" & vbNewLine
        Q2 &= "    ,dln.Cod_Prod" & vbNewLine
        Q2 &= "    ,dln.Quantidade" & vbNewLine
        Q2 &= "    ,dln.Largura" & vbNewLine
        Q2 &= "    ,dln.Altura" & vbNewLine
        Q2 &= "    ,dln.CBarras" & vbNewLine
        Q2 &= "    ,dln.Area" & vbNewLine
        Q2 &= "    ,dln.Peso_Unit" & vbNewLine
        Q2 &= "    ,dln.Peso_TL" & vbNewLine
        Q2 &= "    ,dln.CodWork" & vbNewLine
        Q2 &= "    ,dln.Notas" & vbNewLine
        Q2 &= "    ,dln.TpProd" & vbNewLine
        Q2 &= "    ,dln.CaixaDp" & vbNewLine
        Q2 &= "    ,dln.Cod_Prod_Dp" & vbNewLine
        Q2 &= "    ,dln.CaixaTrp" & vbNewLine
        Q2 &= "    ,dln.Cod_Prod_Trp" & vbNewLine
        Q2 &= "    ,dln.Descricao" & vbNewLine
        Q2 &= "    ,dln.ArestaMM" & vbNewLine
        Q2 &= "    ,dln.Area_Unit" & vbNewLine
        Q2 &= "    ,dln.Preco_M2" & vbNewLine
        Q2 &= "    ,dln.Preco_Unit" & vbNewLine
        Q2 &= "    ,dln.Descontos" & vbNewLine
        Q2 &= "    ,dln.Preco_Total" & vbNewLine
        Q2 &= "    ,dln.Desconto_1" & vbNewLine
        Q2 &= "    ,dln.Desconto_2" & vbNewLine
        Q2 &= "    ,dln.Desconto_3" & vbNewLine
        Q2 &= "    ,dln.NArestasLarg" & vbNewLine
        Q2 &= "    ,dln.NArestasAlt" & vbNewLine
        Q2 &= "    ,dln.Instalacao" & vbNewLine
        Q2 &= "    ,dln.NPerfilAlt" & vbNewLine
        Q2 &= "    ,dln.NPerfilLarg" & vbNewLine
        Q2 &= "    ,dln.Forma" & vbNewLine
        Q2 &= "    ,dln.Pronto" & vbNewLine
        Q2 &= "    ,dln.Executing" & vbNewLine
        Q2 &= "    ,dln.Optimizado" & vbNewLine
        Q2 &= "    ,dln.Optimizado2" & vbNewLine
        Q2 &= "    ,dln.Optimizado3" & vbNewLine
        Q2 &= "    ,dln.Linha" & vbNewLine
        Q2 &= "    ,dln.AreaOptz" & vbNewLine
        Q2 &= "    ,dln.Export_GRM" & vbNewLine
        Q2 &= "    ,dln.Export_GT" & vbNewLine
        Q2 &= "    ,dln.Export_GTO" & vbNewLine
        Q2 &= "    ,dln.Export_OP" & vbNewLine
        Q2 &= "    ,dln.Export_OPNC" & vbNewLine
        Q2 &= "    ,dln.Export_OPM" & vbNewLine
        Q2 &= "    ,dln.Export_FT" & vbNewLine
        Q2 &= "    ,dln.Export_ORC" & vbNewLine
        Q2 &= "    ,dln.Export_OPMT" & vbNewLine
        Q2 &= "    ,dln.Export_NTD" & vbNewLine
        Q2 &= "    ,dln.Export_NTC" & vbNewLine
        Q2 &= "    ,dln.Export_VND" & vbNewLine
        Q2 &= "    ,dln.CodGRM" & vbNewLine
        Q2 &= "    ,dln.CodGT" & vbNewLine
        Q2 &= "    ,dln.CodGTO" & vbNewLine
        Q2 &= "    ,dln.CodOP" & vbNewLine
        Q2 &= "    ,dln.CodOPNC" & vbNewLine
        Q2 &= "    ,dln.CodOPM" & vbNewLine
        Q2 &= "    ,dln.CodFT" & vbNewLine
        Q2 &= "    ,dln.CodORC" & vbNewLine
        Q2 &= "    ,dln.CodOPMT" & vbNewLine
        Q2 &= "    ,dln.CodNTD" & vbNewLine
        Q2 &= "    ,dln.CodNTC" & vbNewLine
        Q2 &= "    ,dln.CodVND" & vbNewLine
        Q2 &= "    ,dln.Prioritario" & vbNewLine
        Q2 &= "    ,dln.Export_DEV" & vbNewLine
        Q2 &= "    ,dln.Export_ENC" & vbNewLine
        Q2 &= "    ,dln.Export_EMP" & vbNewLine
        Q2 &= "    ,dln.CodDEV" & vbNewLine
        Q2 &= "    ,dln.CodENC" & vbNewLine
        Q2 &= "    ,dln.CodEMP" & vbNewLine
        Q2 &= "    ,dln.QuantProduzir" & vbNewLine
        Q2 &= "    ,dln.ArestaMM_2" & vbNewLine
        Q2 &= "    ,dln.ArestaMM_3" & vbNewLine
        Q2 &= "    ,dln.QuantProduzido" & vbNewLine
        Q2 &= "    ,dln.UMedida" & vbNewLine
        Q2 &= "    ,dln.Valor1" & vbNewLine
        Q2 &= "    ,dln.Valor2" & vbNewLine
        Q2 &= "    ,dln.Valor3" & vbNewLine
        Q2 &= "    ,dln.PrecoBase" & vbNewLine
        Q2 &= "    ,dln.ValorCXDP" & vbNewLine
        Q2 &= "    ,dln.ValorCXTP" & vbNewLine
        Q2 &= "    ,dln.PrecoManual" & vbNewLine
        Q2 &= "    ,dln.Taxa_Iva" & vbNewLine
        Q2 &= "    ,dln.Valor_Iva" & vbNewLine
        Q2 &= "    ,dln.Referencia" & vbNewLine
        Q2 &= "    ,dln.Agravamentos" & vbNewLine
        Q2 &= "    ,dln.LargOpti_1" & vbNewLine
        Q2 &= "    ,dln.LargOpti_2" & vbNewLine
        Q2 &= "    ,dln.AltOpti_1" & vbNewLine
        Q2 &= "    ,dln.AltOpti_2" & vbNewLine
        Q2 &= "    ,dln.LargOpti_3" & vbNewLine
        Q2 &= "    ,dln.AltOpti_3" & vbNewLine
        Q2 &= "    ,dln.Decalado" & vbNewLine
        Q2 &= "    ,dln.Area_Unit_Optz" & vbNewLine
        Q2 &= "    ,dln.Area_Total_Optz" & vbNewLine
        Q2 &= "    ,dln.Peso_Unit_Optz" & vbNewLine
        Q2 &= "    ,dln.Peso_Total_Optz" & vbNewLine
        Q2 &= "    ,dln.Cod_NC" & vbNewLine
        Q2 &= "    ,dln.Export_NC" & vbNewLine
        Q2 &= "    ,dln.CodFornecedor" & vbNewLine
        Q2 &= "    ,dln.Export_FT_FC" & vbNewLine
        Q2 &= "    ,dln.CodFT_FC" & vbNewLine
        Q2 &= "    ,dln.Export_GRM_FC" & vbNewLine
        Q2 &= "    ,dln.CodGRM_FC" & vbNewLine
        Q2 &= "    ,dln.Export_GT_FC" & vbNewLine
        Q2 &= "    ,dln.CodGT_FC" & vbNewLine
        Q2 &= "    ,dln.Export_GTO_FC" & vbNewLine
        Q2 &= "    ,dln.CodGTO_FC" & vbNewLine
        Q2 &= "    ,dln.Export_VND_FC" & vbNewLine
        Q2 &= "    ,dln.CodVND_FC" & vbNewLine
        Q2 &= "    ,dln.MdCalc" & vbNewLine
        Q2 &= "    ,dln.ChMdCalc" & vbNewLine
        Q2 &= "    ,dln.CPrdDesc" & vbNewLine
        Q2 &= "    ,dln.QtCPrd" & vbNewLine
        Q2 &= "    ,dln.Requisicao" & vbNewLine
        Q2 &= "    ,dln.Quant_Seguranca" & vbNewLine
        Q2 &= "    ,dln.Cod_Lote" & vbNewLine
        Q2 &= "    ,dln.RIsencao" & vbNewLine
        Q2 &= "    ,dln.Imagem" & vbNewLine
        Q2 &= "    ,dln.Ref_Forn" & vbNewLine
        Q2 &= "    ,dln.TaxCountryRegion" & vbNewLine
        Q2 &= "    ,dln.TaxCode" & vbNewLine
        Q2 &= "    ,dln.RIsencaoCode" & vbNewLine
        ' This uses the same STUFF/FOR XML concatenation as above, with two spaces between code
        ' and quantity. Two stock rows for a line, with ICode A and quantity 2 and ICode B and
        ' quantity 5, give "A  2 | B  5". A line with no StockBody rows gets NULL.
        Q2 &= "    , Sid = STUFF((" & vbNewLine
        Q2 &= "          SELECT DISTINCT ' | ' + sb.ICode + '  ' + CAST(sb.OQuantity AS VARCHAR)" & vbNewLine
        Q2 &= "          FROM StockBody sb" & vbNewLine
        Q2 &= "          WHERE dln.Codigo_Auto = sb.DocLineID" & vbNewLine
        Q2 &= "          FOR XML PATH(''), TYPE).value('.', 'NVARCHAR(MAX)'), 1, 3, '')" & vbNewLine
        Q2 &= "FROM Documento_Ln dln" & vbNewLine
        Q2 &= "WHERE" & vbNewLine
        ' The lines reference the header's Codigo_Auto, so the subquery resolves it from the
        ' document code. If two headers shared a Codigo, the subquery would return more than one
        ' row and the query would fail at run time.
        Q2 &= "    dln.Codigo = (SELECT Codigo_Auto FROM Documento_Cb Where Codigo = '" & Replace(CodDocumento, "'", "''") & "')" & vbNewLine
        Q2 &= "ORDER BY" & vbNewLine
        ' Sorting by Linha keeps the printed lines in the order they were entered on the document.
        Q2 &= "    dln.Linha" & vbNewLine

        ' Obter os digitos do Hash da instalação para posterior impressão nos documentos finais
        Dim DigitosHash As String = Get_Digitos_Hash(CodDocumento)

        'Abre Formulário em Reporte selecionado
        Reporte = My.Settings.Reports + "\" + "Documento.frx"

        Try
            ' Any failure while loading the template or while setting the connections goes to the
            ' Catch below. That includes a missing file.
            FReport.Load(Reporte)

            ' Each connection defined in the template is pointed at the configured database, so
            ' the injected queries run against the live data, not the database saved in the
            ' template.
            For Index As Integer = 0 To FReport.Dictionary.Connections.Count - 1 Step 1
                FReport.Dictionary.Connections(Index).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            ' A message appears only for these four language settings, and de-DE and fr-FR show
            ' the same Portuguese text. For any other setting the method exits silently.
            Select Case My.Settings.idioma
                Case "de-DE"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "fr-FR"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "en-EN"
                    BrirobexComponents.MessageBox.Show("Report file not found!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "pt-PT"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Select
            ' Nothing has been created on disk yet, so nothing needs cleaning up.
            Exit Sub
        End Try

        ' Pass SQL parameters dynamically 
        Dim DOC_CB As TableDataSource = CType(FReport.GetDataSource("DOC_CB"), TableDataSource)
        ' The template must define data sources named DOC_CB and DOC_LN. If it does not, the cast
        ' yields Nothing and this assignment throws.
        DOC_CB.SelectCommand = Q1
        Dim DOC_LN As TableDataSource = CType(FReport.GetDataSource("DOC_LN"), TableDataSource)
        ' The column names in both queries must match what the template's bands bind to, which is
        ' why the queries alias several columns.
        DOC_LN.SelectCommand = Q2

        ' Impressão da via para o cliente não aparece a cativação
        Dim t2 As FastReport.TextObject = CType(FReport.FindObject("s2Via"), FastReport.TextObject)
        ' A single space is used to overwrite whatever text the template holds for this object.
        ' The template must contain an object named s2Via.
        t2.Text = " "

        ' Watermark da logo da empresa
        Dim wm As Watermark = New Watermark With {
            .Enabled = True,
            .Text = " ",
            .TextRotation = WatermarkTextRotation.ForwardDiagonal,
            .Image = Funcoes_Partilhadas.Get_Imagem_Doc(),
            .ImageSize = WatermarkImageSize.Stretch
        }
        ' The watermark is set only on the template's first page object.
        CType(FReport.Pages.Item(0), ReportPage).Watermark = wm

        ' Texto de Impressão de Anulado
        Dim AT2 As FastReport.TextObject = CType(FReport.FindObject("mmAnulado"), FastReport.TextObject)
        ' This blanks the template's cancelled-document text in the same way; the object must
        ' exist as mmAnulado.
        AT2.Text = " "

        ' Impressão dos últimos dígitos do Hash da Instalação no campo obrigatório: "Processado por programa certificado nº 0000/AT"
        Dim AT3 As FastReport.TextObject = CType(FReport.FindObject("mmNCert"), FastReport.TextObject)
        ' The prefix comes from Get_Digitos_Hash for this document code, which was computed before
        ' the template was loaded.
        AT3.Text = DigitosHash & "-Processado por Programa Certificado n.º 666/AT"

        ' Send the Report
        FReport.PrintSettings.CopyNames = {"ORIGINAL"}
        ' Prepare runs both queries and builds the pages. It must come after every SelectCommand,
        ' text and watermark change, because later changes would not appear in the prepared pages.
        FReport.prepare()

        ' The temp file name turns spaces into underscores and slashes into hyphens. For example,
        ' "FT A/12" becomes FT_A-12.pdf, so the code's slash does not create a subfolder.
        Dim exportadorPdf As PDFExport = New PDFExport()
        ' Modificar no nome do documento todos os caracteres espaço e / por sublinhado
        Dim filename As String = Path.Combine(Path.GetTempPath(), CodDocumento.Replace(" ", "_").Replace("/", "-") & ".pdf")

        Try
            ' A leftover file from an earlier run is removed first. Any error here is ignored, and
            ' the export then overwrites or fails on its own.
            File.Delete(filename)
        Catch
        End Try

        Try
            ' If the export fails, the Finally block below still releases the report and the
            ' exporter before Exit Sub returns.
            exportadorPdf.Export(FReport, filename)
        Catch ex As Exception
            'Envia Email - Erro Envio Documento por Email
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Erro ao Enviar Documento por Email - gerar anexo - " & ex.Message())
            BrirobexComponents.MessageBox.Show("Erro ao gerar anexo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Finally
            ' The report is no longer needed after the export: from here on, only the PDF file is
            ' used.
            FReport.Clear()
            FReport.Dispose()
            FReport = Nothing
            exportadorPdf.Clear()
            exportadorPdf.Dispose()
            exportadorPdf = Nothing
        End Try

        ' The lookups are keyed by the document code, and the case lists mirror the Tipo_Doc lists
        ' in the header query's joins.
        Dim emailAddress As String = ""
        ' Types outside both lists get no lookup and leave the address
        ' empty. The user must then type one in the dialog.
        Select Case CInt(TipoDoc)
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 19, 26, 28, 30, 32, 33, 34, 35, 36
                emailAddress = CStr(Get_Cliente_EMAILNOTIFICAR(CodDocumento))
            Case 14, 15, 16, 17, 18, 20, 21, 22, 23, 24, 25, 27, 31
                emailAddress = CStr(Get_Fornecedor_EMAILNOTIFICAR(CodDocumento))
        End Select
        ' IsNothing guards against the lookup returning no value before the string is normalised.
        If IsNothing(emailAddress) Then
            emailAddress = ""
        Else
            emailAddress = emailAddress.ToString.Trim.Replace(" ", "").Replace(",", ";")
        End If

        Dim listaEmailsSucesso As List(Of String)
        Dim listaEmailsErro As List(Of String)
        Dim fromCcAddress As MailAddress
        Dim toAddresses As String()
        Dim toAddress As String
        Dim dlg As EnderecosEmail

        ' The dialog opens with the looked-up addresses filled in, and the user may edit them.
        dlg = New EnderecosEmail(emailAddress)
        ' Any result other than OK deletes the temp PDF and returns without sending anything or
        ' showing a summary.
        If dlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Try
                File.Delete(filename)
            Catch
            End Try
            Return
        End If
        ' From here on, the addresses are whatever the user left in the dialog's text box.
        emailAddress = dlg.TextBox1.Text

        ' Create the email attachment.
        Dim anexo As New System.Net.Mail.Attachment(filename, "application/pdf")

        ' Get the content disposition instance of the attachment
        Dim disposicaoAnexo As System.Net.Mime.ContentDisposition = anexo.ContentDisposition

        ' The attachment's date fields are copied from the temp file's own timestamps.
        Try
            ' Set other metadata.
            disposicaoAnexo.CreationDate = File.GetCreationTime(filename)
            disposicaoAnexo.ModificationDate = File.GetLastWriteTime(filename)
            disposicaoAnexo.ReadDate = File.GetLastAccessTime(filename)
        Catch ex As Exception
            'Envia Email - Erro Envio Documento por Email
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Erro ao Enviar Documento por Email - atualizar metadados do anexo - " & ex.Message())
            BrirobexComponents.MessageBox.Show("Erro ao atualizar metadados do anexo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' No message has been sent yet, so leaving here sends nothing.
            Exit Sub
        End Try

        ' Inicializar listas de endereços de emails
        listaEmailsSucesso = New List(Of String)()
        ' Each recipient's address ends up in exactly one of these lists, according to whether its
        ' Send call succeeded.
        listaEmailsErro = New List(Of String)()

        ' Criar BCC para correio de cópia // Sempre em cópia a empresa
        fromCcAddress = Nothing
        ' The BCC copy is added only when the configured address is non-blank and passes
        ' ValidateEmail. Otherwise messages go out without a BCC.
        If _emailNotifyBcc.Trim.Length > 0 Then
            If ValidateEmail(_emailNotifyBcc) Then
                ' One MailAddress instance is reused for every message's Bcc.
                fromCcAddress = New MailAddress(_emailNotifyBcc)
            End If
        End If

        toAddresses = emailAddress.Split(";"c)
        For Each TO_emailAddress As String In toAddresses
            toAddress = TO_emailAddress
            toAddress = toAddress.Trim

            ' An empty entry ends the method at once. Messages already sent stay sent, and no
            ' summary is shown for them.
            If toAddress.Length = 0 Then
                'Envia Email - Erro Envio Documento por Email
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Erro ao Enviar Documento por Email - Endereço de Email Vazio.")
                BrirobexComponents.MessageBox.Show("Endereço de Email Vazio!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                anexo.Dispose()
                Try
                    File.Delete(filename)
                Catch
                End Try
                Exit Sub
            End If
            ' An invalid address aborts the run in the same way, after releasing the attachment
            ' and deleting the temp file.
            If Not ValidateEmail(toAddress) Then
                'Envia Email - Erro Envio Documento por Email
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Erro ao Enviar Documento por Email - Endereço de Email inválido.")
                BrirobexComponents.MessageBox.Show("Endereço de Email inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                anexo.Dispose()
                Try
                    File.Delete(filename)
                Catch
                End Try
                Exit Sub
            End If
            ' Create the email.
            Dim mensagemEmail As New MailMessage(_emailNotifyFrom, toAddress)

            ' Assunto do Email
            mensagemEmail.Subject = "Notificação de Emissão de Documento"

            ' Add custom text encoded in UTF8.
            mensagemEmail.Body = Mensagem
            ' UTF-8 is set for both the subject and the body so that Portuguese accented
            ' characters are sent intact.
            mensagemEmail.BodyEncoding = System.Text.Encoding.UTF8
            mensagemEmail.IsBodyHtml = False
            mensagemEmail.SubjectEncoding = System.Text.Encoding.UTF8

            ' Add the email attachment.
            mensagemEmail.Attachments.Add(anexo)

            ' Se existir endereço de email para envio copia com conteudo sempre preenchido
            If Not IsNothing(fromCcAddress) Then
                ' Every message, not just the first, carries the same BCC copy.
                mensagemEmail.Bcc.Add(fromCcAddress)
            End If

            ' Add custom email header.
            mensagemEmail.Headers.Add("Message-Id", String.Format("<{0}@{1}>", Guid.NewGuid().ToString(), _emailNotifySmtp))

            ' A new client is built for each recipient from the stored host, port, SSL flag and
            ' credentials, and is disposed in the Finally below.
            Dim sMail As New SmtpClient(_emailNotifySmtp, _emailNotifyPort)
            sMail.EnableSsl = _emailNotifySsl
            sMail.UseDefaultCredentials = False
            sMail.Credentials = New NetworkCredential(_emailNotifyUsername, _emailNotifyPassword)

            ' Enviar email
            Try
                ' A failed send is recorded and reported, and the loop continues with the next
                ' address.
                sMail.Send(mensagemEmail)

                ' Permite executar as mensagens do sistema
                Application.DoEvents()

                ' Incluir email na lista de envios com sucesso
                listaEmailsSucesso.Add(toAddress)
            Catch ex As Exception
                ' Incluir email na lista de erros
                listaEmailsErro.Add(toAddress)

                'Envia Email - Erro Envio Documento por Email
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Erro ao Enviar Documento por Email " & ex.Message())
                ' The error box appears during the loop, so with several failures the user sees
                ' one box per failed address before the summary.
                BrirobexComponents.MessageBox.Show("Erro ao enviar email para (" & toAddress & ")!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                ' O anexo é partilhado entre mensagens e é libertado depois do ciclo
                mensagemEmail.Attachments.Clear()
                ' Disposing a MailMessage also disposes its attachments. Clearing the collection
                ' first keeps the shared anexo open for the next recipient.
                mensagemEmail.Dispose()
                sMail.Dispose()
            End Try
        Next

        ' Libertar o ficheiro do anexo antes de o apagar
        anexo.Dispose()

        Try
            ' The temp file can only be deleted after anexo has released it. Any failure here is
            ' ignored.
            File.Delete(filename)
        Catch
        End Try

        ' Mensagem de resumo de envios por email
        If listaEmailsErro.Count = 0 Then
            ' Since every entry is either sent, failed or aborts the method, reaching this point
            ' without errors means at least one success.
            If listaEmailsSucesso.Count = 1 Then
                BrirobexComponents.MessageBox.Show("email enviado com sucesso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf listaEmailsSucesso.Count > 1 Then
                BrirobexComponents.MessageBox.Show("emails enviados com sucesso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            ' With exactly one failure and no success, the error box shown inside the loop is the
            ' only report.
            If listaEmailsErro.Count = 1 AndAlso listaEmailsSucesso.Count <= 1 Then
                ' With one error and one success, both outcomes are shown in a single box. With
                ' one error and no success, only the earlier in-loop error box is shown.
                If listaEmailsSucesso.Count > 0 Then
                    If listaEmailsSucesso.Count = 1 Then
                        BrirobexComponents.MessageBox.Show(listaEmailsErro.Item(0) & " - Erro!" & vbNewLine & listaEmailsSucesso.Item(0) & " - Sucesso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If
            Else
                ' The summary lists all failures first, then all successes, one per line. For
                ' example, two failures and one success produce three lines.
                Dim mensagemResumo As String = ""
                For Each email As String In listaEmailsErro
                    mensagemResumo &= email & " - Erro!" & vbNewLine
                Next
                For Each email As String In listaEmailsSucesso
                    mensagemResumo &= email & " - Sucesso!" & vbNewLine
                Next

                ' The box uses the warning icon because at least one send failed.
                BrirobexComponents.MessageBox.Show(mensagemResumo, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If

    End Sub

End Class
