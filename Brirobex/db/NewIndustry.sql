-- NewIndustry: the program's main database (SQL Server dialect, T-SQL).
-- Tables, columns and types as the program's SQL, its Model classes (src/Model) and its
-- TableAdapters (src/BrirobexDatasetTableAdapters) use them; names spelled as the code spells them
-- (the database ignores case). Batches are separated by GO lines. Load this file, then
-- NewIndustry.seed.sql, into a new database, e.g. with the SQL Server stand-in:
--   SqlServer --load NewIndustry NewIndustry.sql NewIndustry.seed.sql
-- The other three databases have their own scripts (NewIndustryImages.sql,
-- NewIndustryImages2018.sql, NewIndustryDoc.sql).

------------------------------------------------------------------------------------------------
-- Company, settings, users
------------------------------------------------------------------------------------------------

-- One row. EmpresaTable (Model) and frmSaft bind these SAF-T header fields by name.
CREATE TABLE EMPRESA (
    CompanyID               varchar(50)  NOT NULL PRIMARY KEY,
    TaxRegistrationNumber   varchar(20)  NULL,
    TaxAccountingBasis      varchar(1)   NULL,
    CompanyName             varchar(150) NULL,
    CompanyAddress          varchar(200) NULL,
    BuildingNumber          varchar(10)  NULL,
    StreetName              varchar(200) NULL,
    AddressDetail           varchar(200) NULL,
    City                    varchar(50)  NULL,
    PostalCode              varchar(20)  NULL,
    Region                  varchar(50)  NULL,
    Country                 varchar(5)   NULL,
    FiscalYear              varchar(4)   NULL,
    StartDate               varchar(10)  NULL,
    EndDate                 varchar(10)  NULL,
    CurrencyCode            varchar(3)   NULL,
    DateCreated             varchar(10)  NULL,
    TaxEntity               varchar(20)  NULL,
    ProductID               varchar(255) NULL,
    ProductVersion          varchar(30)  NULL,
    HeaderComment           varchar(255) NULL,
    Telephone               varchar(20)  NULL,
    Fax                     varchar(20)  NULL,
    Email                   varchar(100) NULL,
    Website                 varchar(100) NULL,
    AuditFileVersion        varchar(10)  NULL,
    HashControl             varchar(40)  NULL,
    FAZ_RETENCAO            bit          NOT NULL DEFAULT 0,
    IdSepa                  varchar(50)  NULL
)
GO

-- Company images (Configuracoes: logo and document image), one row per company id.
CREATE TABLE IMAGEMEMPRESA (
    Empresa     varchar(150) NOT NULL PRIMARY KEY,
    Logotipo    image       NULL,
    ImagemDoc   image       NULL
)
GO

-- Program settings: one row. Column order as the CONFIGURACOES TableAdapter's INSERT, then the
-- columns only ConfiguracoesTable (Model) and the code's SQL name. DTA/DTV are the licence dates
-- (Principal.Verifica_Validade_*), written encoded by the program itself.
CREATE TABLE CONFIGURACOES (
    ID                          int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Usar_Planning               bit NULL,
    Usar_Agravamentos           bit NULL,
    AgrDimensionaisMin          decimal(18,2) NULL,
    Ins_Abrev_Docs              bit NULL,
    Ins_Ano_Docs                bit NULL,
    Var_Peso_Vidro              decimal(18,2) NULL,
    Vd_Duplo_Base               varchar(30) NULL,
    Caixa_base                  varchar(30) NULL,
    Vd_Duplo_Preco_Base         decimal(18,2) NULL,
    AllowZcut                   bit NULL,
    Forca_Vertical              bit NULL,
    Forca_Horizontal            bit NULL,
    Horizontal_Vertical         bit NULL,
    Mostra_Medidas              bit NULL,
    Mostra_Posicao              bit NULL,
    Mostra_OP                   bit NULL,
    Mostra_Numeracao            bit NULL,
    Maquina_Esquerda            bit NULL,
    Maquina_Direita             bit NULL,
    Forca_Tamanho               bit NULL,
    AgrEnergetico               decimal(18,3) NULL,
    LocReports                  varchar(160) NULL,
    LocReportsExpress           varchar(160) NULL,
    Vd_Triplo_Base              varchar(30) NULL,
    Caixa_Trp_Base              varchar(30) NULL,
    Vd_Trp_Preco_Base           decimal(18,2) NULL,
    ArtigoLivre                 varchar(30) NULL,
    LigarContabilidade          bit NULL,
    AreaVSmin                   decimal(18,2) NULL,
    AreaVTmin                   decimal(18,2) NULL,
    ExportCurso                 bit NULL,
    Actualiza_Automatico        bit NULL,
    BuildID                     varchar(25) NULL,
    Pasta_Actual                varchar(255) NULL,
    dta                         varchar(10) NULL,
    dtv                         varchar(10) NULL,
    dti                         varchar(10) NULL,
    Desbloquear                 varchar(100) NULL,
    DesbloqueiaCurso            bit NULL,
    Contabilidade               varchar(50) NULL,
    ContPath                    varchar(200) NULL,
    Controla_Stock_Compra       bit NULL,
    SDLotes                     bit NULL,
    PrintDocSeccao              bit NULL,
    PCorte                      bit NULL,
    PDuplo                      bit NULL,
    PTempera                    bit NULL,
    VID                         varchar(50) NULL,
    strInforap                  varchar(150) NULL,
    CEmitir                     varchar(50) NULL,
    ImgProds                    varchar(150) NULL,
    GravaCurso                  bit NULL,
    IIO                         bit NULL,
    ArredondaCM                 bit NULL,
    TConhece                    bit NULL,
    MinTemperado                decimal(18,2) NULL,
    AgrAMVS                     int NULL,
    LimAgrAMVS                  decimal(18,2) NULL,
    AgrAMVD                     int NULL,
    LimAgrAMVD                  decimal(18,2) NULL,
    AgrAMVT                     int NULL,
    LimAgrAMVT                  decimal(18,2) NULL,
    AgrAMVTMP                   int NULL,
    LimAgrAMVTMP                decimal(18,2) NULL,
    AgravaWorks                 bit NULL,
    DescontosTotais             bit NULL,
    AgravaAcum                  bit NULL,
    ArredondaCmWorks            bit NULL,
    GravaLinhaCurso             bit NULL,
    DescontosTProd              bit NULL,
    PrintOPT                    bit NULL,
    PdfPrinter                  varchar(150) NULL,
    CreditPass                  varchar(30) NULL,
    DesbloqueiaCliente          varchar(30) NULL,
    AreaMinPrecoBase            bit NULL,
    BloqCliAutoLmCredito        bit NULL,
    PassConfs                   varchar(30) NULL,
    PassEditDoc                 varchar(30) NULL,
    Corta_Vidros_Extra          bit NULL,
    Usar_Lote_Interno           bit NULL,
    Percent_Extra               int NULL,
    FS_Paga                     bit NULL,
    CGuiasWBS                   bit NULL,
    SubUserAT                   varchar(15) NULL,
    SubUserATpwd                varchar(50) NULL,
    PWDCertPFX                  varchar(50) NULL,
    SMTP                        varchar(150) NULL,
    FROMEMAIL                   varchar(150) NULL,
    USERNAME                    varchar(150) NULL,
    USERPASS                    varchar(50) NULL,
    EMAILNOTIFICAR              varchar(550) NULL,
    NOTIFICACHEQUES             varchar(10) NULL,
    NOTIFICALETRAS              varchar(10) NULL,
    BD_updateServer             varchar(50) NULL,
    BD_updateFileName           varchar(150) NULL,
    BD_changesFileName          varchar(150) NULL,
    BD_updateUserName           varchar(50) NULL,
    BD_updatePassword           varchar(50) NULL,
    EMAILNOTIFICARSEPA          varchar(550) NULL,
    COBRADIARIO                 varchar(10) NULL,
    CobrancasDiarias            bit NULL,
    Pasta_Emails_Enviados       varchar(550) NULL,
    CobraSemanal                varchar(10) NULL,
    CobrancasSemanais           bit NULL,
    RincaoTotal                 bit NULL,
    BD_changesFileNameOptiview  varchar(150) NULL,
    BD_updateFileNameOptiview   varchar(150) NULL,
    Actualiza_Optiview          bit NULL,
    SmtpPort                    smallint NULL,
    SmtpSsl                     bit NULL,
    BccEmail                    varchar(150) NULL,
    MoedaSec                    varchar(3) NULL,
    CGUIAS_ON                   bit NULL,
    PBACKUP                     varchar(150) NULL,
    PBACKUPLOCAL                varchar(150) NULL
)
GO

-- Password for deleting documents (Delete_Pass), stored with SimpleCrypt as the program does.
CREATE TABLE DELETEPASS (
    ID      int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    DELPASS varchar(30) NULL
)
GO

-- Licensed modules shown in Configuracoes (check boxes; no rows are shipped).
CREATE TABLE Modulos (
    ID                      int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Modulo1                 bit NULL,
    Modulo2                 bit NULL,
    Modulo3                 bit NULL,
    Modulo4                 bit NULL,
    Modulo5                 bit NULL,
    Modulo6                 bit NULL,
    CertificacaoAbril2012   bit NULL,
    UpdatesAnuais           bit NULL,
    AssRemota               bit NULL,
    AssTelefone             bit NULL
)
GO

CREATE TABLE DEPARTAMENTOS (
    Codigo      int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Descricao   varchar(50) NULL
)
GO

-- Users and salespeople. User_Pass and Sec_Code hold SimpleCrypt(text) (Utilizadores.vb);
-- Nivel is the access level 1-4 written by FUNCIONARIOSTableAdapter.UpdatePassword.
CREATE TABLE FUNCIONARIOS (
    Codigo                  int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Nome                    varchar(100) NULL,
    Apelido                 varchar(50)  NULL,
    User_Pass               varchar(50)  NULL,
    Sec_Code                varchar(50)  NULL,
    Nivel                   tinyint      NULL,
    Activo                  bit NOT NULL DEFAULT 1,
    Vendedor                bit NOT NULL DEFAULT 0,
    CodContabilistico       int          NULL,
    Departamento            varchar(50)  NULL,
    Grupo_Clientes          tinyint      NULL,
    TComissoes              int          NULL,
    Comissao_1              decimal(18,2) NULL,
    Comissao_2              decimal(18,2) NULL,
    Metodo_Comissao_1       bit NULL,
    Metodo_Comissao_2       bit NULL,
    Metodo_Comissao_3       bit NULL,
    Calc_Base_Comissao_1    bit NULL,
    Calc_Base_Comissao_2    bit NULL,
    Alt_Percent_comissao_1  bit NULL,
    Alt_Percent_comissao_2  bit NULL,
    Alt_Percent_comissao_3  bit NULL,
    Morada                  varchar(150) NULL,
    Localidade              varchar(50)  NULL,
    Cod_Postal              varchar(15)  NULL,
    Cidade                  varchar(50)  NULL,
    Distrito                varchar(50)  NULL,
    Telefone                varchar(20)  NULL,
    Telemovel               varchar(20)  NULL,
    Email                   varchar(100) NULL,
    NIF                     varchar(20)  NULL,
    NSS                     varchar(20)  NULL,
    IRS_IRC                 decimal(18,2) NULL,
    Nome_Banco              varchar(100) NULL,
    NIB                     varchar(25)  NULL,
    Morada_Banco            varchar(100) NULL,
    Localidade_Banco        varchar(50)  NULL,
    Cod_Postal_Banco        varchar(10)  NULL,
    Distrito_Banco          varchar(50)  NULL,
    Data_Criacao            datetime     NULL,
    Criado_por              varchar(50)  NULL,
    Foto                    image        NULL
)
GO

-- Users signed in (Principal: ON_USERSTableAdapter.DeleteUser(lblUser.Text) on exit).
CREATE TABLE ON_USERS (
    ID          int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Utilizador  varchar(50)  NULL,
    DeviceID    varchar(100) NULL,
    Data        datetime     NULL
)
GO

-- Internal messages between users (SmssTable, Principal's toast).
CREATE TABLE Smss (
    Codigo_Auto bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SmsFrom     varchar(30)  NULL,
    SmsTo       varchar(30)  NULL,
    Data        datetime     NULL,
    Data_Mostra datetime     NULL,
    Assunto     varchar(100) NULL,
    SmsMgs      varchar(500) NULL,
    Visto       bit NOT NULL DEFAULT 0
)
GO

-- Calendar entries (Mapa_Trabalhos).
CREATE TABLE COMPROMISSOS (
    ID          bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Utilizador  varchar(50)  NULL,
    Descricao   varchar(500) NULL,
    DataInicio  smalldatetime NULL,
    DataFim     smalldatetime NULL,
    Dica        varchar(500) NULL,
    Cor         varchar(50)  NULL
)
GO

CREATE TABLE TicketSubject (
    ID          int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Code        varchar(20)  NULL,
    Description varchar(100) NULL
)
GO

CREATE TABLE Ticket (
    ID              int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SubjectID       int          NULL,
    DocCode         varchar(20)  NULL,
    ProductCode     varchar(50)  NULL,
    RequestText     varchar(512) NULL,
    RequestBy       varchar(32)  NULL,
    RequestAt       datetime     NULL,
    State           smallint     NULL,
    ResponseText    varchar(4000) NULL,
    ResponseBy      varchar(32)  NULL,
    ResponseAt      datetime     NULL,
    IsArchived      bit NOT NULL DEFAULT 0,
    IsActive        bit NOT NULL DEFAULT 1,
    IsDeleted       bit NOT NULL DEFAULT 0,
    CreatedAt       datetime     NULL,
    CreatedBy       varchar(32)  NULL,
    UpdatedAt       datetime     NULL,
    UpdatedBy       varchar(32)  NULL,
    DeletedAt       datetime     NULL,
    DeletedBy       varchar(32)  NULL
)
GO

------------------------------------------------------------------------------------------------
-- Lookups
------------------------------------------------------------------------------------------------

CREATE TABLE PAISES (
    ID          int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Nome        varchar(30) NOT NULL,
    ISO         varchar(3)  NULL,
    Abrv        varchar(5)  NULL,
    Bandeira    varchar(100) NULL
)
GO

CREATE TABLE TIPO_MOEDA (
    Codigo      varchar(3)  NOT NULL PRIMARY KEY,
    Descricao   varchar(50) NULL,
    Pais        varchar(30) NULL,
    Bandeira    varchar(100) NULL,
    Cambio      decimal(18,6) NULL
)
GO

-- VAT rates. PRODUTOS.IVA = TIPOS_IVA.Codigo; Tipo is the SAF-T tax code (NOR, RED, INT, ISE, OUT).
CREATE TABLE TIPOS_IVA (
    Codigo              varchar(3)   NOT NULL PRIMARY KEY,
    Descricao           varchar(50)  NULL,
    Taxa                decimal(5,2) NULL,
    Tipo                varchar(3)   NULL,
    TaxCountryRegion    varchar(5)   NULL,
    Activo              bit NOT NULL DEFAULT 1
)
GO

-- VAT exemption reasons (IsencoesIvaTable). M17 is the program's "no exemption" entry.
CREATE TABLE Isencoes_Iva (
    ID              bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo          varchar(4)   NULL,
    Mencao_Doc      varchar(150) NULL,
    Norma           varchar(400) NULL,
    BeginDate       datetime     NULL,
    ExpirationDate  datetime     NULL,
    IsActive        bit NOT NULL DEFAULT 1
)
GO

-- Payment conditions; CLIENTES.Pagamento holds Codigo, DOCUMENTO_CB.Cond_Pagamento the Descricao.
CREATE TABLE COND_PAGAMENTO (
    Codigo      varchar(3)  NOT NULL PRIMARY KEY,
    Descricao   varchar(50) NULL,
    Prazo1      int         NULL
)
GO

CREATE TABLE TIPO_RAPPEL (
    Codigo      varchar(2)  NOT NULL PRIMARY KEY,
    Limite_Inf  decimal(18,2) NULL,
    Limite_Sup  decimal(18,2) NULL,
    Desconto    decimal(18,2) NULL
)
GO

CREATE TABLE TIPOS_CLIENTE (
    Codigo      tinyint     NOT NULL PRIMARY KEY,
    Descricao   varchar(50) NULL
)
GO

CREATE TABLE TIPOS_DESCONTOS (
    Codigo      int NOT NULL PRIMARY KEY,
    Descricao   varchar(50) NULL
)
GO

CREATE TABLE GRUPOS_CLIENTES (
    Codigo      tinyint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Descricao   varchar(20) NULL
)
GO

CREATE TABLE ZONAS (
    Codigo          int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo_Manual   varchar(10) NULL,
    Descricao       varchar(50) NULL,
    Mercado         varchar(50) NULL
)
GO

CREATE TABLE BANCOS (
    ID          int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Nome        varchar(100) NULL,
    Agencia     varchar(150) NULL,
    NumConta    varchar(50)  NULL,
    NIB         varchar(50)  NULL,
    IBAN        varchar(50)  NULL,
    SWIFT       varchar(50)  NULL,
    Activo      bit NULL,
    SEPA        bit NULL
)
GO

-- Units (UMedidaTable). PRODUTOS.UM_Venda / UM_Compra hold Cod_UM.
CREATE TABLE UMedida (
    Cod_UM      int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Descricao   varchar(50) NULL
)
GO

-- Calculation modes (ModoCalculoTable): 1 weight, 2 quantity, 3 area (TbPrecosLnTable.GetModoCalculo).
CREATE TABLE Modo_Calculo (
    Cod_Modo    int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Descricao   varchar(50) NULL,
    Unid        varchar(5)  NULL
)
GO

CREATE TABLE VIATURAS (
    [Código]    int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Descricao   varchar(100) NULL,
    Matricula   varchar(20)  NULL
)
GO

CREATE TABLE FABRICANTES_MAQUINAS (
    Codigo_Auto bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Descricao   varchar(100) NOT NULL
)
GO

-- Machines and production lines. Only the TableAdapterManager names these (no code reads their
-- columns). MAQUINAS.Fabricante = FABRICANTES_MAQUINAS.Codigo_Auto, LINHA_MAQUINAS.Codigo =
-- MAQUINAS.Codigo_Auto.
CREATE TABLE MAQUINAS (
    Codigo_Auto bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Descricao   varchar(100) NULL,
    Fabricante  bigint NULL
)
GO

CREATE TABLE LINHA_MAQUINAS (
    Codigo_Auto bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo      bigint NULL,
    Descricao   varchar(100) NULL
)
GO

-- SNC chart of accounts (accounting link); only the TableAdapterManager names it.
CREATE TABLE CONTAS_SNC (
    Conta       varchar(20)  NOT NULL PRIMARY KEY,
    Descricao   varchar(150) NULL
)
GO

-- Document prefixes edited in Configuracoes (manual production orders, receipts); one row.
CREATE TABLE ABRVDOCS (
    ID              int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OrdProdMan      varchar(10) NULL,
    OrdProdMan_C    varchar(10) NULL,
    OrdProdMan_CP   varchar(10) NULL,
    Pag_Auto_CP     int         NULL,
    InsAno          bit NULL
)
GO

-- Works (building sites) that documents name in DOCUMENTO_CB.Cod_Obra (Obras).
CREATE TABLE OBRAS (
    Codigo      varchar(50)  NOT NULL PRIMARY KEY,
    Descricao   varchar(100) NULL
)
GO

------------------------------------------------------------------------------------------------
-- Products, prices, stock
------------------------------------------------------------------------------------------------

CREATE TABLE CATEGORIAS (
    Cod_Categoria   int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Descricao       varchar(50) NOT NULL
)
GO

-- PRODUTOS.SubCategoria holds Descricao; Code_Categoria = CATEGORIAS.Cod_Categoria.
CREATE TABLE SubCategorias (
    Cod_SubCategoria    int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Descricao           varchar(50) NOT NULL,
    Code_Categoria      int NULL
)
GO

CREATE TABLE CORES (
    Cod_Cor     int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Desc_Cor    varchar(50) NULL
)
GO

CREATE TABLE ARMAZENS (
    Cod_Armazem varchar(20) NOT NULL PRIMARY KEY,
    Descricao   varchar(50) NULL
)
GO

CREATE TABLE CAVALETES (
    Cod_Cavalete    varchar(20) NOT NULL PRIMARY KEY,
    Descricao       varchar(50) NOT NULL,
    Armazem         varchar(50) NULL,
    Profundidade    int NULL
)
GO

CREATE TABLE TIPOS_ARTIGOS (
    Codigo      int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Descricao   varchar(50) NULL
)
GO

-- PRODUTOS.Tipo
CREATE TABLE TIPOS_PRODUTOS (
    Codigo      varchar(1)  NOT NULL PRIMARY KEY,
    Descricao   varchar(50) NULL
)
GO

-- PRODUTOS.TipoInventario (SAF-T ProductType)
CREATE TABLE TIPOS_PRODUTOS_INVENTARIO (
    Codigo      varchar(1)  NOT NULL PRIMARY KEY,
    Descricao   varchar(50) NULL
)
GO

-- Products (ProdutosTable; PRODUTOS TableAdapter). Existencias is the stock on hand.
CREATE TABLE PRODUTOS (
    Cod_Auto            bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo              varchar(50)  NOT NULL,
    Descricao           varchar(100) NULL,
    Categoria           varchar(50)  NULL,
    Tipo_Prod_1         bit NULL,
    Tipo_Prod_2         bit NULL,
    Tipo_Prod_3         bit NULL,
    Tipo_Prod_4         bit NULL,
    Tipo_Prod_5         bit NULL,
    Tipo_Prod_6         bit NULL,
    Peso                float NULL,
    Cor                 varchar(20)  NULL,
    Espessura           float NULL,
    Recorte_X1          float NULL,
    Recorte_Y1          float NULL,
    Recorte_X2          float NULL,
    Recorte_Y2          float NULL,
    Distancia_Min       float NULL,
    Molatura            float NULL,
    Transv_X            float NULL,
    Transv_Y            float NULL,
    Desperdicio_X       float NULL,
    Desperdicio_Y       float NULL,
    Rec_Aut_Form        float NULL,
    Ang_Rec_Aut         int NULL,
    Armazem             varchar(50)  NULL,
    Cavalete            varchar(50)  NULL,
    Med_X               float NULL,
    Med_Y               float NULL,
    Transv_XY           varchar(2)   NULL,
    Desperdicio         bit NULL,
    Notas               varchar(250) NULL,
    UM_Compra           int NULL,
    UM_Venda            int NULL,
    IVA                 varchar(3)   NULL,
    Fornecedor          int NULL,
    Ref_Forn            varchar(50)  NULL,
    Pelicula            float NULL,
    Espessura2          float NULL,
    Camara              float NULL,
    Pelicula2           float NULL,
    Espessura3          float NULL,
    Existencias         decimal(18,3) NULL DEFAULT 0,
    Existen_Dispon      decimal(18,3) NULL DEFAULT 0,
    Existen_Encom       decimal(18,3) NULL DEFAULT 0,
    Existen_Min         decimal(18,3) NULL DEFAULT 0,
    CBarras             varchar(50)  NULL,
    Modificado          varchar(50)  NULL,
    TpPeca              bit NULL,
    GrupoContab         decimal(14,0) NULL,
    Move_Stock          bit NULL,
    Prioritario         int NULL,
    Tipo                varchar(1)   NULL,
    Quant_Etiq_Print    int NULL DEFAULT 0,
    SubCategoria        varchar(50)  NULL,
    QtCaixa             decimal(18,2) NULL,
    TpTemperado         bit NULL,
    TpArtigo            varchar(50)  NULL,
    Visivel             bit NULL DEFAULT 1,
    Composto            bit NULL DEFAULT 0,
    CInterno            bit NULL,
    TipoInventario      varchar(1)   NULL,
    FichaTecnica        varchar(250) NULL
)
GO

-- Special prices per customer (ProdutosClientesTable).
CREATE TABLE PRODUTOS_CLIENTES (
    CodAuto         bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    CodProduto      varchar(50)  NULL,
    CodCliente      int NULL,
    NomeCliente     varchar(100) NULL,
    Preco           decimal(18,3) NULL,
    Data_Inicial    datetime NULL,
    Data_Final      datetime NULL,
    Fixo            bit NULL
)
GO

-- Components of composite products (ProdutosCompostosTable).
CREATE TABLE PRODUTOS_COMPOSTOS (
    CodAuto     bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    CodProd     varchar(50) NULL,
    Quantidade  decimal(18,3) NULL,
    CodComposto varchar(50) NULL,
    Preco       decimal(18,2) NULL
)
GO

-- Supplier prices (ProdutosFornecedoresTable; PRODUTOS_FORNECEDORES TableAdapter).
CREATE TABLE PRODUTOS_FORNECEDORES (
    CodAuto         bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    CodPrdAuto      bigint NULL,
    CodFornAuto     bigint NULL,
    CodProduto      varchar(50)  NULL,
    CodFornecedor   int NULL,
    NomeFornecedor  varchar(150) NULL,
    Ref_Forn        varchar(50)  NULL,
    Stock           decimal(18,3) NULL,
    PrecoValor      decimal(18,3) NULL,
    PrecoData       datetime NULL,
    PrecoDoc        varchar(20)  NULL
)
GO

-- Price tables; CLIENTES.Tb_Precos = TBPRECOS_CB.ID.
CREATE TABLE TBPRECOS_CB (
    ID              bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Descricao       varchar(100) NULL,
    Activa          bit NULL,
    Data_Criacao    datetime NULL,
    Modificado      varchar(50) NULL
)
GO

CREATE TABLE TBPRECOS_LN (
    ID          bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_CB       bigint NULL,
    CodProduto  varchar(50) NULL,
    Preco       decimal(18,3) NULL,
    Modificado  varchar(50) NULL,
    MdCalculo   int NULL,
    Visivel     bit NULL DEFAULT 1,
    PRECO_MEDIO decimal(18,3) NULL
)
GO

-- Discounts of a customer (CodCliente = CLIENTES.Codigo_Manual) per category / subcategory.
CREATE TABLE DESCONTOS_SUBCATEGORIA (
    ID              bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    CodCliente      varchar(10) NULL,
    Categoria       varchar(50) NULL,
    SubCategoria    varchar(50) NULL,
    Desconto        decimal(18,2) NULL
)
GO

-- Discounts of a customer per work (CodWork); only the TableAdapterManager names it.
CREATE TABLE DESCONTOS_CLIENTES_WORKS (
    ID              bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    CodCliente      varchar(10) NULL,
    CodWork         varchar(50) NULL,
    Desconto        decimal(18,2) NULL
)
GO

-- Transformations (ListaDePrecos): Transform_CB.TipoTR = Tipos_Transform.Codigo.
CREATE TABLE TIPOS_TRANSFORM (
    Codigo      varchar(20) NOT NULL PRIMARY KEY,
    Descricao   varchar(50) NULL
)
GO

CREATE TABLE TRANSFORM_CB (
    CodigoCB    int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Descricao   varchar(100) NULL,
    MdCalculo   int NULL,
    TipoTR      varchar(20) NULL,
    Modificado  varchar(50) NULL
)
GO

-- Values of a transformation (ListaDePrecos grid: Descricao, Valor); CodigoCB = TRANSFORM_CB.CodigoCB.
CREATE TABLE TRANSFORM_LN (
    Codigo_Auto int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    CodigoCB    int NULL,
    Descricao   varchar(100) NULL,
    Valor       decimal(18,3) NULL
)
GO

-- Stock movements typed in by hand (EntradaStocks).
CREATE TABLE LANCASTOCKS (
    ID          bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Utilizador  varchar(50)  NULL,
    Data        datetime     NULL,
    Quantidade  decimal(18,3) NULL,
    CodProduto  varchar(50)  NULL,
    Artigo      varchar(100) NULL
)
GO

-- Lots being put together (only the TableAdapterManager names these); LOTES_TEMP_LN.Codigo =
-- LOTES_TEMP_CB.Codigo_Auto.
CREATE TABLE LOTES_TEMP_CB (
    Codigo_Auto bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo      varchar(50) NULL,
    Utilizador  varchar(50) NULL
)
GO

CREATE TABLE LOTES_TEMP_LN (
    Codigo_Auto bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo      bigint NULL,
    Cod_Lote    varchar(50) NULL,
    Cod_Prod    varchar(50) NULL,
    Quantidade  decimal(18,3) NULL
)
GO

-- Inventory work table per user login (Inventario).
CREATE TABLE TInventario (
    ID                      bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Productcategory         varchar(50)  NULL,
    ProductCode             varchar(50)  NULL,
    ProductDescription      varchar(100) NULL,
    ProductNumberCode       varchar(50)  NULL,
    ClosingStockQuantity    decimal(18,3) NULL,
    UnitOfMeasure           varchar(50)  NULL,
    UnitPrice               decimal(18,3) NULL,
    Login                   varchar(50)  NULL,
    PrecoVenda              decimal(18,3) NULL
)
GO

-- Product impairments (I), depreciations (D) and their reversals (RI, RD).
CREATE TABLE Product_ImpAndDep (
    ID                      bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ProductID               bigint NULL,
    ProductCode             varchar(50) NULL,
    Type                    varchar(2)  NULL,
    DepreciationDate        datetime NULL,
    DepreciationQuantity    decimal(18,3) NULL,
    DepreciationAmount      decimal(18,3) NULL,
    ReversalDate            datetime NULL,
    ReversalQuantity        decimal(18,3) NULL,
    ReversalAmount          decimal(18,3) NULL,
    IsActive                bit NOT NULL DEFAULT 1
)
GO

-- Stock notes (StockHeaderTable / StockBodyTable / StockDamagedTable).
CREATE TABLE StockHeader (
    ID              int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Code            varchar(20) NULL,
    DocDate         datetime NULL,
    DocTypeID       int NULL,
    DocTypeCode     varchar(4)  NULL,
    FromDocID       bigint NULL,
    FromDocCode     varchar(20) NULL,
    ClientID        bigint NULL,
    ClientCode      varchar(10) NULL,
    SupplierID      bigint NULL,
    SupplierCode    varchar(10) NULL,
    Lines           int NULL,
    IFromDocIDs     varchar(255) NULL,
    IFromDocCodes   varchar(255) NULL,
    OFromDocIDs     varchar(max) NULL,
    OFromDocCodes   varchar(max) NULL,
    IsArchived      bit NOT NULL DEFAULT 0,
    IsActive        bit NOT NULL DEFAULT 1,
    IsDeleted       bit NOT NULL DEFAULT 0,
    CreatedAt       datetime NULL,
    CreatedBy       varchar(32) NULL,
    UpdatedAt       datetime NULL,
    UpdatedBy       varchar(32) NULL,
    DeletedAt       datetime NULL,
    DeletedBy       varchar(32) NULL
)
GO

-- Type: 'Z' zero/opening, 'B' balance, 'I' in, 'O' out (quantities ZQuantity ... OQuantity).
CREATE TABLE StockBody (
    ID              bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Code            varchar(60) NULL,
    StockHeaderID   bigint NULL,
    StockHeaderCode varchar(20) NULL,
    Type            varchar(1)  NULL,
    IID             bigint NULL,
    ICode           varchar(60) NULL,
    IDocTypeID      int NULL,
    IDocTypeCode    varchar(4)  NULL,
    IDocLineID      bigint NULL,
    IDocLineCode    smallint NULL,
    IDocID          bigint NULL,
    IDocCode        varchar(20) NULL,
    DocTypeID       int NULL,
    DocTypeCode     varchar(4)  NULL,
    DocLineID       bigint NULL,
    DocLineCode     smallint NULL,
    OID             bigint NULL,
    OCode           varchar(60) NULL,
    DocID           bigint NULL,
    DocCode         varchar(20) NULL,
    ODocTypeID      int NULL,
    ODocTypeCode    varchar(4)  NULL,
    ODocLineID      bigint NULL,
    ODocLineCode    smallint NULL,
    ODocID          bigint NULL,
    ODocCode        varchar(20) NULL,
    ClientID        bigint NULL,
    ClientCode      varchar(10) NULL,
    SupplierID      bigint NULL,
    SupplierCode    varchar(10) NULL,
    ProductID       bigint NULL,
    ProductCode     varchar(50) NULL,
    StockDate       datetime NULL,
    ZQuantity       decimal(18,3) NOT NULL DEFAULT 0,
    BQuantity       decimal(18,3) NOT NULL DEFAULT 0,
    IQuantity       decimal(18,3) NOT NULL DEFAULT 0,
    OQuantity       decimal(18,3) NOT NULL DEFAULT 0,
    Quantity        decimal(18,3) NOT NULL DEFAULT 0,
    Comments        varchar(255) NULL,
    IsArchived      bit NOT NULL DEFAULT 0,
    IsActive        bit NOT NULL DEFAULT 1,
    IsDeleted       bit NOT NULL DEFAULT 0,
    CreatedAt       datetime NULL,
    CreatedBy       varchar(32) NULL,
    UpdatedAt       datetime NULL,
    UpdatedBy       varchar(32) NULL,
    DeletedAt       datetime NULL,
    DeletedBy       varchar(32) NULL
)
GO

CREATE TABLE StockDamaged (
    ID              bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ProductID       bigint NULL,
    ProductCode     varchar(50)  NULL,
    Description     varchar(100) NULL,
    StockDate       datetime NULL,
    Quantity        decimal(18,3) NULL,
    Reason          varchar(127) NULL,
    StockHeaderID   int NULL,
    StockHeaderCode varchar(20) NULL,
    StockBodyID     bigint NULL,
    StockBodyCode   varchar(40) NULL,
    ClientID        bigint NULL,
    ClientCode      varchar(10) NULL,
    SupplierID      bigint NULL,
    SupplierCode    varchar(10) NULL,
    IID             bigint NULL,
    ICode           varchar(60) NULL,
    IDocID          bigint NULL,
    IDocCode        varchar(20) NULL,
    IDocLineID      bigint NULL,
    IDocLineCode    smallint NULL,
    DocID           bigint NULL,
    DocCode         varchar(20) NULL,
    DocLineID       bigint NULL,
    DocLineCode     smallint NULL,
    InvDocID        bigint NULL,
    InvDocCode      varchar(20) NULL,
    InvDocLineID    bigint NULL,
    InvDocLineCode  smallint NULL,
    OID             bigint NULL,
    OCode           varchar(60) NULL,
    ODocID          bigint NULL,
    ODocCode        varchar(20) NULL,
    ODocLineID      bigint NULL,
    ODocLineCode    smallint NULL,
    Comments        varchar(255) NULL,
    IsArchived      bit NOT NULL DEFAULT 0,
    IsActive        bit NOT NULL DEFAULT 1,
    IsDeleted       bit NOT NULL DEFAULT 0,
    CreatedAt       datetime NULL,
    CreatedBy       varchar(32) NULL,
    UpdatedAt       datetime NULL,
    UpdatedBy       varchar(32) NULL,
    DeletedAt       datetime NULL,
    DeletedBy       varchar(32) NULL
)
GO

------------------------------------------------------------------------------------------------
-- Customers and suppliers
------------------------------------------------------------------------------------------------

-- Customers (ClientesTable; CLIENTES TableAdapter). Codigo_Manual is the customer code used in
-- documents (DOCUMENTO_CB.Cod_Cliente).
CREATE TABLE CLIENTES (
    Codigo                  bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Nome_Cliente            varchar(100) NOT NULL,
    Nome_Firma              varchar(100) NULL,
    Morada                  varchar(150) NULL,
    Localidade              varchar(50)  NULL,
    Cod_Postal              varchar(15)  NULL,
    Cidade                  varchar(50)  NULL,
    Distrito                varchar(50)  NULL,
    Email                   varchar(100) NULL,
    Telefone_1              varchar(20)  NULL,
    Telefone_2              varchar(20)  NULL,
    Telemovel               varchar(20)  NULL,
    Fax                     varchar(20)  NULL,
    Morada_2                varchar(100) NULL,
    Localidade_2            varchar(50)  NULL,
    Cod_Postal_2            varchar(8)   NULL,
    Cidade_2                varchar(50)  NULL,
    Distrito_2              varchar(50)  NULL,
    NIF                     varchar(20)  NULL,
    Contacto                varchar(50)  NULL,
    Data_Criacao            datetime     NULL,
    Criado_por              varchar(50)  NULL,
    Pais                    varchar(30)  NULL,
    Moeda                   varchar(3)   NULL,
    Observacoes             varchar(250) NULL,
    Activo                  bit NULL,
    Zona_Cliente            int NULL,
    Nome_Banco              varchar(30)  NULL,
    NIB                     varchar(25)  NULL,
    Morada_Banco            varchar(100) NULL,
    Localidade_Banco        varchar(50)  NULL,
    Cod_Postal_Banco        varchar(10)  NULL,
    Distrito_Banco          varchar(50)  NULL,
    Grupo_Clientes          tinyint NULL,
    Pagamento               varchar(3)   NULL,
    Tipo_Rappel             varchar(2)   NULL,
    Limite_Credito          decimal(19,2) NULL,
    Preco_Grossista         bit NULL,
    Dias_Pagamento          smallint NULL,
    Desconto_PP             decimal(18,2) NULL,
    Tipo_Cliente            tinyint NULL DEFAULT 2,
    Tipo_IVA                varchar(3)   NULL,
    Serie_Facturas          varchar(1)   NULL,
    NCopias                 tinyint NULL,
    Codigo_Manual           varchar(10)  NULL,
    IBAN                    varchar(50)  NULL,
    SWIFT                   varchar(50)  NULL,
    Nacional                bit NULL,
    Estrangeiro             bit NULL,
    Desconto_1              decimal(18,2) NULL,
    Desconto_2              decimal(18,2) NULL,
    Desconto_3              decimal(18,2) NULL,
    ClientePP               bit NULL,
    www                     varchar(100) NULL,
    Tb_Precos               bigint NULL,
    SelfBillingIndicator    int NULL,
    RIsencao                varchar(150) NULL,
    Morada_3                varchar(100) NULL,
    Localidade_3            varchar(50)  NULL,
    Cod_Postal_3            varchar(10)  NULL,
    Cidade_3                varchar(50)  NULL,
    Distrito_3              varchar(50)  NULL,
    Pais_3                  varchar(30)  NULL,
    VEND                    varchar(50)  NULL,
    DescVS                  decimal(18,2) NULL,
    DescVD                  decimal(18,2) NULL,
    DescVT                  decimal(18,2) NULL,
    DescPC                  decimal(18,2) NULL,
    DescVTp                 decimal(18,2) NULL,
    Percent_Retencao        decimal(18,2) NULL,
    DataSEPA                smalldatetime NULL,
    IdSepa                  varchar(50)  NULL,
    ContratoSEPA            bit NULL,
    Mandato_SEPA            varchar(50)  NULL,
    Email_Cobr_Diario       bit NULL,
    Emal_Cobranca           bit NULL,
    RIsencaoCode            varchar(4)   NULL,
    PagAtrasoBloqueiaDocs   bit NULL
)
GO

-- Suppliers (FornecedoresTable). Codigo_Manual is the supplier code used in documents.
CREATE TABLE FORNECEDORES (
    Codigo                  bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Nome                    varchar(150) NULL,
    Morada                  varchar(100) NULL,
    Localidade              varchar(100) NULL,
    Cod_Postal              varchar(10)  NULL,
    Cidade                  varchar(100) NULL,
    Distrito                varchar(50)  NULL,
    Email                   varchar(100) NULL,
    Telefone_1              varchar(25)  NULL,
    Telefone_2              varchar(25)  NULL,
    Telemovel               varchar(25)  NULL,
    Fax                     varchar(25)  NULL,
    NIF                     varchar(20)  NULL,
    Data_Criacao            datetime     NULL,
    Criado_por              varchar(50)  NULL,
    Pais                    varchar(30)  NULL,
    Moeda                   varchar(3)   NULL,
    Pagamento               varchar(3)   NULL,
    Dia_Pagamento           smallint NULL,
    Activo                  bit NULL,
    Nome_Banco              varchar(100) NULL,
    NIB                     varchar(25)  NULL,
    Morada_Banco            varchar(100) NULL,
    Localidade_Banco        varchar(50)  NULL,
    Cod_Postal_Banco        varchar(8)   NULL,
    Distrito_Banco          varchar(50)  NULL,
    Regime_IVA              varchar(3)   NULL,
    Serie_Facturas          varchar(1)   NULL,
    NCopias                 tinyint NULL,
    Desconto_PP             decimal(18,2) NULL,
    Percent_IRS_Serie_A     decimal(18,2) NULL,
    Codigo_Manual           varchar(10)  NULL,
    IBAN                    varchar(50)  NULL,
    SWIFT                   varchar(50)  NULL,
    Nacional                bit NULL,
    Estrangeiro             bit NULL,
    Desconto_1              decimal(18,2) NULL,
    Desconto_2              decimal(18,2) NULL,
    Desconto_3              decimal(18,2) NULL,
    Contacto                varchar(100) NULL,
    www                     varchar(100) NULL,
    FornecedorPP            bit NULL,
    Observacoes             varchar(300) NULL,
    SelfBillingIndicator    int NULL,
    RIsencao                varchar(150) NULL,
    observ2                 varchar(250) NULL,
    observ3                 varchar(250) NULL,
    Percent_Retencao        decimal(18,2) NULL,
    RIsencaoCode            varchar(4)   NULL
)
GO

-- Other contacts and addresses of a customer or supplier (Contactos form; Entidade = "C" or "F"
-- + the Codigo_Manual).
CREATE TABLE CONTACTOS (
    ID          int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Entidade    varchar(20)  NULL,
    Nome        varchar(150) NULL,
    Morada      varchar(150) NULL,
    Cod_Postal  varchar(15)  NULL,
    Cidade      varchar(50)  NULL,
    Pais        varchar(30)  NULL,
    Telefone    varchar(20)  NULL,
    Email       varchar(100) NULL
)
GO

-- Salesperson commission brackets (Codigo = FUNCIONARIOS.TComissoes).
CREATE TABLE LIMITES_COMISSOES (
    ID          int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo      int NULL,
    Limite_Inf  decimal(18,2) NULL,
    Limite_Sup  decimal(18,2) NULL,
    Percentagem decimal(18,3) NULL
)
GO

------------------------------------------------------------------------------------------------
-- Documents
------------------------------------------------------------------------------------------------

-- Document types. Codigo = DOCUMENTO_CB.Tipo_Doc; the seed gives Codigo_Auto = Codigo because
-- the code opens TiposDocumentosTable by its key with the Tipo_Doc number.
CREATE TABLE TIPOS_DOCUMENTOS (
    Codigo_Auto bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo      int NOT NULL,
    Descricao   varchar(50) NULL,
    Abreviatura varchar(10) NULL,
    TmpAbrv     varchar(10) NULL,
    Contador    int NULL DEFAULT 1,
    NCopias     tinyint NULL
)
GO

-- Document series (SerialTable) and their document types with counters (SerialDocTypeTable).
-- SerialDocType.Code = DocTypeCode + '@' + Serial.Code (FrmSerial).
CREATE TABLE Serial (
    ID          int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Code        varchar(20)  NOT NULL,
    Description varchar(100) NULL,
    Type        int NULL,
    Period      int NULL,
    BeginDate   datetime NULL,
    EndDate     datetime NULL,
    ATCode      varchar(35)  NULL,
    IsImport    bit NULL,
    IsBoxVAT    bit NULL,
    IsDefault   bit NULL,
    IsActive    bit NOT NULL DEFAULT 1,
    IsDeleted   bit NOT NULL DEFAULT 0,
    CreatedAt   datetime NULL,
    CreatedBy   varchar(32) NULL,
    UpdatedAt   datetime NULL,
    UpdatedBy   varchar(32) NULL,
    DeletedAt   datetime NULL,
    DeletedBy   varchar(32) NULL
)
GO

CREATE TABLE SerialDocType (
    ID                  int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Code                varchar(40) NULL,
    SerialID            int NULL,
    SerialCode          varchar(20) NULL,
    DocTypeID           int NULL,
    DocTypeCode         varchar(10) NULL,
    ATDocTypeCode       varchar(10) NULL,
    ATCode              varchar(35) NULL,
    Start               int NULL,
    Counter             int NULL,
    CounterUpdatedAt    datetime NULL,
    CounterUpdatedBy    varchar(32) NULL,
    IsDefault           bit NULL,
    IsActive            bit NOT NULL DEFAULT 1,
    IsDeleted           bit NOT NULL DEFAULT 0,
    CreatedAt           datetime NULL,
    CreatedBy           varchar(32) NULL,
    UpdatedAt           datetime NULL,
    UpdatedBy           varchar(32) NULL,
    DeletedAt           datetime NULL,
    DeletedBy           varchar(32) NULL
)
GO

-- Series as registered at the tax authority (TorviDex, SeriesWSProxy.AtualizaBaseDados).
CREATE TABLE SeriesInfo (
    ID                      varchar(100) NULL,
    Serie                   varchar(60)  NULL,
    TipoSerie               varchar(2)   NULL,
    ClasseDoc               varchar(2)   NULL,
    TipoDoc                 varchar(2)   NULL,
    NumInicialSeq           varchar(20)  NULL,
    DataInicioPrevUtiliz    datetime     NULL,
    SeqUltimoDocEmitido     varchar(20)  NULL,
    MeioProcessamento       varchar(2)   NULL,
    NumCertSWFatur          varchar(10)  NULL,
    CodValidacaoSerie       varchar(20)  NOT NULL PRIMARY KEY,
    DataRegisto             datetime     NULL,
    Estado                  varchar(2)   NULL,
    MotivoEstado            varchar(255) NULL,
    Justificacao            varchar(255) NULL,
    DataEstado              datetime     NULL,
    NifComunicou            varchar(20)  NULL,
    MD5Hash                 varchar(32)  NULL
)
GO

-- Document headers (DocumentoCbTable). Codigo is the document code ("FT A/1"), Tipo_Doc the
-- TIPOS_DOCUMENTOS.Codigo, Cod_Cliente the CLIENTES/FORNECEDORES Codigo_Manual, Vendedor the
-- FUNCIONARIOS.Codigo. The Cod<type> columns keep the codes of the documents this one was
-- exported to or from (lists joined with ", "). Column order as the document print query
-- (Documentos.22), then the other columns.
CREATE TABLE DOCUMENTO_CB (
    Codigo_Auto            bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo                 varchar(50) NULL,
    Cod_Cliente            varchar(10) NULL,
    Data_Pedido            datetime NULL,
    Data_Entrega           datetime NULL,
    Requisicao             varchar(100) NULL,
    Area_Total             decimal(18,3) NULL,
    N_Linhas               int NULL,
    Total_PC               decimal(18,3) NULL DEFAULT 0,
    Modificado             varchar(50) NULL,
    Observacoes            varchar(max) NULL,
    Nome_Cliente           varchar(150) NULL,
    CBarras                varchar(50) NULL,
    Peso_Total             decimal(18,3) NULL,
    OPrinted               bit NOT NULL DEFAULT 0,
    Valor_Base             decimal(18,3) NULL DEFAULT 0,
    Descontos              decimal(18,3) NULL DEFAULT 0,
    CstTransp              decimal(18,3) NULL DEFAULT 0,
    ValorTotal             decimal(18,3) NULL DEFAULT 0,
    ValorIva               decimal(18,3) NULL DEFAULT 0,
    AgrvEnergetico         decimal(18,3) NULL DEFAULT 0,
    GrandTotal             decimal(18,3) NULL DEFAULT 0,
    Desconto_PP            bit NOT NULL DEFAULT 0,
    PercentDescontoPP      decimal(18,2) NULL DEFAULT 0,
    ValorDescPP            decimal(18,3) NULL DEFAULT 0,
    PercentDescontoGlobal  decimal(18,2) NULL DEFAULT 0,
    DescontosGlobais       bit NOT NULL DEFAULT 0,
    DataEmissao            datetime NULL,
    CodRecibo              varchar(50) NULL,
    Export_GRM             bit NOT NULL DEFAULT 0,
    CodGRM                 varchar(max) NULL,
    Export_FT              bit NOT NULL DEFAULT 0,
    CodFT                  varchar(max) NULL,
    Export_GT              bit NOT NULL DEFAULT 0,
    CodGT                  varchar(max) NULL,
    Export_GTO             bit NOT NULL DEFAULT 0,
    CodGTO                 varchar(max) NULL,
    Export_OP              bit NOT NULL DEFAULT 0,
    CodOP                  varchar(max) NULL,
    Export_OPNC            bit NOT NULL DEFAULT 0,
    CodOPNC                varchar(max) NULL,
    Export_OPM             bit NOT NULL DEFAULT 0,
    CodOPM                 varchar(max) NULL,
    Total_VD               decimal(18,3) NULL DEFAULT 0,
    Cod_Obra               varchar(50) NULL,
    Viatura                varchar(50) NULL,
    Local_Carga            varchar(150) NULL,
    Data_Carga             datetime NULL,
    Hora_Carga             varchar(10) NULL,
    Nome                   varchar(150) NULL,
    Morada                 varchar(150) NULL,
    Localidade             varchar(50) NULL,
    Cod_Postal             varchar(15) NULL,
    Cidade                 varchar(50) NULL,
    Pais                   varchar(30) NULL,
    Mesmo_Destino          bit NOT NULL DEFAULT 0,
    Tipo_Doc               int NULL,
    Criado                 varchar(150) NULL,
    CodORC                 varchar(max) NULL,
    Export_ORC             bit NOT NULL DEFAULT 0,
    CodOPMT                varchar(max) NULL,
    Export_OPMT            bit NOT NULL DEFAULT 0,
    CodNTD                 varchar(max) NULL,
    Export_NTD             bit NOT NULL DEFAULT 0,
    CodNTC                 varchar(max) NULL,
    Export_NTC             bit NOT NULL DEFAULT 0,
    CodVND                 varchar(max) NULL,
    Export_VND             bit NOT NULL DEFAULT 0,
    Pronto                 bit NOT NULL DEFAULT 0,
    Executing              bit NOT NULL DEFAULT 0,
    Optimizado             bit NOT NULL DEFAULT 0,
    AreaOptz               decimal(18,3) NULL,
    CodDEV                 varchar(max) NULL,
    Export_DEV             bit NOT NULL DEFAULT 0,
    CodEMP                 varchar(max) NULL,
    Export_EMP             bit NOT NULL DEFAULT 0,
    CodENC                 varchar(max) NULL,
    Export_ENC             bit NOT NULL DEFAULT 0,
    Liquidado              bit NOT NULL DEFAULT 0,
    CodDocFor              varchar(50) NULL,
    DataDocFor             datetime NULL,
    Vendedor               int NULL,
    ExportCont             bit NOT NULL DEFAULT 0,
    Emitir                 bit NOT NULL DEFAULT 0,
    Area_Total_Optz        decimal(18,3) NULL,
    Peso_Total_Optz        decimal(18,3) NULL,
    Cod_NC                 varchar(max) NULL,
    Export_NC              bit NOT NULL DEFAULT 0,
    Total_ML               decimal(18,3) NULL DEFAULT 0,
    Data_Conclusao         datetime NULL,
    Export_FT_FC           bit NOT NULL DEFAULT 0,
    CodFT_FC               varchar(max) NULL,
    Export_GRM_FC          bit NOT NULL DEFAULT 0,
    CodGRM_FC              varchar(max) NULL,
    Export_GT_FC           bit NOT NULL DEFAULT 0,
    CodGT_FC               varchar(max) NULL,
    Export_GTO_FC          bit NOT NULL DEFAULT 0,
    CodGTO_FC              varchar(max) NULL,
    Export_VND_FC          bit NOT NULL DEFAULT 0,
    CodVND_FC              varchar(max) NULL,
    InvoiceStatus          varchar(1) NULL DEFAULT 'N',
    Hash                   varchar(max) NULL,
    HashControl            varchar(40) NULL,
    Desc_Vendedor          bit NOT NULL DEFAULT 0,
    DataPago               datetime NULL,
    Etiq_Caixa             bit NOT NULL DEFAULT 0,
    Liquidado1             bit NOT NULL DEFAULT 0,
    Contencioso            bit NOT NULL DEFAULT 0,
    VPendente              decimal(18,3) NULL DEFAULT 0,
    DataVencimento         datetime NULL,
    Export_XML             bit NOT NULL DEFAULT 0,
    intNumero              int NULL,
    InEdit                 bit NOT NULL DEFAULT 0,
    PagoPor                varchar(50) NULL,
    CodPagamento           varchar(50) NULL,
    Taxa_Iva               varchar(50) NULL,
    Cond_Pagamento         varchar(50) NULL,
    RIsencao               varchar(150) NULL,
    TipoDespesa            varchar(50) NULL,
    NIF                    varchar(20) NULL,
    Serie                  varchar(20) NULL,
    SentAT                 bit NOT NULL DEFAULT 0,
    ATDocCodeID            varchar(100) NULL,
    Percent_Retencao       decimal(18,2) NULL DEFAULT 0,
    Valor_Retencao         decimal(18,3) NULL DEFAULT 0,
    Total_Sem_Retencao     decimal(18,3) NULL DEFAULT 0,
    ObservInternas         varchar(max) NULL,
    SEPA                   bit NOT NULL DEFAULT 0,
    EmailSEPA              bit NOT NULL DEFAULT 0,
    FicheiroSEPA           bit NOT NULL DEFAULT 0,
    Cambio                 decimal(18,6) NULL,
    Moeda                  varchar(3) NULL,
    MoedaSec               varchar(3) NULL,
    HashText               varchar(max) NULL,
    InEditUser             varchar(32) NULL,
    InEditDev              varchar(40) NULL,
    InEditDateTime         datetime NULL,
    ATCUD                  varchar(100) NULL,
    AdiantFTBanco          varchar(100) NULL,
    TempCode               varchar(50) NULL,
    EmailSEPASentDay       datetime NULL,
    FileSEPASentDay        datetime NULL,
    AddressTo_City         varchar(50) NULL,
    AddressTo_Country      varchar(5) NULL,
    AddressTo_Detail       varchar(150) NULL,
    AddressTo_Name         varchar(150) NULL,
    AddressTo_PostalCode   varchar(20) NULL,
    CodNC                  varchar(max) NULL,
    Local_Descarga         varchar(150) NULL,
    BLOQUEIA_EXPORTACOES   bit NOT NULL DEFAULT 0
)
GO

-- Document lines (DocumentoLnTable). Codigo = DOCUMENTO_CB.Codigo_Auto.
CREATE TABLE DOCUMENTO_LN (
    Codigo_Auto       bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo            bigint NULL,
    Cod_Prod          varchar(50) NULL,
    Quantidade        decimal(18,3) NULL,
    Largura           float NULL,
    Altura            float NULL,
    CBarras           varchar(50) NULL,
    Area              float NULL,
    Peso_Unit         float NULL,
    Peso_TL           float NULL,
    CodWork           varchar(50) NULL,
    Notas             varchar(500) NULL,
    TpProd            varchar(10) NULL,
    CaixaDp           varchar(50) NULL,
    Cod_Prod_Dp       varchar(50) NULL,
    CaixaTrp          varchar(50) NULL,
    Cod_Prod_Trp      varchar(50) NULL,
    Descricao         varchar(250) NULL,
    ArestaMM          int NULL,
    Area_Unit         float NULL,
    Preco_M2          decimal(18,3) NULL DEFAULT 0,
    Preco_Unit        decimal(18,3) NULL DEFAULT 0,
    Descontos         decimal(18,3) NULL DEFAULT 0,
    Preco_Total       decimal(18,3) NULL DEFAULT 0,
    Desconto_1        decimal(18,2) NULL DEFAULT 0,
    Desconto_2        decimal(18,2) NULL DEFAULT 0,
    Desconto_3        decimal(18,2) NULL DEFAULT 0,
    NArestasLarg      int NULL,
    NArestasAlt       int NULL,
    Instalacao        varchar(50) NULL,
    NPerfilAlt        int NULL,
    NPerfilLarg       int NULL,
    Forma             varchar(50) NULL,
    Pronto            bit NOT NULL DEFAULT 0,
    Executing         bit NOT NULL DEFAULT 0,
    Optimizado        bit NOT NULL DEFAULT 0,
    Optimizado2       bit NOT NULL DEFAULT 0,
    Optimizado3       bit NOT NULL DEFAULT 0,
    Linha             int NULL,
    AreaOptz          float NULL,
    Export_GRM        bit NOT NULL DEFAULT 0,
    Export_GT         bit NOT NULL DEFAULT 0,
    Export_GTO        bit NOT NULL DEFAULT 0,
    Export_OP         bit NOT NULL DEFAULT 0,
    Export_OPNC       bit NOT NULL DEFAULT 0,
    Export_OPM        bit NOT NULL DEFAULT 0,
    Export_FT         bit NOT NULL DEFAULT 0,
    Export_ORC        bit NOT NULL DEFAULT 0,
    Export_OPMT       bit NOT NULL DEFAULT 0,
    Export_NTD        bit NOT NULL DEFAULT 0,
    Export_NTC        bit NOT NULL DEFAULT 0,
    Export_VND        bit NOT NULL DEFAULT 0,
    CodGRM            varchar(max) NULL,
    CodGT             varchar(max) NULL,
    CodGTO            varchar(max) NULL,
    CodOP             varchar(max) NULL,
    CodOPNC           varchar(max) NULL,
    CodOPM            varchar(max) NULL,
    CodFT             varchar(max) NULL,
    CodORC            varchar(max) NULL,
    CodOPMT           varchar(max) NULL,
    CodNTD            varchar(max) NULL,
    CodNTC            varchar(max) NULL,
    CodVND            varchar(max) NULL,
    Prioritario       bit NOT NULL DEFAULT 0,
    Export_DEV        bit NOT NULL DEFAULT 0,
    Export_ENC        bit NOT NULL DEFAULT 0,
    Export_EMP        bit NOT NULL DEFAULT 0,
    CodDEV            varchar(max) NULL,
    CodENC            varchar(max) NULL,
    CodEMP            varchar(max) NULL,
    QuantProduzir     int NULL,
    ArestaMM_2        int NULL,
    ArestaMM_3        int NULL,
    QuantProduzido    int NULL,
    UMedida           varchar(50) NULL,
    Valor1            decimal(18,3) NULL DEFAULT 0,
    Valor2            decimal(18,3) NULL DEFAULT 0,
    Valor3            decimal(18,3) NULL DEFAULT 0,
    PrecoBase         decimal(18,3) NULL DEFAULT 0,
    ValorCXDP         decimal(18,3) NULL,
    ValorCXTP         decimal(18,3) NULL,
    PrecoManual       bit NOT NULL DEFAULT 0,
    Taxa_Iva          decimal(18,2) NULL DEFAULT 0,
    Valor_Iva         decimal(18,3) NULL DEFAULT 0,
    Referencia        varchar(100) NULL,
    Agravamentos      bit NOT NULL DEFAULT 0,
    LargOpti_1        int NULL,
    LargOpti_2        int NULL,
    AltOpti_1         int NULL,
    AltOpti_2         int NULL,
    LargOpti_3        int NULL,
    AltOpti_3         int NULL,
    Decalado          bit NOT NULL DEFAULT 0,
    Area_Unit_Optz    decimal(18,3) NULL,
    Area_Total_Optz   decimal(18,3) NULL,
    Peso_Unit_Optz    decimal(18,3) NULL,
    Peso_Total_Optz   decimal(18,3) NULL,
    Cod_NC            varchar(max) NULL,
    Export_NC         bit NOT NULL DEFAULT 0,
    CodFornecedor     int NULL,
    Export_FT_FC      bit NOT NULL DEFAULT 0,
    CodFT_FC          varchar(max) NULL,
    Export_GRM_FC     bit NOT NULL DEFAULT 0,
    CodGRM_FC         varchar(max) NULL,
    Export_GT_FC      bit NOT NULL DEFAULT 0,
    CodGT_FC          varchar(max) NULL,
    Export_GTO_FC     bit NOT NULL DEFAULT 0,
    CodGTO_FC         varchar(max) NULL,
    Export_VND_FC     bit NOT NULL DEFAULT 0,
    CodVND_FC         varchar(max) NULL,
    MdCalc            varchar(20) NULL,
    ChMdCalc          bit NOT NULL DEFAULT 0,
    CPrdDesc          varchar(250) NULL,
    QtCPrd            varchar(50) NULL,
    Requisicao        varchar(100) NULL,
    Quant_Seguranca   int NULL,
    Cod_Lote          varchar(50) NULL,
    RIsencao          varchar(150) NULL,
    Imagem            image NULL,
    Ref_Forn          varchar(50) NULL,
    TaxCountryRegion  varchar(5) NULL,
    TaxCode           varchar(3) NULL,
    RIsencaoCode      varchar(4) NULL,
    CodNC             varchar(max) NULL,
    CodNTB            varchar(max) NULL
)
GO

-- Child rows of a document header in the DataSet (relation FK__DOCUMENTO_B_Codigo);
-- Codigo = DOCUMENTO_CB.Codigo_Auto.
CREATE TABLE DOCUMENTO_B (
    Codigo_Auto bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo      bigint NULL
)
GO

-- Issued documents copied for SAF-T and signing (DocFinalCbTable / DocFinalLnTable): the
-- columns of DOCUMENTO_CB / DOCUMENTO_LN plus the signature RSHA1. DOCFINAL_LN.Codigo =
-- DOCFINAL_CB.Codigo_Auto.
CREATE TABLE DOCFINAL_CB (
    Codigo_Auto            bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo                 varchar(50) NULL,
    Cod_Cliente            varchar(10) NULL,
    Data_Pedido            datetime NULL,
    Data_Entrega           datetime NULL,
    Requisicao             varchar(100) NULL,
    Area_Total             decimal(18,3) NULL,
    N_Linhas               int NULL,
    Total_PC               decimal(18,3) NULL DEFAULT 0,
    Modificado             varchar(50) NULL,
    Observacoes            varchar(max) NULL,
    Nome_Cliente           varchar(150) NULL,
    CBarras                varchar(50) NULL,
    Peso_Total             decimal(18,3) NULL,
    OPrinted               bit NOT NULL DEFAULT 0,
    Valor_Base             decimal(18,3) NULL DEFAULT 0,
    Descontos              decimal(18,3) NULL DEFAULT 0,
    CstTransp              decimal(18,3) NULL DEFAULT 0,
    ValorTotal             decimal(18,3) NULL DEFAULT 0,
    ValorIva               decimal(18,3) NULL DEFAULT 0,
    AgrvEnergetico         decimal(18,3) NULL DEFAULT 0,
    GrandTotal             decimal(18,3) NULL DEFAULT 0,
    Desconto_PP            bit NOT NULL DEFAULT 0,
    PercentDescontoPP      decimal(18,2) NULL DEFAULT 0,
    ValorDescPP            decimal(18,3) NULL DEFAULT 0,
    PercentDescontoGlobal  decimal(18,2) NULL DEFAULT 0,
    DescontosGlobais       bit NOT NULL DEFAULT 0,
    DataEmissao            datetime NULL,
    CodRecibo              varchar(50) NULL,
    Export_GRM             bit NOT NULL DEFAULT 0,
    CodGRM                 varchar(max) NULL,
    Export_FT              bit NOT NULL DEFAULT 0,
    CodFT                  varchar(max) NULL,
    Export_GT              bit NOT NULL DEFAULT 0,
    CodGT                  varchar(max) NULL,
    Export_GTO             bit NOT NULL DEFAULT 0,
    CodGTO                 varchar(max) NULL,
    Export_OP              bit NOT NULL DEFAULT 0,
    CodOP                  varchar(max) NULL,
    Export_OPNC            bit NOT NULL DEFAULT 0,
    CodOPNC                varchar(max) NULL,
    Export_OPM             bit NOT NULL DEFAULT 0,
    CodOPM                 varchar(max) NULL,
    Total_VD               decimal(18,3) NULL DEFAULT 0,
    Cod_Obra               varchar(50) NULL,
    Viatura                varchar(50) NULL,
    Local_Carga            varchar(150) NULL,
    Data_Carga             datetime NULL,
    Hora_Carga             varchar(10) NULL,
    Nome                   varchar(150) NULL,
    Morada                 varchar(150) NULL,
    Localidade             varchar(50) NULL,
    Cod_Postal             varchar(15) NULL,
    Cidade                 varchar(50) NULL,
    Pais                   varchar(30) NULL,
    Mesmo_Destino          bit NOT NULL DEFAULT 0,
    Tipo_Doc               int NULL,
    Criado                 varchar(150) NULL,
    CodORC                 varchar(max) NULL,
    Export_ORC             bit NOT NULL DEFAULT 0,
    CodOPMT                varchar(max) NULL,
    Export_OPMT            bit NOT NULL DEFAULT 0,
    CodNTD                 varchar(max) NULL,
    Export_NTD             bit NOT NULL DEFAULT 0,
    CodNTC                 varchar(max) NULL,
    Export_NTC             bit NOT NULL DEFAULT 0,
    CodVND                 varchar(max) NULL,
    Export_VND             bit NOT NULL DEFAULT 0,
    Pronto                 bit NOT NULL DEFAULT 0,
    Executing              bit NOT NULL DEFAULT 0,
    Optimizado             bit NOT NULL DEFAULT 0,
    AreaOptz               decimal(18,3) NULL,
    CodDEV                 varchar(max) NULL,
    Export_DEV             bit NOT NULL DEFAULT 0,
    CodEMP                 varchar(max) NULL,
    Export_EMP             bit NOT NULL DEFAULT 0,
    CodENC                 varchar(max) NULL,
    Export_ENC             bit NOT NULL DEFAULT 0,
    Liquidado              bit NOT NULL DEFAULT 0,
    CodDocFor              varchar(50) NULL,
    DataDocFor             datetime NULL,
    Vendedor               int NULL,
    ExportCont             bit NOT NULL DEFAULT 0,
    Emitir                 bit NOT NULL DEFAULT 0,
    Area_Total_Optz        decimal(18,3) NULL,
    Peso_Total_Optz        decimal(18,3) NULL,
    Cod_NC                 varchar(max) NULL,
    Export_NC              bit NOT NULL DEFAULT 0,
    Total_ML               decimal(18,3) NULL DEFAULT 0,
    Data_Conclusao         datetime NULL,
    Export_FT_FC           bit NOT NULL DEFAULT 0,
    CodFT_FC               varchar(max) NULL,
    Export_GRM_FC          bit NOT NULL DEFAULT 0,
    CodGRM_FC              varchar(max) NULL,
    Export_GT_FC           bit NOT NULL DEFAULT 0,
    CodGT_FC               varchar(max) NULL,
    Export_GTO_FC          bit NOT NULL DEFAULT 0,
    CodGTO_FC              varchar(max) NULL,
    Export_VND_FC          bit NOT NULL DEFAULT 0,
    CodVND_FC              varchar(max) NULL,
    InvoiceStatus          varchar(1) NULL DEFAULT 'N',
    Hash                   varchar(max) NULL,
    HashControl            varchar(40) NULL,
    Desc_Vendedor          bit NOT NULL DEFAULT 0,
    DataPago               datetime NULL,
    Etiq_Caixa             bit NOT NULL DEFAULT 0,
    Liquidado1             bit NOT NULL DEFAULT 0,
    Contencioso            bit NOT NULL DEFAULT 0,
    VPendente              decimal(18,3) NULL DEFAULT 0,
    DataVencimento         datetime NULL,
    Export_XML             bit NOT NULL DEFAULT 0,
    intNumero              int NULL,
    InEdit                 bit NOT NULL DEFAULT 0,
    PagoPor                varchar(50) NULL,
    CodPagamento           varchar(50) NULL,
    Taxa_Iva               varchar(50) NULL,
    Cond_Pagamento         varchar(50) NULL,
    RIsencao               varchar(150) NULL,
    TipoDespesa            varchar(50) NULL,
    NIF                    varchar(20) NULL,
    Serie                  varchar(20) NULL,
    SentAT                 bit NOT NULL DEFAULT 0,
    ATDocCodeID            varchar(100) NULL,
    Percent_Retencao       decimal(18,2) NULL DEFAULT 0,
    Valor_Retencao         decimal(18,3) NULL DEFAULT 0,
    Total_Sem_Retencao     decimal(18,3) NULL DEFAULT 0,
    ObservInternas         varchar(max) NULL,
    SEPA                   bit NOT NULL DEFAULT 0,
    EmailSEPA              bit NOT NULL DEFAULT 0,
    FicheiroSEPA           bit NOT NULL DEFAULT 0,
    Cambio                 decimal(18,6) NULL,
    Moeda                  varchar(3) NULL,
    MoedaSec               varchar(3) NULL,
    HashText               varchar(max) NULL,
    InEditUser             varchar(32) NULL,
    InEditDev              varchar(40) NULL,
    InEditDateTime         datetime NULL,
    ATCUD                  varchar(100) NULL,
    AdiantFTBanco          varchar(100) NULL,
    TempCode               varchar(50) NULL,
    EmailSEPASentDay       datetime NULL,
    FileSEPASentDay        datetime NULL,
    AddressTo_City         varchar(50) NULL,
    AddressTo_Country      varchar(5) NULL,
    AddressTo_Detail       varchar(150) NULL,
    AddressTo_Name         varchar(150) NULL,
    AddressTo_PostalCode   varchar(20) NULL,
    CodNC                  varchar(max) NULL,
    Local_Descarga         varchar(150) NULL,
    BLOQUEIA_EXPORTACOES   bit NOT NULL DEFAULT 0,
    RSHA1                  varchar(max) NULL
)
GO

CREATE TABLE DOCFINAL_LN (
    Codigo_Auto       bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo            bigint NULL,
    Cod_Prod          varchar(50) NULL,
    Quantidade        decimal(18,3) NULL,
    Largura           float NULL,
    Altura            float NULL,
    CBarras           varchar(50) NULL,
    Area              float NULL,
    Peso_Unit         float NULL,
    Peso_TL           float NULL,
    CodWork           varchar(50) NULL,
    Notas             varchar(500) NULL,
    TpProd            varchar(10) NULL,
    CaixaDp           varchar(50) NULL,
    Cod_Prod_Dp       varchar(50) NULL,
    CaixaTrp          varchar(50) NULL,
    Cod_Prod_Trp      varchar(50) NULL,
    Descricao         varchar(250) NULL,
    ArestaMM          int NULL,
    Area_Unit         float NULL,
    Preco_M2          decimal(18,3) NULL DEFAULT 0,
    Preco_Unit        decimal(18,3) NULL DEFAULT 0,
    Descontos         decimal(18,3) NULL DEFAULT 0,
    Preco_Total       decimal(18,3) NULL DEFAULT 0,
    Desconto_1        decimal(18,2) NULL DEFAULT 0,
    Desconto_2        decimal(18,2) NULL DEFAULT 0,
    Desconto_3        decimal(18,2) NULL DEFAULT 0,
    NArestasLarg      int NULL,
    NArestasAlt       int NULL,
    Instalacao        varchar(50) NULL,
    NPerfilAlt        int NULL,
    NPerfilLarg       int NULL,
    Forma             varchar(50) NULL,
    Pronto            bit NOT NULL DEFAULT 0,
    Executing         bit NOT NULL DEFAULT 0,
    Optimizado        bit NOT NULL DEFAULT 0,
    Optimizado2       bit NOT NULL DEFAULT 0,
    Optimizado3       bit NOT NULL DEFAULT 0,
    Linha             int NULL,
    AreaOptz          float NULL,
    Export_GRM        bit NOT NULL DEFAULT 0,
    Export_GT         bit NOT NULL DEFAULT 0,
    Export_GTO        bit NOT NULL DEFAULT 0,
    Export_OP         bit NOT NULL DEFAULT 0,
    Export_OPNC       bit NOT NULL DEFAULT 0,
    Export_OPM        bit NOT NULL DEFAULT 0,
    Export_FT         bit NOT NULL DEFAULT 0,
    Export_ORC        bit NOT NULL DEFAULT 0,
    Export_OPMT       bit NOT NULL DEFAULT 0,
    Export_NTD        bit NOT NULL DEFAULT 0,
    Export_NTC        bit NOT NULL DEFAULT 0,
    Export_VND        bit NOT NULL DEFAULT 0,
    CodGRM            varchar(max) NULL,
    CodGT             varchar(max) NULL,
    CodGTO            varchar(max) NULL,
    CodOP             varchar(max) NULL,
    CodOPNC           varchar(max) NULL,
    CodOPM            varchar(max) NULL,
    CodFT             varchar(max) NULL,
    CodORC            varchar(max) NULL,
    CodOPMT           varchar(max) NULL,
    CodNTD            varchar(max) NULL,
    CodNTC            varchar(max) NULL,
    CodVND            varchar(max) NULL,
    Prioritario       bit NOT NULL DEFAULT 0,
    Export_DEV        bit NOT NULL DEFAULT 0,
    Export_ENC        bit NOT NULL DEFAULT 0,
    Export_EMP        bit NOT NULL DEFAULT 0,
    CodDEV            varchar(max) NULL,
    CodENC            varchar(max) NULL,
    CodEMP            varchar(max) NULL,
    QuantProduzir     int NULL,
    ArestaMM_2        int NULL,
    ArestaMM_3        int NULL,
    QuantProduzido    int NULL,
    UMedida           varchar(50) NULL,
    Valor1            decimal(18,3) NULL DEFAULT 0,
    Valor2            decimal(18,3) NULL DEFAULT 0,
    Valor3            decimal(18,3) NULL DEFAULT 0,
    PrecoBase         decimal(18,3) NULL DEFAULT 0,
    ValorCXDP         decimal(18,3) NULL,
    ValorCXTP         decimal(18,3) NULL,
    PrecoManual       bit NOT NULL DEFAULT 0,
    Taxa_Iva          decimal(18,2) NULL DEFAULT 0,
    Valor_Iva         decimal(18,3) NULL DEFAULT 0,
    Referencia        varchar(100) NULL,
    Agravamentos      bit NOT NULL DEFAULT 0,
    LargOpti_1        int NULL,
    LargOpti_2        int NULL,
    AltOpti_1         int NULL,
    AltOpti_2         int NULL,
    LargOpti_3        int NULL,
    AltOpti_3         int NULL,
    Decalado          bit NOT NULL DEFAULT 0,
    Area_Unit_Optz    decimal(18,3) NULL,
    Area_Total_Optz   decimal(18,3) NULL,
    Peso_Unit_Optz    decimal(18,3) NULL,
    Peso_Total_Optz   decimal(18,3) NULL,
    Cod_NC            varchar(max) NULL,
    Export_NC         bit NOT NULL DEFAULT 0,
    CodFornecedor     int NULL,
    Export_FT_FC      bit NOT NULL DEFAULT 0,
    CodFT_FC          varchar(max) NULL,
    Export_GRM_FC     bit NOT NULL DEFAULT 0,
    CodGRM_FC         varchar(max) NULL,
    Export_GT_FC      bit NOT NULL DEFAULT 0,
    CodGT_FC          varchar(max) NULL,
    Export_GTO_FC     bit NOT NULL DEFAULT 0,
    CodGTO_FC         varchar(max) NULL,
    Export_VND_FC     bit NOT NULL DEFAULT 0,
    CodVND_FC         varchar(max) NULL,
    MdCalc            varchar(20) NULL,
    ChMdCalc          bit NOT NULL DEFAULT 0,
    CPrdDesc          varchar(250) NULL,
    QtCPrd            varchar(50) NULL,
    Requisicao        varchar(100) NULL,
    Quant_Seguranca   int NULL,
    Cod_Lote          varchar(50) NULL,
    RIsencao          varchar(150) NULL,
    Imagem            image NULL,
    Ref_Forn          varchar(50) NULL,
    TaxCountryRegion  varchar(5) NULL,
    TaxCode           varchar(3) NULL,
    RIsencaoCode      varchar(4) NULL,
    CodNC             varchar(max) NULL,
    CodNTB            varchar(max) NULL,
    RSHA1             varchar(max) NULL
)
GO

-- Links between a source document (S...) and the document it was exported to (D...), by line
-- (DocumentExportTable; FrmSellerCommissions, FrmStock).
CREATE TABLE DocumentExport (
    Id              bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ParentId        bigint NULL,
    STypeId         int NULL,
    STypeCode       varchar(10) NULL,
    SId             bigint NULL,
    SCode           varchar(50) NULL,
    SIssued         bit NULL,
    SIssuedDate     datetime NULL,
    SStatus         varchar(1) NULL,
    SLinesCount     smallint NULL,
    SLineId         bigint NULL,
    SLineCode       int NULL,
    DTypeId         int NULL,
    DTypeCode       varchar(10) NULL,
    DId             bigint NULL,
    DCode           varchar(50) NULL,
    DIssued         bit NULL,
    DIssuedDate     datetime NULL,
    DStatus         varchar(1) NULL,
    DLinesCount     smallint NULL,
    DLineId         bigint NULL,
    DLineCode       int NULL,
    IsExportedForce bit NOT NULL DEFAULT 0,
    IsActive        bit NOT NULL DEFAULT 1,
    IsDeleted       bit NOT NULL DEFAULT 0,
    CreatedAt       datetime NULL,
    CreatedBy       varchar(32) NULL,
    UpdatedAt       datetime NULL,
    UpdatedBy       varchar(32) NULL,
    DeletedAt       datetime NULL,
    DeletedBy       varchar(32) NULL
)
GO

-- QR code of a document or of a customer receipt (AtQrCode).
CREATE TABLE ImageDocQRCode (
    ID                  varchar(20)   NOT NULL PRIMARY KEY,
    DocumentID          bigint NULL,
    CustomerPaymentID   bigint NULL,
    Code                varchar(20)   NULL,
    QRCodeMessage       varchar(1024) NULL,
    QRCodeImage         image NULL
)
GO

-- Files attached to documents (Imagens_Doc, Documentos); Id_Documento = DOCUMENTO_CB.Codigo_Auto. The same rows
-- as NewIndustryImages' Imagens_Documento, where FrmFileToDoc files them (that database is created first).
CREATE SYNONYM dbo.IMAGENS_DOCUMENTO FOR NewIndustryImages.dbo.Imagens_Documento
GO

-- Images of document lines; Id_Linha = DOCUMENTO_LN.Codigo_Auto.
CREATE TABLE IMAGENS_LINHA (
    Id          bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Linha    bigint NULL,
    Imagem      image NULL,
    Ficheiro    varchar(150) NULL,
    FileType    varchar(10)  NULL
)
GO

-- Surcharges of a line (AgravamentosLinhaTable); Codigo = DOCUMENTO_LN.Codigo_Auto.
CREATE TABLE AGRAVAMENTOS_LINHA (
    Codigo_Auto bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo      bigint NULL,
    Descricao   varchar(250) NULL,
    Valor       decimal(18,3) NULL,
    Metodo      varchar(10)  NULL
)
GO

-- Profile cuts of a line (PerfilVdDocumentoTable); Codigo = DOCUMENTO_LN.Codigo_Auto.
CREATE TABLE PERFIL_VD_DOCUMENTO (
    Codigo_Auto     bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo          bigint NULL,
    Quant_A         int NULL,
    Med_A           decimal(18,2) NULL,
    Quant_B         int NULL,
    Med_B           decimal(18,2) NULL,
    Quant_C         int NULL,
    Med_C           decimal(18,2) NULL,
    Quant_D         int NULL,
    Med_D           decimal(18,2) NULL,
    Cod_Perfil      varchar(30) NULL,
    Corte_Recto     bit NULL,
    Corte_Inclinado bit NULL,
    Cruzeta         decimal(18,2) NULL
)
GO

-- Production work of a document (DocumentoWorkCbTable) and of its lines (three work stages:
-- DocumentoWorkLnTable, DocumentoWorkLn2Table, DocumentoWorkLn3Table).
CREATE TABLE DOCUMENTO_WORK_CB (
    Codigo_Auto     bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo          bigint NULL,
    CodDocumento    varchar(50) NULL,
    Executing       bit NOT NULL DEFAULT 0,
    Pronto          bit NOT NULL DEFAULT 0
)
GO

CREATE TABLE DOCUMENTO_WORK_LN (
    Codigo_Auto         bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo              bigint NULL,
    CodLinhaDocumento   bigint NULL,
    CodWork             varchar(50)  NULL,
    Descricao           varchar(250) NULL,
    Quantidade          decimal(18,3) NULL,
    Preco               decimal(18,3) NULL,
    Valor               decimal(18,3) NULL,
    Executing           bit NOT NULL DEFAULT 0,
    Pronto              bit NOT NULL DEFAULT 0
)
GO

CREATE TABLE DOCUMENTO_WORK_LN_2 (
    Codigo_Auto         bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo              bigint NULL,
    CodLinhaDocumento   bigint NULL,
    CodWork             varchar(50)  NULL,
    Descricao           varchar(250) NULL,
    Quantidade          decimal(18,3) NULL,
    Preco               decimal(18,3) NULL,
    Valor               decimal(18,3) NULL,
    Executing           bit NOT NULL DEFAULT 0,
    Pronto              bit NOT NULL DEFAULT 0
)
GO

CREATE TABLE DOCUMENTO_WORK_LN_3 (
    Codigo_Auto         bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo              bigint NULL,
    CodLinhaDocumento   bigint NULL,
    CodWork             varchar(50)  NULL,
    Descricao           varchar(250) NULL,
    Quantidade          decimal(18,3) NULL,
    Preco               decimal(18,3) NULL,
    Valor               decimal(18,3) NULL,
    Executing           bit NOT NULL DEFAULT 0,
    Pronto              bit NOT NULL DEFAULT 0
)
GO

-- Manual production orders (Ordem_Prod_Man; its TableAdapters write every column, so the flags
-- take NULL). ORDEM_PROD_MAN_LN.Codigo = ORDEM_PROD_MAN_CB.Codigo_Auto.
CREATE TABLE ORDEM_PROD_MAN_CB (
    Codigo_Auto     bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo          varchar(50)  NULL,
    Cod_Cliente     varchar(10)  NULL,
    Nome_Cliente    varchar(150) NULL,
    Requisicao      varchar(100) NULL,
    Data_Pedido     datetime NULL,
    Data_Entrega    datetime NULL,
    N_Linhas        int NULL,
    Area_Total      decimal(18,3) NULL,
    Peso_Total      decimal(18,3) NULL,
    Total_PC        decimal(18,3) NULL,
    Total_VD        decimal(18,3) NULL,
    Executing       bit NULL,
    Pronto          bit NULL,
    OPrinted        bit NULL,
    CBarras         varchar(50)  NULL,
    Observacoes     varchar(max) NULL,
    Modificado      varchar(50)  NULL
)
GO

CREATE TABLE ORDEM_PROD_MAN_LN (
    Codigo_Auto         bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo              bigint NULL,
    Cod_Prod            varchar(50)  NULL,
    Cod_Chapa           varchar(50)  NULL,
    Descricao           varchar(250) NULL,
    TpProd              varchar(10)  NULL,
    CBarras             varchar(50)  NULL,
    CodWork             varchar(50)  NULL,
    Quantidade          decimal(18,3) NULL,
    Quant_Desc          decimal(18,3) NULL,
    Largura             decimal(18,3) NULL,
    Altura              decimal(18,3) NULL,
    Area                decimal(18,3) NULL,
    Area_Unit           decimal(18,3) NULL,
    Peso_Unit           decimal(18,3) NULL,
    Peso_TL             decimal(18,3) NULL,
    ArestaMM            decimal(18,3) NULL,
    NArestasAlt         int NULL,
    NArestasLarg        int NULL,
    Executing           bit NULL,
    Pronto              bit NULL,
    Stock_Descontado    bit NULL,
    Notas               varchar(500) NULL
)
GO

-- Production work of a manual order and of its lines, as DOCUMENTO_WORK_CB / _LN are for a
-- document (Codigo = ORDEM_PROD_MAN_CB.Codigo_Auto; CodLinhaOrdem = ORDEM_PROD_MAN_LN.Codigo_Auto).
CREATE TABLE ORDEM_WORK_MAN_CB (
    Codigo_Auto     bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo          bigint NULL,
    CodOrdem        varchar(50) NULL,
    Executing       bit NULL,
    Pronto          bit NULL
)
GO

CREATE TABLE ORDEM_WORK_MAN_LN (
    Codigo_Auto     bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo          bigint NULL,
    CodLinhaOrdem   bigint NULL,
    CodWork         varchar(50)  NULL,
    Descricao       varchar(250) NULL,
    Quantidade      decimal(18,3) NULL,
    Executing       bit NULL,
    Pronto          bit NULL
)
GO

------------------------------------------------------------------------------------------------
-- Receipts and payments
------------------------------------------------------------------------------------------------

-- Customer receipts (PagamentoAutoCliCbTable; PAGAMENTO_AUTO_CLI_CB TableAdapter). Credito is the
-- customer's credit left after this receipt; PaymentStatus 'N' normal, 'A' cancelled.
CREATE TABLE PAGAMENTO_AUTO_CLI_CB (
    Codigo_Auto             bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo                  varchar(50)  NULL,
    Data_Emissao            smalldatetime NULL,
    Nome_Cliente            varchar(150) NULL,
    Cheque                  bit NULL,
    Num_Cheque              varchar(50)  NULL,
    Banco                   varchar(100) NULL,
    Numerario               bit NULL,
    Transferencia           bit NULL,
    Num_Conta_Trf           varchar(50)  NULL,
    Letras                  bit NULL,
    OPrinted                bit NULL,
    Valor_Pagamento         decimal(18,3) NULL,
    Extenso                 varchar(250) NULL,
    Desconto                decimal(18,3) NULL,
    GrandTotal              decimal(18,3) NULL,
    Debito                  bit NULL,
    ENCCONTAS               bit NULL,
    DescPercent             bit NULL,
    DataCheque              smalldatetime NULL,
    Credito                 decimal(18,3) NULL,
    CreditoAnterior         decimal(18,3) NULL,
    VAtribuido              decimal(18,3) NULL,
    PgPConta                bit NULL,
    ExportCont              bit NULL,
    Documentos              varchar(max) NULL,
    Modificado              varchar(100) NULL,
    Literal                 varchar(250) NULL,
    Multibanco              bit NULL,
    Criado                  varchar(150) NULL,
    Cod_Cliente             varchar(10)  NULL,
    Cod_Letra               varchar(600) NULL,
    NaoReconciliado         decimal(18,3) NULL,
    Depositado              bit NULL,
    PaymentStatus           varchar(1)   NULL DEFAULT 'N',
    PaymentStatusDate       datetime     NULL,
    PaymentStatusReason     varchar(255) NULL,
    PaymentStatusSource     varchar(10)  NULL,
    PaymentStatusSourceID   varchar(50)  NULL,
    ATCUD                   varchar(100) NULL
)
GO

-- Receipt lines: Codigo = PAGAMENTO_AUTO_CLI_CB.Codigo_Auto, Cod_Recibo = DOCUMENTO_CB.Codigo
-- of the document paid. QRCode_* hold the VAT summary of the paid document (AtQrCode fields I-K).
CREATE TABLE PAGAMENTO_AUTO_CLI_LN (
    Codigo_Auto     bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo          bigint NULL,
    Cod_Recibo      varchar(50) NULL,
    Valor_Recibo    decimal(18,3) NULL,
    Data_Pagamento  datetime NULL,
    VDesconto       decimal(18,3) NULL,
    VPago           decimal(18,3) NULL,
    VPendente       decimal(18,3) NULL,
    VRemanescente   decimal(18,3) NULL,
    QRCode_I1       varchar(5) NULL,
    QRCode_I2       decimal(18,3) NULL,
    QRCode_I3       decimal(18,3) NULL,
    QRCode_I4       decimal(18,3) NULL,
    QRCode_I5       decimal(18,3) NULL,
    QRCode_I6       decimal(18,3) NULL,
    QRCode_I7       decimal(18,3) NULL,
    QRCode_I8       decimal(18,3) NULL,
    QRCode_J1       varchar(5) NULL,
    QRCode_J2       decimal(18,2) NULL,
    QRCode_J3       decimal(18,2) NULL,
    QRCode_J4       decimal(18,2) NULL,
    QRCode_J5       decimal(18,2) NULL,
    QRCode_J6       decimal(18,2) NULL,
    QRCode_J7       decimal(18,2) NULL,
    QRCode_J8       decimal(18,2) NULL,
    QRCode_K1       varchar(5) NULL,
    QRCode_K2       decimal(18,2) NULL,
    QRCode_K3       decimal(18,2) NULL,
    QRCode_K4       decimal(18,2) NULL,
    QRCode_K5       decimal(18,2) NULL,
    QRCode_K6       decimal(18,2) NULL,
    QRCode_K7       decimal(18,2) NULL,
    QRCode_K8       decimal(18,2) NULL
)
GO

-- Supplier payments (PagamentoAutoFornCbTable; PAGAMENTO_AUTO_FORN_CB TableAdapter).
CREATE TABLE PAGAMENTO_AUTO_FORN_CB (
    Codigo_Auto             bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo                  varchar(50)  NULL,
    Data_Emissao            smalldatetime NULL,
    Nome_Fornecedor         varchar(150) NULL,
    Cheque                  bit NULL,
    Num_Cheque              varchar(50)  NULL,
    Banco                   varchar(100) NULL,
    Numerario               bit NULL,
    Transferencia           bit NULL,
    Num_Conta_Trf           varchar(50)  NULL,
    Letras                  bit NULL,
    OPrinted                bit NULL,
    Valor_Pagamento         decimal(18,3) NULL,
    Extenso                 varchar(250) NULL,
    Desconto                decimal(18,3) NULL,
    GrandTotal              decimal(18,3) NULL,
    Debito                  bit NULL,
    ENCCONTAS               bit NULL,
    DescPercent             bit NULL,
    DataCheque              smalldatetime NULL,
    Credito                 decimal(18,3) NULL,
    CreditoAnterior         decimal(18,3) NULL,
    VAtribuido              decimal(18,3) NULL,
    PgPConta                bit NULL,
    ExportCont              bit NULL,
    Documentos              varchar(max) NULL,
    Modificado              varchar(100) NULL,
    Literal                 varchar(250) NULL,
    Multibanco              bit NULL,
    Criado                  varchar(150) NULL,
    Cod_Letra               varchar(600) NULL,
    NaoReconciliado         decimal(18,3) NULL,
    Cod_Fornecedor          varchar(10)  NULL,
    PaymentStatus           varchar(1)   NULL DEFAULT 'N',
    PaymentStatusDate       datetime     NULL,
    PaymentStatusReason     varchar(255) NULL,
    PaymentStatusSource     varchar(10)  NULL,
    PaymentStatusSourceID   varchar(50)  NULL
)
GO

-- Supplier payment lines: Codigo = PAGAMENTO_AUTO_FORN_CB.Codigo_Auto, Cod_Recibo =
-- DOCUMENTO_CB.Codigo, CodDocFor/DataDocFor the supplier's own document number and date.
CREATE TABLE PAGAMENTO_AUTO_FORN_LN (
    Codigo_Auto     bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo          bigint NULL,
    Cod_Recibo      varchar(50) NULL,
    Valor_Recibo    decimal(18,3) NULL,
    Data_Pagamento  datetime NULL,
    VDesconto       decimal(18,3) NULL,
    VPago           decimal(18,3) NULL,
    VPendente       decimal(18,3) NULL,
    VRemanescente   decimal(18,3) NULL,
    Cod_Fact_For    varchar(50) NULL,
    CodDocFor       varchar(50) NULL,
    DataDocFor      datetime NULL
)
GO

-- Older receipt tables (RECIBOS_* TableAdapters, document cancellation).
CREATE TABLE RECIBOS_CB (
    Codigo_Auto     bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo          varchar(50)  NULL,
    Cod_Cliente     varchar(10)  NULL,
    Nome_Cliente    varchar(150) NULL,
    Data_Emissao    smalldatetime NULL,
    Valor           decimal(18,3) NULL,
    Valor_Divida    decimal(18,3) NULL,
    Pago            bit NULL,
    Pendente        bit NULL,
    Contencioso     bit NOT NULL DEFAULT 0
)
GO

CREATE TABLE RECIBOS_LN (
    Codigo_Auto     bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo          bigint NULL,
    CodRecPago      varchar(50)  NULL,
    Data_Pago       smalldatetime NULL,
    Valor           decimal(18,3) NULL,
    Valor_Extenso   varchar(250) NULL,
    Export_Cont     bit NULL,
    RPrinted        char(1)      NULL,
    Cheque          bit NULL,
    Num_Cheque      varchar(50)  NULL,
    Banco           varchar(100) NULL,
    Numerario       bit NULL,
    Transferencia   bit NULL,
    Num_Conta_Trf   varchar(50)  NULL,
    Letras          bit NULL,
    Extenso         varchar(250) NULL,
    Debito          bit NULL,
    ENCCONTAS       bit NULL,
    SAnterior       bit NULL,
    CodDocAnt       varchar(50)  NULL,
    DataDocAnt      smalldatetime NULL,
    Literal         varchar(250) NULL
)
GO

CREATE TABLE RECIBOS_FOR_CB (
    Codigo_Auto     bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo          varchar(50)  NULL,
    Cod_Fornecedor  varchar(10)  NULL,
    Nome_Fornecedor varchar(150) NULL,
    Data_Emissao    smalldatetime NULL,
    Valor           decimal(18,3) NULL,
    Valor_Divida    decimal(18,3) NULL,
    Pago            bit NULL,
    Pendente        bit NULL
)
GO

CREATE TABLE RECIBOS_FOR_LN (
    Codigo_Auto     bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo          bigint NULL,
    CodRecPago      varchar(50)  NULL,
    Data_Pago       smalldatetime NULL,
    Valor           decimal(18,3) NULL,
    Valor_Extenso   varchar(250) NULL,
    Export_Cont     bit NULL,
    RPrinted        bit NULL,
    Cheque          bit NULL,
    Num_Cheque      varchar(50)  NULL,
    Banco           varchar(100) NULL,
    Numerario       bit NULL,
    Transferencia   bit NULL,
    Num_Conta_Trf   varchar(50)  NULL,
    Letras          bit NULL,
    Extenso         varchar(250) NULL,
    Debito          bit NULL,
    ENCCONTAS       bit NULL,
    Literal         varchar(250) NULL
)
GO

-- Bills of exchange (LetrasCbTable) and their instalments / cheques (Letras).
CREATE TABLE LETRAS_CB (
    ID              bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo          varchar(50)  NULL,
    DataLetra       datetime NULL,
    DataVencimento  datetime NULL,
    Valor           decimal(18,3) NULL,
    Banco           varchar(100) NULL,
    Cliente         varchar(150) NULL,
    Criado          varchar(150) NULL,
    Modificado      varchar(50)  NULL
)
GO

CREATE TABLE LETRAS_LN (
    ID              bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ID_CB           bigint NULL,
    Codigo          varchar(50)  NULL,
    DataLetra       datetime NULL,
    DataVencimento  datetime NULL,
    Valor           decimal(18,3) NULL,
    NumCheque       varchar(50)  NULL,
    BancoCheque     varchar(100) NULL,
    DataCheque      datetime NULL,
    ValorCheque     decimal(18,3) NULL
)
GO

-- Bank deposit slips (ResTaloesDeposito): lines name the receipts (Pagamento =
-- PAGAMENTO_AUTO_CLI_CB.Codigo) deposited.
CREATE TABLE TALAO_DEPOSITO_CB (
    ID          bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo      varchar(50)  NULL,
    DataEmissao datetime NULL,
    Banco       varchar(100) NULL,
    Valor       decimal(18,3) NULL
)
GO

CREATE TABLE TALAO_DEPOSITO_LN (
    ID          bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ID_CB       bigint NULL,
    Pagamento   varchar(50)  NULL,
    Num_Cheque  varchar(50)  NULL,
    Banco       varchar(100) NULL,
    Data_Cheque datetime NULL,
    Valor       decimal(18,3) NULL
)
GO

-- Files attached to supplier payments, customer receipts (ImagensRecebimentosTable) and
-- deposit slips; Id_Documento is the header's Codigo_Auto / ID.
CREATE TABLE IMAGENS_PAGAMENTOS (
    Id              bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Documento    bigint NULL,
    Imagem          image NULL,
    Ficheiro        varchar(150) NULL,
    FileType        varchar(10)  NULL
)
GO

CREATE TABLE IMAGENS_RECEBIMENTOS (
    Id              bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Documento    bigint NULL,
    Imagem          image NULL,
    Ficheiro        varchar(150) NULL,
    FileType        varchar(10)  NULL
)
GO

CREATE TABLE IMAGENS_TALOES_DEPOSITO (
    Id              bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Documento    bigint NULL,
    Imagem          image NULL,
    Ficheiro        varchar(150) NULL,
    FileType        varchar(10)  NULL
)
GO

------------------------------------------------------------------------------------------------
-- Salespeople's commissions
------------------------------------------------------------------------------------------------

-- Older commission payments (Paga_Comissoes).
CREATE TABLE PAGAMENTOS_COMISSOES_CB (
    Id          bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Vendedor    int NULL,
    Data        datetime NULL,
    Valor_Total decimal(18,3) NULL
)
GO

CREATE TABLE PAGAMENTOS_COMISSOES_LN (
    ID          bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo      bigint NULL,
    CodRec      varchar(50)  NULL,
    Nome_Cliente varchar(150) NULL,
    Valor       decimal(18,3) NULL,
    Data        smalldatetime NULL,
    Percentagem decimal(18,3) NULL,
    Comissao    decimal(18,3) NULL
)
GO

-- Monthly commission per seller (FrmSellerCommissions). ID = yyyymm + seller(4) + '.' + n, as
-- computed by the code; rows are inserted with INSERT ... SELECT in this column order.
-- Correction holds the text of the corrected lines.
CREATE TABLE Commission (
    ID                  decimal(13,3) NOT NULL PRIMARY KEY,
    SellerID            int NULL,
    CTableID            int NULL,
    Year                smallint NULL,
    Month               tinyint NULL,
    Amount              decimal(18,3) NULL,
    Percentage          decimal(18,3) NULL,
    Correction          varchar(max) NULL,
    CorrectionAmount    decimal(18,3) NULL,
    IsArchived          bit NOT NULL DEFAULT 0,
    IsActive            bit NOT NULL DEFAULT 1,
    CreatedAt           datetime NULL,
    CreatedBy           varchar(32) NULL,
    UpdatedAt           datetime NULL,
    UpdatedBy           varchar(32) NULL
)
GO

-- Commission payments: ID = yyyymm + seller(4).
CREATE TABLE CommissionPayHeader (
    ID          int NOT NULL PRIMARY KEY,
    SellerID    int NULL,
    Date        datetime NULL,
    Amount      decimal(18,3) NULL,
    Commission  decimal(18,3) NULL,
    Correction  decimal(18,3) NULL,
    Total       decimal(18,3) NULL,
    IsActive    bit NOT NULL DEFAULT 1,
    CreatedAt   datetime NULL,
    CreatedBy   varchar(32) NULL,
    UpdatedAt   datetime NULL,
    UpdatedBy   varchar(32) NULL
)
GO

-- ID = HeaderID + '.' + row(4); PaymentLineID = PAGAMENTO_AUTO_CLI_LN.Codigo_Auto,
-- DocumentID = DOCUMENTO_CB.Codigo_Auto, CommissionID = Commission.ID.
CREATE TABLE CommissionPayBody (
    ID              decimal(18,4) NOT NULL PRIMARY KEY,
    HeaderID        int NULL,
    Code            varchar(32) NULL,
    TypeID          int NULL,
    CommissionID    decimal(13,3) NULL,
    PaymentLineID   bigint NULL,
    DocumentID      bigint NULL,
    RefDocumentID   bigint NULL,
    CTableID        int NULL,
    Amount          decimal(18,3) NULL,
    Percentage      decimal(18,3) NULL,
    Commission      decimal(18,3) NULL,
    IsActive        bit NOT NULL DEFAULT 1,
    CreatedAt       datetime NULL,
    CreatedBy       varchar(32) NULL,
    UpdatedAt       datetime NULL,
    UpdatedBy       varchar(32) NULL
)
GO

------------------------------------------------------------------------------------------------
-- Customer impairments (FrmImpairments; ImpairmentHeader/Body/IntervalTable)
------------------------------------------------------------------------------------------------

-- ID = MAX(ID) + 1, given by the code.
CREATE TABLE ImpairmentHeader (
    ID          int NOT NULL PRIMARY KEY,
    BeginDate   datetime NULL,
    EndDate     datetime NULL,
    Comments    varchar(255) NULL,
    IsActive    bit NOT NULL DEFAULT 1,
    CreatedAt   datetime NULL,
    CreatedBy   varchar(32) NULL,
    UpdatedAt   datetime NULL,
    UpdatedBy   varchar(32) NULL
)
GO

-- Age brackets (days since issue) and the percentage impaired.
CREATE TABLE ImpairmentInterval (
    ID              int NOT NULL PRIMARY KEY,
    Code            int NULL,
    IntervalType    varchar(1) NULL,
    BeginInterval   int NULL,
    EndInterval     int NULL,
    ValueType       varchar(1) NULL,
    Value           decimal(18,3) NULL,
    IsActive        bit NOT NULL DEFAULT 1,
    CreatedAt       datetime NULL,
    CreatedBy       varchar(32) NULL,
    UpdatedAt       datetime NULL,
    UpdatedBy       varchar(32) NULL
)
GO

-- Impairment lines. Rows come from ImpairmentBody_T9 by INSERT ... SELECT in this column order.
CREATE TABLE ImpairmentBody (
    ID                  int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Code                varchar(32) NULL,
    ParentID            int NULL,
    HeaderID            int NULL,
    TypeID              varchar(1) NULL,
    IntervalID          int NULL,
    IntervalValue       decimal(18,3) NULL,
    IssueDays           int NULL,
    IDocID              bigint NULL,
    IDocDebtTotal       decimal(18,3) NULL,
    IDocDebtAmount      decimal(18,3) NULL,
    IDocDebtTaxAmount   decimal(18,3) NULL,
    ITotal              decimal(18,3) NULL,
    IAmount             decimal(18,3) NULL,
    ITaxAmount          decimal(18,3) NULL,
    RDocID              bigint NULL,
    RTotal              decimal(18,3) NULL,
    RAmount             decimal(18,3) NULL,
    RTaxAmount          decimal(18,3) NULL,
    CustomerID          bigint NULL,
    IsLocked            bit NOT NULL DEFAULT 0,
    IsArchived          bit NOT NULL DEFAULT 0,
    IsActive            bit NOT NULL DEFAULT 1,
    CreatedAt           datetime NULL,
    CreatedBy           varchar(32) NULL,
    UpdatedAt           datetime NULL,
    UpdatedBy           varchar(32) NULL
)
GO

-- Work tables of one impairment run (FrmImpairments.Create), filled by INSERT ... SELECT without a
-- column list, so the column order is the code's. T0 numbers the candidate documents; T1-T5, T8,
-- T9 carry T0's rows (ID included); T6/T7 are per-customer totals.
CREATE TABLE ImpairmentBody_T0 (
    ID                  int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Code                varchar(32) NULL,
    ParentID            int NULL,
    HeaderID            int NULL,
    TypeID              varchar(1) NULL,
    IntervalID          int NULL,
    IntervalValue       decimal(18,3) NULL,
    IssueDays           int NULL,
    DocID               bigint NULL,
    DocDebtTotal        decimal(18,3) NULL,
    DocDebtAmount       decimal(18,3) NULL,
    DocDebtTaxAmount    decimal(18,3) NULL,
    Total               decimal(18,3) NULL,
    Amount              decimal(18,3) NULL,
    TaxAmount           decimal(18,3) NULL,
    CustomerID          bigint NULL
)
GO

CREATE TABLE ImpairmentBody_T1 (
    ID                  int NULL,
    Code                varchar(32) NULL,
    ParentID            int NULL,
    HeaderID            int NULL,
    TypeID              varchar(1) NULL,
    IntervalID          int NULL,
    IntervalValue       decimal(18,3) NULL,
    IssueDays           int NULL,
    DocID               bigint NULL,
    DocDebtTotal        decimal(18,3) NULL,
    DocDebtAmount       decimal(18,3) NULL,
    DocDebtTaxAmount    decimal(18,3) NULL,
    Total               decimal(18,3) NULL,
    Amount              decimal(18,3) NULL,
    TaxAmount           decimal(18,3) NULL,
    CustomerID          bigint NULL
)
GO

CREATE TABLE ImpairmentBody_T2 (
    ID                  int NULL,
    Code                varchar(32) NULL,
    ParentID            int NULL,
    HeaderID            int NULL,
    TypeID              varchar(1) NULL,
    IntervalID          int NULL,
    IntervalValue       decimal(18,3) NULL,
    IssueDays           int NULL,
    DocID               bigint NULL,
    DocDebtTotal        decimal(18,3) NULL,
    DocDebtAmount       decimal(18,3) NULL,
    DocDebtTaxAmount    decimal(18,3) NULL,
    Total               decimal(18,3) NULL,
    Amount              decimal(18,3) NULL,
    TaxAmount           decimal(18,3) NULL,
    CustomerID          bigint NULL
)
GO

CREATE TABLE ImpairmentBody_T3 (
    ID                  int NULL,
    Code                varchar(32) NULL,
    ParentID            int NULL,
    HeaderID            int NULL,
    TypeID              varchar(1) NULL,
    IntervalID          int NULL,
    IntervalValue       decimal(18,3) NULL,
    IssueDays           int NULL,
    DocID               bigint NULL,
    DocDebtTotal        decimal(18,3) NULL,
    DocDebtAmount       decimal(18,3) NULL,
    DocDebtTaxAmount    decimal(18,3) NULL,
    Total               decimal(18,3) NULL,
    Amount              decimal(18,3) NULL,
    TaxAmount           decimal(18,3) NULL,
    CustomerID          bigint NULL
)
GO

CREATE TABLE ImpairmentBody_T4 (
    ID                  int NULL,
    Code                varchar(32) NULL,
    ParentID            int NULL,
    HeaderID            int NULL,
    TypeID              varchar(1) NULL,
    IntervalID          int NULL,
    IntervalValue       decimal(18,3) NULL,
    IssueDays           int NULL,
    DocID               bigint NULL,
    DocDebtTotal        decimal(18,3) NULL,
    DocDebtAmount       decimal(18,3) NULL,
    DocDebtTaxAmount    decimal(18,3) NULL,
    Total               decimal(18,3) NULL,
    Amount              decimal(18,3) NULL,
    TaxAmount           decimal(18,3) NULL,
    CustomerID          bigint NULL
)
GO

CREATE TABLE ImpairmentBody_T5 (
    ID                  int NULL,
    Code                varchar(32) NULL,
    ParentID            int NULL,
    HeaderID            int NULL,
    TypeID              varchar(1) NULL,
    IntervalID          int NULL,
    IntervalValue       decimal(18,3) NULL,
    IssueDays           int NULL,
    DocID               bigint NULL,
    DocDebtTotal        decimal(18,3) NULL,
    DocDebtAmount       decimal(18,3) NULL,
    DocDebtTaxAmount    decimal(18,3) NULL,
    Total               decimal(18,3) NULL,
    Amount              decimal(18,3) NULL,
    TaxAmount           decimal(18,3) NULL,
    CustomerID          bigint NULL
)
GO

CREATE TABLE ImpairmentBody_T6 (
    HeaderID    int NULL,
    CustomerID  bigint NULL,
    Debit       decimal(18,3) NULL,
    Credit      decimal(18,3) NULL,
    Total       decimal(18,3) NULL
)
GO

CREATE TABLE ImpairmentBody_T7 (
    HeaderID    int NULL,
    CustomerID  bigint NULL,
    Debit       decimal(18,3) NULL,
    Credit      decimal(18,3) NULL,
    Total       decimal(18,3) NULL
)
GO

CREATE TABLE ImpairmentBody_T8 (
    ID                  int NULL,
    Code                varchar(32) NULL,
    ParentID            int NULL,
    HeaderID            int NULL,
    TypeID              varchar(1) NULL,
    IntervalID          int NULL,
    IntervalValue       decimal(18,3) NULL,
    IssueDays           int NULL,
    DocID               bigint NULL,
    DocDebtTotal        decimal(18,3) NULL,
    DocDebtAmount       decimal(18,3) NULL,
    DocDebtTaxAmount    decimal(18,3) NULL,
    Total               decimal(18,3) NULL,
    Amount              decimal(18,3) NULL,
    TaxAmount           decimal(18,3) NULL,
    CustomerID          bigint NULL
)
GO

CREATE TABLE ImpairmentBody_T9 (
    ID                  int NULL,
    Code                varchar(32) NULL,
    ParentID            int NULL,
    HeaderID            int NULL,
    TypeID              varchar(1) NULL,
    IntervalID          int NULL,
    IntervalValue       decimal(18,3) NULL,
    IssueDays           int NULL,
    DocID               bigint NULL,
    DocDebtTotal        decimal(18,3) NULL,
    DocDebtAmount       decimal(18,3) NULL,
    DocDebtTaxAmount    decimal(18,3) NULL,
    Total               decimal(18,3) NULL,
    Amount              decimal(18,3) NULL,
    TaxAmount           decimal(18,3) NULL,
    CustomerID          bigint NULL
)
GO

------------------------------------------------------------------------------------------------
-- Tables of the libraries: documents kept as PDF (SyleNex, DocHeader/DocBody, Google sign-in
-- tokens in Token) and the licence register of GarvaNix (Lic; no rows are shipped).
------------------------------------------------------------------------------------------------

CREATE TABLE DocHeader (
    Id          decimal(18,3) NOT NULL PRIMARY KEY,
    DocId       bigint NULL,
    DocType     smallint NULL,
    DocCode     varchar(16) NULL,
    Status      char(1) NULL,
    IsPrinted   bit NOT NULL DEFAULT 0,
    IsSigned    bit NOT NULL DEFAULT 0,
    IsEmailSent bit NOT NULL DEFAULT 0,
    IssuedAt    datetime NULL,
    IssuedBy    varchar(32) NULL,
    DeletedAt   datetime NULL,
    DeletedBy   varchar(32) NULL,
    PrintedAt   datetime NULL,
    PrintedBy   varchar(32) NULL,
    SignedAt    datetime NULL,
    SignedBy    varchar(32) NULL,
    EmailSentAt datetime NULL,
    EmailSentBy varchar(32) NULL,
    Hash        varchar(512) NULL,
    Signature   varchar(max) NULL,
    Uri         varchar(255) NULL,
    CreatedAt   datetime NULL,
    CreatedBy   varchar(32) NULL
)
GO

CREATE TABLE DocBody (
    Id              decimal(18,3) NOT NULL PRIMARY KEY,
    DocData         image NULL,
    DocDataDeleted  image NULL
)
GO

CREATE TABLE Token (
    Id      varchar(255) NOT NULL PRIMARY KEY,
    Json    nvarchar(max) NULL
)
GO

CREATE TABLE Lic (
    Id      smallint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    App     varchar(32) NULL,
    Usr     varchar(96) NULL,
    Lic     varchar(16) NULL,
    SNr     varchar(64) NULL,
    Dev     char(40)    NULL,
    UId     varchar(40) NULL,
    CIn     datetime    NULL
)
GO

------------------------------------------------------------------------------------------------
-- Views, functions and procedures the code reads
------------------------------------------------------------------------------------------------

-- The DataSet's second table over EMPRESA (EMPRESA1TableAdapter reads SELECT * FROM EMPRESA1).
CREATE VIEW EMPRESA1 AS
SELECT * FROM EMPRESA
GO

-- Customer current account: documents that still owe, one row each (Controlo_Deb_ClientesNEW,
-- ClientesList, MenuPrincipal's debt e-mails, ListaClientesVendedor). Debit documents: 1 FT,
-- 10 ND, 13 FS, 33 FT; credit documents: 11 and 34 NC. Pago = settled by receipts (value paid plus
-- discount) or the whole document once it is marked settled; Divida is negative for a credit.
-- Pagamento is the due date, Dias the days past it, Vendedor the seller's CodContabilistico.
CREATE VIEW CONTROLO_DEBITO_CLIENTES_NEW AS
SELECT
    dt.Codigo, dt.Cod_Cliente, dt.Cliente, dt.Emissao, dt.Pagamento,
    dt.Credito, dt.Debito, dt.Pago,
    CASE WHEN dt.Credito > 0 THEN dt.Pago - dt.Credito ELSE dt.Debito - dt.Pago END AS Divida,
    dt.Tipo_Doc, dt.Contencioso, dt.Vendedor,
    DATEDIFF(day, dt.Pagamento, GETDATE()) AS Dias
FROM (
    SELECT
        dcb.Codigo,
        dcb.Cod_Cliente,
        dcb.Nome_Cliente AS Cliente,
        dcb.DataEmissao AS Emissao,
        ISNULL(dcb.DataVencimento, dcb.DataEmissao) AS Pagamento,
        CASE WHEN dcb.Tipo_Doc IN (11, 34) THEN ISNULL(dcb.GrandTotal, 0) ELSE 0 END AS Credito,
        CASE WHEN dcb.Tipo_Doc IN (11, 34) THEN 0 ELSE ISNULL(dcb.GrandTotal, 0) END AS Debito,
        CASE WHEN dcb.Liquidado = 1 THEN ISNULL(dcb.GrandTotal, 0)
             ELSE ISNULL((SELECT SUM(ISNULL(pln.VPago, 0) + ISNULL(pln.VDesconto, 0))
                          FROM PAGAMENTO_AUTO_CLI_LN pln
                          INNER JOIN PAGAMENTO_AUTO_CLI_CB pcb ON pln.Codigo = pcb.Codigo_Auto
                          WHERE pln.Cod_Recibo = dcb.Codigo AND ISNULL(pcb.PaymentStatus, 'N') <> 'A'), 0)
        END AS Pago,
        dcb.Tipo_Doc,
        dcb.Contencioso,
        f.CodContabilistico AS Vendedor
    FROM DOCUMENTO_CB dcb
    LEFT OUTER JOIN FUNCIONARIOS f ON dcb.Vendedor = f.Codigo
    WHERE dcb.Tipo_Doc IN (1, 10, 11, 13, 33, 34)
        AND dcb.Emitir = 1
        AND ISNULL(dcb.InvoiceStatus, 'N') <> 'A'
) dt
WHERE dt.Debito + dt.Credito - dt.Pago <> 0
GO

-- The same list for the documents issued between @BeginDate and @EndDate, settled as at @EndDate
-- (Controlo_Deb_ClientesNEW "new query", FrmImpairments).
CREATE FUNCTION fn_SELECT_dbo_Controlo_Debito_Clientes (@BeginDate datetime, @EndDate datetime)
RETURNS TABLE
AS
RETURN (
SELECT
    dt.Codigo, dt.Cod_Cliente, dt.Cliente, dt.Emissao, dt.Pagamento,
    dt.Credito, dt.Debito, dt.Pago,
    CASE WHEN dt.Credito > 0 THEN dt.Pago - dt.Credito ELSE dt.Debito - dt.Pago END AS Divida,
    dt.Tipo_Doc, dt.Contencioso, dt.Vendedor,
    DATEDIFF(day, dt.Pagamento, GETDATE()) AS Dias
FROM (
    SELECT
        dcb.Codigo,
        dcb.Cod_Cliente,
        dcb.Nome_Cliente AS Cliente,
        dcb.DataEmissao AS Emissao,
        ISNULL(dcb.DataVencimento, dcb.DataEmissao) AS Pagamento,
        CASE WHEN dcb.Tipo_Doc IN (11, 34) THEN ISNULL(dcb.GrandTotal, 0) ELSE 0 END AS Credito,
        CASE WHEN dcb.Tipo_Doc IN (11, 34) THEN 0 ELSE ISNULL(dcb.GrandTotal, 0) END AS Debito,
        CASE WHEN dcb.Liquidado = 1 AND ISNULL(dcb.DataPago, dcb.DataEmissao) <= @EndDate THEN ISNULL(dcb.GrandTotal, 0)
             ELSE ISNULL((SELECT SUM(ISNULL(pln.VPago, 0) + ISNULL(pln.VDesconto, 0))
                          FROM PAGAMENTO_AUTO_CLI_LN pln
                          INNER JOIN PAGAMENTO_AUTO_CLI_CB pcb ON pln.Codigo = pcb.Codigo_Auto
                          WHERE pln.Cod_Recibo = dcb.Codigo AND ISNULL(pcb.PaymentStatus, 'N') <> 'A'
                              AND pcb.Data_Emissao <= @EndDate), 0)
        END AS Pago,
        dcb.Tipo_Doc,
        dcb.Contencioso,
        f.CodContabilistico AS Vendedor
    FROM DOCUMENTO_CB dcb
    LEFT OUTER JOIN FUNCIONARIOS f ON dcb.Vendedor = f.Codigo
    WHERE dcb.Tipo_Doc IN (1, 10, 11, 13, 33, 34)
        AND dcb.Emitir = 1
        AND ISNULL(dcb.InvoiceStatus, 'N') <> 'A'
        AND dcb.DataEmissao BETWEEN @BeginDate AND @EndDate
) dt
WHERE dt.Debito + dt.Credito - dt.Pago <> 0
)
GO

-- Supplier current account (Controlo_Deb_FornecedoresNEW): debit documents 14 supplier invoice,
-- 17 supplier debit note; credit documents 18 supplier credit note. CodDocFor is the
-- supplier's own number; Emissao its date when given.
CREATE VIEW CONTROLO_DEBITO_FORNECEDORES_NEW AS
SELECT
    dt.Codigo, dt.CodDocFor, dt.Cod_Fornecedor, dt.Fornecedor, dt.Emissao, dt.Pagamento,
    dt.Credito, dt.Debito, dt.Pago,
    CASE WHEN dt.Credito > 0 THEN dt.Pago - dt.Credito ELSE dt.Debito - dt.Pago END AS Divida,
    dt.Tipo_Doc, dt.Contencioso,
    DATEDIFF(day, dt.Pagamento, GETDATE()) AS Dias
FROM (
    SELECT
        dcb.Codigo,
        dcb.CodDocFor,
        dcb.Cod_Cliente AS Cod_Fornecedor,
        dcb.Nome_Cliente AS Fornecedor,
        ISNULL(dcb.DataDocFor, dcb.DataEmissao) AS Emissao,
        ISNULL(dcb.DataVencimento, ISNULL(dcb.DataDocFor, dcb.DataEmissao)) AS Pagamento,
        CASE WHEN dcb.Tipo_Doc = 18 THEN ISNULL(dcb.GrandTotal, 0) ELSE 0 END AS Credito,
        CASE WHEN dcb.Tipo_Doc = 18 THEN 0 ELSE ISNULL(dcb.GrandTotal, 0) END AS Debito,
        CASE WHEN dcb.Liquidado = 1 THEN ISNULL(dcb.GrandTotal, 0)
             ELSE ISNULL((SELECT SUM(ISNULL(pln.VPago, 0) + ISNULL(pln.VDesconto, 0))
                          FROM PAGAMENTO_AUTO_FORN_LN pln
                          INNER JOIN PAGAMENTO_AUTO_FORN_CB pcb ON pln.Codigo = pcb.Codigo_Auto
                          WHERE pln.Cod_Recibo = dcb.Codigo AND ISNULL(pcb.PaymentStatus, 'N') <> 'A'), 0)
        END AS Pago,
        dcb.Tipo_Doc,
        dcb.Contencioso
    FROM DOCUMENTO_CB dcb
    WHERE dcb.Tipo_Doc IN (14, 17, 18)
        AND dcb.Emitir = 1
        AND ISNULL(dcb.InvoiceStatus, 'N') <> 'A'
) dt
WHERE dt.Debito + dt.Credito - dt.Pago <> 0
GO

CREATE FUNCTION fn_SELECT_dbo_Controlo_Debito_Fornecedores (@BeginDate datetime, @EndDate datetime)
RETURNS TABLE
AS
RETURN (
SELECT
    dt.Codigo, dt.CodDocFor, dt.Cod_Fornecedor, dt.Fornecedor, dt.Emissao, dt.Pagamento,
    dt.Credito, dt.Debito, dt.Pago,
    CASE WHEN dt.Credito > 0 THEN dt.Pago - dt.Credito ELSE dt.Debito - dt.Pago END AS Divida,
    dt.Tipo_Doc, dt.Contencioso,
    DATEDIFF(day, dt.Pagamento, GETDATE()) AS Dias
FROM (
    SELECT
        dcb.Codigo,
        dcb.CodDocFor,
        dcb.Cod_Cliente AS Cod_Fornecedor,
        dcb.Nome_Cliente AS Fornecedor,
        ISNULL(dcb.DataDocFor, dcb.DataEmissao) AS Emissao,
        ISNULL(dcb.DataVencimento, ISNULL(dcb.DataDocFor, dcb.DataEmissao)) AS Pagamento,
        CASE WHEN dcb.Tipo_Doc = 18 THEN ISNULL(dcb.GrandTotal, 0) ELSE 0 END AS Credito,
        CASE WHEN dcb.Tipo_Doc = 18 THEN 0 ELSE ISNULL(dcb.GrandTotal, 0) END AS Debito,
        CASE WHEN dcb.Liquidado = 1 AND ISNULL(dcb.DataPago, dcb.DataEmissao) <= @EndDate THEN ISNULL(dcb.GrandTotal, 0)
             ELSE ISNULL((SELECT SUM(ISNULL(pln.VPago, 0) + ISNULL(pln.VDesconto, 0))
                          FROM PAGAMENTO_AUTO_FORN_LN pln
                          INNER JOIN PAGAMENTO_AUTO_FORN_CB pcb ON pln.Codigo = pcb.Codigo_Auto
                          WHERE pln.Cod_Recibo = dcb.Codigo AND ISNULL(pcb.PaymentStatus, 'N') <> 'A'
                              AND pcb.Data_Emissao <= @EndDate), 0)
        END AS Pago,
        dcb.Tipo_Doc,
        dcb.Contencioso
    FROM DOCUMENTO_CB dcb
    WHERE dcb.Tipo_Doc IN (14, 17, 18)
        AND dcb.Emitir = 1
        AND ISNULL(dcb.InvoiceStatus, 'N') <> 'A'
        AND ISNULL(dcb.DataDocFor, dcb.DataEmissao) BETWEEN @BeginDate AND @EndDate
) dt
WHERE dt.Debito + dt.Credito - dt.Pago <> 0
)
GO

-- Credit left on account: the credit of each customer's latest receipt (Codigo = customer code),
-- shown as negative debt. Same rule as the code's own "Pagamentos" CTE.
CREATE VIEW vw_creditos_anteriores AS
SELECT
    pc.Cod_Cliente AS Codigo,
    pc.Nome_Cliente AS Cliente,
    pc.Data_Emissao AS Emissao,
    pc.Data_Emissao AS Pagamento,
    pc.Credito,
    CAST(0 AS decimal(18,3)) AS Debito,
    CAST(0 AS decimal(18,3)) AS Pago,
    -pc.Credito AS Divida,
    CAST(NULL AS int) AS Tipo_doc
FROM PAGAMENTO_AUTO_CLI_CB pc
WHERE pc.Codigo_Auto IN (SELECT MAX(Codigo_Auto) FROM PAGAMENTO_AUTO_CLI_CB GROUP BY Cod_Cliente)
    AND ISNULL(pc.PaymentStatus, 'N') <> 'A'
    AND pc.Credito > 0
GO

CREATE VIEW vw_creditos_anteriores_For AS
SELECT
    pf.Cod_Fornecedor AS Codigo,
    pf.Nome_Fornecedor AS Fornecedor,
    pf.Data_Emissao AS Emissao,
    pf.Data_Emissao AS Pagamento,
    pf.Credito,
    CAST(0 AS decimal(18,3)) AS Debito,
    CAST(0 AS decimal(18,3)) AS Pago,
    -pf.Credito AS Divida,
    CAST(NULL AS int) AS Tipo_doc
FROM PAGAMENTO_AUTO_FORN_CB pf
WHERE pf.Codigo_Auto IN (SELECT MAX(Codigo_Auto) FROM PAGAMENTO_AUTO_FORN_CB GROUP BY Cod_Fornecedor)
    AND ISNULL(pf.PaymentStatus, 'N') <> 'A'
    AND pf.Credito > 0
GO

-- Open documents of a customer / supplier for a new receipt / payment (the *_OLD payment forms;
-- Codigo = customer / supplier code). Total is the document total, Valor the total before the
-- prompt-payment discount.
CREATE VIEW pagamento_auto_clientes_new AS
SELECT
    cd.Codigo AS Documento,
    cd.Cod_Cliente AS Codigo,
    cd.Cliente,
    cd.Emissao,
    ISNULL(dcb.GrandTotal, 0) + ISNULL(dcb.ValorDescPP, 0) AS Valor,
    ISNULL(dcb.ValorDescPP, 0) AS Desconto,
    ISNULL(dcb.GrandTotal, 0) AS Total,
    cd.Divida,
    cd.Tipo_Doc
FROM CONTROLO_DEBITO_CLIENTES_NEW cd
INNER JOIN DOCUMENTO_CB dcb ON cd.Codigo = dcb.Codigo
GO

CREATE VIEW pagamento_auto_fornecedores_new AS
SELECT
    cd.Codigo AS Documento,
    cd.CodDocFor,
    cd.Cod_Fornecedor AS Codigo,
    cd.Fornecedor,
    cd.Emissao,
    ISNULL(dcb.GrandTotal, 0) + ISNULL(dcb.ValorDescPP, 0) AS Valor,
    ISNULL(dcb.ValorDescPP, 0) AS Desconto,
    ISNULL(dcb.GrandTotal, 0) AS Total,
    cd.Divida,
    cd.Tipo_Doc
FROM CONTROLO_DEBITO_FORNECEDORES_NEW cd
INNER JOIN DOCUMENTO_CB dcb ON cd.Codigo = dcb.Codigo
GO

-- Receipts issued: the older RECIBOS_* register (Recibos_Pagos, counted by ResPagamentos) and,
-- in the _NEW views, together with the current receipts (PAGAMENTO_AUTO_*_CB, not cancelled).
CREATE VIEW Recibos_Pagos AS
SELECT ln.CodRecPago AS Codigo, cb.Cod_Cliente, cb.Nome_Cliente, ln.Data_Pago, ln.Valor AS GrandTotal
FROM RECIBOS_LN ln
INNER JOIN RECIBOS_CB cb ON ln.Codigo = cb.Codigo_Auto
GO

CREATE VIEW RECIBOS_PAGOS_NEW AS
SELECT Codigo, Cod_Cliente, Nome_Cliente, Data_Pago, GrandTotal FROM Recibos_Pagos
UNION ALL
SELECT Codigo, Cod_Cliente, Nome_Cliente, Data_Emissao, GrandTotal
FROM PAGAMENTO_AUTO_CLI_CB
WHERE ISNULL(PaymentStatus, 'N') <> 'A'
GO

CREATE VIEW Recibos_Pagos_FOR AS
SELECT ln.CodRecPago AS Codigo, cb.Cod_Fornecedor, cb.Nome_Fornecedor, ln.Data_Pago, ln.Valor AS GrandTotal
FROM RECIBOS_FOR_LN ln
INNER JOIN RECIBOS_FOR_CB cb ON ln.Codigo = cb.Codigo_Auto
GO

CREATE VIEW Recibos_Pagos_For_New AS
SELECT Codigo, Cod_Fornecedor, Nome_Fornecedor, Data_Pago, GrandTotal FROM Recibos_Pagos_FOR
UNION ALL
SELECT Codigo, Cod_Fornecedor, Nome_Fornecedor, Data_Emissao, GrandTotal
FROM PAGAMENTO_AUTO_FORN_CB
WHERE ISNULL(PaymentStatus, 'N') <> 'A'
GO

-- Sales per seller for the VendasPorVendedor report; VENDEDOR = the seller's CodContabilistico.
-- Credit notes count negative.
CREATE VIEW TOTALVENDASVENDEDOR AS
SELECT
    f.CodContabilistico AS VENDEDOR,
    f.Nome AS NomeVendedor,
    dcb.Tipo_Doc,
    dcb.Codigo,
    dcb.DataEmissao,
    dcb.Cod_Cliente,
    dcb.Nome_Cliente,
    CASE WHEN dcb.Tipo_Doc IN (11, 34) THEN -1 ELSE 1 END * ISNULL(dcb.ValorTotal, 0) AS ValorTotal,
    CASE WHEN dcb.Tipo_Doc IN (11, 34) THEN -1 ELSE 1 END * ISNULL(dcb.ValorIva, 0) AS ValorIva,
    CASE WHEN dcb.Tipo_Doc IN (11, 34) THEN -1 ELSE 1 END * ISNULL(dcb.GrandTotal, 0) AS GrandTotal
FROM DOCUMENTO_CB dcb
INNER JOIN FUNCIONARIOS f ON dcb.Vendedor = f.Codigo
WHERE dcb.Tipo_Doc IN (1, 10, 11, 13, 33, 34)
    AND dcb.Emitir = 1
    AND ISNULL(dcb.InvoiceStatus, 'N') <> 'A'
GO

-- Sales per seller as paid by receipts (VendasPorVendedorLiquidado report): one row per receipt
-- line, Data_Pago = the receipt's date.
CREATE VIEW TOTALVENDASVENDEDOR_LIQUIDADO_NEW AS
SELECT
    f.CodContabilistico AS VENDEDOR,
    f.Nome AS NomeVendedor,
    dcb.Tipo_Doc,
    dcb.Codigo,
    dcb.DataEmissao,
    dcb.Cod_Cliente,
    dcb.Nome_Cliente,
    pcb.Codigo AS Recibo,
    pcb.Data_Emissao AS Data_Pago,
    ISNULL(dcb.GrandTotal, 0) AS GrandTotal,
    ISNULL(pln.VPago, 0) AS Valor_Pago
FROM PAGAMENTO_AUTO_CLI_LN pln
INNER JOIN PAGAMENTO_AUTO_CLI_CB pcb ON pln.Codigo = pcb.Codigo_Auto
INNER JOIN DOCUMENTO_CB dcb ON pln.Cod_Recibo = dcb.Codigo
INNER JOIN FUNCIONARIOS f ON dcb.Vendedor = f.Codigo
WHERE ISNULL(pcb.PaymentStatus, 'N') <> 'A'
GO

-- Lines of an older commission payment (Pag_Comissoes report; CODIGO = PAGAMENTOS_COMISSOES_CB.Id).
CREATE VIEW VW_LINHAS_COMISSOES AS
SELECT ln.Codigo, ln.CodRec, ln.Nome_Cliente, ln.Valor, ln.Data, ln.Percentagem, ln.Comissao,
       cb.Vendedor, cb.Data AS Data_Pagamento, cb.Valor_Total
FROM PAGAMENTOS_COMISSOES_LN ln
INNER JOIN PAGAMENTOS_COMISSOES_CB cb ON ln.Codigo = cb.Id
GO

-- Stock on hand of the stock-managed products, in the SAF-T stock file's order (ComunicaStocksOLD
-- reads columns 0-5 by position; Inventario by name); PrecoVenda is the latest price-table price.
-- No category or unit reads as empty text: both screens pass the cells on as strings and write "Un" for an empty unit.
CREATE VIEW VW_Stocks AS
SELECT
    ISNULL(p.TipoInventario, '') AS Productcategory,
    p.Codigo AS ProductCode,
    p.Descricao AS ProductDescription,
    ISNULL(p.CBarras, p.Codigo) AS ProductNumberCode,
    ISNULL(p.Existencias, 0) AS ClosingStockQuantity,
    ISNULL(um.Descricao, '') AS UnitOfMeasure,
    ISNULL((SELECT TOP 1 tl.Preco FROM TBPRECOS_LN tl WHERE tl.CodProduto = p.Codigo ORDER BY tl.ID DESC), 0) AS PrecoVenda
FROM PRODUTOS p
LEFT OUTER JOIN UMedida um ON p.UM_Venda = um.Cod_UM
WHERE p.Move_Stock = 1
GO

CREATE VIEW VW_Stocks_com_pvp AS
SELECT Productcategory, ProductCode, ProductDescription, ProductNumberCode, ClosingStockQuantity,
       UnitOfMeasure, PrecoVenda
FROM VW_Stocks
GO

-- Price-table lines with the product's description and category (ListaPrecos reports).
CREATE VIEW VW_TBPRECOS_LN2 AS
SELECT
    tl.ID,
    tl.ID_CB,
    tl.CodProduto,
    p.Descricao,
    p.Categoria,
    p.SubCategoria,
    tl.Preco,
    tl.MdCalculo,
    mc.Descricao AS ModoCalculo,
    um.Descricao AS UMedida
FROM TBPRECOS_LN tl
INNER JOIN PRODUTOS p ON tl.CodProduto = p.Codigo
LEFT OUTER JOIN Modo_Calculo mc ON tl.MdCalculo = mc.Cod_Modo
LEFT OUTER JOIN UMedida um ON p.UM_Venda = um.Cod_UM
WHERE tl.Visivel = 1 OR tl.Visivel IS NULL
GO

-- Document header and lines for the document reports (MenuPrincipal, VCompromisso).
CREATE VIEW VW_CABEC_DOCS AS
SELECT dcb.*, td.Descricao AS TipoDocumento, td.Abreviatura
FROM DOCUMENTO_CB dcb
LEFT OUTER JOIN TIPOS_DOCUMENTOS td ON dcb.Tipo_Doc = td.Codigo
GO

CREATE VIEW VIEW_LINHAS_DOCS AS
SELECT dln.*, p.Categoria, p.SubCategoria
FROM DOCUMENTO_LN dln
LEFT OUTER JOIN PRODUTOS p ON dln.Cod_Prod = p.Codigo
GO

-- Cost of goods sold (FrmStockTALNENIX, INSERT ... EXEC into a table of these five columns):
-- one row per sales document issued between the dates, lines of products of type @ProductType
-- (PRODUTOS.Tipo: 'P' product, 'S' service, 'T' transport; NULL all). spSELECT_dbo_CMV_Sales
-- values the lines not bought for the sale at the product's average cost (TBPRECOS_LN.PRECO_MEDIO);
-- spSELECT_dbo_CMV_SalesPurchases gives, for lines exported from a purchase document
-- (DocumentExport), the purchase line's value. Credit notes count negative.
CREATE PROCEDURE spSELECT_dbo_CMV_Sales
    @BeginDate datetime,
    @EndDate datetime,
    @ProductType char(1) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT
        dcb.Tipo_Doc AS DocTypeID,
        td.Descricao AS DocTypeDescription,
        dcb.Codigo AS DocCode,
        CAST(SUM(CASE WHEN dcb.Tipo_Doc IN (11, 34) THEN -1 ELSE 1 END * ISNULL(dln.Preco_Total, 0)) AS decimal(18,3)) AS SalesAmount,
        CAST(SUM(CASE WHEN dcb.Tipo_Doc IN (11, 34) THEN -1 ELSE 1 END
            * CASE WHEN EXISTS (SELECT 1 FROM DocumentExport de
                                WHERE de.DLineId = dln.Codigo_Auto AND de.IsActive = 1 AND de.IsDeleted = 0
                                    AND de.STypeId IN (14, 15, 16, 22, 23))
                   THEN 0
                   ELSE ISNULL(dln.Quantidade, 0)
                        * ISNULL((SELECT TOP 1 tl.PRECO_MEDIO FROM TBPRECOS_LN tl WHERE tl.CodProduto = dln.Cod_Prod ORDER BY tl.ID DESC), 0)
              END) AS decimal(18,3)) AS PurchasesAmount
    FROM DOCUMENTO_CB dcb
    INNER JOIN DOCUMENTO_LN dln ON dln.Codigo = dcb.Codigo_Auto
    LEFT OUTER JOIN PRODUTOS p ON dln.Cod_Prod = p.Codigo
    LEFT OUTER JOIN TIPOS_DOCUMENTOS td ON dcb.Tipo_Doc = td.Codigo
    WHERE dcb.Tipo_Doc IN (1, 10, 11, 13, 33, 34)
        AND dcb.Emitir = 1
        AND ISNULL(dcb.InvoiceStatus, 'N') <> 'A'
        AND dcb.DataEmissao BETWEEN @BeginDate AND @EndDate
        AND (@ProductType IS NULL OR p.Tipo = @ProductType)
    GROUP BY dcb.Tipo_Doc, td.Descricao, dcb.Codigo
END
GO

CREATE PROCEDURE spSELECT_dbo_CMV_SalesPurchases
    @BeginDate datetime,
    @EndDate datetime,
    @ProductType char(1) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT
        dcb.Tipo_Doc AS DocTypeID,
        td.Descricao AS DocTypeDescription,
        dcb.Codigo AS DocCode,
        CAST(0 AS decimal(18,3)) AS SalesAmount,
        CAST(SUM(CASE WHEN dcb.Tipo_Doc IN (11, 34) THEN -1 ELSE 1 END
            * ISNULL(dln.Quantidade, 0) * ISNULL(sln.Preco_Unit, 0)) AS decimal(18,3)) AS PurchasesAmount
    FROM DOCUMENTO_CB dcb
    INNER JOIN DOCUMENTO_LN dln ON dln.Codigo = dcb.Codigo_Auto
    INNER JOIN DocumentExport de ON de.DLineId = dln.Codigo_Auto AND de.IsActive = 1 AND de.IsDeleted = 0
        AND de.STypeId IN (14, 15, 16, 22, 23)
    INNER JOIN DOCUMENTO_LN sln ON sln.Codigo_Auto = de.SLineId
    LEFT OUTER JOIN PRODUTOS p ON dln.Cod_Prod = p.Codigo
    LEFT OUTER JOIN TIPOS_DOCUMENTOS td ON dcb.Tipo_Doc = td.Codigo
    WHERE dcb.Tipo_Doc IN (1, 10, 11, 13, 33, 34)
        AND dcb.Emitir = 1
        AND ISNULL(dcb.InvoiceStatus, 'N') <> 'A'
        AND dcb.DataEmissao BETWEEN @BeginDate AND @EndDate
        AND (@ProductType IS NULL OR p.Tipo = @ProductType)
    GROUP BY dcb.Tipo_Doc, td.Descricao, dcb.Codigo
END
GO

-- Database backup (Principal, CommandType.StoredProcedure): @Param1 is the file name the server
-- writes (CONFIGURACOES.PBACKUPLOCAL + "Iddmmyyyy.bak").
CREATE PROCEDURE BackupBrirobex
    @Param1 varchar(163)
AS
BACKUP DATABASE NewIndustry TO DISK = @Param1
GO
