-- NewIndustryDoc: PDF copies of customer receipts (Pagamentos_Automaticos_ClientesNew writes and
-- reads DocData through the main connection string with "NewIndustry" replaced by
-- "NewIndustryDoc"). Code = receipt code, DocCode = document code.
CREATE TABLE DocData (
    ID              bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Code            varchar(20) NOT NULL,
    DocCode         varchar(16) NULL,
    Status          char(1)     NULL,
    IsDuplicated    bit NOT NULL DEFAULT 0,
    IsLocked        bit NOT NULL DEFAULT 0,
    IssueDate       datetime NULL,
    DocXML          xml NULL,
    FileData        image NULL,
    CreatedAt       datetime NULL,
    CreatedBy       varchar(32) NULL,
    IsActive        bit NOT NULL DEFAULT 1
)
GO
