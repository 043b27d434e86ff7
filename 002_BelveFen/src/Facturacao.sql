-- Tables of the invoicing database that 002_BelveFen and 003_SAFTv3 read and write.
-- Dates are 'yyyy-MM-dd' text, amounts decimal, ids int.
CREATE TABLE TipoDocumento (
    IdTipoDoc int NOT NULL PRIMARY KEY, CodTipoDoc nvarchar(10) NULL, DesTipoDoc nvarchar(50) NULL,
    SaftTipoDoc int NULL, NumUltDoc int NOT NULL DEFAULT 0, DescEmiDoc nvarchar(50) NULL,
    NDigNumDoc int NULL, DestTipoDoc int NULL)
GO
CREATE TABLE Cliente (
    IdEntidade int NOT NULL PRIMARY KEY, CodEntidade nvarchar(20) NULL, NomeEntidade nvarchar(100) NULL,
    MoraEntidade nvarchar(100) NULL, LocaEntidade nvarchar(50) NULL, CPostalEntidade nvarchar(30) NULL,
    NCtrEntidade nvarchar(20) NULL, ExtIdEntidade nvarchar(20) NULL)
GO
CREATE TABLE Armazem (
    IdArmazem int NOT NULL PRIMARY KEY, CodArmazem nvarchar(10) NULL, DescArmazem nvarchar(50) NULL)
GO
CREATE TABLE Produto (
    IdProduto int NOT NULL PRIMARY KEY, RefProduto nvarchar(30) NULL, CodBarraProduto nvarchar(30) NULL,
    DescProduto nvarchar(100) NULL, UnidProduto nvarchar(20) NULL, UnidLinProduto int NOT NULL DEFAULT 0,
    DescUniLinProduto nvarchar(30) NULL, DimXProduto decimal(15,3) NOT NULL DEFAULT 0)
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
    MeioExpDocumento nvarchar(50) NULL, SAFT_Assinatura nvarchar(200) NULL,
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
