-- NewIndustryImages: files attached to documents (FrmFileToDoc opens the main connection string with
-- "NewIndustry" replaced by "NewIndustryImages"; NewIndustry's IMAGENS_DOCUMENTO is a synonym of this
-- table). Id_Documento = NewIndustry's DOCUMENTO_CB.Codigo_Auto.
CREATE TABLE Imagens_Documento (
    Id              bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Documento    bigint NULL,
    Imagem          image NULL,
    Ficheiro        varchar(150) NULL,
    FileType        varchar(10)  NULL
)
GO
