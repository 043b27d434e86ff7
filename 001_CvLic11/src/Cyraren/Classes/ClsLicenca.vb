Option Strict Off
Option Explicit On

Imports CvLic11.Cyraren.DB
Imports CvLic11.Cyraren.Rotinas

Namespace Cyraren.Classes

    ''' <summary>
    ''' Holds one application licence and the company data that goes with it. OpenLicenca reads and
    ''' decrypts row Id 2 of the table named by AppConfig into these fields. RegistarLicenca and
    ''' RegistarLicencaNET rebuild the encrypted payloads from the same fields and write rows 2 and
    ''' 3. Failures are reported through ErroNumero and mvarMensagem, which MensagemErro turns into
    ''' text.
    ''' </summary>
    Public Class ClsLicenca

#Region "Objectos internos"
        ''' <summary>
        ''' Key for the serial-number payload: OpenLicenca decrypts NumSerieApp with it, and
        ''' RegistarLicenca and RegistarLicencaNET encrypt with it. The AppID setter assigns it, so
        ''' AppID must be set before a licence is opened or written; until then it keeps the
        ''' placeholder from Iniciar.
        ''' </summary>
        Private AppCod As String  '--- código da app
        ''' <summary>
        ''' OpenLicenca fills slots 0 to 5 with the CodigoInterno of its six decryptions, in the
        ''' order serial, company name, contract, Obs1, Obs2, Obs3.
        ''' </summary>
        Private m_info(5) As Integer  '-- 0 - Serie 1-Empresa ; 2-Contrato;3-versao
        ''' <summary>
        ''' Six counters that Iniciar and OpenLicenca zero, that Postos exposes, and that
        ''' GeraLinhaControlo writes as six three-digit groups into its control string.
        ''' </summary>
        Private m_Postos(5) As Integer
#End Region

#Region "Variáveis Privadas"
        Private mvarAppNome As String  '--------objecto ID_Aplicação
        Private mvarAppLicenca As String  '-----objecto licenca_aplicacao
        Private mvarAppTitulo As String  '-----objecto Titulo
        Private mvarAppID As Short  ' -------objecto ID
        Private mvarAppIDHasp As Short  ' -------objecto PD do HASP
        Private mvarAppNumSerie As String '----objecto Num.série
        Private mvarAppVersaoDados As String '---objecto DadosVersões
        Private mvarAppDataSubscricao As Date '---objecto Data Subscrição
        Private mvarAppSubscricao As Boolean  '--- Contrato de Subscrição
        Private mvarAppFechada As Boolean  '--objecto LicençaFechada
        ''' <summary>
        ''' Set equal to AppFechada by ValidarDadosVersao, and set True with it when the date limit
        ''' has passed.
        ''' </summary>
        Private mvarAppStatus As Boolean  '---- Informaçao do estado da app (com limite usou mais)
        Private mvarAppMensagem As String '---objecto LICENCAPORREGISTAR
        ''' <summary>
        ''' Attempt counter stored as a single digit at position 8 of the subscription payload; a
        ''' stored digit outside 0 to 2 closes the licence.
        ''' </summary>
        Private mvarAppTentativas As Short  '--objecto TentativasRegisto
        Private mvarAppDataLimite As Date  '--Objecto DATA LIMITE
        Private mvarAppTemLimite As Boolean  '--- Objecto Tem Limite
        Private mvarAppConfig As String '--- Tabela
        Private mvarValida As Boolean  ' -------objecto Valida
        Private mvarMensagem As String  '-----objecto Mensagem
        Private mvarErro As Integer  '--------objecto ERRONUMERO
        Private mvarEmpresaNome As String '--objecto EMPRESANOME
        Private mvarEmpresaMorada As String  'Morada
        Private mvarEmpresaLocalidade As String 'Localidade
        Private mvarEmpresaCPostal As String 'C.Postal
        Private mvarEmpresaNCtr As String  '--objecto EMPRESANUMCTR
        Private mvarEmpresaConservatoria As String '--Conservatoria = Cons.
        Private mvarEmpresaTelefones As String 'Telefones = Telef.
        Private mvarEmpresaCapitalSocial As String 'Capital Social = Cap...
        Private mvarEmpresaObs As String  'Observacoes = Obs...
        Private mvarEmpresaCAE As String  'CAE
        Private mvarEmpresaActividade As String ' Active...
        Private mvarEmpresaNSS As String ' NSS...
        Private mvarAppEmpresa As String '--objecto EmpresaNome
        Private mvarAppEmpObs As String  '-----objecto EmpresaNome
        Private mvarAppEmpMorada As String '--objecto EmpresaMorada
        Private mvarAppEmpLocal As String   '--objecto EMPRESALOCAL
        Private mvarAppEmpCPostal As String '--objecto EMPRESACODPOSTAL
        Private mvarAppEmpNCtr As String '--objecto EMPRESANCTR
        Private mvarAppEmpConservatoria As String  ' -------objecto Conservatoria
        Private mvarAppEmpCapitalSocial As String  ' -------objecto Conservatoria
        Private mvarAppEmpTelefone As String    'Telefones = Telef.
        Private mvarAppEmpActividade As String ' Active...
        Private mvarAppEmpNSS As String ' NSS...
        Private mvarAppEmpCAE As String  'CAE
        Private mvarAppEmpNIFGerente As String  ' -------objecto Conservatoria
        Private mvarEmpresaID As Integer  '--objecto Empresa_ID
        Private mvarEmpresaCod As String  '-objecto Empresa.Codigo ( para SEQL2000
        Private mvarGabinete As Boolean  ' Se é gabinete ou não
        Private mvarOperacional As Boolean  '--- bloquear data administrativa
        Private mvarAppLigacao As Boolean  '-------objecto TipoLigacao = Ler ;Escrever
        Private mvarMonoCondominio As Boolean
        ''' <summary>
        ''' Written as ten zero-padded digits into the hasp payload, the Verificar code, Seguranca
        ''' and the control line.
        ''' </summary>
        Private mvarHaspID As Integer  '------- número narodio da licença hasp
        Private mvarChaveActivacao As String
        ''' <summary>
        ''' Thirty-character options block. OpenLicenca takes it from positions 26 to 55 of the
        ''' decrypted serial payload, and every payload rebuilt by RegistarNovasOpcoes carries it
        ''' again.
        ''' </summary>
        Private mvarListaOpcoes As String  '---- informações das opções da  Aplicação
        ''' <summary>
        ''' Read from positions 41 to 50 of the decrypted hasp payload by ValidarDadosVersao.
        ''' </summary>
        Private mvarIDFichaHaspLida As Integer 'Identificação da ID da ficha de hasp associada
        'a esta licença
        'Variáveis auxiliares de manipulação interna
        Private mTmpSubscricao As String    'Valor lido
        ''' <summary>
        ''' Decrypted Obs2 text: limit flag at position 1, options at 11 to 40, limit date at 41 to
        ''' 50.
        ''' </summary>
        Private mTmpDataLimite As String    'Valor lido
        ''' <summary>
        ''' Decrypted Obs3 text: options at 1 to 30 and the hasp id digits at 41 to 50.
        ''' </summary>
        Private mTmpFichaHasp As String ' Valor lido
        ''' <summary>
        ''' Full decrypted serial payload before it is cut at "SS]". Both its text before "SS]" and
        ''' its options block at 26 to 55 are used, and RegistarNovasOpcoes rebuilds it as serial
        ''' side, options, then contract side.
        ''' </summary>
        Private mTmpAppOpcoesSerie As String
        ''' <summary>
        ''' Contract payload, the same 80-character layout as mTmpAppOpcoesSerie with the two
        ''' 25-character sides swapped.
        ''' </summary>
        Private mTmpAppOpcoesCtr As String
        Private mvarEmpresaPathFiles As String ' path do directório do programa
        Private mvarEmpresaPathImagens As String  '-- path do directório das imagens
        Private mvarAppEmpPathFiles As String  ' path do directório do programa
        Private mvarAppEmpPathImagens As String  '-- path do directório das imagens
        Private mvarAppEmpBdGestao As String
        Private mvarGestDocON As Boolean
        Private mvarGestDocErro As String
        Private mvarDataSubscricao As Date
        ''' <summary>
        ''' Engine the caller configures; SubscreverLicenca uses it to pick the SQL flag of the
        ''' verification code.
        ''' </summary>
        Private mvarBdEngine As CyrarenEngineSQL
        ''' <summary>
        ''' Engine detected from the server by IdentificarMotorSQL, kept apart from the configured
        ''' BdEngine.
        ''' </summary>
        Private mvarBdEngineLida As CyrarenEngineSQL

        ''' <summary>
        ''' Backing store for the indexer and the dynamic properties; keys are stored upper-cased,
        ''' so "Demo" and "DEMO" are the same entry.
        ''' </summary>
        Private m_Propriedades As Hashtable
#End Region


        Event OnExecute(ByVal Mensagem As String)
        Event OnError(ByVal Mensagem As String)

        ''' <summary>
        ''' Shared by all instances and filled once, by the first constructor that finds it empty.
        ''' </summary>
        Private Shared TabErros As Hashtable = Nothing

#Region "Construtor"
        ''' <summary>
        ''' The hashtable must exist before Iniciar runs, because Iniciar clears it and writes the
        ''' dynamic properties into it. The error table is loaded afterwards, only on the first
        ''' construction.
        ''' </summary>
        Sub New()
            MyBase.New()
            m_Propriedades = New Hashtable
            Iniciar()
            Call CarregarListaErros()
        End Sub

        ''' <summary>
        ''' Puts every field back to its defaults: not valid, AppID 0, the not-opened message,
        ''' placeholder company data, and error -1. Dynamic properties are written through their
        ''' setters, so they land in the hashtable under upper-cased keys.
        ''' </summary>
        Private Sub Iniciar()
            m_Propriedades.Clear()

            mvarValida = False
            mvarAppID = 0
            mvarMensagem = "Licença não foi aberta."

            mvarEmpresaCapitalSocial = ""
            mvarEmpresaConservatoria = ""
            mvarEmpresaCPostal = "1000-100 Cidade Exemplo"
            mvarEmpresaMorada = "Rua Exemplo, 1"
            mvarEmpresaNCtr = ""
            mvarEmpresaNome = "Cyraren - Sistemas de Informação, Lda"
            mvarEmpresaObs = ""
            mvarEmpresaTelefones = ""

            ' Placeholder key until the AppID setter picks the real one.
            AppCod = "xxxx"

            mvarAppConfig = "Config"

            mvarOperacional = False
            mvarAppEmpresa = "Cyraren - Sistemas de Informação, Lda"
            mvarAppLicenca = "Entrada e Validação da Aplicação"
            mvarAppNome = "CyraRen"

            mvarGabinete = False
            mvarAppLigacao = False
            mvarEmpresaID = -1
            mvarEmpresaCod = ""
            mvarErro = -1
            mvarAppSubscricao = False
            mvarAppTentativas = 0
            mvarAppFechada = False
            mvarAppStatus = False
            m_Postos(0) = 0
            m_Postos(1) = 0
            m_Postos(2) = 0
            m_Postos(3) = 0
            m_Postos(4) = 0
            m_Postos(5) = 0

            mvarGestDocON = False
            mvarGestDocErro = ""

            ' The detected engine defaults to SQLServer while the configured one defaults to
            ' SQLMSDE; IdentificarMotorSQL overwrites only the detected value.
            mvarBdEngineLida = DB.CyrarenEngineSQL.SQLServer
            mvarBdEngine = DB.CyrarenEngineSQL.SQLMSDE
            ' These go through PropInteiro, the indexer and PropLogica, so they survive only in
            ' m_Propriedades.
            MoedaBase = CyrarenMoedas.Euros
            MoedaSigla = "€"
            GerirDoc = False
            Programacao = False
            Avancadas = False
            Demo = False
        End Sub

        Public Property DataSubscricao() As Date
            Get
                DataSubscricao = mvarDataSubscricao
            End Get
            Set(ByVal Value As Date)
                mvarDataSubscricao = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Backs Me("key"). Reading a missing key gives an empty string rather than Nothing.
        ''' Writing adds the key or replaces its value, so duplicates never occur.
        ''' </summary>
        Default Public Property Propriedade(ByVal Key As String) As Object
            Get
                If m_Propriedades.ContainsKey(UCase(Key)) Then
                    Propriedade = m_Propriedades.Item(UCase(Key))
                Else
                    Propriedade = ""
                End If
            End Get
            Set(ByVal value As Object)
                If m_Propriedades.ContainsKey(UCase(Key)) Then
                    m_Propriedades.Item(UCase(Key)) = value
                Else
                    m_Propriedades.Add(UCase(Key), value)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Boolean view of a stored entry. A missing key, or a value CBool cannot convert (for
        ''' example "abc"), reads as False instead of throwing.
        ''' </summary>
        Public Property PropLogica(ByVal Key As String) As Boolean
            Get
                If m_Propriedades.ContainsKey(UCase(Key)) Then
                    Try
                        PropLogica = CBool(m_Propriedades.Item(UCase(Key)))
                    Catch ex As Exception
                        PropLogica = False
                    End Try
                Else
                    PropLogica = False
                End If
            End Get
            Set(ByVal value As Boolean)
                If m_Propriedades.ContainsKey(UCase(Key)) Then
                    m_Propriedades.Item(UCase(Key)) = value
                Else
                    m_Propriedades.Add(UCase(Key), value)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Integer view of a stored entry. A missing key, or a value CInt cannot convert, reads as
        ''' 0; a stored "12" reads as 12.
        ''' </summary>
        Public Property PropInteiro(ByVal Key As String) As Integer
            Get
                If m_Propriedades.ContainsKey(UCase(Key)) Then
                    Try
                        PropInteiro = CInt(m_Propriedades.Item(UCase(Key)))
                    Catch ex As Exception
                        PropInteiro = 0
                    End Try
                Else
                    PropInteiro = 0
                End If
            End Get
            Set(ByVal value As Integer)
                If m_Propriedades.ContainsKey(UCase(Key)) Then
                    m_Propriedades.Item(UCase(Key)) = value
                Else
                    m_Propriedades.Add(UCase(Key), value)
                End If
            End Set
        End Property

#Region " Propriedades / Metodos Publicos "
        Public Property BdEngine() As CyrarenEngineSQL
            Get
                BdEngine = mvarBdEngine
            End Get
            Set(ByVal Value As CyrarenEngineSQL)
                mvarBdEngine = Value
            End Set
        End Property

        Public Property BdEngineLida() As CyrarenEngineSQL
            Get
                BdEngineLida = mvarBdEngineLida
            End Get
            Set(ByVal Value As CyrarenEngineSQL)
                mvarBdEngineLida = Value
            End Set
        End Property

#Region "-- Propriedades Dinâmicas"
        Public Property Demo() As Boolean
            Get
                Demo = PropLogica("Demo")
            End Get
            Set(ByVal Value As Boolean)
                PropLogica("Demo") = Value
            End Set
        End Property

        Public Property GerirDoc() As Boolean
            Get
                GerirDoc = PropLogica("GerirDoc")
            End Get
            Set(ByVal Value As Boolean)
                PropLogica("GerirDoc") = Value
            End Set
        End Property

        ''' <summary>
        ''' Stored as an Integer in the hashtable and turned back into the enum on read, which
        ''' Option Strict Off allows; a missing entry reads as enum value 0.
        ''' </summary>
        Public Property MoedaBase() As CyrarenMoedas
            Get
                MoedaBase = PropInteiro("MoedaBase")
            End Get
            Set(ByVal Value As CyrarenMoedas)
                PropInteiro("MoedaBase") = Value
            End Set
        End Property

        ''' <summary>
        ''' Reads through the default indexer, so a missing entry gives an empty string.
        ''' </summary>
        Public Property MoedaSigla() As String
            Get
                MoedaSigla = CStr(Me("MoedaSigla"))
            End Get
            Set(ByVal Value As String)
                Me("MoedaSigla") = Value
            End Set
        End Property

        Public Property Programacao() As Boolean
            Get
                Programacao = PropLogica("Programacao")
            End Get
            Set(ByVal Value As Boolean)
                PropLogica("Programacao") = Value
            End Set
        End Property
        Public Property Avancadas() As Boolean
            Get
                Avancadas = PropLogica("Avancadas")
            End Get
            Set(ByVal Value As Boolean)
                PropLogica("Avancadas") = Value
            End Set
        End Property
#End Region


        Public Property GestDocErro() As String
            Get
                GestDocErro = mvarGestDocErro
            End Get
            Set(ByVal Value As String)
                mvarGestDocErro = Value
            End Set
        End Property

        Public Property GestDocON() As Boolean
            Get
                GestDocON = mvarGestDocON
            End Get
            Set(ByVal Value As Boolean)
                mvarGestDocON = Value
            End Set
        End Property

        ''' <summary>
        ''' Index must be 0 to 5, the bounds of m_Postos; any other value throws.
        ''' </summary>
        Public ReadOnly Property Postos(ByVal Index As Short) As Integer
            Get
                Postos = m_Postos(Index)
            End Get
        End Property

        Public Property IDFichaHaspLida() As Integer
            Get
                IDFichaHaspLida = mvarIDFichaHaspLida
            End Get
            Set(ByVal Value As Integer)
                mvarIDFichaHaspLida = Value
            End Set
        End Property

        Public Property ListaOpcoes() As String
            Get
                ListaOpcoes = mvarListaOpcoes
            End Get
            Set(ByVal Value As String)
                mvarListaOpcoes = Value
            End Set
        End Property

        Public Property ChaveActivacao() As String
            Get
                ChaveActivacao = mvarChaveActivacao
            End Get
            Set(ByVal Value As String)
                mvarChaveActivacao = Value
            End Set
        End Property

        Public Property HaspID() As Integer
            Get
                HaspID = mvarHaspID
            End Get
            Set(ByVal Value As Integer)
                mvarHaspID = Value
            End Set
        End Property

        ''' <summary>
        ''' A Short view over the Integer field. -1 means no operation has run, 1 to 8 are read and
        ''' decrypt failures, 50 to 53 are validation results, and 200, 300 and 400 (plus 1 or 2)
        ''' come from exceptions.
        ''' </summary>
        Public Property ErroNumero() As Short
            Get
                ErroNumero = mvarErro
            End Get
            Set(ByVal Value As Short)
                mvarErro = Value
            End Set
        End Property

        Public Property AppEmpNIFGerente() As String
            Get
                AppEmpNIFGerente = mvarAppEmpNIFGerente
            End Get
            Set(ByVal Value As String)
                mvarAppEmpNIFGerente = Value
            End Set
        End Property
        Public Property AppEmpObs() As String
            Get
                AppEmpObs = mvarAppEmpObs
            End Get
            Set(ByVal Value As String)
                mvarAppEmpObs = Value
            End Set
        End Property

        Public Property AppEmpCapitalSocial() As String
            Get
                AppEmpCapitalSocial = mvarAppEmpCapitalSocial
            End Get
            Set(ByVal Value As String)
                mvarAppEmpCapitalSocial = Value
            End Set
        End Property

        Public Property AppEmpConservatoria() As String
            Get
                AppEmpConservatoria = mvarAppEmpConservatoria
            End Get
            Set(ByVal Value As String)
                mvarAppEmpConservatoria = Value
            End Set
        End Property

        ''' <summary>
        ''' When the serial ends in "DEMO" (any case), the id is AppID plus 5; otherwise it is
        ''' AppID. For example, AppID 3 with serial "X-DEMO" gives 8.
        ''' </summary>
        Public ReadOnly Property AppIDHasp() As Short
            Get
                If UCase(Right(AppNumSerie, 4)) = "DEMO" Then
                    AppIDHasp = CShort(AppID + 5)
                Else
                    AppIDHasp = CShort(AppID)
                End If
            End Get
        End Property

        Public Property EmpresaLocalidade() As String
            Get
                EmpresaLocalidade = mvarEmpresaLocalidade
            End Get
            Set(ByVal Value As String)
                mvarEmpresaLocalidade = Value
            End Set
        End Property

        Public Property AppEmpTelefone() As String
            Get
                AppEmpTelefone = mvarAppEmpTelefone
            End Get
            Set(ByVal Value As String)
                mvarAppEmpTelefone = Value
            End Set
        End Property
        Public Property EmpresaNSS() As String
            Get
                EmpresaNSS = mvarEmpresaNSS
            End Get
            Set(ByVal Value As String)
                mvarEmpresaNSS = Value
            End Set
        End Property
        Public Property EmpresaActividade() As String
            Get
                EmpresaActividade = mvarEmpresaActividade
            End Get
            Set(ByVal Value As String)
                mvarEmpresaActividade = Value
            End Set
        End Property
        Public Property EmpresaCAE() As String
            Get
                EmpresaCAE = mvarEmpresaCAE
            End Get
            Set(ByVal Value As String)
                mvarEmpresaCAE = Value
            End Set
        End Property
        Public Property EmpresaPathFiles() As String
            Get
                EmpresaPathFiles = mvarEmpresaPathFiles
            End Get
            Set(ByVal Value As String)
                mvarEmpresaPathFiles = Value
            End Set
        End Property

        Public Property EmpresaPathImagens() As String
            Get
                EmpresaPathImagens = mvarEmpresaPathImagens
            End Get
            Set(ByVal Value As String)
                mvarEmpresaPathImagens = Value
            End Set
        End Property
        Public Property AppEmpPathFiles() As String
            Get
                AppEmpPathFiles = mvarAppEmpPathFiles
            End Get
            Set(ByVal Value As String)
                mvarAppEmpPathFiles = Value
            End Set
        End Property

        Public Property AppEmpPathImagens() As String
            Get
                AppEmpPathImagens = mvarAppEmpPathImagens
            End Get
            Set(ByVal Value As String)
                mvarAppEmpPathImagens = Value
            End Set
        End Property
        Public Property AppEmpCAE() As String
            Get
                AppEmpCAE = mvarAppEmpCAE
            End Get
            Set(ByVal Value As String)
                mvarAppEmpCAE = Value
            End Set
        End Property
        Public Property AppEmpNSS() As String
            Get
                AppEmpNSS = mvarAppEmpNSS
            End Get
            Set(ByVal Value As String)
                mvarAppEmpNSS = Value
            End Set
        End Property
        Public Property AppEmpLocal() As String
            Get
                AppEmpLocal = mvarAppEmpLocal
            End Get
            Set(ByVal Value As String)
                mvarAppEmpLocal = Value
            End Set
        End Property
        Public Property AppEmpActividade() As String
            Get
                AppEmpActividade = mvarAppEmpActividade
            End Get
            Set(ByVal Value As String)
                mvarAppEmpActividade = Value
            End Set
        End Property

        Public Property AppEmpBdGestao() As String
            Get
                AppEmpBdGestao = mvarAppEmpBdGestao
            End Get
            Set(ByVal Value As String)
                mvarAppEmpBdGestao = Value
            End Set
        End Property

        Public Property MonoCondominio() As Boolean
            Get
                MonoCondominio = mvarMonoCondominio
            End Get
            Set(ByVal Value As Boolean)
                mvarMonoCondominio = Value
            End Set
        End Property

        Public Property AppDataLimite() As Date
            Get
                AppDataLimite = mvarAppDataLimite
            End Get
            Set(ByVal Value As Date)
                mvarAppDataLimite = Value
            End Set
        End Property

        Public Property AppTemLimite() As Boolean
            Get
                AppTemLimite = mvarAppTemLimite
            End Get
            Set(ByVal Value As Boolean)
                mvarAppTemLimite = Value
            End Set
        End Property

        Public Property AppDataSubscricao() As Date
            Get
                AppDataSubscricao = mvarAppDataSubscricao
            End Get
            Set(ByVal Value As Date)
                mvarAppDataSubscricao = Value
            End Set
        End Property
        Public Property AppSubscricao() As Boolean
            Get
                AppSubscricao = mvarAppSubscricao
            End Get
            Set(ByVal Value As Boolean)
                mvarAppSubscricao = Value
            End Set
        End Property

        Public Property AppFechada() As Boolean
            Get
                AppFechada = mvarAppFechada
            End Get
            Set(ByVal Value As Boolean)
                mvarAppFechada = Value
            End Set
        End Property

        Public Property AppStatus() As Boolean
            Get
                AppStatus = mvarAppStatus
            End Get
            Set(ByVal Value As Boolean)
                mvarAppStatus = Value
            End Set
        End Property

        Public Property AppTentativas() As Short
            Get
                AppTentativas = mvarAppTentativas
            End Get
            Set(ByVal Value As Short)
                mvarAppTentativas = Value
            End Set
        End Property

        Public Property AppVersaoDados() As String
            Get
                AppVersaoDados = mvarAppVersaoDados
            End Get
            Set(ByVal Value As String)
                mvarAppVersaoDados = Value
            End Set
        End Property

        Public Property AppMensagem() As String
            Get
                AppMensagem = mvarAppMensagem
            End Get
            Set(ByVal Value As String)
                mvarAppMensagem = Value
            End Set
        End Property


        Public Property EmpresaCod() As String
            Get
                EmpresaCod = mvarEmpresaCod
            End Get
            Set(ByVal Value As String)
                mvarEmpresaCod = Value
            End Set
        End Property

        Public Property EmpresaID() As Integer
            Get
                EmpresaID = mvarEmpresaID
            End Get
            Set(ByVal Value As Integer)
                mvarEmpresaID = Value
            End Set
        End Property

        Public Property AppLigacao() As Boolean
            Get
                AppLigacao = mvarAppLigacao
            End Get
            Set(ByVal Value As Boolean)
                mvarAppLigacao = Value
            End Set
        End Property

        Public Property AppTitulo() As String
            Get
                AppTitulo = mvarAppTitulo
            End Get
            Set(ByVal Value As String)
                mvarAppTitulo = Value
            End Set
        End Property

        Public Property AppEmpresa() As String
            Get
                AppEmpresa = mvarAppEmpresa
            End Get
            Set(ByVal Value As String)
                mvarAppEmpresa = Value
            End Set
        End Property

        Public Property AppEmpMorada() As String
            Get
                AppEmpMorada = mvarAppEmpMorada
            End Get
            Set(ByVal Value As String)
                mvarAppEmpMorada = Value
            End Set
        End Property

        Public Property AppEmpCPostal() As String
            Get
                AppEmpCPostal = mvarAppEmpCPostal
            End Get
            Set(ByVal Value As String)
                mvarAppEmpCPostal = Value
            End Set
        End Property

        Public Property AppEmpNCtr() As String
            Get
                AppEmpNCtr = mvarAppEmpNCtr
            End Get
            Set(ByVal Value As String)
                mvarAppEmpNCtr = Value
            End Set
        End Property

        Public Property AppLicenca() As String
            Get
                AppLicenca = mvarAppLicenca
            End Get
            Set(ByVal Value As String)
                mvarAppLicenca = Value
            End Set
        End Property

        Public Property AppNome() As String
            Get
                AppNome = mvarAppNome
            End Get
            Set(ByVal Value As String)
                mvarAppNome = Value
            End Set
        End Property

        ''' <summary>
        ''' Setting it to False copies the base company fields into the AppEmp fields and clears
        ''' EmpresaCod. Setting it to True leaves the AppEmp fields as they are.
        ''' </summary>
        Public Property Operacional() As Boolean
            Get
                Operacional = mvarOperacional
            End Get
            Set(ByVal Value As Boolean)
                mvarOperacional = Value
                If Value = False Then
                    AppEmpresa = EmpresaNome
                    AppEmpMorada = EmpresaMorada
                    AppEmpLocal = EmpresaLocalidade
                    AppEmpCPostal = EmpresaCPostal
                    AppEmpNCtr = EmpresaNCtr
                    EmpresaCod = ""
                    AppEmpActividade = EmpresaActividade
                    AppEmpCAE = EmpresaCAE
                    AppEmpNSS = EmpresaNSS
                    AppEmpConservatoria = EmpresaConservatoria
                    AppEmpCapitalSocial = EmpresaCapitalSocial
                    AppEmpPathFiles = EmpresaPathFiles
                    AppEmpPathImagens = EmpresaPathImagens
                End If
            End Set
        End Property

        ''' <summary>
        ''' Besides storing the id, picks the AppCod key used to decrypt and encrypt the serial
        ''' payload. Several ids share a key, and any id not listed gets "XXXX", so changing this
        ''' table makes existing stored licences undecryptable for the affected ids.
        ''' </summary>
        Public Property AppID() As Cyraren_AppID
            Get
                AppID = mvarAppID
            End Get
            Set(ByVal Value As Cyraren_AppID)
                mvarAppID = Value


                'Codigos das apps ( para SEQL 2000 )
                Select Case Value
                    Case Cyraren_AppID.Contabilidade
                        AppCod = "TNOC"
                    Case Cyraren_AppID.Assistencia
                        AppCod = "TCAF"
                    Case Cyraren_AppID.GestaoComercial
                        AppCod = "TCAF"
                    Case Cyraren_AppID.GestaoProducao
                        AppCod = "TCAF"
                    Case Cyraren_AppID.ToqueSeguro
                        AppCod = "TCAF"
                    Case Cyraren_AppID.POSSeguro
                        AppCod = "TCAF"
                    Case Cyraren_AppID.RecolhaTempos
                        AppCod = "TCAF"
                    Case Cyraren_AppID.ClienteEnc
                        AppCod = "TCAF"
                    Case Cyraren_AppID.Tesouraria
                        AppCod = "OSET" '-- nao é usado no SEQL 2000
                    Case Cyraren_AppID.Salarios
                        AppCod = "ALSA"
                    Case Cyraren_AppID.Condominios
                        AppCod = "DNOC" '-- nao é usado no SEQL 2000
                    Case Cyraren_AppID.Imobilizado
                        AppCod = "BOMI"
                    Case Cyraren_AppID.CNA
                        AppCod = "BOMI"
                    Case Cyraren_AppID.VendedorEnc
                        AppCod = "TCAF"
                    Case Cyraren_AppID.PDA
                        AppCod = "ADPA"
                    Case Cyraren_AppID.Documental
                        AppCod = "CODG"
                    Case Else
                        AppCod = "XXXX"
                End Select
            End Set
        End Property

        ''' <summary>
        ''' A value that is empty or only spaces reads back as "Config". The result is joined
        ''' straight into the SQL text as a table name.
        ''' </summary>
        Public Property AppConfig() As String
            Get
                AppConfig = IIf(mvarAppConfig.Trim.Length = 0, "Config", mvarAppConfig)
            End Get
            Set(ByVal Value As String)
                mvarAppConfig = Value
            End Set
        End Property

        Public Property EmpresaObs() As String
            Get
                EmpresaObs = mvarEmpresaObs
            End Get
            Set(ByVal Value As String)
                mvarEmpresaObs = Value
            End Set
        End Property

        Public Property EmpresaCapitalSocial() As String
            Get
                EmpresaCapitalSocial = mvarEmpresaCapitalSocial
            End Get
            Set(ByVal Value As String)
                mvarEmpresaCapitalSocial = Value
            End Set
        End Property

        Public Property EmpresaTelefones() As String
            Get
                EmpresaTelefones = mvarEmpresaTelefones
            End Get
            Set(ByVal Value As String)
                mvarEmpresaTelefones = Value
            End Set
        End Property

        Public Property EmpresaConservatoria() As String
            Get
                EmpresaConservatoria = mvarEmpresaConservatoria
            End Get
            Set(ByVal Value As String)
                mvarEmpresaConservatoria = Value
            End Set
        End Property

        ''' <summary>
        ''' Also overwrites AppEmpNCtr, so the application-side contract always follows the last
        ''' contract set here.
        ''' </summary>
        Public Property EmpresaNCtr() As String
            Get
                EmpresaNCtr = mvarEmpresaNCtr
            End Get
            Set(ByVal Value As String)
                mvarEmpresaNCtr = Value
                mvarAppEmpNCtr = Value
            End Set
        End Property

        Public Property EmpresaCPostal() As String
            Get
                EmpresaCPostal = mvarEmpresaCPostal
            End Get
            Set(ByVal Value As String)
                mvarEmpresaCPostal = Value
            End Set
        End Property

        Public Property EmpresaMorada() As String
            Get
                EmpresaMorada = mvarEmpresaMorada
            End Get
            Set(ByVal Value As String)
                mvarEmpresaMorada = Value
            End Set
        End Property

        Public Property AppNumSerie() As String
            Get
                AppNumSerie = mvarAppNumSerie
            End Get
            Set(ByVal Value As String)
                mvarAppNumSerie = Value
            End Set
        End Property

        Public Property EmpresaNome() As String
            Get
                EmpresaNome = mvarEmpresaNome
            End Get
            Set(ByVal Value As String)
                mvarEmpresaNome = Value
            End Set
        End Property

        Public Property Valida() As Boolean
            Get
                Valida = mvarValida
            End Get
            Set(ByVal Value As Boolean)
                mvarValida = Value
            End Set
        End Property

        ''' <summary>
        ''' Codes below 200 (including -1) are looked up exactly and shown as "[005] text". For
        ''' example, 5 gives "[005] Falha ao descodificar informação", and -1 gives "[-001] Nenhuma
        ''' operação foi executada". Codes 200 to 299, 300 to 399, and 400 or more use the generic
        ''' 200, 300 or 400 text plus mvarMensagem, so 202 gives "[202] Erro crítico de SQL:"
        ''' followed by the exception message. Codes missing from the table, such as 60 or 61, give
        ''' "Erro 60 não está definido".
        ''' </summary>
        Public Function MensagemErro() As String
            MensagemErro = ""
            If ErroNumero < 200 Then
                'Erros Conhecidos 
                If TabErros.Contains(CInt(ErroNumero)) Then
                    MensagemErro = "[" & ErroNumero.ToString("000") & "] " & CStr(TabErros(CInt(ErroNumero)))
                Else
                    MensagemErro = "Erro " & ErroNumero.ToString & " não está definido"
                End If
            Else
                Dim i As Integer
                'Erros genéricos
                If ErroNumero < 300 Then
                    i = 200
                ElseIf ErroNumero >= 400 Then
                    i = 400
                Else
                    i = 300
                End If
                If TabErros.Contains(i) Then
                    MensagemErro = "[" & ErroNumero.ToString("000") & "] " & CStr(TabErros(i)) & ":" & mvarMensagem
                Else
                    MensagemErro = "Erro " & ErroNumero.ToString & " não está definido:" & mvarMensagem
                End If
            End If
        End Function
#End Region

#Region " Métodos das Licenças "
        ''' <summary>
        ''' Reads licence row 2 and decrypts it in a fixed chain. The serial is decrypted with
        ''' AppCod; the decrypted serial is the key for the company name and contract; the cut
        ''' serial, with the prefixes VER, DAT and OPT, is the key for Obs1, Obs2 and Obs3. Each
        ''' failed step clears Valida and sets its own code from 2 to 8, but the chain continues, so
        ''' ErroNumero ends with the last failure. The steps then run ValidarDadosVersao, engine
        ''' detection and the control line. Exceptions become codes 200, 300 or 400.
        ''' </summary>
        Friend Function OpenLicenca(ByVal OConn As SqlClient.SqlConnection, ByVal Info As ClsCfgPosto) As Boolean
            Dim Crypt As cls2004Criptar = New cls2004Criptar
            Dim Pos As Short

            ' Clears the result of any earlier open, so a failure here never leaves stale validity
            ' or counters behind.
            Valida = False
            ErroNumero = -1
            m_Postos(0) = 0
            m_Postos(1) = 0
            m_Postos(2) = 0
            m_Postos(3) = 0
            m_Postos(4) = 0
            m_Postos(5) = 0

            Dim OCmd As SqlClient.SqlCommand = OConn.CreateCommand
            ' Only the row with Id 2 holds the licence read here; row 3 is written by
            ' RegistarLicencaNET but not read by this method.
            Dim sSQL As String = "SELECT * FROM " & AppConfig & " WHERE Id = 2 "

            Try


                With OCmd
                    .CommandTimeout = Info.TempoCmd
                    .CommandType = CommandType.Text
                    .CommandText = sSQL
                    .Connection = OConn
                End With

                Dim RsData As SqlClient.SqlDataReader = OCmd.ExecuteReader
                If RsData.Read Then
                    ' A NULL column makes GetString throw, which ends in the general catch with
                    ' code 400.
                    EmpresaNome = Trim("" & RsData.GetString(RsData.GetOrdinal("NomeEmpresa")))
                    EmpresaMorada = Trim("" & RsData.GetString(RsData.GetOrdinal("MoradaEmpresa")))
                    EmpresaCPostal = Trim("" & RsData.GetString(RsData.GetOrdinal("CodPostalEmpresa")))
                    EmpresaNCtr = Trim("" & RsData.GetString(RsData.GetOrdinal("NumCtrEmpresa")))
                    EmpresaCapitalSocial = Trim("" & RsData.GetString(RsData.GetOrdinal("CapitalSocial")))
                    EmpresaConservatoria = Trim("" & RsData.GetString(RsData.GetOrdinal("Conservatoria")))
                    EmpresaTelefones = Trim("" & RsData.GetString(RsData.GetOrdinal("Telefones")))
                    EmpresaObs = Trim("" & RsData.GetString(RsData.GetOrdinal("Observacoes")))
                    EmpresaLocalidade = Trim("" & RsData.GetString(RsData.GetOrdinal("Localidade")))
                    EmpresaActividade = Trim("" & RsData.GetString(RsData.GetOrdinal("Actividade")))
                    EmpresaCAE = Trim("" & RsData.GetString(RsData.GetOrdinal("CAE")))
                    EmpresaNSS = Trim("" & RsData.GetString(RsData.GetOrdinal("NSS")))
                    ' Validity starts True once the row exists, and each decryption check below
                    ' can only clear it.
                    Valida = True

                    AppNumSerie = Trim("" & RsData.GetString(RsData.GetOrdinal("NumSerieApp")))
                    ' The stored serial is decrypted with the per-application key, so a licence
                    ' written under another AppID fails here with code 2.
                    Crypt.DoDescrypta(AppNumSerie, AppCod)
                    If Crypt.Valido = False Or Len(Crypt.Texto) = 0 Then
                        'Falhou descodificacao
                        ErroNumero = 2
                        Valida = False
                    End If
                    m_info(0) = Crypt.CodigoInterno
                    AppNumSerie = Crypt.Texto
                    mTmpAppOpcoesSerie = AppNumSerie

                    ' At this point AppNumSerie still holds the full decrypted serial payload, not
                    ' the short serial, so the whole payload is the key, matching the key
                    ' RegistarLicenca uses.
                    Crypt.DoDescrypta(EmpresaNome, AppNumSerie)
                    If Crypt.Valido = False Or Len(Crypt.Texto) = 0 Then
                        Valida = False
                        ErroNumero = 3
                        'FALHA DESCODIFICAÇÃO DO NOME DA EMPRESA
                    End If
                    m_info(1) = Crypt.CodigoInterno
                    EmpresaNome = Crypt.Texto

                    ' NumCtrEmpresa holds the contract payload encrypted with the full serial
                    ' payload, which is why the same key is used again.
                    Crypt.DoDescrypta(EmpresaNCtr, AppNumSerie)
                    If Crypt.Valido = False Or Len(Crypt.Texto) = 0 Then
                        Valida = False
                        ErroNumero = 4
                        'FALHA DESCODIFICAÇÃO DO NUM. CONTRATO
                    End If
                    m_info(2) = Crypt.CodigoInterno
                    EmpresaNCtr = Crypt.Texto
                    mTmpAppOpcoesCtr = EmpresaNCtr
                    'Obter informações
                    Pos = InStr(1, mTmpAppOpcoesSerie, "SS]")
                    AppNumSerie = Mid$(mTmpAppOpcoesSerie, 1, Pos - 1)
                    Pos = InStr(1, mTmpAppOpcoesCtr, "SS]")
                    EmpresaNCtr = Mid$(mTmpAppOpcoesCtr, 1, Pos - 1)

                    ' Both payloads carry the same 30-character options block at positions 26 to
                    ' 55. Any difference between them means tampering or a partial write, and
                    ' gives code 5.
                    If Mid$(mTmpAppOpcoesCtr, 26, 30) = Mid$(mTmpAppOpcoesSerie, 26, 30) Then
                        'validar
                        ListaOpcoes = Mid$(mTmpAppOpcoesCtr, 26, 30)
                    Else
                        ErroNumero = 5
                        Valida = False
                    End If

                    ' From here on the key uses the short serial cut above, which is also what
                    ' RegistarLicenca uses after RegistarNovasOpcoes.
                    AppVersaoDados = Trim("" & RsData.GetString(RsData.GetOrdinal("Obs1")))
                    ' A failed Obs1 decrypt leaves mTmpSubscricao as it was, so ValidarDadosVersao
                    ' may parse an older value.
                    Crypt.DoDescrypta(AppVersaoDados, "VER" & AppNumSerie)
                    If Crypt.Valido Then
                        mTmpSubscricao = Crypt.Texto
                    Else
                        ErroNumero = 6
                        Valida = False
                        'Falha na determinação da versao
                    End If
                    m_info(3) = Crypt.CodigoInterno
                    '-----------------------------------------------------------------

                    Dim Dx As String
                    Dx = Trim("" & RsData.GetString(RsData.GetOrdinal("Obs2")))
                    Crypt.DoDescrypta(Dx, "DAT" & AppNumSerie)
                    If Crypt.Valido Then
                        mTmpDataLimite = Crypt.Texto
                    Else
                        'Falha na determinação da data limite
                        ErroNumero = 7
                        Valida = False
                    End If
                    m_info(4) = Crypt.CodigoInterno

                    Dx = Trim("" & RsData.GetString(RsData.GetOrdinal("Obs3")))
                    Crypt.DoDescrypta(Dx, "OPT" & AppNumSerie)
                    If Crypt.Valido Then
                        mTmpFichaHasp = Crypt.Texto
                    Else
                        Valida = False
                        'Falha na determinacao da id da ficha  de hasp
                        ErroNumero = 8
                    End If
                    m_info(5) = Crypt.CodigoInterno

                    'Transferir campos 
                    ' Verificar se para a versao em causa estão OK
                    If Not ValidarDadosVersao(OConn, Info) Then
                        RsData.Close()
                        mvarMensagem = "ERRO GRAVE NO ACESSO À BASE DE DADOS "
                        Valida = False
                    Else  'todos os dados válidos
                        ' The application-side company copy is refreshed only when the version
                        ' data validates.
                        AppEmpNCtr = EmpresaNCtr
                        AppEmpresa = EmpresaNome
                        AppEmpCPostal = EmpresaCPostal
                        AppEmpMorada = EmpresaMorada
                        AppEmpTelefone = EmpresaTelefones
                        AppEmpCapitalSocial = EmpresaCapitalSocial
                        AppEmpConservatoria = EmpresaConservatoria
                        AppEmpTelefone = EmpresaTelefones
                        AppEmpObs = EmpresaObs
                        AppEmpActividade = EmpresaActividade
                        AppEmpNSS = EmpresaNSS
                        AppEmpLocal = EmpresaLocalidade
                        AppEmpCAE = EmpresaCAE

                        RsData.Close()
                        ' The engine query runs first in every case, so BdEngineLida is refreshed
                        ' even when an earlier step already cleared Valida.
                        Valida = IdentificarMotorSQL(OConn) AndAlso Valida
                    End If    'verificar validade
                Else
                    ' No row with Id 2 means no licence has been registered yet; this gives code
                    ' 1.
                    RsData.Close()
                    Valida = False
                    ErroNumero = 1
                End If
                ' Runs after both the found and the not-found paths, but is skipped when an
                ' exception is thrown.
                Call GeraLinhaControlo()

            Catch eSQL As SqlClient.SqlException
                ErroNumero = 200
                mvarMensagem = eSQL.Message
                Valida = False
            Catch eDT As System.Data.DataException
                ErroNumero = 300
                mvarMensagem = eDT.Message
                Valida = False
            Catch ex As Exception
                ErroNumero = 400
                mvarMensagem = ex.Message
                Valida = False
            End Try
            Return Valida

        End Function

        ' Identificar o nome do motor de SQL
        Private Function IdentificarMotorSQL(ByVal oConn As SqlClient.SqlConnection) As Boolean
            IdentificarMotorSQL = False
            Dim RsData As SqlClient.SqlDataReader = Nothing
            Dim tSQL As String = "SELECT CAST( SERVERPROPERTY('Edition') AS NVARCHAR(128)) AS MOTOR "
            Dim oCmd As SqlClient.SqlCommand = oConn.CreateCommand
            Try
                With oCmd
                    .Connection = oConn
                    ' Uses the connection's timeout here, not the configured command timeout used
                    ' elsewhere.
                    .CommandTimeout = oConn.ConnectionTimeout
                    .CommandType = CommandType.Text
                    .CommandText = tSQL
                    RsData = oCmd.ExecuteReader
                End With
                ' SQLServer remains only when no row comes back or an exception is thrown; every
                ' edition that is read sets SQLMSDE.
                mvarBdEngineLida = CyrarenEngineSQL.SQLServer
                If RsData.Read Then
                    If UCase(Trim("" & RsData.GetString(RsData.GetOrdinal("MOTOR")))) = "DESKTOP ENGINE" Then
                        mvarBdEngineLida = CyrarenEngineSQL.SQLMSDE
                    ElseIf UCase(Trim("" & RsData.GetString(RsData.GetOrdinal("MOTOR"))).Substring(0, 15)) = "EXPRESS EDITION" Then
                        IdentificarMotorSQL = True
                        mvarBdEngineLida = CyrarenEngineSQL.SQLMSDE
                    Else
                        IdentificarMotorSQL = True
                        mvarBdEngineLida = CyrarenEngineSQL.SQLMSDE
                    End If
                Else
                    ErroNumero = 61
                End If
                RsData.Close()

            Catch eSQL As SqlClient.SqlException
                ErroNumero = 202
            Catch eDT As System.Data.DataException
                ErroNumero = 302
            Catch ex As Exception
                ErroNumero = 402
            End Try
            ' No caso de erro articial
            If Not RsData Is Nothing Then
                RsData.Close()
            End If
        End Function

        'Esta função lê os dados da versão tendo como base a licença
        Private Function ValidarDadosVersao(ByVal oConn As SqlClient.SqlConnection, ByVal Info As ClsCfgPosto) As Boolean
            Dim sData As String
            'objecto mvarAppVersaoDados
            'Processar mTmpSubscricao
            AppVersaoDados = Mid(mTmpSubscricao, 15, 6)
            sData = Mid(mTmpSubscricao, 31, 10)
            AppDataSubscricao = DateSerial(1900, 1, 1)
            AppFechada = False
            AppStatus = False

            ' When the first 14 characters equal the start of the company name, the payload
            ' carries no subscription marker or attempt count, so both are reset.
            If Mid(mTmpSubscricao, 1, 14) = Mid(EmpresaNome, 1, 14) Then
                AppSubscricao = False
                AppTentativas = 0
            Else
                'Verificar contrato de subscrição
                If Mid(mTmpSubscricao, 5, 3) = "%-$" Then
                    AppSubscricao = True
                    AppDataSubscricao = CVTextoData(sData)
                Else
                    AppSubscricao = False
                End If

                'Processar as tentativas
                If Mid(mTmpSubscricao, 8, 1) = "0" Or Mid(mTmpSubscricao, 8, 1) = "1" Or Mid(mTmpSubscricao, 8, 1) = "2" Then
                    AppTentativas = Val(Mid(mTmpSubscricao, 8, 1))
                Else
                    AppTentativas = 3
                    AppFechada = True
                    AppMensagem = "MY"
                    ErroNumero = 50
                End If
            End If
            ' Mirrors the closed state before the date check, which may set both again.
            AppStatus = AppFechada

            'Licenca por registar
            IDFichaHaspLida = Val(Mid(mTmpFichaHasp, 41, 10))
            'Processar a data limite
            AppTemLimite = (Val(Mid(mTmpDataLimite, 1, 1)) = 1)
            sData = Mid(mTmpDataLimite, 41, 10)
            If Not AppTemLimite Then
                AppDataLimite = DateSerial(3000, 12, 31)
            Else
                AppDataLimite = CVTextoData(sData)
            End If
            ' Expired only when the limit is in the past, the flag is set, and the serial does not
            ' end in "7777". This sets code 51 and closes the licence but does not make the method
            ' return False.
            If AppDataLimite < Today And Not Right(AppNumSerie, 4) = "7777" AndAlso AppTemLimite Then
                ErroNumero = 51
                AppFechada = True : AppStatus = True
                ValidarDadosVersao = True
            End If

            'Verificar os dados adicionais
            ValidarDadosVersao = True
            Select Case AppID
                Case Cyraren_AppID.Contabilidade



                Case Cyraren_AppID.GestaoComercial

                    Dim tSerie As String
                    tSerie = UCase(Trim(AppNumSerie))

                    ' For this one serial past a hard-coded date, code 51 is set and the result
                    ' becomes whether ExcedeuLimite managed to rewrite Obs2.
                    If tSerie = "0901.FACT2000.7010" Then
                        If Today > DateSerial(2004, 8, 29) Then
                            ErroNumero = 51 ' data expirada
                            ValidarDadosVersao = ExcedeuLimite(oConn, Info)
                        End If
                    End If


                Case Cyraren_AppID.Tesouraria


                Case Cyraren_AppID.Salarios


                Case Cyraren_AppID.Condominios


            End Select

            ' On failure, code 51 from the branch above is replaced by 52.
            If Not ValidarDadosVersao Then
                mvarMensagem = "FALHA GRAVE NO ACESSO À BASE DE DADOS"
                ErroNumero = 52
            ElseIf ListaOpcoes <> Mid(mTmpFichaHasp, 1, 30) Or ListaOpcoes <> Mid(mTmpDataLimite, 11, 30) Then
                ValidarDadosVersao = False
                ErroNumero = 53
            End If
            Return ValidarDadosVersao
        End Function

        ''' <summary>
        ''' Builds a new Obs2 text, encrypts it with "DAT" followed by ListaOpcoes, and writes it.
        ''' Returns True only when exactly one row changes. Only SqlException is caught here, so
        ''' other errors reach OpenLicenca's general catch.
        ''' </summary>
        Private Function ExcedeuLimite(ByVal oConn As SqlClient.SqlConnection, ByVal info As ClsCfgPosto) As Boolean
            Dim Crypt As cls2004Criptar
            Dim sInfo As String = ""
            Dim dData As String = ""
            Dim SNumSerie As String = ""
            Dim sCampoLocal As String = ""
            Dim iRegistos As Integer = 0
            Dim oCmd As SqlClient.SqlCommand

            dData = "1900-01-01"

            ' The text follows the subscription-payload positions: 14 literal characters, "060000"
            ' at 15 to 20, name characters 15 to 24, then the date at 31 to 40. The last Mid
            ' starts at 26 on a 20-character literal, so it adds an empty string.
            sInfo = Mid("PAGA A HORAS E PODES USAR", 1, 14) & "060000" & Mid(EmpresaNome, 15, 10) & dData & Mid("QUE GRANDE CALOTEIRO", 26, 22)

            Crypt = New cls2004Criptar
            sCampoLocal = "DAT" & ListaOpcoes
            Crypt.DoEncrypta(sInfo, sCampoLocal)
            sInfo = Crypt.Texto


            oCmd = oConn.CreateCommand
            Try
                ' The statement names the Config table directly instead of AppConfig and has no
                ' WHERE clause, so it touches every row; the result counts as success only when
                ' exactly one row changes.
                SNumSerie = "UPDATE Config SET Obs2 = " & CVTextoSQL(sInfo)
                With oCmd
                    .Connection = oConn
                    .CommandText = SNumSerie
                    .CommandType = CommandType.Text
                    .CommandTimeout = info.TempoCmd
                    iRegistos = .ExecuteNonQuery

                End With
                ExcedeuLimite = (iRegistos = 1)
                If ExcedeuLimite = False Then
                    mvarMensagem = "Campo de Obs2 não actualizado."
                End If
            Catch vEx As SqlClient.SqlException
                ExcedeuLimite = False
                mvarMensagem = "Falha ao actualizar Obs2:" & vEx.Message
            End Try

        End Function

        'Ira alterar o conteudo da linha de licenca, na memoria.
        Private Function RegistarNovasOpcoes(ByVal sRegistoOpcoes As String) As Boolean
            Dim sNome As String
            sNome = Left(EmpresaNome, 60) & Space(150)

            Dim sVersao As String
            Dim SNSer, SNctr, SCnt As String

            ' Registo da data de subscrição e principais registos
            sVersao = Left(AppVersaoDados & Space(6), 6)
            ' Up to 20 serial characters, then "SS]", then name filler, cut to 25. For example,
            ' "0901.ABC.1" gives "0901.ABC.1SS]" plus 12 name characters.
            SNSer = Mid(Left(Trim(AppNumSerie), 20) & "SS]" & sNome, 1, 25)
            SNctr = Mid(Left(Trim(EmpresaNCtr), 20) & "SS]" & sNome, 1, 25)

            ' Pads the options with "S" or cuts them to exactly 30 characters. For example, "NY"
            ' becomes "NY" followed by 28 "S".
            sRegistoOpcoes = Left(sRegistoOpcoes & New String("S"c, 30), 30)

            ' guardar no objecto licenca alterada
            mTmpAppOpcoesSerie = SNSer & sRegistoOpcoes & SNctr
            mTmpAppOpcoesCtr = SNctr & sRegistoOpcoes & SNSer

            ' Position 5 onward gets either the subscription marker or name characters 5 to 7,
            ' followed by the attempt count. A count of 10 or more takes two characters and shifts
            ' every later field by one.
            If AppSubscricao Then
                SCnt = "%-$" & CStr(AppTentativas)
            Else
                SCnt = Mid(EmpresaNome, 5, 3) & CStr(AppTentativas)
            End If

            ' Registar Subscrição
            mTmpSubscricao = Left(Mid$(sNome, 1, 4) & SCnt & Mid$(sNome, 9, 6) & sVersao & Mid(sNome, 15, 10) & AppDataSubscricao.ToString("yyyy-MM-dd") & sNome, 80)

            ' Ficheiro de códigos de licença desmarcados/marcados
            If AppTemLimite Or Year(AppDataLimite) < 2100 Then
                mTmpDataLimite = "1" & Mid(sNome, 2, 9) & sRegistoOpcoes & AppDataLimite.ToString("yyyy-MM-dd")
            Else
                mTmpDataLimite = "0" & Mid(sNome, 2, 9) & sRegistoOpcoes & "3000-12-01"
            End If
            mTmpDataLimite = Left(mTmpDataLimite & Mid(sNome, 15), 80)
            ' Options at 1 to 30, ten name characters, then HaspID as ten digits at 41 to 50,
            ' where ValidarDadosVersao reads them back.
            mTmpFichaHasp = Left(sRegistoOpcoes & Mid(sNome, 2, 10) & HaspID.ToString("0000000000") & Mid(sNome, 5), 80)
            Return True
        End Function

        ' Ler dados existentes e registar apenas o validador
        Public Function ActualizarLicenca(ByVal oConn As SqlClient.SqlConnection, ByVal Info As ClsCfgPosto) As Boolean
            Return RegistarLicencaNET(oConn, Info, ListaOpcoes)
        End Function

        ''' <summary>
        ''' Replaces licence row 2 with payloads rebuilt from the current properties and, if that
        ''' succeeds, rewrites row 3 as well. The delete runs before the insert with no transaction,
        ''' so a failed insert leaves no row 2, and the next OpenLicenca reports code 1. The result
        ''' is the row-3 result when row 2 succeeds.
        ''' </summary>
        Public Function RegistarLicenca(ByVal oConn As SqlClient.SqlConnection, ByVal Info As ClsCfgPosto, ByVal sRegistoOpcoes As String) As Boolean
            Dim Crypt As cls2004Criptar = New cls2004Criptar
            Dim OCmd As SqlClient.SqlCommand = oConn.CreateCommand
            Try
                Dim sCFR As String = "DELETE FROM " & AppConfig & " WHERE ID = 2"
                With OCmd
                    .CommandTimeout = Info.TempoCmd
                    .CommandType = CommandType.Text
                    .CommandText = sCFR
                    .Connection = oConn
                    .ExecuteNonQuery()
                End With

                RegistarLicenca = RegistarNovasOpcoes(sRegistoOpcoes)

                ' inserir novos dados
                'Empresa

                Dim AppContrato, AppSerie, EmpresaN As String
                Dim sChave, VData, SCNT, OpLista As String

                sChave = AppCod
                ' The serial payload is encrypted with the application key and stored in
                ' NumSerieApp. The contract payload is encrypted with the serial payload and
                ' stored in NumCtrEmpresa. This mirrors the decryption order in OpenLicenca.
                Crypt.DoEncrypta(mTmpAppOpcoesSerie, sChave)
                AppContrato = Crypt.Texto

                sChave = mTmpAppOpcoesSerie
                Crypt.DoEncrypta(mTmpAppOpcoesCtr, sChave)
                AppSerie = Crypt.Texto
                sChave = mTmpAppOpcoesSerie
                Crypt.DoEncrypta(EmpresaNome, sChave)
                EmpresaN = Crypt.Texto

                'Gerar informações Encriptadas

                sChave = "VER" & AppNumSerie
                Crypt.DoEncrypta(mTmpSubscricao, sChave)
                VData = Crypt.Texto

                sChave = "DAT" & AppNumSerie
                Crypt.DoEncrypta(mTmpDataLimite, sChave)
                SCNT = Crypt.Texto

                sChave = "OPT" & AppNumSerie
                Crypt.DoEncrypta(mTmpFichaHasp, sChave)
                OpLista = Crypt.Texto

                With Me
                    sCFR = "INSERT INTO " & AppConfig & " ( ID, NomeEmpresa, MoradaEmpresa, CodPostalEmpresa, NumCtrEmpresa, " & _
                     " NumSerieApp, Conservatoria, CapitalSocial, Telefones, Observacoes, " & _
                     "  Localidade, Actividade, CAE, NSS, Obs1, Obs2, Obs3 ) "
                    sCFR = sCFR & " VALUES ( 2, " & _
                            CVTextoLeftSQL(EmpresaN, 150) & ", " & _
                            CVTextoLeftSQL(.EmpresaMorada, 150) & ", " & _
                            CVTextoLeftSQL(.EmpresaCPostal, 150) & ", " & _
                            CVTextoLeftSQL(AppSerie, 150) & ", " & _
                            CVTextoLeftSQL(AppContrato, 150) & ", " & _
                            CVTextoLeftSQL(.EmpresaConservatoria, 150) & ", " & _
                            CVTextoLeftSQL(.EmpresaCapitalSocial, 150) & ", " & _
                            CVTextoLeftSQL(.EmpresaTelefones, 150) & ", " & _
                            CVTextoLeftSQL(.EmpresaObs, 150) & ", " & _
                            CVTextoLeftSQL(.EmpresaLocalidade, 150) & ", " & _
                            CVTextoLeftSQL(.EmpresaActividade, 150) & ", " & _
                            CVTextoLeftSQL(.EmpresaCAE, 150) & ", " & _
                            CVTextoLeftSQL(.EmpresaNSS, 150) & ", " & _
                            CVTextoLeftSQL(VData, 150) & ", " & _
                            CVTextoLeftSQL(SCNT, 150) & ", " & _
                            CVTextoLeftSQL(OpLista, 150) & " ) "

                End With

                With OCmd
                    .CommandTimeout = Info.TempoCmd
                    .CommandType = CommandType.Text
                    .CommandText = sCFR
                    .Connection = oConn
                    Dim iRegistos As Integer = .ExecuteNonQuery

                    ' Anything other than exactly one inserted row stops here with code 60 and
                    ' skips row 3; MensagemErro has no text for 60.
                    If iRegistos <> 1 Then
                        RegistarLicenca = False
                        mvarMensagem = "Nenhum registo foi inserido na tabela Config."
                        ErroNumero = 60
                        Exit Function
                    End If
                    RegistarLicenca = True
                End With

            Catch eSQL As SqlClient.SqlException
                mvarMensagem = eSQL.Message
                ErroNumero = 201
                Return False
            Catch eDT As System.Data.DataException
                mvarMensagem = eDT.Message
                ErroNumero = 301
                Return False
            Catch ex As Exception
                mvarMensagem = ex.Message
                ErroNumero = 401
                Return False
            End Try
            ' Row 3 is written only after row 2 succeeds, and its result becomes the overall
            ' result.
            If RegistarLicenca Then
                Return RegistarLicencaNET(oConn, Info, sRegistoOpcoes)
            End If
            Return RegistarLicenca
        End Function

        ''' <summary>
        ''' Writes row 3 with the same payloads and column layout as row 2, but encrypted by
        ''' clsCriptar7 through DoEncryptar and Crypta. Calling RegistarNovasOpcoes again gives the
        ''' same payloads because the properties have not changed since RegistarLicenca.
        ''' </summary>
        Private Function RegistarLicencaNET(ByVal oConn As SqlClient.SqlConnection, ByVal Info As ClsCfgPosto, ByVal sRegistoOpcoes As String) As Boolean
            Dim Crypt As New clsCriptar7
            Dim OCmd As SqlClient.SqlCommand = oConn.CreateCommand
            Try
                Dim sCFR As String = "DELETE FROM " & AppConfig & " WHERE ID = 3"
                With OCmd
                    .CommandTimeout = Info.TempoCmd
                    .CommandType = CommandType.Text
                    .CommandText = sCFR
                    .Connection = oConn
                    .ExecuteNonQuery()
                End With

                RegistarLicencaNET = RegistarNovasOpcoes(sRegistoOpcoes)

                ' inserir novos dados
                'Empresa

                Dim AppContrato, AppSerie, EmpresaN As String
                Dim sChave, VData, SCNT, OpLista As String

                sChave = AppCod
                Crypt.DoEncryptar(mTmpAppOpcoesSerie, sChave)
                AppContrato = Crypt.Crypta

                sChave = mTmpAppOpcoesSerie
                Crypt.DoEncryptar(mTmpAppOpcoesCtr, sChave)
                AppSerie = Crypt.Crypta
                sChave = mTmpAppOpcoesSerie
                Crypt.DoEncryptar(EmpresaNome, sChave)
                EmpresaN = Crypt.Crypta

                'Gerar informações Encriptadas

                sChave = "VER" & AppNumSerie
                Crypt.DoEncryptar(mTmpSubscricao, sChave)
                VData = Crypt.Crypta

                sChave = "DAT" & AppNumSerie
                Crypt.DoEncryptar(mTmpDataLimite, sChave)
                SCNT = Crypt.Crypta

                sChave = "OPT" & AppNumSerie
                Crypt.DoEncryptar(mTmpFichaHasp, sChave)
                OpLista = Crypt.Crypta

                With Me
                    sCFR = "INSERT INTO " & AppConfig & " ( ID, NomeEmpresa, MoradaEmpresa, CodPostalEmpresa, NumCtrEmpresa, " & _
                     " NumSerieApp, Conservatoria, CapitalSocial, Telefones, Observacoes, " & _
                     "  Localidade, Actividade, CAE, NSS, Obs1, Obs2, Obs3 ) "
                    sCFR = sCFR & " VALUES ( 3, " & _
                            CVTextoLeftSQL(EmpresaN, 150) & ", " & _
                            CVTextoLeftSQL(.EmpresaMorada, 150) & ", " & _
                            CVTextoLeftSQL(.EmpresaCPostal, 150) & ", " & _
                            CVTextoLeftSQL(AppSerie, 150) & ", " & _
                            CVTextoLeftSQL(AppContrato, 150) & ", " & _
                            CVTextoLeftSQL(.EmpresaConservatoria, 150) & ", " & _
                            CVTextoLeftSQL(.EmpresaCapitalSocial, 150) & ", " & _
                            CVTextoLeftSQL(.EmpresaTelefones, 150) & ", " & _
                            CVTextoLeftSQL(.EmpresaObs, 150) & ", " & _
                            CVTextoLeftSQL(.EmpresaLocalidade, 150) & ", " & _
                            CVTextoLeftSQL(.EmpresaActividade, 150) & ", " & _
                            CVTextoLeftSQL(.EmpresaCAE, 150) & ", " & _
                            CVTextoLeftSQL(.EmpresaNSS, 150) & ", " & _
                            CVTextoLeftSQL(VData, 150) & ", " & _
                            CVTextoLeftSQL(SCNT, 150) & ", " & _
                            CVTextoLeftSQL(OpLista, 150) & " ) "

                End With

                With OCmd
                    .CommandTimeout = Info.TempoCmd
                    .CommandType = CommandType.Text
                    .CommandText = sCFR
                    .Connection = oConn
                    Dim iRegistos As Integer = .ExecuteNonQuery

                    If iRegistos <> 1 Then
                        RegistarLicencaNET = False
                        mvarMensagem = "Nenhum registo foi inserido na tabela Config."
                        ErroNumero = 60
                        Exit Function
                    End If
                    RegistarLicencaNET = True
                End With

            Catch eSQL As SqlClient.SqlException
                mvarMensagem = eSQL.Message
                ErroNumero = 201
                Return False
            Catch eDT As System.Data.DataException
                mvarMensagem = eDT.Message
                ErroNumero = 301
                Return False
            Catch ex As Exception
                mvarMensagem = ex.Message
                ErroNumero = 401
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Updates only the plain-text company columns of row 2. Name, contract, serial and the Obs
        ''' payloads are encrypted and left unchanged, and row 3 is not touched. Returns True only
        ''' when exactly one row changes, and catches only SqlException.
        ''' </summary>
        Function GravarConfig(ByVal oConn As SqlClient.SqlConnection, ByVal Info As ClsCfgPosto) As Boolean
            Dim OCmd As SqlClient.SqlCommand = oConn.CreateCommand
            Dim sCFR As String
            Dim iRegistos As Integer = 0
            Try
                With Me
                    sCFR = "UPDATE " & AppConfig & " SET MoradaEmpresa = " & CVTextoSQL(.EmpresaMorada) & _
                    ", CodPostalEmpresa = " & CVTextoSQL(.EmpresaCPostal) & _
                    ", Localidade = " & CVTextoSQL(.EmpresaLocalidade) & _
                    ", Conservatoria = " & CVTextoSQL(.EmpresaConservatoria) & _
                    ", CapitalSocial = " & CVTextoSQL(.EmpresaCapitalSocial) & _
                    ", Observacoes = " & CVTextoSQL(.EmpresaObs) & _
                    ", Telefones = " & CVTextoSQL(.EmpresaTelefones) & _
                    ", Actividade = " & CVTextoSQL(.EmpresaActividade) & _
                    ", CAE = " & CVTextoSQL(.EmpresaCAE) & _
                    ", NSS = " & CVTextoSQL(.EmpresaNSS) & _
                    " WHERE Id =  2 "
                End With

                With OCmd
                    .Connection = oConn
                    .CommandText = sCFR
                    .CommandType = CommandType.Text
                    .CommandTimeout = Info.TempoCmd
                    iRegistos = .ExecuteNonQuery
                End With
                GravarConfig = (iRegistos = 1)
                If GravarConfig = False Then
                    mvarMensagem = "Dados não actualizados no Config."
                End If
            Catch vEx As SqlClient.SqlException
                GravarConfig = False
                mvarMensagem = "Falha ao actualizar Config:" & vEx.Message
            End Try

        End Function

#Region "---- Permite efectuar a subscrição remota"
        ' PARA ESTE METODO FUNCIONAR É NECESSARIO ABRIR ANTES A LICENÇA 
        ' Subscreve uma licença tendo como base a informação passada em argumento.
        Function SubscreverLicenca(ByVal oConn As SqlClient.SqlConnection, ByVal Info As ClsCfgPosto, _
                ByVal iTipo As CyrarenTipoLicenca, ByVal DataSubs As Date, ByVal sCodigo As String, _
                ByVal FichaRede As Boolean, ByVal MaxUsers As Integer) As Boolean
            Dim sCod As String
            With Me
                ' Passing 0 as the hasp makes Verificar use HaspID. The SQL flag comes from the
                ' configured BdEngine, not the detected one, so the code depends on how the caller
                ' set BdEngine.
                sCod = .Verificar(iTipo, 0, DataSubs.ToString("yyyy-MM-dd"), BdEngine = CyrarenEngineSQL.SQLServer, FichaRede, MaxUsers)
            End With
            'validar
            Dim OK As Boolean
            ' A provisional licence keeps its current AppDataLimite and only turns the limit on. A
            ' definitive one drops the limit and sets the far-future date. A subscription records
            ' the date, and every match resets the attempts.
            If sCod = sCodigo Then
                'registar subscricao ou outro
                With Me
                    Select Case iTipo
                        Case CyrarenTipoLicenca.Provisoria
                            .AppTemLimite = True
                        Case CyrarenTipoLicenca.Definitiva
                            .AppTemLimite = False
                            .AppDataLimite = DateSerial(3000, 12, 31)
                        Case CyrarenTipoLicenca.Subscricao
                            .AppDataSubscricao = DataSubs
                            .AppSubscricao = True
                    End Select
                    .AppTentativas = 0
                End With
                OK = True
            Else
                ' A wrong code only raises the counter. Because the licence is written below in
                ' both cases, three mismatches starting from 0 store "3", and the next open closes
                ' the licence with code 50.
                Me.AppTentativas = Me.AppTentativas + 1
                OK = False
            End If
            ' The licence is rewritten whether or not the code matched, so the result is True only
            ' when the code matched and both rows were written.
            Dim ok2 As Boolean = Me.RegistarLicenca(oConn, Info, Me.ListaOpcoes)
            SubscreverLicenca = OK And ok2
        End Function
#End Region


        ''' <summary>
        ''' Builds a plain string and returns the CodigoSeguranca of encrypting it with the serial.
        ''' The string is the SQL flag, AppID as two digits, the serial, the hasp as ten digits, a
        ''' type-specific part, MaxUsers as three digits and the network flag. For example, with SQL
        ''' on, AppID 3, serial "ABC", hasp 42, a definitive licence for "Loja Norte", 5 users and
        ''' no network flag, it is "103ABC0000000042LOJA 0050".
        ''' </summary>
        Public Function Verificar(ByRef iTipo As CyrarenTipoLicenca, ByRef ihasp As Integer, ByRef sData As String, ByRef bSQL As Boolean, _
            ByVal FichaRede As Boolean, ByVal MaxUsers As Integer) As String

            Dim Crypt As New cls2004Criptar
            Dim dData As Date
            Dim iHaspId As Integer
            ' An empty date falls back to the stored subscription date, and a zero hasp falls back
            ' to HaspID. The parameters are ByRef, but neither is written back.
            If Len(sData) = 0 Then
                dData = Me.AppDataSubscricao
            Else
                dData = CVTextoData(sData)
            End If

            If ihasp = 0 Then
                iHaspId = Me.HaspID
            Else
                iHaspId = ihasp
            End If

            Dim sAppId, Sql1, SSN As String
            If bSQL Then
                Sql1 = "1"
            Else
                Sql1 = "0"
            End If
            sAppId = CStr(Me.AppID).PadLeft(2, "0"c)
            SSN = Sql1 & sAppId & Me.AppNumSerie & iHaspId.ToString("0000000000")
            ' A provisional licence adds name characters 2 to 4, a definitive one adds characters
            ' 1 to 5, and a subscription adds the date; any other type adds nothing.
            Select Case iTipo
                Case CyrarenTipoLicenca.Provisoria
                    SSN = SSN & Mid(UCase(Me.EmpresaNome), 2, 3)
                Case CyrarenTipoLicenca.Definitiva
                    SSN = SSN & Mid(UCase(Me.EmpresaNome), 1, 5)
                Case CyrarenTipoLicenca.Subscricao
                    SSN = SSN & dData.ToString("yyyy-MM-dd")
            End Select

            SSN = SSN & MaxUsers.ToString("000")
            If FichaRede Then
                SSN = SSN & "1"
            Else
                SSN = SSN & "0"
            End If
            Crypt.DoEncrypta(SSN, Me.AppNumSerie)
            Dim sBuffer As String = Crypt.CodigoSeguranca
            Verificar = sBuffer
        End Function


        ''' <summary>
        ''' Encrypts the first five characters of the company name plus HaspID as ten digits with
        ''' the key "TS", and returns CodigoSeguranca. A name shorter than five characters simply
        ''' contributes fewer characters.
        ''' </summary>
        Function Seguranca() As String
            Dim Crypt As New cls2004Criptar
            Dim sTmp As String
            sTmp = Mid(Me.EmpresaNome, 1, 5) & Me.HaspID.ToString("0000000000")
            With Crypt
                .DoEncrypta(sTmp, "TS")
                Seguranca = Crypt.CodigoSeguranca
            End With

        End Function
        ''' <summary>
        ''' Builds a 66-character string: 20 characters of contract and name, ten hasp digits, six
        ''' three-digit Postos groups and 18 serial characters. It encrypts that with the space-free
        ''' contract. It then takes characters 3, 2 and 1 plus the last five of the code, appends a
        ''' two-digit checksum, and passes each character through ConverteHEXA with a falling shift.
        ''' </summary>
        Private Sub GeraLinhaControlo()
            Dim Crypt As New cls2004Criptar
            Dim sTmp, sTmpDX, sCod As String
            Dim a, ia, f As Short
            Dim T As Integer

            sTmp = Left(RetirarEspacos(EmpresaNCtr) & EmpresaNome & Space(20), 20)
            sTmp = sTmp & HaspID.ToString("0000000000") & _
                Me.Postos(0).ToString("000") & Me.Postos(1).ToString("000") & _
                Me.Postos(2).ToString("000") & Me.Postos(3).ToString("000") & _
                Me.Postos(4).ToString("000") & Me.Postos(5).ToString("000")
            sTmp = sTmp & Left(Me.AppNumSerie & Space(18), 18)
            Crypt.DoEncrypta(sTmp, RetirarEspacos(EmpresaNCtr))
            sTmpDX = Mid(Crypt.CodigoSeguranca, 3, 1) & _
                Mid(Crypt.CodigoSeguranca, 2, 1) & _
                Mid(Crypt.CodigoSeguranca, 1, 1) & Right(Crypt.CodigoSeguranca, 5)
            'Checksum
            T = 0
            For ia = 1 To Len(sTmpDX)
                ' Val of each single character, where non-digits count as 0. For example,
                ' "12345678" sums to 36, giving "1234567836".
                T = T + Val(Mid(sTmpDX, ia, 1))
            Next
            sTmpDX = sTmpDX & T.ToString("00")

            'transformar em HEXA
            sCod = ""
            ' Positions 27 and 28 are hasp digits 7 and 8, and 32 and 33 are the last two digits
            ' of Postos(0). Mod binds tighter than +, so only the second pair is reduced modulo
            ' 12. For example, HaspID 42 and Postos(0) 0 give 0 + 0 + 12 = 12, so the shifts run
            ' from 11 down to 2.
            a = Val(Mid(sTmp, 27, 2)) + Val(Mid(sTmp, 32, 2)) Mod 12 + 12
            For f = 1 To Len(sTmpDX)
                sCod = sCod & ConverteHEXA(Mid(sTmpDX, f, 1), a - f)
            Next

        End Sub

        ''' <summary>
        ''' Turns the first character of s into two characters. The low four bits, shifted by i
        ''' modulo 22, give a letter from A to V. The high four bits plus (i Mod 14) give a letter
        ''' when above 8, or otherwise the value plus 1 as digits. For example, "7" (code 55) with i
        ''' 11 gives "OS": the low bits give 7 + 11 = 18, "S"; the high bits give 3 + 11 = 14, "O".
        ''' </summary>
        Private Function ConverteHEXA(ByRef s As String, ByRef i As Short) As String
            'Converte o codigo s com i caracteres em 2 codigos
            Dim c, c2 As Byte
            Dim sHexa As String
            c = Asc(Left(s, 1))
            c2 = c And 15 'Pega no nibble inferior
            sHexa = Chr(65 + ((c2 + i) Mod 22))
            c = c \ 2 ^ 4
            c = c + i Mod 14
            If c > 8 Then
                sHexa = Chr(65 + c) & sHexa
            Else
                sHexa = CStr(c + 1) & sHexa
            End If
            ConverteHEXA = sHexa
        End Function

        Function VersaoApp() As String
            VersaoApp = My.Application.Info.Version.Major.ToString("00") & "." & _
                My.Application.Info.Version.Minor.ToString("00") & "." & _
                My.Application.Info.Version.Revision.ToString("000")
        End Function

        ''' <summary>
        ''' Codes 2 to 8 share one message, so MensagemErro's bracketed number is what tells them
        ''' apart. Codes 60 and 61, set elsewhere in this class, have no entry.
        ''' </summary>
        Private Sub CarregarListaErros()
            If TabErros Is Nothing Then
                TabErros = New Hashtable
                'Mensagens
                TabErros.Add(-1, "Nenhuma operação foi executada")
                TabErros.Add(1, "Licença de utilização vazia")

                TabErros.Add(2, "Falha ao descodificar informação")
                TabErros.Add(3, "Falha ao descodificar informação")
                TabErros.Add(4, "Falha ao descodificar informação")
                TabErros.Add(5, "Falha ao descodificar informação")
                TabErros.Add(6, "Falha ao descodificar informação")
                TabErros.Add(7, "Falha ao descodificar informação")
                TabErros.Add(8, "Falha ao descodificar informação")

                TabErros.Add(50, "Excesso de tentativas de registo")
                TabErros.Add(51, "Excedeu a data limite de utilização")
                TabErros.Add(52, "Falha grave no acesso à base de dados")
                TabErros.Add(53, "Falha crítica no leitura de dados")

                TabErros.Add(200, "Erro crítico de SQL")

                TabErros.Add(300, "Erro crítico nos Dados")

                TabErros.Add(400, "Erro crítico n/ definido")


            End If
        End Sub

#End Region


    End Class
End Namespace
