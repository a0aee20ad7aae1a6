-- NewIndustryImages2018: files attached to documents issued before 2019 (Imagens_Doc and
-- Documentos read it through the main connection string with "NewIndustry" replaced by
-- "NewIndustryImages2018"). Id_Documento = NewIndustry's DOCUMENTO_CB.Codigo_Auto.
CREATE TABLE IMAGENS_DOCUMENTO2018 (
    Id              bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Documento    bigint NULL,
    Imagem          image NULL,
    Ficheiro        varchar(150) NULL,
    FileType        varchar(10)  NULL
)
GO
