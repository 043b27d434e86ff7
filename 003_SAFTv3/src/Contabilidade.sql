-- Tables of the accounting database that 003_SAFTv3 reads for the accounting SAF-T file (CodSAFT CTB).
-- Dates are 'yyyy-MM-dd' text, amounts decimal, ids int. SAFT_ENTIDADE is created by the program.
CREATE TABLE TipoDocumento (
    IdTipoDoc int NOT NULL PRIMARY KEY, CodTipoDoc nvarchar(10) NULL, DescTipoDoc nvarchar(50) NULL,
    SaftTipoDoc int NOT NULL DEFAULT 0, DescSaftTipoDoc nvarchar(50) NULL, SAFTMovTipoDoc int NOT NULL DEFAULT 0)
GO
CREATE TABLE Conta (
    IdConta int NOT NULL PRIMARY KEY, CodConta nvarchar(20) NOT NULL, DescConta nvarchar(100) NULL,
    DebConta0 decimal(15,2) NULL DEFAULT 0, CreConta0 decimal(15,2) NULL DEFAULT 0,
    SAFTConta int NOT NULL DEFAULT 0, PaisConta nvarchar(50) NULL, NCTRConta nvarchar(20) NULL, LigaConta int NOT NULL DEFAULT 0)
GO
CREATE TABLE Entidade (
    IdEnt int NOT NULL PRIMARY KEY, CodEnt nvarchar(20) NOT NULL, TipoEnt int NULL, NomeEnt nvarchar(50) NULL,
    MoraEnt nvarchar(50) NULL, LocaEnt nvarchar(50) NULL, CPostalEnt nvarchar(50) NULL, NIFEnt nvarchar(20) NULL,
    PaisEnt nvarchar(50) NULL, WebEnt nvarchar(100) NULL, EmailEnt nvarchar(100) NULL, Registo nvarchar(10) NULL)
GO
CREATE TABLE Diario (
    IdDiario int NOT NULL PRIMARY KEY, CodDiario nvarchar(10) NOT NULL, DescDiario nvarchar(50) NULL)
GO
CREATE TABLE Movimento (
    IdMov int IDENTITY(1,1) NOT NULL PRIMARY KEY, IdDiario int NOT NULL, IdTipoDoc int NOT NULL, NumMov nvarchar(20) NOT NULL,
    MesMov int NOT NULL, DataMov nvarchar(10) NOT NULL, CodConta nvarchar(20) NOT NULL, DescMov nvarchar(100) NULL,
    DebitoMov decimal(15,2) NOT NULL DEFAULT 0, CreditoMov decimal(15,2) NOT NULL DEFAULT 0, NCtrMov nvarchar(20) NULL,
    InsertDate datetime NULL, UserMov nvarchar(20) NULL)
GO
CREATE TABLE ConfigParam (
    CodKey int NOT NULL PRIMARY KEY, ValueKey nvarchar(50) NULL)
GO
