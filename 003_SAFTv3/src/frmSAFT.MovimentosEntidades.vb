' Copies accounting data from the SQL Server database into the objects that feed the XML export
' file, as part of the form class. PreencherMovimentos builds the GeneralLedgerEntries header and
' hands each row of the Diario table, together with loaded accounting settings, to
' PreencherDiario. PreencherCTB_Cli_For turns SAFT_ENTIDADE rows into Customer and Supplier
' objects and appends them to an array supplied by the caller. Both methods take their command
' timeout from the connection string m_Connect and run their queries on the open connection
' m_Conn. Both count rows first to size the progress bars, and they report failures by message box
' and a False result rather than by throwing.
Imports System
Imports System.Xml
Imports System.Xml.XPath
Imports System.Data
Imports System.Xml.Schema
Imports System.Data.DataSet
Imports Microsoft.VisualBasic
Imports System.Security.Cryptography

Partial Public Class frmSAFT
    Inherits System.Windows.Forms.Form

    Private Function PreencherMovimentos(ByRef Item() As Object, ByRef Entradas As GeneralLedgerEntries) As Boolean
        'Descricao    : Passa dados da Base de Dados para o ficheiro XML, relativamente ao Movimentos
        'Module       : Movimentos
        'Tag          : GeneralLedgerEntries
        Dim blnSucesso As Boolean = True
        Dim dtbLinhaSaft As System.Data.SqlClient.SqlDataReader
        Dim cmdLinhaSaft As System.Data.SqlClient.SqlCommand

        AddInfo("Passar Movimentos")
        AddInfo("-------------------------------------------")

        '*------------------------------------------------------------------------------------------------------------------------------------------
        ' Descricao : a)Contagem do Numero de Titulos Contabilisticos que foram seleccionados (com filtro)
        '             b)Estabelecimento do Limite Maximo da BARRA PROGRESSIVA dos TITULOS CONTABILISTICOS
        '*------------------------------------------------------------------------------------------------------------------------------------------
        Entradas = New GeneralLedgerEntries
        ' The totals start at zero and Journal is empty before any journal is passed on. Entradas
        ' is ByRef, so the caller gets this new object even if a later step fails.
        With Entradas
            .NumberOfEntries = 0                                     'Nº de Registos
            .TotalCredit = 0                                         ' Total Credito das Entradas
            .TotalDebit = 0                                          ' Total Debito das Entradas
            .Journal = Nothing
        End With

        '##########################################################################################################################
        Dim intTimeOutExecução As Integer                          ' Timeout para um dado comando SQL
        Dim ConnectionStr As New System.Data.SqlClient.SqlConnectionStringBuilder(m_Connect)
        ' The connection's Connect Timeout is reused as the timeout of every command. The "" &
        ' turns it into text, which is then converted to Integer, so "Connect Timeout=30" gives 30
        ' seconds per command.
        intTimeOutExecução = "" & ConnectionStr.Item("Connect Timeout")

        Dim mySQLComm As New ComandoSQL(Me.m_Conn, intTimeOutExecução)  ' Utilizado para comandos SQL directos
        '##########################################################################################################################

        Dim intRegistos As Integer = 0
        Dim intTotalRegistosFichContas As Integer = 0

        Dim myCTB As New ClsCtbSettings(Me.m_Connect, intTimeOutExecução)
        ' Settings must be loaded before the journal loop, because every PreencherDiario call
        ' receives this same myCTB object.
        Dim blnDefCtb As Boolean = myCTB.ReadSettings()
        If blnDefCtb = False Then

            MsgBox(myCTB.Mensagem, vbCritical)
            ' Leaving without Return yields False, the Boolean default. Entradas has already been
            ' replaced by the empty header, and the progress bars are untouched.
            Exit Function
        End If

        '___________________________________________________________________________________________________________________________________________
        'Conta o numero total de entradas do diario
        Dim strComando As String = "UPDATE Diario SET CodDiario = CodDiario "

        ' Setting each CodDiario to itself leaves the data unchanged, while the affected-row count
        ' gives the number of journals.
        intRegistos = mySQLComm.Execute(strComando)           ' Retorna o numero de registos (Diário)
        If mySQLComm.Falhou Then
            MsgBox("FALHA AO GERAR MOVIMENTOS CONTABILISTICOS(DIARIOS):" & mySQLComm.Mensagem)
            Return False
        End If
        ' The journal count is added to the overall bar's existing range. For example, a maximum
        ' of 100 and 8 journals gives 107.
        BarraP.Maximum = BarraP.Maximum + intRegistos - 1  'Termina a contagem Diários

        '############################Diários##############################################

        dtbLinhaSaft = Nothing
        cmdLinhaSaft = m_Conn.CreateCommand

        Dim iDiario As Integer
        Dim sCodDiario As String
        Dim sDescDiario As String

        Try

            ' There is no ORDER BY, so journals reach PreencherDiario in whatever order the server
            ' returns them.
            strComando = "SELECT CodDiario, DescDiario, IdDiario " & _
                      " FROM Diario AS D"

            With cmdLinhaSaft
                .CommandText = strComando
                .CommandTimeout = intTimeOutExecução
                .CommandType = CommandType.Text
                dtbLinhaSaft = .ExecuteReader
            End With

            intRegistos = 0

            While (dtbLinhaSaft.Read())

                intRegistos = intRegistos + 1               ' número de registos lidos

                ' The maximum is raised to the number of rows read so far, so the increment below
                ' cannot go past the bar's range if there are more journals than the bar allows.
                If intRegistos > BarraV.Maximum Then BarraV.Maximum = intRegistos
                BarraV.Value += 1

                ' Concatenating with "" turns a DBNull column into an empty string. For IdDiario
                ' the resulting text is then converted to Integer.
                iDiario = "" & dtbLinhaSaft.GetValue(dtbLinhaSaft.GetOrdinal("IdDiario"))
                sCodDiario = "" & dtbLinhaSaft.GetValue(dtbLinhaSaft.GetOrdinal("CodDiario"))
                sDescDiario = "" & dtbLinhaSaft.GetValue(dtbLinhaSaft.GetOrdinal("DescDiario"))

                ' There is one call per journal, in reader order, and every call shares the same
                ' Entradas and settings objects.
                PreencherDiario(myCTB, Entradas, iDiario, sCodDiario, sDescDiario)
            End While

            dtbLinhaSaft.Close()

        Catch myException As System.Data.SqlClient.SqlException
            ' SqlException is caught before the more general types. Every branch sets the result
            ' to False, and the remaining journals are skipped.
            blnSucesso = False
            MsgBox("Erro SQL em Movimentos:" & myException.Message)

        Catch myException As System.Data.DataException
            blnSucesso = False
            MsgBox("Erro DATA em Movimentos:" & myException.Message)

        Catch myException As System.Exception
            blnSucesso = False
            MsgBox("Erro em Movimentos:" & myException.Message)
        Finally
            ' Closing here covers the exception paths. After a normal run the reader was already
            ' closed inside the Try block.
            If dtbLinhaSaft IsNot Nothing Then dtbLinhaSaft.Close()
        End Try

        Return blnSucesso

    End Function

    Private Function PreencherCTB_Cli_For(ByRef Item() As Object) As Boolean
        'Descricao    : Passa dados da Base de Dados para o ficheiro XML, relativamente aos Clientes e Fornecedores
        'Module       : Parametrizações
        'Tag          : <TableCustomer>   - Secção responsavel pela Guarda de Todos os Clientes
        '               <Customer>        - Secção responsável pela Guarda de Informação de um Dado Cliente 
        Dim blnSucesso As Boolean = True
        Dim strComando As String = ""
        '##########################################################################################################################
        Dim intTimeOutExecução As Integer
        Dim mySQLComm As ComandoSQL
        '##########################################################################################################################
        Dim ConnectionStr As New System.Data.SqlClient.SqlConnectionStringBuilder(m_Connect)
        intTimeOutExecução = "" & ConnectionStr.Item("Connect Timeout")

        mySQLComm = New ComandoSQL(Me.m_Conn, intTimeOutExecução)
        '##########################################################################################################################

        Dim dtbLinhaSaft As System.Data.SqlClient.SqlDataReader
        Dim sMorada As AddressStructure
        Dim cmdLinhaSaft As System.Data.SqlClient.SqlCommand

        Dim strEmail As String = ""
        Dim strWeb As String = ""

        Dim iLinPos As Integer

        Dim xRes As Object

        Dim intRegistos As Integer = 0

        ' This uses the same self-assignment trick to count the entities of both types in one
        ' statement.
        intRegistos = mySQLComm.Execute("UPDATE SAFT_ENTIDADE SET ErroEnt = ErroEnt")
        If mySQLComm.Falhou Then
            MsgBox("FALHA AO CONTAR ENTIDADES:" & mySQLComm.Mensagem)
            Return False
        End If

        BarraV.Value = 0
        ' The detail bar is restarted with one step per entity, customers and suppliers together.
        BarraV.Maximum = intRegistos

        dtbLinhaSaft = Nothing
        cmdLinhaSaft = m_Conn.CreateCommand()

        Try
            iLinPos = 0
            ' There are two passes: TipoEnt 0 builds customers and TipoEnt 1 builds suppliers. One
            ' command object is reused with new text each time, and the previous reader is closed
            ' before the next ExecuteReader runs on the same connection.
            While (iLinPos < 2)
                strComando = " SELECT * " & _
                          " FROM SAFT_ENTIDADE AS E " & _
                          " WHERE TipoEnt = " & iLinPos.ToString() & _
                          " ORDER BY CodEnt "

                With cmdLinhaSaft
                    .CommandText = strComando
                    .CommandTimeout = intTimeOutExecução
                    .CommandType = CommandType.Text
                    dtbLinhaSaft = .ExecuteReader
                End With
                '___________________________________________________________________________________________________________________________________

                '########################################################################################################################################
                ' 2) Montagem das LINHAS EXISTENTES das ENTIDADES
                '########################################################################################################################################

                While (dtbLinhaSaft.Read())
                    BarraV.Value += 1
                    ' inicializa o objecto Morada de uma qualquer entidade (Cliente/Fornecedor)
                    sMorada = New AddressStructure
                    With sMorada

                        .Country = "" & dtbLinhaSaft.GetValue(dtbLinhaSaft.GetOrdinal("PaisEnt"))
                        .AddressDetail = "" & dtbLinhaSaft.GetValue(dtbLinhaSaft.GetOrdinal("MoraEnt"))
                        .City = "" & dtbLinhaSaft.GetValue(dtbLinhaSaft.GetOrdinal("LocaEnt"))
                        .PostalCode = "" & dtbLinhaSaft.GetValue(dtbLinhaSaft.GetOrdinal("CPostalEnt"))

                    End With

                    '________________________________________________________________________________________________________________________
                    ' 3) Passagem dos Dados da Entidade (Cliente/Fornecedor) para o ficheiro XML
                    '________________________________________________________________________________________________________________________
                    Dim objEntidade As Object

                    ' iLinPos decides the type of object, so every row of the first pass becomes a
                    ' Customer and every row of the second a Supplier.
                    If (iLinPos = 0) Then

                        objEntidade = New Customer

                        With CType(objEntidade, Customer)

                            .CustomerID = "" & "" & dtbLinhaSaft.GetValue(dtbLinhaSaft.GetOrdinal("CodEnt"))
                            ' Every entity gets this fixed AccountID; it is not read from the
                            ' table.
                            .AccountID = "Desconhecido"                                 ' Identificação da Conta, campo não deve ser vazio
                            .CompanyName = "" & dtbLinhaSaft.GetValue(dtbLinhaSaft.GetOrdinal("NomeEnt"))
                            .CustomerTaxID = "" & dtbLinhaSaft.GetValue(dtbLinhaSaft.GetOrdinal("NIFEnt"))
                            .BillingAddress = sMorada
                            strEmail = "" & dtbLinhaSaft.GetValue(dtbLinhaSaft.GetOrdinal("EmailEnt"))
                            strWeb = "" & dtbLinhaSaft.GetValue(dtbLinhaSaft.GetOrdinal("WebEnt"))
                            ' Email and Website are assigned only when the column is not blank
                            ' after trimming, so blank values leave those properties unset.
                            If strEmail.Trim.Length > 0 Then .Email = strEmail
                            If strWeb.Trim.Length > 0 Then .Website = strWeb
                            ' SelfBillingIndicator is always written as "0" for customers,
                            ' whatever the table holds.
                            .SelfBillingIndicator = "0"

                        End With

                        xRes = objEntidade

                    Else

                        objEntidade = New Supplier

                        With CType(objEntidade, Supplier)

                            .SupplierID = "" & "" & dtbLinhaSaft.GetValue(dtbLinhaSaft.GetOrdinal("CodEnt"))
                            .AccountID = "Desconhecido"                                 ' Identificação da Conta, campo não deve ser vazio
                            .CompanyName = "" & dtbLinhaSaft.GetValue(dtbLinhaSaft.GetOrdinal("NomeEnt"))
                            .SupplierTaxID = "" & dtbLinhaSaft.GetValue(dtbLinhaSaft.GetOrdinal("NIFEnt"))
                            .BillingAddress = sMorada
                            strEmail = "" & dtbLinhaSaft.GetValue(dtbLinhaSaft.GetOrdinal("EmailEnt"))
                            strWeb = "" & dtbLinhaSaft.GetValue(dtbLinhaSaft.GetOrdinal("WebEnt"))
                            If strEmail.Trim.Length > 0 Then .Email = strEmail
                            If strWeb.Trim.Length > 0 Then .Website = strWeb
                            ' Suppliers also get "0" here, so no row of either type is marked as
                            ' self-billing.
                            .SelfBillingIndicator = "0"

                        End With

                        xRes = objEntidade

                    End If


                    ' Each entity is appended at the end of the array. Nothing becomes a
                    ' one-element array, while an array of length 3 is resized by ReDim Preserve
                    ' Item(3) to length 4, and the new entity goes at index 3. Existing items are
                    ' kept, so customers come before suppliers, each group ordered by CodEnt.
                    If Item Is Nothing Then
                        ReDim Item(0)
                    Else
                        ReDim Preserve Item(Item.Length)
                    End If
                    Item(Item.Length() - 1) = xRes

                End While
                ' The reader must be closed before the next pass opens another one on the same
                ' command and connection.
                dtbLinhaSaft.Close()

                iLinPos += 1
            End While

        Catch myException As System.Data.SqlClient.SqlException
            ' Entities appended before the failure stay in Item, so the caller gets a partial
            ' array along with the False result.
            blnSucesso = False
            MsgBox("Erro SQL na Passagem de Entidades:" & myException.Message)

        Catch myException As System.Data.DataException
            blnSucesso = False
            MsgBox("Erro DATA na Passagem de Entidades:" & myException.Message)

        Catch myException As System.Exception
            blnSucesso = False
            MsgBox("Erro na Passagem de Entidades:" & myException.Message)
        End Try
        ' The bar is reset whether or not the transfer succeeded.
        BarraV.Value = 0

        Return blnSucesso

    End Function

End Class
