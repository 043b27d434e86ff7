Imports System.Data.SqlClient

Namespace Cyraren.Classes

    ''' <summary>
    ''' Re-encodes user records: each Users row is decoded with cls2004Criptar and encoded again
    ''' with clsCriptar7. The new values are written to the Nivel1Usr, Ctrl1Usr, Num1Usr and Pwd1Usr
    ''' columns of the same row.
    ''' </summary>
    Public Class CvUsersFact
        Private m_Mensagem As String
        Private m_Erro As Boolean
        Private m_Conn As SqlConnection
        ''' <summary>
        ''' Opens the connection at once and keeps it open for later calls. Only SqlException is
        ''' caught and reported through Erro and Mensagem; other exceptions from building or opening
        ''' the connection reach the caller.
        ''' </summary>
        Public Sub New(ByVal sConnect As String)
            m_Conn = New SqlConnection(sConnect)
            Try
                m_Conn.Open()
                m_Erro = False
            Catch ex As SqlException
                m_Erro = True
                m_Mensagem = "Connect:" & ex.Message
            End Try
        End Sub

        Public ReadOnly Property Mensagem() As String
            Get
                Mensagem = m_Mensagem
            End Get
        End Property

        Public ReadOnly Property Erro() As Boolean
            Get
                Erro = m_Erro
            End Get
        End Property

        Private Function CvUser(ByVal Codigo, ByVal Senha, ByVal Nivel) As Boolean
        End Function


        Public Function ConverterUsers() As Boolean
            ' An empty code converts every user, while a code restricts the run to that CodUsr.
            Return ConverterUtilizadores("")
        End Function

        Public Function ConverterUsers(ByVal Codigo As String) As Boolean
            Return ConverterUtilizadores(Codigo)
        End Function


        Private Function ConverterUtilizadores(ByVal Codigo As String) As Boolean
            Dim Reader As SqlDataReader = Nothing
            Dim sSql As String
            Dim cmd As SqlCommand = Nothing, cmd2 As SqlCommand = Nothing
            Dim Resp As Boolean
            Dim sCod, sPWd As String, nAct, nLivr As Integer
            Dim nUser As Integer
            Dim sCtrl, sNum As String, sPermissoes As String
            Dim Nivel1, Nivel, Num1, Ctrls, Pwd1, PwdUtil As String
            Dim lista As List(Of Registo)

            Resp = False
            sCod = ""
            sCtrl = ""
            sPWd = ""
            sNum = ""
            sPermissoes = ""
            nAct = 0
            nLivr = 0
            Nivel = ""
            Nivel1 = ""
            Ctrls = ""
            Num1 = ""
            Pwd1 = ""
            PwdUtil = ""

            Dim Critor1 As cls2004Criptar
            Dim Critor As clsCriptar7
            Critor1 = New cls2004Criptar
            Critor = New clsCriptar7
            lista = New List(Of Registo)

            ' A failed connect, or an earlier exception in this method, sets m_Erro, so every
            ' later call returns False without touching the database.
            If m_Erro = True Then
                Return False
            End If
            sSql = "SELECT * FROM Users"
            If Codigo.Trim.Length > 0 Then
                ' The code is passed as a parameter rather than concatenated into the SQL.
                sSql &= " WHERE CodUsr = @CodUsr"
            End If

            Try
                'construir objecto command 
                cmd2 = m_Conn.CreateCommand
                cmd = m_Conn.CreateCommand
                With cmd
                    .CommandText = sSql
                    .CommandTimeout = 120
                    .CommandType = CommandType.Text
                    If Codigo.Trim.Length > 0 Then
                        .Parameters.AddWithValue("@CodUsr", Codigo)
                    End If
                    'executa query 
                    Reader = .ExecuteReader
                End With
                ' Set once the query runs, so a query returning no rows gives True.
                Resp = True
                While Reader.Read
                    sCod = Trim("" & Reader.GetValue(Reader.GetOrdinal("CodUsr")))
                    sPWd = Trim("" & Reader.GetValue(Reader.GetOrdinal("PasswordUsr")))
                    Nivel = Trim("" & Reader.GetValue(Reader.GetOrdinal("NivelUsr")))
                    Ctrls = Trim("" & Reader.GetValue(Reader.GetOrdinal("CtrlUsr")))
                    Num1 = Trim("" & Reader.GetValue(Reader.GetOrdinal("NumUsr")))
                    sPermissoes = Trim("" & Reader.GetValue(Reader.GetOrdinal("Permissoes")))
                    nAct = CInt(Reader.GetValue(Reader.GetOrdinal("ActivoUsr")))
                    nLivr = CInt(Reader.GetValue(Reader.GetOrdinal("LivrePwdUsr")))
                    ' Active flag, free-password flag and permissions, e.g. 1, 0 and "ABC" give
                    ' "10ABC". It is encrypted below only to obtain its security code.
                    PwdUtil = nAct.ToString("0") & nLivr.ToString("0") & sPermissoes

                    'decodificar
                    Critor1.DoDescrypta(sPWd, sCod & Ctrls)
                    If Critor1.Valido = False Then
                        Resp = False
                        m_Mensagem = "Falha a descriptar"
                        ' Exit While stops reading, but rows already added to lista are still
                        ' written by the update loop; the method then returns False with the
                        ' message set.
                        Exit While
                    End If
                    sPWd = Critor1.Texto
                    Critor1.DoDescrypta(Num1, "user")
                    If Critor1.Valido = False Then
                        Resp = False
                        m_Mensagem = "Falha a descriptar"
                        Exit While
                    End If
                    Num1 = Critor1.Texto
                    Critor1.DoDescrypta(Nivel, sCod)
                    If Critor1.Valido = False Then
                        Resp = False
                        m_Mensagem = "Falha a descriptar"
                        Exit While
                    End If
                    Nivel = Critor1.Texto
                    If Critor.DoEncryptar(sCod, "user") = False Then
                        Resp = False
                        m_Mensagem = "Falha ao encriptar"
                        Exit While
                    End If
                    sNum = Critor.Crypta
                    ' Must run before the password is encrypted, because the new control code
                    ' becomes part of the password key.
                    If Critor.DoEncryptar(PwdUtil, sCod) = False Then
                        Resp = False
                        m_Mensagem = "Falha ao encriptar"
                        Exit While
                    End If
                    sCtrl = Critor.CodigoSeguranca
                    If Critor.DoEncryptar(sPWd, sCod & sCtrl) = False Then
                        Resp = False
                        m_Mensagem = "Falha ao encriptar"
                        Exit While
                    End If
                    Pwd1 = Critor.Crypta
                    If Critor.DoEncryptar(Nivel, sCod) = False Then
                        Resp = False
                        m_Mensagem = "Falha ao encriptar"
                        Exit While
                    End If
                    Nivel1 = Critor.Crypta
                    ' Kept in Registo as Nivel, Senha, Numero and Controlo for the update.
                    lista.Add(New Registo(sCod, Nivel1, Pwd1, sNum, sCtrl))
                End While
                ' Closing the reader frees the connection for cmd2.
                Reader.Close()
                'actualiza a lista 
                For nUser = 0 To lista.Count - 1
                    With lista(nUser)
                        sSql = " UPDATE Users SET  Nivel1Usr = @Nivel1, " _
                        & " Ctrl1Usr = @Ctrl1, " _
                        & " Num1Usr = @Num1, " _
                        & " Pwd1Usr = @Pwd1 " _
                        & " WHERE CodUsr = @CodUsr"
                        ' cmd2 is reused for every user, so the parameters are cleared before each
                        ' row's values are added.
                        cmd2.Parameters.Clear()
                        cmd2.Parameters.AddWithValue("@Nivel1", .Nivel)
                        cmd2.Parameters.AddWithValue("@Ctrl1", .Controlo)
                        cmd2.Parameters.AddWithValue("@Num1", .Numero)
                        cmd2.Parameters.AddWithValue("@Pwd1", .Senha)
                        cmd2.Parameters.AddWithValue("@CodUsr", .Codigo)
                        With cmd2
                            .CommandTimeout = 120
                            .CommandType = CommandType.Text
                            .CommandText = sSql
                            'executa query 
                            .ExecuteNonQuery()
                        End With
                    End With
                Next
            Catch ex As Exception
                ' Any exception, such as a null flag column that CInt cannot convert, lands here.
                ' It closes the reader if open, marks the object failed and returns False; updates
                ' already executed stay, since no transaction is used.
                If Reader IsNot Nothing Then Reader.Close()
                m_Erro = True
                m_Mensagem = "Converter:" & ex.Message
                Return False
            End Try
            Return Resp
        End Function

        ''' <summary>
        ''' One user's re-encoded values, keyed by CodUsr for the update.
        ''' </summary>
        Private Structure Registo
            Sub New(ByVal Cod As String, ByVal Niv As String, ByVal Pwd As String, ByVal Num As String, ByVal Ctr As String)
                Codigo = Cod
                Nivel = Niv
                Senha = Pwd
                Numero = Num
                Controlo = Ctr
            End Sub

            Public Codigo As String
            Public Nivel As String
            Public Senha As String
            Public Numero As String
            Public Controlo As String

        End Structure
    End Class

End Namespace
