-- NewIndustry: the rows the start and the jobs need (load after NewIndustry.sql).
-- No licence data: CONFIGURACOES.DTA/DTV stay NULL and Lic stays empty, so Principal's licence
-- check keeps refusing until a real licence is installed.
--
-- Passwords are stored as the program stores them: SimpleCrypt(text) (Utilizadores.vb and the
-- copies in Delete_Pass, InEditPass, Principal), each character c < 128 becoming c + 128. The
-- values below were computed with that same function run under Mono.
--
--   user (Apelido)  password    security code  level  notes
--   admin           admin1      sec1           1
--   gestor          gestor2     sec2           2
--   consulta        consulta3   sec3           3
--   producao        producao4   sec4           4
--   vendedor        vendedor5   sec5           2      salesperson (Vendedor = 1), commission table 1
--
--   DELETEPASS.DELPASS = apagar, CONFIGURACOES: PassEditDoc = editar, CreditPass = credito,
--   Desbloquear = DesbloqueiaCliente = desbloquear, PassConfs = confs.

INSERT INTO EMPRESA (CompanyID, TaxRegistrationNumber, TaxAccountingBasis, CompanyName, CompanyAddress,
    BuildingNumber, StreetName, AddressDetail, City, PostalCode, Region, Country, FiscalYear, StartDate,
    EndDate, CurrencyCode, DateCreated, TaxEntity, HeaderComment, Telephone, Fax, Email, Website,
    AuditFileVersion, HashControl, FAZ_RETENCAO, IdSepa)
VALUES ('999999990', '999999990', 'F', 'Empresa de Demonstração, Lda', 'Rua Principal, 1',
    '1', 'Rua Principal', 'Rua Principal, 1', 'Lisboa', '1000-001', 'Lisboa', 'PT', '2024', '2024-01-01',
    '2024-12-31', 'EUR', '2024-01-01', 'Global', NULL, '210000000', NULL, 'geral@localhost', NULL,
    '1.04_01', '1', 0, 'PT11ZZZ999999990')
GO

-- One row per company name (Funcoes_Partilhadas.Verifica_Empresa gives EMPRESA.CompanyName);
-- the images are set from Configuracoes.
INSERT INTO IMAGEMEMPRESA (Empresa, Logotipo, ImagemDoc) VALUES ('Empresa de Demonstração, Lda', NULL, NULL)
GO

-- Settings. Mail, update and tax-authority settings name the services scripts/services.sh starts
-- on this machine (smtp.brisavio.example:25, updates.brisavio.example:8080 with user brirobex,
-- the AT sub-user 999999990/1 and the certificate password of stubs/AtWebServices/certs).
-- BD_updatePassword is SimpleCrypt("atualizacoes"), as Principal decodes it. Report and
-- product-image folders are relative to the program folder; backups and the accounting export go
-- to /tmp/ (server and client are one machine). Options off unless the code needs them on
-- (Actualiza_Automatico 0: Principal reads a missing value as False). DTA, DTV and DTI (licence
-- dates) are left NULL.
INSERT INTO CONFIGURACOES (
    Usar_Planning, Usar_Agravamentos, AgrDimensionaisMin, Ins_Abrev_Docs, Ins_Ano_Docs, Var_Peso_Vidro,
    Vd_Duplo_Preco_Base, AllowZcut, Forca_Vertical, Forca_Horizontal, Horizontal_Vertical, Mostra_Medidas,
    Mostra_Posicao, Mostra_OP, Mostra_Numeracao, Maquina_Esquerda, Maquina_Direita, Forca_Tamanho,
    AgrEnergetico, LocReports, LocReportsExpress, Vd_Trp_Preco_Base, LigarContabilidade, AreaVSmin, AreaVTmin,
    ExportCurso, Actualiza_Automatico, dta, dtv, dti, Desbloquear, DesbloqueiaCurso, Controla_Stock_Compra,
    SDLotes, PrintDocSeccao, PCorte, PDuplo, PTempera, ImgProds, GravaCurso, IIO, ArredondaCM, TConhece,
    MinTemperado, AgrAMVS, LimAgrAMVS, AgrAMVD, LimAgrAMVD, AgrAMVT, LimAgrAMVT, AgrAMVTMP, LimAgrAMVTMP,
    AgravaWorks, DescontosTotais, AgravaAcum, ArredondaCmWorks, GravaLinhaCurso, DescontosTProd, PrintOPT,
    CreditPass, DesbloqueiaCliente, AreaMinPrecoBase, BloqCliAutoLmCredito, PassConfs, PassEditDoc,
    Corta_Vidros_Extra, Usar_Lote_Interno, Percent_Extra, FS_Paga, CGuiasWBS,
    SMTP, SmtpPort, SmtpSsl, FROMEMAIL, USERNAME, USERPASS, BccEmail, EMAILNOTIFICAR, EMAILNOTIFICARSEPA,
    BD_updateServer, BD_updateFileName, BD_changesFileName, BD_updateUserName, BD_updatePassword,
    CobrancasDiarias, CobrancasSemanais, Pasta_Emails_Enviados, RincaoTotal, Actualiza_Optiview, MoedaSec,
    CGUIAS_ON, PBACKUP, PBACKUPLOCAL, PWDCertPFX, SubUserAT, SubUserATpwd, ContPath)
VALUES (
    0, 0, 0, 1, 1, 0,
    0, 0, 0, 0, 0, 0,
    0, 0, 0, 0, 0, 0,
    0, 'Reports', 'Reports', 0, 0, 0, 0,
    0, 0, NULL, NULL, NULL, N'äåóâìïñõåáò', 0, 0,
    0, 0, 0, 0, 0, 'Images', 0, 0, 0, 0,
    0, 0, 0, 0, 0, 0, 0, 0, 0,
    0, 0, 0, 0, 0, 0, 0,
    N'ãòåäéôï', N'äåóâìïñõåáò', 0, 0, N'ãïîæó', N'åäéôáò',
    0, 0, 0, 0, 0,
    'smtp.brisavio.example', 25, 0, 'brirobex@localhost', '', '', NULL, 'admin@localhost', 'admin@localhost',
    'updates.brisavio.example', 'http://updates.brisavio.example:8080/UPDATES/brirobex.txt',
    'http://updates.brisavio.example:8080/UPDATES/alteracoes.txt', 'brirobex', N'áôõáìéúáãïåó',
    0, 0, 'Emails', 0, 0, 'EUR',
    0, '/tmp/', '/tmp/', 'brirobex', '999999990/1', 'brirobex-at', '/tmp/')
GO

INSERT INTO DELETEPASS (DELPASS) VALUES (N'áðáçáò')
GO

-- The document-prefix row Configuracoes edits (year in codes on).
INSERT INTO ABRVDOCS (InsAno) VALUES (1)
GO

-- Users, one per access level (1 administrator, 2 normal, 3 read-only, 4 production only), and a
-- salesperson. CodContabilistico = Codigo (seller filters use it, document joins use Codigo).
INSERT INTO FUNCIONARIOS (Nome, Apelido, User_Pass, Sec_Code, Nivel, Activo, Vendedor, CodContabilistico, TComissoes, Data_Criacao, Criado_por)
VALUES ('Administrador', 'admin', N'áäíéî±', N'óåã±', 1, 1, 0, 1, NULL, GETDATE(), 'admin')
GO
INSERT INTO FUNCIONARIOS (Nome, Apelido, User_Pass, Sec_Code, Nivel, Activo, Vendedor, CodContabilistico, TComissoes, Data_Criacao, Criado_por)
VALUES ('Gestor', 'gestor', N'çåóôïò²', N'óåã²', 2, 1, 0, 2, NULL, GETDATE(), 'admin')
GO
INSERT INTO FUNCIONARIOS (Nome, Apelido, User_Pass, Sec_Code, Nivel, Activo, Vendedor, CodContabilistico, TComissoes, Data_Criacao, Criado_por)
VALUES ('Consulta', 'consulta', N'ãïîóõìôá³', N'óåã³', 3, 1, 0, 3, NULL, GETDATE(), 'admin')
GO
INSERT INTO FUNCIONARIOS (Nome, Apelido, User_Pass, Sec_Code, Nivel, Activo, Vendedor, CodContabilistico, TComissoes, Data_Criacao, Criado_por)
VALUES ('Produção', 'producao', N'ðòïäõãáï´', N'óåã´', 4, 1, 0, 4, NULL, GETDATE(), 'admin')
GO
INSERT INTO FUNCIONARIOS (Nome, Apelido, User_Pass, Sec_Code, Nivel, Activo, Vendedor, CodContabilistico, TComissoes, Data_Criacao, Criado_por)
VALUES ('Vendedor', 'vendedor', N'öåîäåäïòµ', N'óåãµ', 2, 1, 1, 5, 1, GETDATE(), 'admin')
GO

-- Commission brackets of table 1 (FUNCIONARIOS.TComissoes).
INSERT INTO LIMITES_COMISSOES (Codigo, Limite_Inf, Limite_Sup, Percentagem) VALUES (1, 0, 10000, 2)
INSERT INTO LIMITES_COMISSOES (Codigo, Limite_Inf, Limite_Sup, Percentagem) VALUES (1, 10000, 999999999, 3)
GO

-- Document types. Rows are inserted in Codigo order so that Codigo_Auto = Codigo (the code opens
-- TiposDocumentosTable by key with the Tipo_Doc number). TmpAbrv prefixes the temporary code of a
-- document not yet issued. Numbers and names as the code treats them (Documentos.2
-- Actualiza_CodOrigem, Tree_Export_Doc.9, AtQrCode.7, DocumentosController.4): 1-13, 19, 26, 28,
-- 30, 32-36 are customer documents, 14-18, 20-25, 27, 31 supplier documents; 13 and 24 are the
-- simplified invoices (customer / supplier) that issuing may turn into 1 / 14; 17 and 18 the
-- supplier debit and credit notes; 26 / 27 receipts and supplier payments; 37-43 stock notes.
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (1, 'Fatura', 'FT', 'TFT', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (2, 'Recibo', 'REC', 'TREC', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (3, 'Ordem de Produção Automática', 'OP', 'TOP', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (4, 'Ordem de Produção Manual', 'OPM', 'TOPM', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (5, 'Ordem de Produção Não Conforme', 'OPNC', 'TOPNC', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (6, 'Requisição Interna', 'OPMT', 'TOPMT', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (7, 'Guia de Remessa', 'GR', 'TGR', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (8, 'Guia de Transporte', 'GT', 'TGT', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (9, 'Guia de Transporte de Obra', 'GTO', 'TGTO', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (10, 'Nota de Débito', 'ND', 'TND', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (11, 'Nota de Crédito', 'NC', 'TNC', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (12, 'Orçamento', 'ORC', 'TORC', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (13, 'Fatura Simplificada', 'FS', 'TFS', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (14, 'Fatura de Fornecedor', 'FAF', 'TFAF', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (15, 'Guia de Movimentação', 'GA', 'TGA', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (16, 'Guia de Remessa de Fornecedor', 'GRF', 'TGRF', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (17, 'Nota de Débito de Fornecedor', 'NDF', 'TNDF', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (18, 'Nota de Crédito de Fornecedor', 'NCF', 'TNCF', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (19, 'Guia de Devolução de Cliente', 'DC', 'TDC', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (20, 'Guia de Devolução a Fornecedor', 'DF', 'TDF', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (21, 'Guia de Empréstimo de Fornecedor', 'EP', 'TEP', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (22, 'Guia de Transporte de Fornecedor', 'DP', 'TDP', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (23, 'Guia de Encomenda a Fornecedor', 'ENC', 'TENC', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (24, 'Fatura Simplificada de Fornecedor', 'FSF', 'TFSF', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (25, 'Não Conformidade', 'NCO', 'TNCO', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (26, 'Recibo', 'RG', 'TRG', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (27, 'Pagamento a Fornecedor', 'PGF', 'TPGF', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (28, 'Nota de Crédito BCP', 'NTB', 'TNTB', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (29, 'Documento Interno', 'DI', 'TDI', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (30, 'Fatura Simplificada (Offline)', 'FSO', 'TFSO', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (31, 'Orçamento (Offline)', 'ORO', 'TORO', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (32, 'Orçamento Simplificado', 'ORS', 'TORS', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (33, 'Fatura de Adiantamento', 'FTA', 'TFTA', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (34, 'Nota de Crédito de Adiantamento', 'NCA', 'TNCA', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (35, 'Fatura-Recibo', 'FR', 'TFR', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (36, 'Nota de Crédito de Adiantamento (2)', 'NCA2', 'TNCA2', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (37, 'Nota de Entrada de Stock', 'NES', 'TNES', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (38, 'Nota de Saída de Stock', 'NSS', 'TNSS', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (39, 'Nota de Requisição de Stock', 'NRS', 'TNRS', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (40, 'Nota de Stock Danificado', 'NSD', 'TNSD', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (41, 'Nota de Pedido de Stock', 'NPS', 'TNPS', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (42, 'Nota de Entrada de Stock Devolvido', 'NED', 'TNED', 1, 1)
INSERT INTO TIPOS_DOCUMENTOS (Codigo, Descricao, Abreviatura, TmpAbrv, Contador, NCopias) VALUES (43, 'Nota de Stock', 'NST', 'TNST', 1, 1)
GO

-- One series, valid and default, with a line (counter from 1) for every document type (2, 28, 30
-- and 31 inactive, as FrmSerial keeps them).
-- The AT validation codes are local placeholders until the series is communicated (FrmSerial).
INSERT INTO Serial (Code, Description, Type, Period, BeginDate, EndDate, ATCode, IsImport, IsBoxVAT,
    IsDefault, IsActive, IsDeleted, CreatedAt, CreatedBy)
VALUES ('A', 'Série A', 1, 1, '2000-01-01', '2099-12-31', 'AAAAAAAA', 0, 0, 1, 1, 0, GETDATE(), 'admin')
GO

INSERT INTO SerialDocType (Code, SerialID, SerialCode, DocTypeID, DocTypeCode, ATDocTypeCode, ATCode,
    Start, Counter, IsDefault, IsActive, IsDeleted, CreatedAt, CreatedBy)
SELECT td.Abreviatura + '@A', s.ID, s.Code, td.Codigo, td.Abreviatura,
    CASE td.Codigo WHEN 1 THEN 'FT' WHEN 33 THEN 'FT' WHEN 13 THEN 'FS' WHEN 10 THEN 'ND' WHEN 11 THEN 'NC'
        WHEN 34 THEN 'NC' WHEN 7 THEN 'GR' WHEN 8 THEN 'GT' WHEN 19 THEN 'GD' WHEN 20 THEN 'GD'
        WHEN 15 THEN 'GA' WHEN 12 THEN 'OR' WHEN 3 THEN 'NE' WHEN 4 THEN 'NE' WHEN 9 THEN 'FO'
        WHEN 26 THEN 'RG' ELSE NULL END,
    'AAAA' + RIGHT('0000' + CAST(td.Codigo AS varchar(4)), 4),
    1, 1, CASE WHEN td.Codigo IN (2, 28, 30, 31) THEN 0 ELSE 1 END, CASE WHEN td.Codigo IN (2, 28, 30, 31) THEN 0 ELSE 1 END,
    0, GETDATE(), 'admin'
FROM TIPOS_DOCUMENTOS td CROSS JOIN Serial s
WHERE s.Code = 'A'
GO

-- VAT (Portugal mainland): PRODUTOS.IVA / CLIENTES.Tipo_IVA hold Codigo.
INSERT INTO TIPOS_IVA (Codigo, Descricao, Taxa, Tipo, TaxCountryRegion, Activo) VALUES ('NOR', 'Taxa normal', 23, 'NOR', 'PT', 1)
INSERT INTO TIPOS_IVA (Codigo, Descricao, Taxa, Tipo, TaxCountryRegion, Activo) VALUES ('INT', 'Taxa intermédia', 13, 'INT', 'PT', 1)
INSERT INTO TIPOS_IVA (Codigo, Descricao, Taxa, Tipo, TaxCountryRegion, Activo) VALUES ('RED', 'Taxa reduzida', 6, 'RED', 'PT', 1)
INSERT INTO TIPOS_IVA (Codigo, Descricao, Taxa, Tipo, TaxCountryRegion, Activo) VALUES ('ISE', 'Isento', 0, 'ISE', 'PT', 1)
GO

-- VAT exemption reasons; M17 with Mencao_Doc ' ' is the program's "none" entry.
INSERT INTO Isencoes_Iva (Codigo, Mencao_Doc, Norma, BeginDate, IsActive) VALUES ('M17', ' ', NULL, '2000-01-01', 1)
INSERT INTO Isencoes_Iva (Codigo, Mencao_Doc, Norma, BeginDate, IsActive) VALUES ('M01', 'Artigo 16.º, n.º 6 do CIVA', 'Artigo 16.º, n.º 6, alíneas a) a d) do CIVA', '2000-01-01', 1)
INSERT INTO Isencoes_Iva (Codigo, Mencao_Doc, Norma, BeginDate, IsActive) VALUES ('M07', 'Isento artigo 9.º do CIVA', 'Artigo 9.º do CIVA', '2000-01-01', 1)
INSERT INTO Isencoes_Iva (Codigo, Mencao_Doc, Norma, BeginDate, IsActive) VALUES ('M10', 'IVA - regime de isenção', 'Artigo 53.º do CIVA', '2000-01-01', 1)
GO

-- Currencies and countries.
INSERT INTO TIPO_MOEDA (Codigo, Descricao, Pais, Cambio) VALUES ('EUR', 'Euro', 'Portugal', 1)
INSERT INTO TIPO_MOEDA (Codigo, Descricao, Pais, Cambio) VALUES ('USD', 'Dólar americano', 'Estados Unidos', 1.1)
GO
INSERT INTO PAISES (Nome, ISO, Abrv) VALUES ('Portugal', 'PT', 'PT')
INSERT INTO PAISES (Nome, ISO, Abrv) VALUES ('Espanha', 'ES', 'ES')
INSERT INTO PAISES (Nome, ISO, Abrv) VALUES ('França', 'FR', 'FR')
GO

-- Payment conditions (Prazo1 = days to the due date); 'Pronto Pagamento' is looked up by name.
INSERT INTO COND_PAGAMENTO (Codigo, Descricao, Prazo1) VALUES ('PP', 'Pronto Pagamento', 0)
INSERT INTO COND_PAGAMENTO (Codigo, Descricao, Prazo1) VALUES ('30', '30 dias', 30)
INSERT INTO COND_PAGAMENTO (Codigo, Descricao, Prazo1) VALUES ('60', '60 dias', 60)
GO

-- Customer types: 2 normal (new customers), 4 blocked (Actualiza_Tipo_Cliente sets 2 again).
INSERT INTO TIPOS_CLIENTE (Codigo, Descricao) VALUES (1, 'Particular')
INSERT INTO TIPOS_CLIENTE (Codigo, Descricao) VALUES (2, 'Normal')
INSERT INTO TIPOS_CLIENTE (Codigo, Descricao) VALUES (4, 'Bloqueado')
GO

-- Customer group and price table that new customers get (Documentos: TOP 1 / Activa = 1).
INSERT INTO GRUPOS_CLIENTES (Descricao) VALUES ('Geral')
INSERT INTO TBPRECOS_CB (Descricao, Activa, Data_Criacao, Modificado) VALUES ('Tabela Geral', 1, GETDATE(), 'admin')
GO

-- Units and calculation modes (1 weight, 2 quantity, 3 area: TbPrecosLnTable.GetModoCalculo).
INSERT INTO UMedida (Descricao) VALUES ('un')
INSERT INTO UMedida (Descricao) VALUES ('m2')
INSERT INTO UMedida (Descricao) VALUES ('kg')
INSERT INTO UMedida (Descricao) VALUES ('ml')
GO
INSERT INTO Modo_Calculo (Descricao, Unid) VALUES ('Peso', 'kg')
INSERT INTO Modo_Calculo (Descricao, Unid) VALUES ('Quantidade', 'un')
INSERT INTO Modo_Calculo (Descricao, Unid) VALUES ('Área', 'm2')
GO

-- Product kinds (PRODUTOS.Tipo: the CMV report's P/S/T) and SAF-T inventory categories.
INSERT INTO TIPOS_PRODUTOS (Codigo, Descricao) VALUES ('P', 'Produto')
INSERT INTO TIPOS_PRODUTOS (Codigo, Descricao) VALUES ('S', 'Serviço')
INSERT INTO TIPOS_PRODUTOS (Codigo, Descricao) VALUES ('T', 'Transporte')
GO
INSERT INTO TIPOS_PRODUTOS_INVENTARIO (Codigo, Descricao) VALUES ('M', 'Mercadorias')
INSERT INTO TIPOS_PRODUTOS_INVENTARIO (Codigo, Descricao) VALUES ('A', 'Produtos acabados')
INSERT INTO TIPOS_PRODUTOS_INVENTARIO (Codigo, Descricao) VALUES ('P', 'Matérias-primas')
GO
INSERT INTO ARMAZENS (Cod_Armazem, Descricao) VALUES ('A1', 'Armazém principal')
INSERT INTO CATEGORIAS (Descricao) VALUES ('Geral')
GO

-- Bank for receipts and SEPA direct debits.
INSERT INTO BANCOS (Nome, Agencia, NumConta, NIB, IBAN, SWIFT, Activo, SEPA)
VALUES ('Banco Local', 'Lisboa', '0000000000', '000000000000000000000', 'PT50000000000000000000000', 'BANKPTPL', 1, 1)
GO

-- Impairment brackets (days since issue -> percentage of the debt).
INSERT INTO ImpairmentInterval (ID, Code, IntervalType, BeginInterval, EndInterval, ValueType, Value, IsActive, CreatedAt, CreatedBy) VALUES (1, 1, 'D', 0, 180, 'P', 0, 1, GETDATE(), 'admin')
INSERT INTO ImpairmentInterval (ID, Code, IntervalType, BeginInterval, EndInterval, ValueType, Value, IsActive, CreatedAt, CreatedBy) VALUES (2, 2, 'D', 181, 365, 'P', 25, 1, GETDATE(), 'admin')
INSERT INTO ImpairmentInterval (ID, Code, IntervalType, BeginInterval, EndInterval, ValueType, Value, IsActive, CreatedAt, CreatedBy) VALUES (3, 3, 'D', 366, 545, 'P', 50, 1, GETDATE(), 'admin')
INSERT INTO ImpairmentInterval (ID, Code, IntervalType, BeginInterval, EndInterval, ValueType, Value, IsActive, CreatedAt, CreatedBy) VALUES (4, 4, 'D', 546, 730, 'P', 75, 1, GETDATE(), 'admin')
INSERT INTO ImpairmentInterval (ID, Code, IntervalType, BeginInterval, EndInterval, ValueType, Value, IsActive, CreatedAt, CreatedBy) VALUES (5, 5, 'D', 731, 99999, 'P', 100, 1, GETDATE(), 'admin')
GO

-- Support ticket subjects (FrmTicket).
INSERT INTO TicketSubject (Code, Description) VALUES ('GERAL', 'Pedido geral')
INSERT INTO TicketSubject (Code, Description) VALUES ('DOC', 'Documento')
GO
