' Holds from/to account-code bounds for two mixed ranges, five client ranges and five supplier
' ranges, seeded with defaults when constructed and optionally overwritten from a ConfigParam
' table in SQL Server. ReadSettings opens the connection, reads every row and maps each CodKey to
' one slot through the indexed properties. It raises OnBegin before reading, OnExecute per row and
' OnStop at the end. Slots with no matching row keep their defaults, so ReadSettings should run
' before the bounds are read.
Option Strict Off
Option Explicit On

Public Class ClsCtbSettings


    ''' <summary>
    ''' Arrays are used from index 1 only. Index 0 exists because VB array bounds are upper limits,
    ''' but nothing ever fills it.
    ''' </summary>
    Private mvarContaMista_DE(2) As String
    Private mvarContaMista_A(2) As String
    Private mvarConta_Cli_DE(5) As String
    Private mvarConta_Cli_A(5) As String
    Private mvarContaForDE(5) As String
    Private mvarContaForA(5) As String

    Private mvarMensagem As String

    ''' <summary>
    ''' Set at the end of ReadSettings to the inverse of its result.
    ''' </summary>
    Private m_Erro As Boolean
    Private m_ConnectSTR As String
    Private m_TempoCN As Integer

    ''' <summary>
    ''' Raised with the fixed value 30, not the number of rows read.
    ''' </summary>
    Public Event OnBegin(ByVal Maximo As Long)
    Public Event OnStop()
    Public Event OnExecute()

    ''' <summary>
    ''' ConnectString and TempoCn are kept for ReadSettings, where TempoCn becomes the command
    ''' timeout in seconds.
    ''' </summary>
    Public Sub New(ByVal ConnectString As String, ByVal TempoCn As Integer)
        Dim I As Integer
        m_ConnectSTR = ConnectString
        m_TempoCN = TempoCn
        mvarMensagem = ""

        For I = 1 To 5
            mvarConta_Cli_DE(I) = ""
            mvarConta_Cli_A(I) = ""
            mvarContaForDE(I) = ""
            mvarContaForA(I) = ""
        Next
        For I = 1 To 2
            mvarContaMista_DE(I) = ""
            mvarContaMista_A(I) = ""
        Next
        ' Only these three ranges get defaults, each upper bound being the lower prefix followed
        ' by nines. All other slots start as empty strings.
        mvarConta_Cli_DE(1) = "211"
        mvarConta_Cli_A(1) = "21199999999999999999"
        mvarContaForDE(1) = "221"
        mvarContaForA(1) = "22199999999999999999"
        mvarContaForDE(2) = "261"
        mvarContaForA(2) = "2619999999999999999"

    End Sub


    ''' <summary>
    ''' As the Default property, obj(i) reads or writes this mixed lower bound. These properties
    ''' have no As clause, so under Option Strict Off they are typed Object.
    ''' </summary>
    Default Public Property ContaMista_DE(ByVal Index As Integer)
        Get
            ' Getters do no range check. Index 0 yields Nothing, and an index above the array size
            ' throws IndexOutOfRangeException.
            ContaMista_DE = mvarContaMista_DE(Index)
        End Get
        Set
            ' Setters silently ignore indexes outside 1..2 (or 1..5 below), including 0.
            If Index >= 1 And Index <= 2 Then
                mvarContaMista_DE(Index) = Value
            End If
        End Set
    End Property

    Public Property ContaMista_A(ByVal Index As Integer)
        Get
            ContaMista_A = mvarContaMista_A(Index)
        End Get
        Set
            If Index >= 1 And Index <= 2 Then
                mvarContaMista_A(Index) = Value
            End If
        End Set
    End Property

    Public Property ContaCli_DE(ByVal Index As Integer)
        Get
            ContaCli_DE = mvarConta_Cli_DE(Index)
        End Get
        Set
            If Index >= 1 And Index <= 5 Then
                mvarConta_Cli_DE(Index) = Value
            End If
        End Set
    End Property

    Public Property ContaCli_A(ByVal Index As Integer)
        Get
            ContaCli_A = mvarConta_Cli_A(Index)
        End Get
        Set
            If Index >= 1 And Index <= 5 Then
                mvarConta_Cli_A(Index) = Value
            End If
        End Set
    End Property

    Public Property ContaForDE(ByVal Index As Integer)
        Get
            ContaForDE = mvarContaForDE(Index)
        End Get
        Set
            If Index >= 1 And Index <= 5 Then
                mvarContaForDE(Index) = Value
            End If
        End Set
    End Property

    Public Property ContaForA(ByVal Index As Integer)
        Get
            ContaForA = mvarContaForA(Index)
        End Get
        Set
            If Index >= 1 And Index <= 5 Then
                mvarContaForA(Index) = Value
            End If
        End Set
    End Property


    Public Property Mensagem() As String
        Get
            Mensagem = mvarMensagem
        End Get
        Set(ByVal Value As String)
            mvarMensagem = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns True when every row was read and mapped. On a failed open it returns False with the
    ''' reason in Mensagem and raises no events. Later errors are shown in a message box instead.
    ''' </summary>
    Public Function ReadSettings() As Boolean

        Dim AdoCn As SqlClient.SqlConnection = New SqlClient.SqlConnection(m_ConnectSTR)

        Dim AdoRs As SqlClient.SqlDataReader
        Dim AdoCmd As SqlClient.SqlCommand
        Dim AdoCmdStr As String

        Dim CodKey As Integer
        Dim ValueKey As String

        CodKey = 0
        ValueKey = ""
        ReadSettings = True
        m_Erro = False

        Try
            AdoCn.Open()
        Catch ee As Exception
            mvarMensagem = "Erro na Abertura da Ligação:" & ee.Message
            Return False
        End Try

        AdoCmd = AdoCn.CreateCommand

        AdoCmdStr = "SELECT * FROM ConfigParam"

        Try

            RaiseEvent OnBegin(30)

            With AdoCmd
                .CommandText = AdoCmdStr
                .CommandType = CommandType.Text
                ' m_TempoCN is in seconds, as CommandTimeout expects.
                .CommandTimeout = m_TempoCN
                AdoRs = .ExecuteReader
            End With

            Do While AdoRs.Read()
                RaiseEvent OnExecute()

                ' Concatenating with "" turns the column value into a string. Assigning that to
                ' the Integer CodKey then converts it implicitly, so a non-numeric code throws and
                ' ends up in the generic catch.
                CodKey = "" & AdoRs.GetValue(AdoRs.GetOrdinal("CodKey"))
                ValueKey = "" & AdoRs.GetValue(AdoRs.GetOrdinal("ValueKey"))

                ' Codes pair up as lower/upper bound. 10/11 through 50/51 fill client slots 1 to
                ' 5, and 110/111 through 150/151 fill supplier slots 1 to 5. 1/2 and 101/102 fill
                ' mixed slots 1 and 2. For example, a row with CodKey 30 sets ContaCli_DE(3). Any
                ' other code is ignored.
                Select Case CodKey

                    Case 1
                        Me.ContaMista_DE(1) = ValueKey
                    Case 2
                        Me.ContaMista_A(1) = ValueKey
                    Case 10
                        Me.ContaCli_DE(1) = ValueKey
                    Case 11
                        Me.ContaCli_A(1) = ValueKey
                    Case 20
                        Me.ContaCli_DE(2) = ValueKey
                    Case 21
                        Me.ContaCli_A(2) = ValueKey
                    Case 30
                        Me.ContaCli_DE(3) = ValueKey
                    Case 31
                        Me.ContaCli_A(3) = ValueKey
                    Case 40
                        Me.ContaCli_DE(4) = ValueKey
                    Case 41
                        Me.ContaCli_A(4) = ValueKey
                    Case 50
                        Me.ContaCli_DE(5) = ValueKey
                    Case 51
                        Me.ContaCli_A(5) = ValueKey
                    Case 101
                        Me.ContaMista_DE(2) = ValueKey
                    Case 102
                        Me.ContaMista_A(2) = ValueKey
                    Case 110
                        Me.ContaForDE(1) = ValueKey
                    Case 111
                        Me.ContaForA(1) = ValueKey
                    Case 120
                        Me.ContaForDE(2) = ValueKey
                    Case 121
                        Me.ContaForA(2) = ValueKey
                    Case 130
                        Me.ContaForDE(3) = ValueKey
                    Case 131
                        Me.ContaForA(3) = ValueKey
                    Case 140
                        Me.ContaForDE(4) = ValueKey
                    Case 141
                        Me.ContaForA(4) = ValueKey
                    Case 150
                        Me.ContaForDE(5) = ValueKey
                    Case 151
                        Me.ContaForA(5) = ValueKey
                End Select

            Loop

            AdoRs.Close()

        Catch ex As SqlClient.SqlException

            ' Reading stops at the first failing row, so slots already set keep their new values
            ' and the rest keep their defaults.
            ReadSettings = False
            MsgBox("Erro SQL em Settings CTB:" & ex.Message)
        Catch ex As DataException
            ReadSettings = False
            MsgBox("Erro DATA em Settings CTB:" & ex.Message)

        Catch ex As Exception

            ReadSettings = False
            MsgBox("Erro Genérico em Settings CTB:" & ex.Message)

        End Try

        ' Runs after any caught error as well, so OnStop always follows OnBegin once the
        ' connection has opened.
        AdoCn.Close()
        RaiseEvent OnStop()
        m_Erro = Not ReadSettings
    End Function

End Class
