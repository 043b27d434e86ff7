Imports System.Data.SqlClient
Imports CvLic11.Cyraren.Rotinas

Namespace Cyraren.Classes

    ''' <summary>
    ''' Holds connection and folder settings. The ConnectStr setter splits a connection string into
    ''' server, database, user and password fields, and the getter returns the stored string with
    ''' the connection timeout applied.
    ''' </summary>
    Public Class ClsCfgPosto

        Private m_ConnectStr As String
        Private m_DataBase As String
        Private m_DBGDoc, m_User As String
        Private m_Server As String
        Private m_Password As String
        Private m_TempoConn As Integer, m_TempoCmd As Integer
        Private m_Path, m_PathIN, m_PathOUT As String
        Private m_mensagem As String
        Private m_erro As Integer

        ''' <summary>
        ''' PathWork is only stored. Timeouts default to 120 seconds, and the exchange folders
        ''' default to Dados\IN and Dados\OUT under the application directory.
        ''' </summary>
        Public Sub New(ByVal PathWork As String)
            m_Path = PathWork
            m_TempoCmd = 120
            m_TempoConn = 120
            m_erro = 0
            m_ConnectStr = ""
            m_DataBase = ""
            m_User = ""
            m_Server = ""
            m_PathIN = My.Application.Info.DirectoryPath & "\Dados\IN"
            m_PathOUT = My.Application.Info.DirectoryPath & "\Dados\OUT"
            m_Password = ""
            m_mensagem = "Nenhuma operação foi executada."
        End Sub

        Public Property PathIN() As String
            Get
                Return m_PathIN
            End Get
            Set(ByVal Value As String)
                m_PathIN = Value
            End Set
        End Property

        Public Property PathOUT() As String
            Get
                Return m_PathOUT
            End Get
            Set(ByVal Value As String)
                m_PathOUT = Value
            End Set
        End Property

        Public Property ConnectStr() As String
            Get
                ' Rebuilding through SqlConnectionStringBuilder replaces any Connect Timeout in
                ' the stored string with TempoConn. An empty stored string yields only the timeout
                ' setting, and a malformed one makes the builder throw here.
                Dim sConnB As New SqlConnectionStringBuilder(m_ConnectStr)
                sConnB.Item("Connect Timeout") = m_TempoConn
                ConnectStr = sConnB.ConnectionString
            End Get
            Set(ByVal Value As String)
                ' The value passes through DescodificarSenha before being kept. The four locals
                ' start empty, and whatever they hold after LerDadosLigacao overwrites the server,
                ' database, user and password fields.
                m_ConnectStr = DescodificarSenha(Value)
                Dim S0 As String = "" 'servidor 
                Dim S1 As String = "" 'database 
                Dim S2 As String = "" 'user 
                Dim S3 As String = "" 'senha (encript) 
                LerDadosLigacao(m_ConnectStr, S0, S1, S2, S3)
                m_Server = S0
                m_DataBase = S1
                m_User = S2
                m_Password = S3
            End Set
        End Property

        Public Property Servidor() As String
            Get
                Servidor = m_Server
            End Get
            Set(ByVal Value As String)
                ' Setting Servidor, BaseDados, User or Password changes only that field; the
                ' string returned by ConnectStr changes only through its own setter.
                m_Server = Value
            End Set
        End Property

        Public Property BaseDados() As String
            Get
                BaseDados = m_DataBase
            End Get
            Set(ByVal Value As String)
                m_DataBase = Value
            End Set
        End Property


        Public Property User() As String
            Get
                User = m_User
            End Get
            Set(ByVal Value As String)
                m_User = Value
            End Set
        End Property

        Public Property Password() As String
            Get
                Password = m_Password
            End Get
            Set(ByVal Value As String)
                m_Password = Value
            End Set
        End Property


        Public ReadOnly Property NumeroErro() As Integer
            Get
                NumeroErro = m_erro
            End Get
        End Property

        Public ReadOnly Property Erro() As Boolean
            Get
                ' True for every code except -1, including the 0 set by the constructor.
                Erro = m_erro <> -1
            End Get
        End Property

        Public Property Mensagem() As String
            Get
                Mensagem = m_mensagem
            End Get
            Set(ByVal Value As String)
                m_mensagem = Value
            End Set
        End Property


        Public Property TempoConn() As Integer
            Get
                TempoConn = m_TempoConn
            End Get
            Set(ByVal Value As Integer)
                m_TempoConn = Value
            End Set
        End Property

        Public Property TempoCmd() As Integer
            Get
                TempoCmd = m_TempoCmd
            End Get
            Set(ByVal Value As Integer)
                ' Only stored here; ConnectStr applies TempoConn alone.
                m_TempoCmd = Value
            End Set
        End Property

    End Class
End Namespace
