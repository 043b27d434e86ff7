' Builds the SAFT working table of customer and supplier entities and, in the same run, collects
' the ledger accounts into an array of GeneralLedger objects. PreencherPlanoContas recreates
' SAFT_ENTIDADE on its own connection and reads the Entidade table through m_Conn, writing one or
' two rows per entity. It then reads the Conta table in eight code ranges, appending each account
' to the caller's array and adding an entity row for each unlinked account whose SAFTConta is 1 or
' 2. Progress goes to BarraV and messages go to AddInfo. A unique index on (TipoEnt, CodEnt) makes
' any repeated pair stop the run.
Imports System.Data.SqlClient

Partial Public Class frmSAFT
    Inherits System.Windows.Forms.Form

#Region "Funções da Conversão"


    ''' <summary>
    ''' Returns False at once on a connection, DDL, count or insert failure. A caught exception in
    ''' either phase only clears SucessoTotal, and the account phase still runs after an
    ''' entity-phase exception. Accounts are appended to Item after whatever it already holds, and
    ''' ByRef lets the caller see the grown array.
    ''' </summary>
    Private Function PreencherPlanoContas(ByRef Item As Object()) As Boolean
        Dim SucessoTotal As Boolean = True
        Dim Comando As ComandoSQL
        Dim ConnStrBuilder As SqlConnectionStringBuilder
        Dim CodEnt As String
        Dim Conta As GeneralLedger
        Dim CPostal, Localidade, Morada, MailEnt As String
        Dim TipoEntidade, Cliente As Integer
        Dim WebEnt As String
        Dim NomeEnt As String
        Dim PaisEnt As String
        Dim NIFEnt As String
        ' Holds LigaConta for the current account; only a value of 0 lets the account also become
        ' an entity row.
        Dim EntLiga As Integer = 0
        Dim SQLCmd As String = ""
        ' Written into ErroEnt on every insert; it is never reassigned, so ErroEnt is always 0.
        Dim Execut As Integer = 0
        Dim NumC As Integer = 0
        Dim CodContaInicial As String = ""
        Dim CodContaFinal As String = ""
        Dim Contador As Integer
        Dim cmd As SqlCommand
        Dim Reader As SqlDataReader
        Dim K As Integer
        Dim TimeOut As Integer
        Dim NumLinhas As Integer

        Morada = ""
        Localidade = ""
        CPostal = ""
        Cliente = 0

        CodEnt = ""
        NomeEnt = ""
        PaisEnt = ""
        NIFEnt = ""
        MailEnt = ""
        WebEnt = ""


        ' Inserts run on this connection rather than m_Conn. Without MARS, a connection with an
        ' open SqlDataReader cannot run other commands, and the readers below hold m_Conn.
        Dim ConnectionSAFT As SqlConnection = New SqlConnection(m_Connect)
        Try
            ConnectionSAFT.Open()
        Catch ex As Exception
            MsgBox("FALHA CRIAR LIGAÇÃO:" + ex.Message)
            Return False
        End Try

        ConnStrBuilder = New SqlConnectionStringBuilder(m_Connect)
        ' The builder reports a default when the string omits the key, so the connection timeout
        ' is always available to reuse as the command timeout.
        TimeOut = CInt("" & ConnStrBuilder.Item("Connect Timeout"))

        Comando = New ComandoSQL(ConnectionSAFT, TimeOut)

        ' Falhou is not read after the drop, so a first run with no existing table goes on to the
        ' CREATE.
        Comando.Execute("DROP TABLE SAFT_ENTIDADE")

        SQLCmd = " CREATE TABLE SAFT_ENTIDADE ( " + _
                 " IdEnt Integer Identity(1,1), " + _
                 " TipoEnt Integer, " + _
                 " CodEnt NVARCHAR(20), " + _
                 " NIFEnt NVARCHAR(20), " + _
                 " NomeEnt NVARCHAR(50), " + _
                 " MoraEnt NVARCHAR(50), " + _
                 " LocaEnt NVARCHAR(50), " + _
                 " CPostalEnt NVARCHAR(50), " + _
                 " EMailEnt NVARCHAR(100), " + _
                 " WebEnt NVARCHAR(100), " + _
                 " PaisEnt NVARCHAR(50), " + _
                 " ErroEnt Integer " + _
                 ") "

        Comando.Execute(SQLCmd)
        If Comando.Falhou Then
            MsgBox("FALHA CRIAR TABELA DE ENTIDADES:" + Comando.Mensagem)
            ConnectionSAFT.Close()
            Return False
        End If


        ' Makes (TipoEnt, CodEnt) unique across both phases. An entity and an account that map to
        ' the same type and code make the second INSERT fail, which ends the function.
        SQLCmd = "CREATE UNIQUE CLUSTERED INDEX Key_SaftEntidade " + _
                 "  ON SAFT_ENTIDADE ( TipoEnt, CodEnt ) "

        Comando.Execute(SQLCmd)
        If Comando.Falhou Then
            MsgBox("FALHA AO INDEXAR TABELA DE ENTIDADES:" + Comando.Mensagem)
            ConnectionSAFT.Close()
            Return False
        End If

        ' This no-op update changes nothing but returns the affected-row count, which serves as
        ' the entity total for the progress bar.
        NumLinhas = Comando.Execute("UPDATE Entidade SET Registo = Registo")

        If Comando.Falhou Then
            MsgBox("FALHA AO GERAR CONTAR Nº DE ENTIDADES:" + Comando.Mensagem)
            ConnectionSAFT.Close()
            Return False
        End If

        With Me.BarraV
            .Value = 0
            .Maximum = NumLinhas
        End With

        AddInfo("Passar Entidades para Clientes/Fornecedores")
        AddInfo("-------------------------------------------")

        Reader = Nothing

        cmd = m_Conn.CreateCommand

        Try

            SQLCmd = " SELECT *  " + _
                     " FROM Entidade AS E " + _
                     " ORDER BY CodEnt "

            With cmd
                .CommandText = SQLCmd
                .CommandTimeout = TimeOut
                .CommandType = CommandType.Text
                Reader = .ExecuteReader
            End With


            ' Rows arrive in CodEnt order, and BarraV advances once per entity, not once per
            ' inserted row.
            Do While Reader.Read()
                Me.BarraV.Value += 1

                TipoEntidade = CInt("" & Reader.GetValue(Reader.GetOrdinal("TipoEnt")))
                ' Maps the source type to a loop range Cliente..TipoEntidade. 3 gives 0..1, so two
                ' rows are written with types 0 and 1. 2 gives 1..1 and 1 gives 0..0. Any other
                ' value is left as read, and Cliente keeps its value from the previous row.
                Select Case TipoEntidade
                    Case 3
                        Cliente = 0
                        TipoEntidade = 1
                    Case 2
                        Cliente = 1
                        TipoEntidade = 1
                    Case 1
                        Cliente = 0
                        TipoEntidade = 0
                End Select


                CodEnt = "" & Reader.GetValue(Reader.GetOrdinal("CodEnt"))
                NomeEnt = "" & Reader.GetValue(Reader.GetOrdinal("NomeEnt"))
                ' A blank name is replaced, and the error is logged with the entity code. Address
                ' fields below are filled silently with "Desconhecido".
                If NomeEnt.Trim.Length = 0 Then
                    NomeEnt = "Designação da Entidade [" + CodEnt + "]"
                    AddInfo("Erro(*): Designação da Entidade ->" + CodEnt)
                End If


                Morada = "" & Reader.GetValue(Reader.GetOrdinal("MoraEnt"))
                If Morada.Trim.Length = 0 Then
                    Morada = "Desconhecido"
                End If

                Localidade = "" & Reader.GetValue(Reader.GetOrdinal("LocaEnt"))
                If Localidade.Trim.Length = 0 Then
                    Localidade = "Desconhecido"
                End If

                CPostal = "" & Reader.GetValue(Reader.GetOrdinal("CPostalEnt"))
                If (CPostal.Trim.Length = 0) Then
                    CPostal = "Desconhecido"
                End If

                ' A blank NIF gets a fixed fallback value and a log line.
                NIFEnt = "" & Reader.GetValue(Reader.GetOrdinal("NIFEnt"))
                If NIFEnt.Trim.Length = 0 Then
                    NIFEnt = "999999990"
                    AddInfo("Erro(*): Nif da Entidade -> " + CodEnt)
                End If

                PaisEnt = "" & Reader.GetValue(Reader.GetOrdinal("PaisEnt"))
                If PaisEnt.Trim.Length = 0 Then
                    PaisEnt = "PT"
                Else
                    ' This comparison is case-sensitive, unlike the account phase, which
                    ' uppercases first. Values longer than three characters are logged but still
                    ' stored unchanged.
                    If (PaisEnt = "PORTUGAL") Then
                        PaisEnt = "PT"
                    Else
                        If PaisEnt.Length > 3 Then
                            AddInfo("Erro : País da Entidade -> " + CodEnt + "(" + PaisEnt + ")")
                        End If
                    End If
                End If


                WebEnt = "" & Reader.GetValue(Reader.GetOrdinal("WebEnt"))
                MailEnt = "" & Reader.GetValue(Reader.GetOrdinal("EmailEnt"))

                ' With Cliente = 0 and TipoEntidade = 1, the body runs for Contador 0 and then 1,
                ' giving the same entity under both types.
                For Contador = Cliente To TipoEntidade
                    ' Converter as entidades em clientes e fornecedores
                    SQLCmd = "INSERT INTO SAFT_ENTIDADE  " + _
                             "(TipoEnt, CodEnt, NIFEnt,  NomeEnt, MoraEnt, LocaEnt, CPostalEnt,  WebEnt, EmailEnt, PaisEnt,  ErroEnt  ) "
                    ' Text values go through CVTextoSQL before being concatenated into the
                    ' statement. Contador and Execut are inserted as plain numbers.
                    SQLCmd = SQLCmd + _
                             " VALUES ( " + _
                             Contador.ToString + ", " + _
                             Cyraren.Rotinas.CVTextoSQL(CodEnt) + ", " + _
                             Cyraren.Rotinas.CVTextoSQL(NIFEnt) + ", " + _
                             Cyraren.Rotinas.CVTextoSQL(NomeEnt) + ", " + _
                             Cyraren.Rotinas.CVTextoSQL(Morada) + ", " + _
                             Cyraren.Rotinas.CVTextoSQL(Localidade) + ", " + _
                             Cyraren.Rotinas.CVTextoSQL(CPostal) + ", " + _
                             Cyraren.Rotinas.CVTextoSQL(WebEnt) + ", " + _
                             Cyraren.Rotinas.CVTextoSQL(MailEnt) + ", " + _
                             Cyraren.Rotinas.CVTextoSQL(PaisEnt) + ", " + _
                             Execut.ToString + _
                             " )"

                    Comando.Execute(SQLCmd)

                    If Comando.Falhou Then
                        MsgBox("FALHA AO INSERIR ENTIDADES:" + Comando.Mensagem)
                        ' The reader is closed here before returning. The Finally block closes it
                        ' again, which SqlDataReader tolerates.
                        Reader.Close()
                        ConnectionSAFT.Close()
                        Return False
                    End If

                Next

            Loop 'Reader do While das Entidades
            Reader.Close()

        Catch sqlex As SqlException
            ' An exception here does not return. The account phase below still runs on
            ' ConnectionSAFT, and the function ends up returning False.
            SucessoTotal = False
            MsgBox("Erro SQL em Entidades:" + sqlex.Message)

        Catch dtex As DataException
            SucessoTotal = False
            MsgBox("Erro DATA em Entidades:" + dtex.Message)

        Catch ex As Exception
            SucessoTotal = False
            MsgBox("Erro GERAL nas Entidades:" + ex.Message)

        Finally
            If Reader IsNot Nothing Then Reader.Close()
        End Try


        ' Fim das Entidades

        NumC = Comando.Execute("UPDATE Conta SET CodConta = CodConta")

        ' The same no-op update trick on Conta yields the account count, which is added to the
        ' bar's maximum.
        If Comando.Falhou Then
            MsgBox("FALHA AO GERAR TABELA DO PLANO DE CONTAS:" + Comando.Mensagem)
            ConnectionSAFT.Close()
            Return False
        End If

        With Me.BarraV
            .Maximum = .Maximum + NumC
        End With

        Try

            AddInfo("Passar Plano de Contas")
            AddInfo("-------------------------------------------")


            ' Each pass takes the codes between 'K' and 'K' followed by twenty nines, compared as
            ' strings. For K=2, '2', '21' and '2110' all fall in range. Codes starting with 0, 9
            ' or a non-digit are never read, so Item ends up grouped by first digit.
            For K = 1 To 8
                CodContaInicial = "'" + K.ToString + "'"
                CodContaFinal = "'" + K.ToString + "99999999999999999999'"
                SQLCmd = " SELECT IdConta, CodConta, " + _
                 " DescConta, DebConta0, CreConta0,  " + _
                 " SAFTConta, PaisConta, NCTRConta, LigaConta " + _
                 " FROM Conta AS E " + _
                 " WHERE CodConta >= " + CodContaInicial + _
                     " AND CodConta <= " + CodContaFinal + _
                 " ORDER BY CodConta "

                With cmd
                    .CommandText = SQLCmd
                    .CommandTimeout = TimeOut
                    .CommandType = CommandType.Text
                    Reader = .ExecuteReader
                End With

                Do While Reader.Read()
                    Me.BarraV.Value += 1
                    Conta = New GeneralLedger

                    With Conta
                        .AccountID = "" & Reader.GetValue(Reader.GetOrdinal("CodConta"))
                        .AccountDescription = "" & Reader.GetValue(Reader.GetOrdinal("DescConta"))
                        ' Here the check uses Length without Trim, so a description of only spaces
                        ' is kept as it is.
                        If .AccountDescription.Length = 0 Then
                            .AccountDescription = "Descrição da Conta " + .AccountID
                            AddInfo("Erro(*): Conta s/ designação -> " + .AccountID)
                        End If
                        ' A NULL balance is exported as 0.
                        .OpeningDebitBalance = If(Reader.IsDBNull(Reader.GetOrdinal("DebConta0")), 0, CDec("" & Reader.GetValue(Reader.GetOrdinal("DebConta0"))))
                        .OpeningCreditBalance = If(Reader.IsDBNull(Reader.GetOrdinal("CreConta0")), 0, CDec("" & Reader.GetValue(Reader.GetOrdinal("CreConta0"))))
                    End With

                    ' Grows the array by one slot per account. A Nothing array becomes Item(0),
                    ' with length 1. For length 3, ReDim Preserve Item(3) gives length 4, and the
                    ' account goes into index 3.
                    If Item Is Nothing Then
                        ReDim Item(0)
                    Else
                        ReDim Preserve Item(Item.Length)
                    End If

                    Item(Item.Length - 1) = Conta

                    ' CInt on a NULL column becomes CInt(""), which throws. The general catch then
                    ' ends the remaining account ranges.
                    TipoEntidade = CInt("" & Reader.GetValue(Reader.GetOrdinal("SAFTConta")))
                    EntLiga = CInt("" & Reader.GetValue(Reader.GetOrdinal("LigaConta")))
                    ' Nunca preencher as ligadas
                    If ((TipoEntidade = 1 Or TipoEntidade = 2) And (EntLiga = 0)) Then
                        CodEnt = "" & Reader.GetValue(Reader.GetOrdinal("CodConta"))
                        NomeEnt = "" & Reader.GetValue(Reader.GetOrdinal("DescConta"))
                        If NomeEnt.Trim.Length = 0 Then
                            NomeEnt = "Conta " + CodEnt + " sem Designação"
                            AddInfo("Erro(*): Conta s/ Designação -> " + CodEnt)
                        End If

                        NIFEnt = "" & Reader.GetValue(Reader.GetOrdinal("NCTRConta"))
                        If NIFEnt.Trim.Length = 0 Then
                            NIFEnt = "999999990"
                            AddInfo("Erro(*): NIF da Conta -> " + CodEnt)
                        End If

                        PaisEnt = "" & Reader.GetValue(Reader.GetOrdinal("PaisConta"))
                        If PaisEnt.Trim.Length = 0 Then
                            PaisEnt = "PT"
                        Else
                            If (PaisEnt.ToUpper = "PORTUGAL") Then
                                PaisEnt = "PT"
                            Else
                                If PaisEnt.Length > 3 Then
                                    AddInfo("Erro: País na Conta -> " + CodEnt + "(" + PaisEnt + ")")
                                End If
                            End If
                        End If

                        ' Uses the same 2→1 and 1→0 mapping as the entity phase, so an account row
                        ' can collide in the unique index with an entity of the same code.
                        Select Case TipoEntidade
                            Case 2
                                TipoEntidade = 1
                            Case 1
                                TipoEntidade = 0
                        End Select

                        ' Account-derived entities get "Desconhecido" for address, locality and
                        ' postal code, and empty web and e-mail. The column list order differs
                        ' from the entity insert but matches its VALUES list.
                        SQLCmd = "INSERT INTO SAFT_ENTIDADE " + _
                            "(TipoEnt, CodEnt, NIFEnt,  NomeEnt, PaisEnt,  MoraEnt, LocaEnt, CPostalEnt,   WebEnt, EmailEnt,  ErroEnt ) "

                        SQLCmd = SQLCmd + _
                                 " VALUES ( " + _
                                 TipoEntidade.ToString + ", " + _
                                 Cyraren.Rotinas.CVTextoSQL(CodEnt) + ", " + _
                                 Cyraren.Rotinas.CVTextoSQL(NIFEnt) + ", " + _
                                 Cyraren.Rotinas.CVTextoSQL(NomeEnt) + ", " + _
                                 Cyraren.Rotinas.CVTextoSQL(PaisEnt) + ", " + _
                                 Cyraren.Rotinas.CVTextoSQL("Desconhecido") + ", " + _
                                 Cyraren.Rotinas.CVTextoSQL("Desconhecido") + ", " + _
                                 Cyraren.Rotinas.CVTextoSQL("Desconhecido") + ", " + _
                                 Cyraren.Rotinas.CVTextoSQL("") + ", " + _
                                 Cyraren.Rotinas.CVTextoSQL("") + ", " + _
                                 Execut.ToString + _
                                 " )"

                        Comando.Execute(SQLCmd)

                        If Comando.Falhou Then
                            MsgBox("FALHA AO INSERIR ENTIDADES:" + Comando.Mensagem)
                            Reader.Close()
                            ' ConnectionSAFT is not closed on this line; the Finally block below
                            ' closes it before the function returns False.
                            Return False
                        End If
                    End If 'Somente as Não Ligadas
                Loop

                ' Closing the reader frees m_Conn so cmd can run the next range's SELECT.
                Reader.Close()

            Next

            ConnectionSAFT.Close()

        Catch sqlex As SqlException
            SucessoTotal = False
            MsgBox("Erro SQL em Plano de Contas:" + sqlex.Message)

        Catch dtex As DataException
            SucessoTotal = False
            MsgBox("Erro DATA em Plano de Contas:" + dtex.Message)

        Catch ex As Exception
            SucessoTotal = False
            MsgBox("Erro no Plano de Contas:" + ex.Message)

        Finally
            ' Runs on every exit path, including the early Return. Closing an already closed
            ' reader or connection is allowed.
            If Reader IsNot Nothing Then Reader.Close()
            ConnectionSAFT.Close()
        End Try
        ' Clears the bar so the next step starts from empty.
        Me.BarraV.Value = 0
        ' True only if neither Try block caught an exception. The explicit failures have already
        ' returned False.
        Return SucessoTotal

    End Function


#End Region

End Class
