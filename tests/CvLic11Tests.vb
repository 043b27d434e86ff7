Imports CvLic11
Imports CvLic11.Cyraren.Classes
Imports CvLic11.Cyraren.DB

Public Class CvLic11Tests

    Private Const Schema As String = "CvLic11.sql"

    ''' <summary>
    ''' The serial number also keys the options field. The tests decode Obs3 with 'OPT' &amp;
    ''' AppNumSerie, and HaspID 77 is expected there as the ten-digit '0000000077'.
    ''' </summary>
    Private Shared Function Licenca() As ClsLicenca
        Dim lic As New ClsLicenca
        lic.AppID = Cyraren_AppID.GestaoComercial
        lic.EmpresaNome = "Empresa de Teste, Lda"
        lic.AppNumSerie = "0901.TESTE.0001"
        lic.EmpresaNCtr = "500100200"
        lic.ListaOpcoes = "SSNNSSNNSS"
        lic.EmpresaMorada = "Rua do Teste, 5"
        lic.EmpresaLocalidade = "Porto"
        lic.EmpresaActividade = "Comércio"
        lic.EmpresaCAE = "47190"
        lic.EmpresaNSS = "20001"
        lic.AppVersaoDados = "080100"
        ' A limit far past any run date.
        lic.AppDataLimite = DateSerial(3000, 12, 31)
        lic.HaspID = 77
        Return lic
    End Function

    ''' <summary>
    ''' Produces text as stored rows hold it, so fixture rows can be written from known plain
    ''' values.
    ''' </summary>
    Private Shared Function Cifrar(ByVal sTexto As String, ByVal sChave As String) As String
        Dim c As New cls2004Criptar
        c.DoEncrypta(sTexto, sChave)
        Return c.Texto
    End Function

    <Fact>
    Public Sub StartRefusesAnEmptyLicenceTable()
        Dim sLigacao As String = NovaBase(Schema)
        ' An empty Config table gives error 001, and nothing is written.
        Assert.Equal("[001] Licença de utilização vazia", Arranque.Registar(sLigacao))
        Assert.Equal(0, CInt(Valor(sLigacao, "SELECT COUNT(*) FROM Config")))
    End Sub

    <Fact>
    Public Sub StartRefusesALicenceRowThatDoesNotDecode()
        Dim sLigacao As String = NovaBase(Schema)
        ' Row 2's Obs fields hold plain letters rather than cipher text. Any bracketed error is
        ' accepted, but the net row 3 must not be created.
        Executar(sLigacao, "INSERT INTO Config (Id, NomeEmpresa, MoradaEmpresa, CodPostalEmpresa, NumCtrEmpresa, NumSerieApp, Conservatoria, CapitalSocial, Telefones, Observacoes, Localidade, Actividade, CAE, NSS, Obs1, Obs2, Obs3) " &
                 "VALUES (2, 'Empresa', 'Rua', '4000', '500', '0901.X', '', '', '', '', '', '', '', '', 'a', 'b', 'c')")
        Dim sMensagem As String = Arranque.Registar(sLigacao)
        Assert.True(sMensagem.StartsWith("["), sMensagem)
        Assert.Equal(0, CInt(Valor(sLigacao, "SELECT COUNT(*) FROM Config WHERE Id = 3")))
    End Sub

    <Fact>
    Public Sub ActualizarLicencaWritesTheNetRowFromTheLicence()
        Dim sLigacao As String = NovaBase(Schema)
        Dim lic As ClsLicenca = Licenca()
        Using oConn = Abrir(sLigacao)
            ' ActualizarLicenca is expected to write only row 3 from the licence fields, leaving
            ' row 2 absent.
            Assert.True(lic.ActualizarLicenca(oConn, New ClsCfgPosto("")), lic.MensagemErro())
        End Using
        Assert.Equal("Rua do Teste, 5", CStr(Valor(sLigacao, "SELECT MoradaEmpresa FROM Config WHERE Id = 3")))
        Assert.Equal("Porto", CStr(Valor(sLigacao, "SELECT Localidade FROM Config WHERE Id = 3")))
        Dim c7 As New clsCriptar7
        ' Row 3's Obs3 is read with clsCriptar7, whereas row 2's is read with cls2004Criptar in
        ' the next test.
        Assert.True(c7.DoDescryptar(CStr(Valor(sLigacao, "SELECT Obs3 FROM Config WHERE Id = 3")), "OPT0901.TESTE.0001"))
        Assert.Contains("0000000077", c7.Texto)
        Assert.Equal(0, CInt(Valor(sLigacao, "SELECT COUNT(*) FROM Config WHERE Id = 2")))
    End Sub

    <Fact>
    Public Sub RegistarLicencaRewritesBothRows()
        Dim sLigacao As String = NovaBase(Schema)
        Executar(sLigacao, "INSERT INTO Config (Id, MoradaEmpresa) VALUES (2, 'Antiga')")
        Executar(sLigacao, "INSERT INTO Config (Id, MoradaEmpresa) VALUES (3, 'Antiga')")
        Dim lic As ClsLicenca = Licenca()
        Using oConn = Abrir(sLigacao)
            Assert.True(lic.RegistarLicenca(oConn, New ClsCfgPosto(""), lic.ListaOpcoes), lic.MensagemErro())
        End Using
        ' Both existing rows are expected to be rewritten in place: two rows match the new address
        ' and no row is added.
        Assert.Equal(2, CInt(Valor(sLigacao, "SELECT COUNT(*) FROM Config WHERE MoradaEmpresa = 'Rua do Teste, 5'")))
        Assert.Equal(2, CInt(Valor(sLigacao, "SELECT COUNT(*) FROM Config")))
        Dim c As New cls2004Criptar
        c.DoDescrypta(CStr(Valor(sLigacao, "SELECT Obs3 FROM Config WHERE Id = 2")), "OPT0901.TESTE.0001")
        Assert.True(c.Valido)
        Assert.Contains("0000000077", c.Texto)
    End Sub

    <Fact>
    Public Sub GravarConfigUpdatesRowTwoAndReportsNoMatch()
        Dim sLigacao As String = NovaBase(Schema)
        Dim lic As ClsLicenca = Licenca()
        Using oConn = Abrir(sLigacao)
            ' Without row 2 nothing matches and False comes back. Once row 2 exists, the same
            ' connection updates it.
            Assert.False(lic.GravarConfig(oConn, New ClsCfgPosto("")))
            Executar(sLigacao, "INSERT INTO Config (Id, MoradaEmpresa) VALUES (2, 'Antiga')")
            Assert.True(lic.GravarConfig(oConn, New ClsCfgPosto("")))
        End Using
        Assert.Equal("Porto", CStr(Valor(sLigacao, "SELECT Localidade FROM Config WHERE Id = 2")))
    End Sub

    <Fact>
    Public Sub SubscreverLicencaWithAWrongCodeCountsAnAttempt()
        Dim sLigacao As String = NovaBase(Schema)
        Dim lic As ClsLicenca = Licenca()
        Using oConn = Abrir(sLigacao)
            Assert.False(lic.SubscreverLicenca(oConn, New ClsCfgPosto(""), CyrarenTipoLicenca.Definitiva, Today, "CODIGO-ERRADO", False, 1))
        End Using
        ' The wrong code is expected to count one attempt on the licence object.
        Assert.Equal(CShort(1), lic.AppTentativas)
    End Sub

    <Fact>
    Public Sub ConverterUsersFillsTheNetColumns()
        Dim sLigacao As String = NovaBase(Schema)
        ' The password is ciphered with the user code plus CtrlUsr, the level with the user code,
        ' and NumUsr with 'user'. Parameters @p0 to @p4 take the five values in order.
        Executar(sLigacao, "INSERT INTO Users (CodUsr, PasswordUsr, NivelUsr, CtrlUsr, NumUsr, Permissoes, ActivoUsr, LivrePwdUsr) VALUES (@p0, @p1, @p2, @p3, @p4, 'SSN', 1, 0)",
                 "ANA", Cifrar("segredo", "ANA" & "K1"), Cifrar("3", "ANA"), "K1", Cifrar("12", "user"))
        ' a user with no Permissoes is converted too
        Executar(sLigacao, "INSERT INTO Users (CodUsr, PasswordUsr, NivelUsr, CtrlUsr, NumUsr, Permissoes, ActivoUsr, LivrePwdUsr) VALUES (@p0, @p1, @p2, @p3, @p4, NULL, 1, 0)",
                 "RUI", Cifrar("chave", "RUI" & "K2"), Cifrar("1", "RUI"), "K2", Cifrar("13", "user"))
        Dim oUsers As New CvUsersFact(sLigacao)
        Assert.True(oUsers.ConverterUsers(), oUsers.Mensagem)
        ' The new control value is read back rather than assumed, because it is the second half of
        ' the password key.
        Dim sCtrl As String = CStr(Valor(sLigacao, "SELECT Ctrl1Usr FROM Users WHERE CodUsr = 'ANA'"))
        Dim c7 As New clsCriptar7
        Assert.True(c7.DoDescryptar(CStr(Valor(sLigacao, "SELECT Pwd1Usr FROM Users WHERE CodUsr = 'ANA'")), "ANA" & sCtrl))
        Assert.Equal("segredo", c7.Texto)
        Assert.True(c7.DoDescryptar(CStr(Valor(sLigacao, "SELECT Nivel1Usr FROM Users WHERE CodUsr = 'ANA'")), "ANA"))
        Assert.Equal("3", c7.Texto)
        sCtrl = CStr(Valor(sLigacao, "SELECT Ctrl1Usr FROM Users WHERE CodUsr = 'RUI'"))
        Assert.True(c7.DoDescryptar(CStr(Valor(sLigacao, "SELECT Pwd1Usr FROM Users WHERE CodUsr = 'RUI'")), "RUI" & sCtrl))
        Assert.Equal("chave", c7.Texto)
    End Sub

    <Fact>
    Public Sub ConverterUsersStopsOnARowThatDoesNotDecode()
        Dim sLigacao As String = NovaBase(Schema)
        ' Plain text stands where cipher text is expected. The conversion is expected to stop with
        ' its message and leave Pwd1Usr NULL.
        Executar(sLigacao, "INSERT INTO Users (CodUsr, PasswordUsr, NivelUsr, CtrlUsr, NumUsr, Permissoes, ActivoUsr, LivrePwdUsr) VALUES ('RUI', 'texto', 'x', 'K', 'y', '', 1, 0)")
        Dim oUsers As New CvUsersFact(sLigacao)
        Assert.False(oUsers.ConverterUsers())
        Assert.Equal("Falha a descriptar", oUsers.Mensagem)
        Assert.True(Valor(sLigacao, "SELECT Pwd1Usr FROM Users") Is DBNull.Value)
    End Sub

    <Fact>
    Public Sub MensagemErroForKnownGenericAndUndefinedNumbers()
        Dim lic As New ClsLicenca
        lic.ErroNumero = 51
        ' Known numbers give a three-digit bracketed code and a text, and 201 adds SQL detail
        ' after its prefix. An undefined number gets its own message without brackets.
        Assert.Equal("[051] Excedeu a data limite de utilização", lic.MensagemErro())
        lic.ErroNumero = 201
        Assert.True(lic.MensagemErro().StartsWith("[201] Erro crítico de SQL:"), lic.MensagemErro())
        lic.ErroNumero = 99
        Assert.Equal("Erro 99 não está definido", lic.MensagemErro())
    End Sub

End Class
