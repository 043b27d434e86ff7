-- Tables of the invoicing database that 001_CvLic11 reads and writes.
CREATE TABLE Config (
    Id int NOT NULL PRIMARY KEY,
    NomeEmpresa nvarchar(150) NULL, MoradaEmpresa nvarchar(150) NULL, CodPostalEmpresa nvarchar(150) NULL,
    NumCtrEmpresa nvarchar(150) NULL, NumSerieApp nvarchar(150) NULL, Conservatoria nvarchar(150) NULL,
    CapitalSocial nvarchar(150) NULL, Telefones nvarchar(150) NULL, Observacoes nvarchar(150) NULL,
    Localidade nvarchar(150) NULL, Actividade nvarchar(150) NULL, CAE nvarchar(150) NULL, NSS nvarchar(150) NULL,
    Obs1 nvarchar(150) NULL, Obs2 nvarchar(150) NULL, Obs3 nvarchar(150) NULL)
GO
CREATE TABLE Users (
    CodUsr nvarchar(20) NOT NULL PRIMARY KEY,
    PasswordUsr nvarchar(150) NULL, NivelUsr nvarchar(150) NULL, CtrlUsr nvarchar(150) NULL,
    NumUsr nvarchar(150) NULL, Permissoes nvarchar(150) NULL,
    ActivoUsr smallint NULL, LivrePwdUsr smallint NULL,
    Nivel1Usr nvarchar(150) NULL, Ctrl1Usr nvarchar(150) NULL, Num1Usr nvarchar(150) NULL, Pwd1Usr nvarchar(150) NULL)
GO
