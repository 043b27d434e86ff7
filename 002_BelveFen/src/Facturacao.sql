-- Tables of the invoicing database that 002_BelveFen and 003_SAFTv3 read and write.
-- Account entries (CCorrente) carry their amounts with VAT included.
-- Dates are 'yyyy-MM-dd' text, amounts decimal, ids int.
CREATE TABLE TipoDocumento (
    IdTipoDoc int NOT NULL PRIMARY KEY, CodTipoDoc nvarchar(10) NULL, DesTipoDoc nvarchar(50) NULL,
    SaftTipoDoc int NULL, NumUltDoc int NOT NULL DEFAULT 0, DescEmiDoc nvarchar(50) NULL,
    NDigNumDoc int NULL, DestTipoDoc int NULL, TipoDoc int NULL, TipoCCDoc int NULL, SerieTipoDoc nvarchar(10) NULL)
GO
CREATE TABLE Cliente (
    IdEntidade int NOT NULL PRIMARY KEY, CodEntidade nvarchar(20) NULL, NomeEntidade nvarchar(100) NULL,
    MoraEntidade nvarchar(100) NULL, LocaEntidade nvarchar(50) NULL, CPostalEntidade nvarchar(30) NULL,
    NCtrEntidade nvarchar(20) NULL, ExtIdEntidade nvarchar(20) NULL, IdPais int NULL, TeleEntidade nvarchar(20) NULL,
    FaxEntidade nvarchar(20) NULL, EMailEntidade nvarchar(100) NULL, PaginaWebEntidade nvarchar(100) NULL, Registo nvarchar(10) NULL)
GO
CREATE TABLE Armazem (
    IdArmazem int NOT NULL PRIMARY KEY, CodArmazem nvarchar(10) NULL, DescArmazem nvarchar(50) NULL)
GO
CREATE TABLE Produto (
    IdProduto int NOT NULL PRIMARY KEY, RefProduto nvarchar(30) NULL, CodBarraProduto nvarchar(30) NULL,
    DescProduto nvarchar(100) NULL, UnidProduto nvarchar(20) NULL, UnidLinProduto int NOT NULL DEFAULT 0,
    DescUniLinProduto nvarchar(30) NULL, DimXProduto decimal(15,3) NOT NULL DEFAULT 0, IdFamilia int NULL,
    SAFTProduto int NULL, Registo nvarchar(10) NULL)
GO
CREATE TABLE ProdutoCliente (
    IdCliente int NOT NULL, IdProduto int NOT NULL, RefProdCliente nvarchar(20) NULL,
    ControloUser nvarchar(20) NULL, ControloData nvarchar(10) NULL, Registo nvarchar(10) NULL)
GO
CREATE TABLE ProdutoLote (
    IdLote int NOT NULL PRIMARY KEY, IdProduto int NULL, Lote nvarchar(30) NULL)
GO
CREATE TABLE Documento (
    IdDocumento int IDENTITY(1,1) NOT NULL PRIMARY KEY, IdTipoDoc int NOT NULL, NumDocumento int NOT NULL,
    TxtNumDocumento nvarchar(30) NULL, IdEntidade int NOT NULL, NomeCliente nvarchar(100) NULL,
    MoradaCliente nvarchar(100) NULL, LocalidadeCliente nvarchar(50) NULL, CpostalCliente nvarchar(30) NULL,
    NContribuinteCliente nvarchar(20) NULL, DataEmiDocumento nvarchar(10) NULL, DataVencDocumento nvarchar(10) NULL,
    DataCarga nvarchar(10) NULL, DataDescarga nvarchar(10) NULL, Facturado int NOT NULL DEFAULT 0,
    IdMoedaDocumento int NULL, MoedaDocumento int NULL, IdArmazemRef int NULL, RefExtDocumento nvarchar(50) NULL,
    ObsDoc nvarchar(250) NULL, LocalDescarga nvarchar(50) NULL, TipoDestDocumento int NULL,
    MeioExpDocumento nvarchar(50) NULL, SAFT_Assinatura nvarchar(200) NULL, SAFT_VersaoRSA nvarchar(10) NULL,
    SAFT_TxtNo nvarchar(30) NULL, DataDisp1Documento nvarchar(10) NULL, LocalCarga nvarchar(50) NULL, InsertDate datetime NULL,
    TotIva decimal(15,2) NOT NULL DEFAULT 0,
    TotIli decimal(15,2) NOT NULL DEFAULT 0, TotDesc decimal(15,2) NOT NULL DEFAULT 0, TotDoc decimal(15,2) NOT NULL DEFAULT 0,
    Iva1 decimal(5,2) NOT NULL DEFAULT -1, IncIva1 decimal(15,2) NOT NULL DEFAULT 0, ValIva1 decimal(15,2) NOT NULL DEFAULT 0,
    Iva2 decimal(5,2) NOT NULL DEFAULT -1, IncIva2 decimal(15,2) NOT NULL DEFAULT 0, ValIva2 decimal(15,2) NOT NULL DEFAULT 0,
    Iva3 decimal(5,2) NOT NULL DEFAULT -1, IncIva3 decimal(15,2) NOT NULL DEFAULT 0, ValIva3 decimal(15,2) NOT NULL DEFAULT 0,
    Iva4 decimal(5,2) NOT NULL DEFAULT -1, IncIva4 decimal(15,2) NOT NULL DEFAULT 0, ValIva4 decimal(15,2) NOT NULL DEFAULT 0,
    ControloUser nvarchar(20) NULL, ControloData nvarchar(10) NULL, Registo nvarchar(10) NULL)
GO
CREATE TABLE LinhaDocumento (
    IdDocumento int NOT NULL, NumLinhaDoc int NOT NULL, IdProduto int NOT NULL, RefProduto nvarchar(30) NULL,
    DesProduto nvarchar(100) NULL, UnidLinhaDoc nvarchar(20) NULL, PvpLinhaDoc decimal(15,4) NOT NULL DEFAULT 0,
    Desc1LinhaDoc decimal(5,2) NOT NULL DEFAULT 0, Desc2LinhaDoc decimal(5,2) NOT NULL DEFAULT 0,
    IvaLinhaDoc decimal(5,2) NOT NULL DEFAULT 0, LiquidoLinhaDoc decimal(15,2) NOT NULL DEFAULT 0,
    IliquidoLinhaDoc decimal(15,2) NOT NULL DEFAULT 0, TotIvaLinhaDoc decimal(15,2) NOT NULL DEFAULT 0,
    TotDescLinhaDoc decimal(15,2) NOT NULL DEFAULT 0, PvpRefLinhaDoc decimal(15,4) NULL, DtFimEncLinhaDoc nvarchar(10) NULL,
    IdArmazemLinhaDoc int NULL, QuantLinhaDoc decimal(15,3) NOT NULL DEFAULT 0, DescElemLinhaDoc nvarchar(30) NULL,
    NumElemLinhaDoc decimal(15,3) NOT NULL DEFAULT 0, DimXLinhaDoc decimal(15,3) NOT NULL DEFAULT 0,
    ObsLinhaDoc nvarchar(20) NULL, IdLote int NULL, IdDocOrigem int NULL,
    ControloUser nvarchar(20) NULL, ControloData nvarchar(10) NULL, Registo nvarchar(10) NULL,
    PRIMARY KEY (IdDocumento, NumLinhaDoc))
GO
CREATE TABLE Familia (
    IdFamilia int NOT NULL PRIMARY KEY, DescFamilia nvarchar(50) NULL)
GO
CREATE TABLE GrupoRefCC (
    IdGrupoRefCC int NOT NULL PRIMARY KEY, DescGrupoRefCC nvarchar(50) NULL)
GO
CREATE TABLE TipoLinhaCC (
    IdTipoCC int NOT NULL PRIMARY KEY, CodTipoCC nvarchar(20) NULL, DescTipoCC nvarchar(100) NULL, IdGrupoRefCC int NULL,
    SAFTTipoCC int NULL, TipoEntidadeCC int NOT NULL DEFAULT 0, Registo nvarchar(10) NULL)
GO
CREATE TABLE Paises (
    IdPais int NOT NULL PRIMARY KEY, CodPais nvarchar(10) NULL, ISOPais nvarchar(2) NULL)
GO
CREATE TABLE CCorrente (
    IdCC int IDENTITY(1,1) NOT NULL PRIMARY KEY, IdTipoDocCC int NOT NULL, IdDocumento int NOT NULL DEFAULT 0,
    TipoEntidadeCC int NOT NULL, IdEntidade int NOT NULL, TxtNumDocCC nvarchar(30) NULL, NumDocCC int NOT NULL,
    TipoLancCC int NOT NULL, ValorDebCC decimal(15,2) NOT NULL DEFAULT 0, ValorCreCC decimal(15,2) NOT NULL DEFAULT 0,
    DatEmiDocCC nvarchar(10) NULL, InsertDate datetime NULL, SituacaoCC int NOT NULL DEFAULT 0,
    NomeEntidade nvarchar(100) NULL, MoraEntidade nvarchar(100) NULL, LocaEntidade nvarchar(50) NULL,
    CPostalEntidade nvarchar(30) NULL, NCtrEntidade nvarchar(20) NULL, SAFT_Assinatura nvarchar(200) NULL,
    SAFT_VersaoRSA nvarchar(10) NULL, SAFT_TxtNo nvarchar(30) NULL)
GO
CREATE TABLE LinhaCCorrente (
    IdLinhaCC int IDENTITY(1,1) NOT NULL PRIMARY KEY, IdCC int NOT NULL, IdTipoCC int NOT NULL,
    DescLinhaCC nvarchar(100) NULL, ValorLinhaCC decimal(15,2) NOT NULL DEFAULT 0)
GO
