' Builds one accounting journal for a tax-audit export by reading that journal's movement rows
' from SQL Server and appending the result to the ledger-entries object passed in. Rows come back
' sorted, and a new transaction starts whenever the movement number, document type or journal id
' changes from the previous row. Each row becomes a debit or credit line, and the shared totals
' and entry count on Entrada grow as it goes. Customer or supplier identity is worked out per
' transaction and stamped when the transaction closes. Problems are written to the Info text box
' through AddInfo, which the same file defines.
Imports SAFTv3.Cyraren
Imports Microsoft.VisualBasic.CompilerServices


Partial Public Class frmSAFT
    Inherits System.Windows.Forms.Form

    ' Preenchimento das entradas para a Contabilidade ==============================================================================
    Private Function PreencherDiario(ByVal CtbSetts As ClsCtbSettings, ByRef Entrada As GeneralLedgerEntries, ByVal DiarioID As Integer, ByVal DiarioCod As String, ByVal DiarioDesc As String) As Boolean
        ' Returns True when the journal was read and appended, and False after any caught
        ' exception, which is also shown in a message box. Entrada is ByRef and may already hold
        ' journals and running totals from earlier calls; this call only adds to them.
        Dim RetVal As Boolean = True

        Dim TransactionID As String
        Dim DocRef As String

        Dim Diarios As New GeneralLedgerEntriesJournal

        Dim Documentos As GeneralLedgerEntriesJournalTransaction
        Dim Linha As GeneralLedgerEntriesJournalTransactionLine

        Dim SQL As String = ""

        Dim clConStr As New SqlClient.SqlConnectionStringBuilder(m_Connect)

        ' The timeout is read back from the connection string and converted implicitly to Integer,
        ' so the string must carry a numeric Connect Timeout value or the conversion throws before
        ' the Try block.
        Dim TimeOut As Integer = "" & clConStr("Connect Timeout")

        Dim mConnCMD As New ComandoSQL(m_Conn, TimeOut)
        Dim NovoID As Integer = 0
        Dim cmd As SqlClient.SqlCommand

        Dim DReader As SqlClient.SqlDataReader = Nothing

        ' A separate connection built from m_Connect carries the reader below; the Finally block
        ' closes it whatever happens.
        Dim mConn As New SqlClient.SqlConnection(m_Connect)

        Dim UltimoIDDoc As Integer
        Dim IDDiario As Integer = 0
        Dim iDoc As Integer = 0
        Dim iDiario As Integer = 0
        Dim Customer As Boolean = False
        Dim Supplier As Boolean = False

        Dim DocRefAntes As String
        Dim entidade As String = ""
        Dim refBanco As String = ""
        Dim LigaConta As Integer = 0
        Dim EntidadeBanco As String = ""

        Dim NumEntidades As Integer = 0

        Dim IDEntidade As Integer = 0

        Dim CtlCta As String = ""

        Dim InsertDate As Date
        Dim UltimaData As Date

        Dim UserID As String = ""

        Dim CreditoMov As Decimal
        Dim DebitoMov As Decimal

        Dim SaftTipoDoc As Integer
        Dim SaftConta As Integer

        Dim docRefName As String

        ' Diario =============================================================================================================
        '========================================================================================================================
        With Diarios
            ' The journal header is filled now, but it only reaches Entrada after every row has
            ' been read without error.
            .Description = DiarioDesc
            .JournalID = DiarioCod
            .Transaction = Nothing
        End With

        Try

            mConn.Open()
            cmd = mConn.CreateCommand

            ' The grouping further down depends on this ORDER BY, because rows of one document
            ' must arrive consecutively. The LEFT JOINs with ISNULL give 0 in IDEM or IDEC when
            ' the movement's or account's counterpart code has no Entidade row; the entity checks
            ' below rely on that 0.
            SQL = " " & _
                 "SELECT M.IdMov, D.CodDiario, T.CodTipoDoc, T.DescTipoDoc, " & _
                 " M.CodConta, M.NumMov, M.DescMov, M.DebitoMov, M.CreditoMov, M.NCtrMov,  " & _
                 " D.IdDiario, T.IdTipoDoc, M.MesMov, M.DataMov, " & _
                 " T.SaftTipoDoc, T.DescSaftTipoDoc, M.InsertDate, M.UserMov, " & _
                 " C.SaftConta, C.NCtrConta, C.LigaConta, " & _
                 " ISNULL(EM.IdEnt,0) as IDEM, ISNULL(EC.IdEnt,0) as IDEC, T.SAFTMovTipoDoc As TipoMOV " & _
                 " FROM Diario AS D " & _
                 " INNER JOIN Movimento AS M ON D.IdDiario = M.IdDiario " & _
                 " INNER JOIN TipoDocumento AS T ON M.IdTipoDoc = T.IdTipoDoc " & _
                 " INNER JOIN Conta AS C ON M.CodConta = C.CodConta " & _
                 " LEFT JOIN Entidade AS EM ON M.NCTRMov = EM.CodEnt " & _
                 " LEFT JOIN Entidade AS EC ON C.NCTRConta = EC.CodEnt " & _
                 " WHERE D.IdDiario = @IdDiario" & _
                 " AND MesMov >= 1 " & _
                 " AND DataMov <= " & Rotinas.CVDataTextoSQL(Me.DataFinal.Value) & _
                 " AND M.CodConta > '11' AND M.CodConta < '9' " & _
                 " ORDER BY M.IdDiario, M.MesMov, M.DataMov, M.IdTipoDoc, NumMov "

            With cmd
                .CommandText = SQL
                .CommandTimeout = TimeOut
                .CommandType = CommandType.Text
                ' Only the journal id is passed as a parameter; the end date is inserted into the
                ' text through Rotinas.CVDataTextoSQL.
                .Parameters.AddWithValue("@IdDiario", DiarioID)
                DReader = .ExecuteReader
            End With

            ' These sentinels cannot match a real row, so the first row always opens a new
            ' transaction. Because Documentos starts as Nothing, nothing is flushed at that point.
            DocRefAntes = ""

            IDDiario = -1
            UltimoIDDoc = -1

            InsertDate = DateSerial(1900, 1, 1)
            UltimaData = InsertDate

            Dim NewJournal As Boolean = True

            Documentos = Nothing

            While DReader.Read

                ' Tipo de Documento (do Diario)
                iDoc = "" & DReader.GetValue(DReader.GetOrdinal("IdTipoDoc"))
                ' Diario (do Documento)
                iDiario = "" & DReader.GetValue(DReader.GetOrdinal("IdDiario"))

                ' Numero do Movimento == Id documento, a partir desta altura
                docRefName = "" & DReader.GetValue(DReader.GetOrdinal("NumMov"))


                ' A change in any of the three keys closes the current transaction. For example,
                ' rows with NumMov 7, 7, 8 in the same type and journal give two transactions, the
                ' first with two lines.
                If DocRefAntes <> docRefName Or UltimoIDDoc <> iDoc Or IDDiario <> iDiario Then
                    ' Closes the finished transaction: it sets its posting date, decides customer
                    ' or supplier, reports entity problems, then appends it to the journal. The
                    ' same steps run again after the loop for the last transaction.
                    If Documentos IsNot Nothing Then
                        With Documentos
                            .GLPostingDate = UltimaData
                            ' NumEntidades counts matching lines, not distinct codes. Two
                            ' qualifying lines with the same entity still give 2 and take this
                            ' branch, so no CustomerID or SupplierID is set.
                            If NumEntidades > 1 Then
                                AddInfo("ERRO GRAVE:")
                                AddInfo("    Documento com mais do que uma entidade associdada!")
                                AddInfo("    Ref.: " & Documentos.TransactionID)
                                AddInfo("----------------------------------------")
                            Else
                                If NumEntidades = 1 Then
                                    ' If lines flagged both kinds, a single entity fills both
                                    ' CustomerID and SupplierID.
                                    If Customer Then
                                        .CustomerID = entidade
                                    End If
                                    If Supplier Then
                                        .SupplierID = entidade
                                    End If
                                End If
                            End If
                            ' This is checked apart from the branch above. A transaction marked as
                            ' customer or supplier with no qualifying line gets its own error.
                            If ((Customer Or Supplier) And NumEntidades = 0) Then
                                AddInfo("ERRO GRAVE")
                                AddInfo("    Documento sem entidade associada!")
                                AddInfo("    Ref.: " & Documentos.TransactionID)
                                AddInfo("----------------------------------------")
                            End If
                        End With
                        ' The array grows by one slot per transaction with ReDim Preserve, and the
                        ' new transaction goes in the last slot.
                        With Diarios
                            If .Transaction Is Nothing Then
                                ReDim .Transaction(0)
                            Else
                                ReDim Preserve .Transaction(.Transaction.Length)
                            End If
                            .Transaction(.Transaction.Length - 1) = Documentos

                        End With
                        With Entrada
                            .NumberOfEntries += 1
                        End With
                    End If
                    ' The id is the movement date as yyyy-MM-dd, a space, the journal code, a
                    ' space, then the document type code joined to NumMov with dashes removed. For
                    ' example, journal D1, type FT and number 12-5 give "<date> D1 FT125".
                    TransactionID = CDate("" & DReader.GetValue(DReader.GetOrdinal("DataMov"))).ToString("yyyy-MM-dd") & " " & _
                                   "" & DReader.GetValue(DReader.GetOrdinal("CodDiario")) & " " & _
                                    "" & DReader.GetValue(DReader.GetOrdinal("CodTipoDoc")) & "" & _
                                   ("" & DReader.GetValue(DReader.GetOrdinal("NumMov"))).Replace("-", "")

                    Documentos = New GeneralLedgerEntriesJournalTransaction
                    With Documentos
                        .TransactionID = TransactionID

                        .Description = "" & DReader.GetValue(DReader.GetOrdinal("DescSaftTipoDoc"))

                        ' Falls back to the internal document type description when the audit
                        ' description is blank or only spaces.
                        If .Description.Trim.Length = 0 Then
                            .Description = "" & DReader.GetValue(DReader.GetOrdinal("DescTipoDoc"))
                        End If

                        ' Going through CInt normalises the month text, so "03" becomes "3".
                        .Period = "" & CInt("" & DReader.GetValue(DReader.GetOrdinal("MesMov")))

                        .TransactionDate = "" & DReader.GetValue(DReader.GetOrdinal("DataMov"))


                        UserID = "" & DReader.GetValue(DReader.GetOrdinal("UserMov"))

                        ' SourceID is left unset when the row has no user.
                        If UserID.Length > 0 Then
                            .SourceID = UserID
                        End If

                        ' This is the same type-plus-number text as the end of TransactionID. For
                        ' example, FT and 12-5 give FT125.
                        .DocArchivalNumber = "" & DReader.GetValue(DReader.GetOrdinal("CodTipoDoc")) & "" & _
                        ("" & DReader.GetValue(DReader.GetOrdinal("NumMov"))).Replace("-", "")
                        ' TipoMov 1, 2 and 3 map to R, A and J, and any other number maps to N. A
                        ' null or non-numeric value makes CInt throw, which ends the whole journal
                        ' in the generic catch.
                        Select Case CInt("" & DReader.GetValue(DReader.GetOrdinal("TipoMov")))
                            Case 1
                                .TransactionType = TransactionType.R
                            Case 2
                                .TransactionType = TransactionType.A
                            Case 3
                                .TransactionType = TransactionType.J
                            Case Else
                                .TransactionType = TransactionType.N
                        End Select
                        .Line = Nothing
                    End With


                    ' The new keys are stored so later rows compare against this transaction, and
                    ' the per-transaction entity state is cleared.
                    UltimoIDDoc = iDoc
                    DocRefAntes = docRefName
                    IDDiario = iDiario

                    Customer = False
                    Supplier = False

                    entidade = ""
                    NumEntidades = 0
                    ' NewJournal makes the next InsertDate replace UltimaData outright instead of
                    ' competing with the previous transaction's date.
                    NewJournal = True

                End If
                ' DocRef keeps the dashes in NumMov and is used only to label line-level error
                ' messages. For example: D1-FT-12-5.
                DocRef = "" & DReader.GetValue(DReader.GetOrdinal("CodDiario")) & "-" & _
                                "" & DReader.GetValue(DReader.GetOrdinal("CodTipoDoc")) & "-" & _
                                "" & DReader.GetValue(DReader.GetOrdinal("NumMov"))

                InsertDate = "" & DReader.GetValue(DReader.GetOrdinal("InsertDate"))
                ' UltimaData ends up as the earliest insert date among the transaction's lines,
                ' and that becomes GLPostingDate. For example, lines inserted at T2, T1, T3 give
                ' T1.
                If NewJournal Or InsertDate < UltimaData Then
                    UltimaData = InsertDate
                    NewJournal = False
                End If
                Linha = New GeneralLedgerEntriesJournalTransactionLine
                With Linha
                    .RecordID = CInt("" & DReader.GetValue(DReader.GetOrdinal("IdMov")))
                    .AccountID = "" & DReader.GetValue(DReader.GetOrdinal("CodConta"))
                    .SystemEntryDate = InsertDate
                    .Description = "" & DReader.GetValue(DReader.GetOrdinal("DescMov"))

                    DebitoMov = "" & DReader.GetValue(DReader.GetOrdinal("DebitoMov"))
                    CreditoMov = "" & DReader.GetValue(DReader.GetOrdinal("CreditoMov"))
                    SaftTipoDoc = "" & DReader.GetValue(DReader.GetOrdinal("SAFTTipoDoc"))
                    SaftConta = "" & DReader.GetValue(DReader.GetOrdinal("SAFTConta"))
                    LigaConta = "" & DReader.GetValue(DReader.GetOrdinal("LigaConta"))
                    EntidadeBanco = "" & DReader.GetValue(DReader.GetOrdinal("NCTRConta"))
                    refBanco = "" & DReader.GetValue(DReader.GetOrdinal("NCtrMov"))
                    CtlCta = "" & DReader.GetValue(DReader.GetOrdinal("CodConta"))

                    ' Any SaftTipoDoc above 0 other than 1 is treated as supplier. A value of 0
                    ' leaves the line out of the entity logic.
                    If SaftTipoDoc > 0 Then
                        If SaftTipoDoc = 1 Then ' Cliente
                            Customer = True
                        Else ' 2 Fornecedor
                            Supplier = True
                        End If
                        ' Only lines whose account SaftConta fits the document kind count as
                        ' carrying the entity: 1 or 3 for customers, 2 or 3 for suppliers.
                        If (SaftTipoDoc = 1 And (SaftConta = 1 Or SaftConta = 3)) Or (SaftTipoDoc = 2 And (SaftConta = 2 Or SaftConta = 3)) Then
                            ' The entity is taken from the movement's counterpart code when
                            ' present. Otherwise it comes from the account's code if LigaConta is
                            ' 1, and failing both it is the account code itself.
                            NumEntidades += 1
                            ' Haver Entidade no movimento
                            If refBanco.Trim.Length > 0 Then
                                ' Se definida, entidade no movimento
                                ' IDEM/NCTRMov - Devido à adição da entidade via NIF do SAFT, é este campo que contem o ID da Entidade
                                IDEntidade = "" & DReader.GetValue(DReader.GetOrdinal("IDEM"))
                                entidade = refBanco
                                ' An IDEM of 0 means the LEFT JOIN found no Entidade row for the
                                ' code. The error is logged, but the code is still used as the
                                ' entity.
                                If IDEntidade <= 0 Then
                                    AddInfo("ERRO GRAVE")
                                    AddInfo("    Entidade do documento sem Chave (via NIF na Linha)!")
                                    AddInfo("    Ref.: " & DocRef)
                                    AddInfo("----------------------------------------")
                                End If
                            ElseIf LigaConta = 1 Then
                                ' Haver Entidade na Conta
                                ' IDEC/NCTRMov - Devido à adição da entidade via NIF do SAFT, é este campo que contem o ID da Entidade
                                IDEntidade = "" & DReader.GetValue(DReader.GetOrdinal("IDEC"))
                                entidade = EntidadeBanco
                                If IDEntidade <= 0 Then
                                    AddInfo("ERRO GRAVE")
                                    AddInfo("    Entidade do documento sem Chave (via NIF na Entidade)!")
                                    AddInfo("    Ref.: " & DocRef)
                                    AddInfo("----------------------------------------")
                                End If
                            Else
                                ' No key lookup is done for this fallback, so no error can be
                                ' reported for it.
                                entidade = CtlCta
                            End If
                        End If
                    End If

                    ' Only one amount is exported per line. A zero debit makes it a credit line,
                    ' even when the credit is also 0. Any nonzero debit makes it a debit line, and
                    ' the credit value on that row is ignored.
                    If DebitoMov = 0 Then
                        .ItemElementName = ItemChoiceType1.CreditAmount
                        .Item = CreditoMov
                        Entrada.TotalCredit += CreditoMov
                    Else
                        .ItemElementName = ItemChoiceType1.DebitAmount
                        .Item = DebitoMov
                        Entrada.TotalDebit += DebitoMov
                    End If

                    ' The Line array grows one slot per row, the same way as the transaction
                    ' array.
                    If Documentos.Line Is Nothing Then
                        ReDim Documentos.Line(0)
                    Else
                        ReDim Preserve Documentos.Line(Documentos.Line.Length)
                    End If
                    Documentos.Line(Documentos.Line.Length - 1) = Linha

                End With


            End While
            ' The reader is closed only on this path. On an exception it is left to the connection
            ' close in Finally.
            DReader.Close()

            mConn.Close()

            ' Flushes the last transaction, which the loop never closes because no following row
            ' changes the keys. With no rows, Documentos stays Nothing and the journal is appended
            ' with no transactions.
            If Documentos IsNot Nothing Then
                With Documentos
                    .GLPostingDate = UltimaData
                    If NumEntidades > 1 Then
                        AddInfo("ERRO GRAVE:")
                        AddInfo("    Documento com mais do que uma entidade associdada!")
                        AddInfo("    Ref.: " & Documentos.TransactionID)
                        AddInfo("----------------------------------------")
                    Else
                        If NumEntidades = 1 Then
                            If Customer Then
                                .CustomerID = entidade
                            End If
                            If Supplier Then
                                .SupplierID = entidade
                            End If
                        End If
                    End If
                    If ((Customer Or Supplier) And NumEntidades = 0) Then
                        AddInfo("ERRO GRAVE")
                        AddInfo("    Documento sem entidade associada!")
                        AddInfo("    Ref.: " & Documentos.TransactionID)
                        AddInfo("----------------------------------------")
                    End If
                End With
                With Diarios
                    If .Transaction Is Nothing Then
                        ReDim .Transaction(0)
                    Else
                        ReDim Preserve .Transaction(.Transaction.Length)
                    End If
                    .Transaction(.Transaction.Length - 1) = Documentos
                End With
                With Entrada
                    .NumberOfEntries += 1
                End With
            End If

            ' INICIO DOS DIARIOS
            If Entrada.Journal Is Nothing Then
                ' The journal is appended even when empty, so each successful call adds exactly
                ' one journal to Entrada.
                ReDim Entrada.Journal(0)
            Else
                ReDim Preserve Entrada.Journal(Entrada.Journal.Length)
            End If
            Entrada.Journal(Entrada.Journal.Length - 1) = Diarios

        Catch ex As SqlClient.SqlException
            ' Any totals and entry counts already added to Entrada stay as they are, but the
            ' partial journal is not appended.
            RetVal = False
            MsgBox("Erro SQL em Linhas Movimentos:" & ex.Message)
        Catch ex As DataException
            RetVal = False
            MsgBox("Erro DATA em Linhas Movimentos:" & ex.Message)
        Catch ex As Exception
            RetVal = False
            MsgBox("Erro em Linhas Movimentos:" & ex.Message)
        Finally
            ' Runs whether or not an exception occurred. Closing an already closed connection does
            ' nothing, so the earlier Close call is harmless.
            mConn.Close()
        End Try

        Return RetVal
    End Function
    ' =============================================================================================================================

    Private Sub IniciarInfo()
        ' Clears the log so AddInfo's first message is written without a leading line break.
        Info.Text = ""
    End Sub

    Private Sub AddInfo(ByVal s As String)
        With Info
            ' A box holding only whitespace is treated as empty and replaced, not appended to.
            If .Text.Trim.Length = 0 Then
                .Text = s
            Else
                .Text = .Text & vbCrLf & s
            End If
            ' Moving the caret to the end and calling Refresh shows each message at once, even
            ' while the reading loop keeps the UI thread busy.
            .SelectionStart = .Text.Length
            .SelectionLength = 0
            .Refresh()
        End With
    End Sub

    Private Sub AddInfoLinha(ByVal s As String)
        With Info
            If .Text.Trim.Length = 0 Then
                .Text = s
            Else
                ' Unlike AddInfo, no line break is added, so text continues on the current last
                ' line.
                .Text = .Text & s
            End If
            .SelectionStart = .Text.Length
            .SelectionLength = 0
            .Refresh()
        End With
    End Sub

    Private Enum TipoDeFicheiroSAFT As Integer
        Nenhum = 0
        Contabilidade = 1
        Facturacao = 2
        Integrado = 3
    End Enum

End Class
