' Builds a sales document from the rows of a DataGridView and writes it to SQL Server through one
' shared connection. GeraDocumento drives the flow: it loads the customer, the warehouse and each
' grid line's product into private fields, and only if all are found does it open a transaction.
' Inside that transaction it reads the next document number, inserts the header, inserts the lines
' with their customer references, and advances the type's counter, then commits or rolls back all
' of it together. Methods signal failure by returning False (ValidarProduto returns a code) and
' leave the reason in Mensagem instead of throwing.
Imports BelveFen.Cyraren.Rotinas

''' <summary>
''' Callers set DataEmissao, DataEntrega, RefExterna, Observacoes and CodEntrega before
''' GeraDocumento, because RegistarDocumento reads those fields directly. The connection passed in
''' must already be open: the class calls ExecuteReader and BeginTransaction on it but never opens
''' or closes it.
''' </summary>
Public Class ClsDocEnc

    ''' <summary>
    ''' Customer snapshot filled by GetCliente; RegistarDocumento copies its name, address, postal
    ''' code and NIF into the Documento header columns.
    ''' </summary>
    Private Structure Cliente
        Public ID As Integer
        Public Codigo, Nome, Morada, Localidade, CPostal As String
        Public NIF As String
        ''' <summary>
        ''' Narrows the Long argument with CInt, so a value outside the Integer range throws
        ''' OverflowException. Clearing every string lets a failed lookup leave blanks instead of
        ''' the previous customer's data.
        ''' </summary>
        Public Sub Iniciar(ByVal ID As Long)
            Me.ID = CInt(ID)
            Codigo = ""
            Nome = ""
            NIF = ""
            Morada = ""
            Localidade = ""
            CPostal = ""
        End Sub
    End Structure

    ''' <summary>
    ''' One entry per grid row, filled by PreencherLinhas and written by RegistarLinhas. D1 and D2
    ''' are not assigned by the code here, so they are inserted as 0.
    ''' </summary>
    Private Structure LinhaDocumento
        Public IdProduto As Integer         'FK
        Public Linha As Integer
        Public CodBarras As String          'Referencia do artigo
        Public DescProduto As String        'Designação do artigo
        Public Qt As Decimal                'Quantidade
        Public Pvp As Decimal               'Preço Unitário
        Public IVA As Decimal               'Valor IVA Artigo em %
        Public D1, D2 As Decimal            'Descontos (%)
        Public Unidade As String            'Unidade Artigo
        Public VossaRef As String           'Referencia cliente
        Public NossaRef As String           'Referencia interna
        '
        Public Embalagem As String
        ''' <summary>
        ''' Filled only for products with a linear unit: nEmbalagem is the element count Qt /
        ''' ULMedia and dEmbalagem the size of one element. For example Qt 12 with ULMedia 3 gives
        ''' nEmbalagem 4 and dEmbalagem 3.
        ''' </summary>
        Public dEmbalagem As Decimal
        Public nEmbalagem As Decimal
    End Structure

    ''' <summary>
    ''' Holds the last product read by ValidarProduto. Each call overwrites it, and PreencherLinhas
    ''' reads it immediately afterward for the same row.
    ''' </summary>
    Private Structure StructureProduto
        Public ID As Integer
        Public Ref, Designacao, Unidade As String
        Public TemULinear As Boolean                    ' 0 Não tem / 1 tem unidade linear
        Public UnidadeLinear As String
        Public ULMedia As Decimal                       ' Volume ou Comprimento Unidade Linear
    End Structure

    ''' <summary>
    ''' Every command in the class runs on this connection. The lookups run without a transaction,
    ''' so they have to happen before GeraDocumento begins one.
    ''' </summary>
    Private m_Conn As SqlClient.SqlConnection
    ''' <summary>
    ''' Holds the text of the last failure. PreencherLinhas prepends the product reference to it.
    ''' </summary>
    Private m_Messagem As String
    'DADOS
    Private m_RefExterna, m_ObsDoc As String
    Private m_CodEntrega As String
    ''' <summary>
    ''' NumUltDoc as read from TipoDocumento. The new document gets this value plus 1, and
    ''' ACtualizarLastNumber uses it as the expected current value. It is -1 after a failed read.
    ''' </summary>
    Private m_LastNumero As Integer
    ''' <summary>
    ''' The document's display number: DescEmiDoc with its placeholders replaced by
    ''' GetNewNumberTrans.
    ''' </summary>
    Private m_NewNumTxt As String
    Private m_DocTipoID As Integer
    Private m_DesigP As String
    Private m_DataEmissao, m_DataEntrega As Date
    ''' <summary>
    ''' Key of the inserted Documento row, set by RegistarDocumento and used as the foreign key for
    ''' every inserted line.
    ''' </summary>
    Private m_DocID As Integer
    Private m_ArmazemID As Integer = 0
    Private m_ArmazemCod As String = ""
    Private m_ArmazemNome As String = ""
    Private m_Entidade As Cliente
    ''' <summary>
    ''' ReDim m_Linhas(0) in the constructor leaves one empty element, but m_NLin stays 0, so
    ''' RegistarLinhas writes nothing until PreencherLinhas has run.
    ''' </summary>
    Private m_Linhas() As LinhaDocumento
    Private m_NLin As Integer

    ''' <summary>
    ''' The CodTipoDoc value that selects the document type row in TipoDocumento.
    ''' </summary>
    Private m_codigo As String
    Private m_Produto As StructureProduto

    Public Sub New(ByVal oConn As SqlClient.SqlConnection, ByVal Codigo As String)
        m_Conn = oConn
        m_NLin = 0
        ReDim m_Linhas(0)
        m_codigo = Codigo

    End Sub
    Public Property CodEntrega() As String
        Get
            Return m_CodEntrega
        End Get
        Set(ByVal value As String)
            m_CodEntrega = value
        End Set
    End Property
    Public Property Mensagem() As String
        Get
            Return m_Messagem
        End Get
        Set(ByVal value As String)
            m_Messagem = value
        End Set
    End Property
    Public Property DocTipoID() As Integer
        Get
            Return m_DocTipoID
        End Get
        Set(ByVal value As Integer)
            m_DocTipoID = value
        End Set
    End Property
    ''' <summary>
    ''' Derived from m_LastNumero, so it returns 1 before any read and 0 after a failed
    ''' GetNewNumberTrans, which sets m_LastNumero to -1.
    ''' </summary>
    Public ReadOnly Property NextNumero() As Integer
        Get
            Return m_LastNumero + 1
        End Get
    End Property
    Public ReadOnly Property TxtNumero() As String
        Get
            Return m_NewNumTxt
        End Get
    End Property
    Public ReadOnly Property CodigoCliente() As String
        Get
            Return m_Entidade.Codigo
        End Get
    End Property
    Public ReadOnly Property NomeCliente() As String
        Get
            Return m_Entidade.Nome
        End Get
    End Property
    ''' <summary>
    ''' Designation of the product most recently passed to ValidarProduto; it is empty when that
    ''' product was not found.
    ''' </summary>
    Public ReadOnly Property ProdutoDescritivo() As String
        Get
            Return m_DesigP
        End Get
    End Property
    Public ReadOnly Property ArmazemNome() As String
        Get
            Return m_ArmazemNome
        End Get
    End Property
    Public ReadOnly Property ArmazemCodigo() As String
        Get
            Return m_ArmazemCod
        End Get
    End Property
    Public Property DataEmissao() As Date
        Get
            Return m_DataEmissao
        End Get
        Set(ByVal value As Date)
            m_DataEmissao = value
        End Set
    End Property
    Public Property DataEntrega() As Date
        Get
            Return m_DataEntrega
        End Get
        Set(ByVal value As Date)
            m_DataEntrega = value
        End Set
    End Property
    Public Property RefExterna() As String
        Get
            Return m_RefExterna
        End Get
        Set(ByVal value As String)
            m_RefExterna = value
        End Set
    End Property
    Public Property Observacoes() As String
        Get
            Return m_ObsDoc
        End Get
        Set(ByVal value As String)
            m_ObsDoc = value
        End Set
    End Property

    ''' <summary>
    ''' Reads the columns Linha, Ref, Nome, Qt, Preco, Iva, UNID, NREF and VREF from each row and
    ''' validates each product by its Ref. It stops at the first unknown product, so later rows are
    ''' neither filled nor validated. An empty grid sizes the array with ReDim (-1), which gives an
    ''' empty array, m_NLin 0 and a True result.
    ''' </summary>
    Public Function PreencherLinhas(ByVal oGrid As DataGridView) As Boolean
        'ler as linhas do Grid para o array m_Linhas()
        'validar os produtos
        Dim nErr As Integer = 0
        Dim i, nLin As Integer
        Dim RefProd As String = ""
        Dim oRow As DataGridViewRow
        Dim nProd As Integer = 0

        'Pesquisar por Produtos que nao estao no sistema e nao permitir continuar gravação
        '  deste documento enquanto o artigo não estiver registado
        i = 0
        nLin = oGrid.Rows.Count
        ReDim m_Linhas(nLin - 1)
        ' m_NLin counts every grid row even when the loop exits early. GeraDocumento stops on the
        ' False result before RegistarLinhas reads these rows.
        m_NLin = nLin
        For i = 0 To oGrid.Rows.Count - 1
            oRow = oGrid.Rows(i)
            'Obter os dados do Grid para o Array
            m_Linhas(i).Linha = CInt(oRow.Cells("Linha").Value)
            m_Linhas(i).CodBarras = CStr(oRow.Cells("Ref").Value)
            m_Linhas(i).DescProduto = CStr(oRow.Cells("Nome").Value)
            m_Linhas(i).Qt = BelveFen.Cyraren.Rotinas.ValSQL(CStr(oRow.Cells("Qt").Value))
            m_Linhas(i).Pvp = BelveFen.Cyraren.Rotinas.ValSQL(CStr(oRow.Cells("Preco").Value))
            m_Linhas(i).IVA = BelveFen.Cyraren.Rotinas.ValSQL(CStr(oRow.Cells("Iva").Value))
            m_Linhas(i).Unidade = CStr(oRow.Cells("UNID").Value)
            m_Linhas(i).NossaRef = CStr(oRow.Cells("NREF").Value)
            m_Linhas(i).VossaRef = CStr(oRow.Cells("VREF").Value)
            '
            RefProd = m_Linhas(i).CodBarras
            ' ValidarProduto returns the product id when found, 0 when not found and -1 on a read
            ' error. Any non-positive value counts as a failure here, and a found product also
            ' refreshes m_Produto for the block below.
            nProd = ValidarProduto(RefProd)
            If nProd > 0 Then
                With m_Linhas(i)
                    .IdProduto = nProd
                    .Embalagem = m_Produto.UnidadeLinear        ' Descricao da Unidade Linear
                    ' Assigning Nothing to a Decimal stores 0, so a product without a usable
                    ' linear size is written with count and size 0.
                    .nEmbalagem = Nothing
                    .dEmbalagem = Nothing
                    If m_Produto.TemULinear Then
                        ' A ULMedia of 0 (also what a NULL DimXProduto becomes) skips the division
                        ' and avoids dividing by zero.
                        If m_Produto.ULMedia > 0 Then
                            .nEmbalagem = .Qt / m_Produto.ULMedia
                            .dEmbalagem = m_Produto.ULMedia
                        End If
                    Else
                        ' Products without a linear unit store an empty Embalagem even if
                        ' DescUniLinProduto had text.
                        .Embalagem = ""
                    End If

                End With
            Else
                nErr = nErr + 1
                ' Produces messages such as "REF1:Produto não existe", with the failing reference
                ' in front of ValidarProduto's text.
                m_Messagem = RefProd & ":" & m_Messagem
                Exit For
            End If
            ' 
            oRow = Nothing
        Next
        '
        Return nErr = 0

    End Function

    ''' <summary>
    ''' Reads and formats the next number outside any transaction. The TipoDocumento counter is not
    ''' advanced; only GeraDocumento does that.
    ''' </summary>
    Public Function GetNewNumber() As Boolean
        Return GetNewNumberTrans(Nothing)
    End Function

    ''' <summary>
    ''' Looks up the document type by m_codigo with DestTipoDoc = 1 and builds the display number
    ''' from the DescEmiDoc template. Passing a transaction is required once one is open on the
    ''' connection, which is how GeraDocumento calls it.
    ''' </summary>
    Public Function GetNewNumberTrans(ByVal Trans As SqlClient.SqlTransaction) As Boolean
        Dim Retorno As Boolean = True
        Dim cmd As SqlClient.SqlCommand
        'Regras de Validação
        ' ( PAra gerar num. documentos de venda da entrada em contagem )
        ' 1. Pesquisar Cliente por código ou NIF da Empresa de registo
        ' 2. Pesquisar o armazem por codigo ou utilizador ou localizacao
        ' 
        ' Instruções para obter o numero de documento e tipo de documento em função da instalação
        Dim szSql As String = "SELECT NumUltDoc, IdTipoDoc, DescEmiDoc, NDigNumDoc " & _
            " FROM TipoDocumento " & _
            " WHERE CodTipoDoc = " & Cyraren.Rotinas.CVTextoSQL(m_codigo) & _
            " AND DestTipoDoc = 1 "
        Dim oReader As SqlClient.SqlDataReader = Nothing
        Dim szFormatoNum As String
        Dim szDoc, szNumZero As String
        Dim nDigitos As Integer
        Dim LastNumTxt As String
        '
        szDoc = ""
        LastNumTxt = ""
        nDigitos = 0
        szFormatoNum = ""
        szNumZero = ""
        If Trans Is Nothing Then
            cmd = New SqlClient.SqlCommand(szSql, m_Conn)
        Else
            cmd = New SqlClient.SqlCommand(szSql, m_Conn, Trans)
        End If
        ' Resets the outputs to -1 and "" first, so a failed call never leaves a number from an
        ' earlier call.
        m_LastNumero = -1
        m_NewNumTxt = ""
        m_DocTipoID = -1
        Try
            oReader = cmd.ExecuteReader()
        Catch ex As SqlClient.SqlException
            Retorno = False
            m_Messagem = "Nº Encomenda:" & ex.Message
        End Try
        If Retorno Then
            Try
                ' Only the first matching row is used if several types share the code.
                If oReader.Read Then
                    'Tipo doc/FormatoNumero
                    m_LastNumero = CInt(oReader.GetValue(oReader.GetOrdinal("NumUltDoc")))
                    m_DocTipoID = CInt(oReader.GetValue(oReader.GetOrdinal("IdTipoDoc")))
                    szDoc = "" & oReader.GetValue(oReader.GetOrdinal("DescEmiDoc"))
                    ' A NULL digit count reads as 0 and takes the 8-digit default below.
                    nDigitos = If(oReader.IsDBNull(oReader.GetOrdinal("NDigNumDoc")), 0, CInt(oReader.GetValue(oReader.GetOrdinal("NDigNumDoc"))))
                Else
                    Retorno = False
                    m_Messagem = "Tipo de Documento não existe"
                End If
                ' The reader must be closed before the connection runs another command, because a
                ' SqlConnection without multiple active result sets allows one open reader.
                oReader.Close()
            Catch ex As DataException
                Retorno = False
                m_Messagem = ex.Message
            End Try
            'Preparar o Novo Numero
            If Retorno Then
                ' A digit count that is zero, negative or above 8 falls back to 8. That keeps
                ' Substring within the 10-character masks.
                If nDigitos <= 0 Or nDigitos > 8 Then
                    nDigitos = 8
                End If
                szFormatoNum = "##########".Substring(0, nDigitos)
                szNumZero = "0000000000".Substring(0, nDigitos)

                ' The number is formatted twice: "[#]" receives it without padding and "[0]"
                ' zero-padded to nDigitos. For example NumUltDoc 41 with 4 digits gives 42, so
                ' "ENC [0]" becomes "ENC 0042" and "ENC [#]" becomes "ENC 42". Custom formats do
                ' not truncate, so 12345 with four digits stays "12345".
                LastNumTxt = (m_LastNumero + 1).ToString(szFormatoNum)
                szDoc = szDoc.Replace("[#]", LastNumTxt)

                LastNumTxt = (m_LastNumero + 1).ToString(szNumZero)
                szDoc = szDoc.Replace("[0]", LastNumTxt)

                ' If the template contains neither placeholder, the display number is DescEmiDoc
                ' unchanged.
                m_NewNumTxt = szDoc
            End If
        End If
        '
        Return Retorno

    End Function

    ''' <summary>
    ''' Tipo 0 searches CodEntidade and any other value searches ExtIdEntidade; GeraDocumento always
    ''' passes 0. Only the first matching row is read.
    ''' </summary>
    Public Function GetCliente(ByVal Tipo As Integer, ByVal CodEnt As String) As Boolean
        ' Obter os dados do Cliente com base no Ref Externa
        Dim Retorno As Boolean = True
        Dim cmd As SqlClient.SqlCommand
        Dim szSql As String = "SELECT *  " & _
            " FROM Cliente  " & _
            " WHERE " & CStr(IIf(Tipo = 0, "CodEntidade", "ExtIdEntidade")) & _
            " = " & Cyraren.Rotinas.CVTextoSQL(CodEnt)
        Dim oReader As SqlClient.SqlDataReader = Nothing
        '
        cmd = New SqlClient.SqlCommand(szSql, m_Conn)
        ' Clearing the snapshot first means a missing customer leaves ID 0 and empty fields.
        m_Entidade.Iniciar(0)
        Try
            oReader = cmd.ExecuteReader()
        Catch ex As SqlClient.SqlException
            Retorno = False
            m_Messagem = "Obter Cliente:" & ex.Message
        End Try
        If Retorno Then
            Try
                If oReader.Read Then
                    m_Entidade.ID = CInt(oReader.GetValue(oReader.GetOrdinal("IdEntidade")))
                    ' Concatenating with "" turns a DBNull column into an empty string instead of
                    ' throwing.
                    m_Entidade.Codigo = "" & oReader.GetValue(oReader.GetOrdinal("CodEntidade"))
                    m_Entidade.Nome = "" & oReader.GetValue(oReader.GetOrdinal("NomeEntidade"))
                    m_Entidade.Morada = "" & oReader.GetValue(oReader.GetOrdinal("MoraEntidade"))
                    m_Entidade.Localidade = "" & oReader.GetValue(oReader.GetOrdinal("LocaEntidade"))
                    m_Entidade.CPostal = "" & oReader.GetValue(oReader.GetOrdinal("CPostalEntidade"))
                    m_Entidade.NIF = "" & oReader.GetValue(oReader.GetOrdinal("NCtrEntidade"))
                Else
                    Retorno = False
                    m_Messagem = "Cliente não existe"
                End If
                oReader.Close()
            Catch ex As DataException
                Retorno = False
                m_Messagem = ex.Message
            End Try
        End If
        Return Retorno
    End Function

    ''' <summary>
    ''' An empty code selects the warehouse with the highest IdArmazem. A Nothing code is not
    ''' handled: CodArm.Length throws before the Try blocks.
    ''' </summary>
    Public Function GetArmazem(ByVal CodArm As String) As Boolean
        Dim Retorno As Boolean = True
        Dim cmd As SqlClient.SqlCommand
        Dim szSql As String = "SELECT *  " & _
            " FROM Armazem  " & _
            " WHERE CodArmazem = " & Cyraren.Rotinas.CVTextoSQL(CodArm)
        Dim oReader As SqlClient.SqlDataReader = Nothing
        '
        If CodArm.Length = 0 Then
            ' No codigo para obter o ultimo armazem
            szSql = "SELECT *  " & _
                " FROM Armazem  " & _
                " WHERE IdArmazem IN " & _
                " ( SELECT Max(IdArmazem) FROM Armazem )"
        End If
        cmd = New SqlClient.SqlCommand(szSql, m_Conn)
        Try
            oReader = cmd.ExecuteReader()
        Catch ex As SqlClient.SqlException
            Retorno = False
            m_Messagem = "Obter Armazem:" & ex.Message
        End Try
        If Retorno Then
            Try
                If oReader.Read Then
                    m_ArmazemID = CInt(oReader.GetValue(oReader.GetOrdinal("IdArmazem")))
                    ' CStr on a NULL column throws InvalidCastException, which the general handler
                    ' below reports as "Dados Armazem(G):". m_ArmazemID may already hold the new
                    ' id at that point.
                    m_ArmazemCod = CStr(oReader.GetValue(oReader.GetOrdinal("CodArmazem")))
                    m_ArmazemNome = CStr(oReader.GetValue(oReader.GetOrdinal("DescArmazem")))
                Else
                    Retorno = False
                    m_Messagem = "Armazem não existe"
                End If
                oReader.Close()
            Catch ex As DataException
                Retorno = False
                m_Messagem = "Dados Armazem(D):" & ex.Message
            Catch ex As Exception
                Retorno = False
                m_Messagem = "Dados Armazem(G):" & ex.Message
            End Try
        End If
        Return Retorno
    End Function

    ''' <summary>
    ''' Matches the text against either RefProduto or CodBarraProduto and reads only the first row.
    ''' It returns the product id, 0 when no row matches, or -1 when the query or the read fails.
    ''' The local Retorno flag only controls flow inside the method.
    ''' </summary>
    Public Function ValidarProduto(ByVal Ref As String) As Integer
        Dim Retorno As Boolean = True
        Dim cmd As SqlClient.SqlCommand
        Dim szSql As String = "SELECT IdProduto, DescProduto, UnidProduto, " & _
            " UnidLinProduto, DescUniLinProduto, DimXProduto " & _
            " FROM Produto " & _
            " WHERE RefProduto = " & Cyraren.Rotinas.CVTextoSQL(Ref) & _
            " OR CodBarraProduto = " & Cyraren.Rotinas.CVTextoSQL(Ref)
        Dim nProd As Integer = -1
        Dim oReader As SqlClient.SqlDataReader = Nothing
        '
        cmd = New SqlClient.SqlCommand(szSql, m_Conn)
        ' Only m_DesigP is cleared; m_Produto keeps the previous product's values when this lookup
        ' fails.
        m_DesigP = ""
        Try
            oReader = cmd.ExecuteReader()
        Catch ex As SqlClient.SqlException
            Retorno = False
            m_Messagem = "Validar Produto:" & ex.Message
        End Try
        If Retorno Then
            Try
                If oReader.Read Then
                    nProd = CInt(oReader.GetValue(oReader.GetOrdinal("IdProduto")))
                    m_DesigP = "" & oReader.GetValue(oReader.GetOrdinal("DescProduto"))
                    '
                    With m_Produto
                        .ID = nProd
                        .Ref = Ref
                        .Designacao = m_DesigP
                        .Unidade = "" & oReader.GetValue(oReader.GetOrdinal("UnidProduto"))
                        .UnidadeLinear = "" & oReader.GetValue(oReader.GetOrdinal("DescUniLinProduto"))
                        ' TemULinear is true only when UnidLinProduto is exactly 1; a NULL flag or
                        ' dimension reads as no linear unit.
                        .TemULinear = (Not oReader.IsDBNull(oReader.GetOrdinal("UnidLinProduto"))) AndAlso (CInt(oReader.GetValue(oReader.GetOrdinal("UnidLinProduto"))) = 1)
                        ' A NULL DimXProduto becomes 0, which PreencherLinhas treats as no element
                        ' size.
                        .ULMedia = CDec(If(oReader.IsDBNull(oReader.GetOrdinal("DimXProduto")), 0, oReader.GetValue(oReader.GetOrdinal("DimXProduto"))))
                    End With
                    '
                Else
                    nProd = 0 ' Produto não existe no sistema
                    Retorno = False
                    m_Messagem = "Produto não existe"
                End If
                oReader.Close()
            Catch ex As DataException
                nProd = -1 ' Erro no processamento
                Retorno = False
                m_Messagem = ex.Message
            End Try
        End If
        Return nProd
    End Function

    ''' <summary>
    ''' CodE is the customer code, CodA the warehouse code ("" takes the latest warehouse) and objG
    ''' the grid of lines. The lookups and line validation run first and outside any transaction;
    ''' only if all succeed is the transaction opened.
    ''' </summary>
    Public Function GeraDocumento(ByVal CodE As String, ByVal CodA As String, _
    ByVal objG As DataGridView) As Boolean
        Dim Retorno As Boolean = True
        Dim Trans As SqlClient.SqlTransaction = Nothing
        '
        m_DocID = 0
        Retorno = GetCliente(0, CodE) ' recebe o codigo
        If Retorno Then
            Retorno = GetArmazem(CodA) ' recebe o codigo
            If Retorno Then
                Retorno = PreencherLinhas(objG)
            End If
        End If
        If Retorno Then
            Try
                ' If BeginTransaction itself throws, Trans stays Nothing and the block below
                ' neither commits nor rolls back.
                Trans = m_Conn.BeginTransaction()
                ' Numbering, header, lines and counter update run in this order and share one
                ' transaction. The counter update comes last, so a failed insert leaves the number
                ' unused.
                Retorno = GetNewNumberTrans(Trans)  'Gerar numero
                If Retorno Then
                    Retorno = RegistarDocumento(Trans)  'Inserir Documento
                    If Retorno Then
                        Retorno = RegistarLinhas(Trans)     'Inserir Linhas
                        If Retorno Then
                            Retorno = ACtualizarLastNumber(Trans)   ' Numeracao doc
                        End If
                    End If
                End If

            Catch ex As SqlClient.SqlException
                Retorno = False
                m_Messagem = "Gerar Documento(S):" & ex.Message
            Catch ex As DataException
                Retorno = False
                m_Messagem = "Gerar Documento(D):" & ex.Message
            Catch ex As Exception
                Retorno = False
                m_Messagem = "Gerar Documento(G):" & ex.Message
            End Try
            ' There is a single decision point: all four steps are committed together, or
            ' everything they wrote is rolled back.
            If Not Trans Is Nothing Then
                If Retorno Then
                    Trans.Commit()
                Else
                    Trans.Rollback()
                End If
            End If
        End If
        '
        Return Retorno
        '
    End Function

    ''' <summary>
    ''' Inserts the header with number m_LastNumero + 1, the same value ACtualizarLastNumber writes
    ''' to the counter. DataEntrega fills both DataVencDocumento and DataCarga. ControloData and
    ''' Registo take GETDATE converted with style 120 and cut to 10 characters, which keeps only the
    ''' yyyy-mm-dd date.
    ''' </summary>
    Private Function RegistarDocumento(ByVal Trans As SqlClient.SqlTransaction) As Boolean
        Dim Retorno As Boolean = True
        Dim szSql As String = ""
        Dim cmd As SqlClient.SqlCommand = Nothing
        Dim Reader As SqlClient.SqlDataReader = Nothing
        Dim strSQLtmp As String = "" ' CodigoCliente , descrição OV + codigo encomenda
        Try
            ' In VB, "+" joined with a Nothing string gives "+", so LocalDescarga receives "+"
            ' alone when CodEntrega was never set.
            strSQLtmp = "+" + CodEntrega
            szSql = "INSERT INTO Documento ( IdTipoDoc, NumDocumento " & _
                ", TxtNumDocumento, IdEntidade, NomeCliente " & _
                ", MoradaCliente, LocalidadeCliente, CpostalCliente " & _
                ", NContribuinteCliente, DataEmiDocumento, DataVencDocumento " & _
                ", DataCarga, Facturado, IdMoedaDocumento" & _
                ", MoedaDocumento, IdArmazemRef, RefExtDocumento " & _
                ", ObsDoc, LocalDescarga, TipoDestDocumento " & _
                ", ControloUser, ControloData, Registo " & _
                " ) VALUES ( " & _
                CStr(m_DocTipoID) & ", " & CStr(m_LastNumero + 1) & _
                ", " & CVTextoSQL(m_NewNumTxt) & ", " & CStr(m_Entidade.ID) & _
                ", " & CVTextoSQL(m_Entidade.Nome) & _
                ", " & CVTextoSQL(m_Entidade.Morada) & _
                ", " & CVTextoSQL(m_Entidade.Localidade) & _
                ", " & CVTextoSQL(m_Entidade.CPostal) & _
                ", " & CVTextoSQL(m_Entidade.NIF) & _
                ", " & CVDataTextoSQL(m_DataEmissao) & _
                ", " & CVDataTextoSQL(m_DataEntrega) & _
                ", " & CVDataTextoSQL(m_DataEntrega) & _
                ", 0, 0, 1" & _
                ", " & CStr(m_ArmazemID) & _
                ", " & CVTextoSQL(m_RefExterna) & ", " & CVTextoLeftSQL(m_ObsDoc, 250) & _
                ", " & CVTextoLeftSQL(strSQLtmp, 50) & _
                ", 1, 'XMLYET' " & _
                ", CONVERT(NVARCHAR(10), GETDATE(), 120) " & _
                ", CONVERT(NVARCHAR(10), GETDATE(), 120) " & _
                " )"
            cmd = New SqlClient.SqlCommand(szSql, m_Conn, Trans)
            cmd.ExecuteNonQuery()
        Catch ex As SqlClient.SqlException
            Retorno = False
            m_Messagem = "Inserir Documento(S):" & ex.Message
        Catch ex As Exception
            Retorno = False
            m_Messagem = "Inserir Documento(G):" & ex.Message
        End Try
        If Retorno Then
            'Obter o ID do registo Inserido
            szSql = "SELECT Max(IdDocumento)AS ID " & _
                " FROM Documento " & _
                " GROUP BY IdTipoDoc " & _
                " HAVING IdTipoDoc = " & CStr(m_DocTipoID)
            ' Reuses the insert's command object. It is only reached when the insert succeeded, so
            ' cmd is not Nothing here.
            With cmd
                .CommandType = CommandType.Text
                .CommandText = szSql
                .Transaction = Trans
                .Connection = m_Conn
            End With
            Try
                Reader = cmd.ExecuteReader()
            Catch ex As SqlClient.SqlException
                Retorno = False
                m_Messagem = "Ler ID:" & ex.Message
            End Try
            If Retorno Then
                Try
                    If Reader.Read Then
                        m_DocID = CInt(Reader.GetValue(Reader.GetOrdinal("ID")))
                    Else
                        m_DocID = 0
                        Retorno = False
                        m_Messagem = "ID do novo documento não encontrado"
                    End If
                    Reader.Close()
                Catch ex As DataException
                    m_DocID = 0
                    Retorno = False
                    m_Messagem = "OBTER ID (D)" + ex.Message
                Catch ex As Exception
                    m_DocID = 0
                    Retorno = False
                    m_Messagem = "OBTER ID (G)" + ex.Message
                End Try
            End If
            '
        End If
        '
        Return Retorno

    End Function

    ''' <summary>
    ''' For each line, inserts a LinhaDocumento row and then records the line's VossaRef against the
    ''' customer and product in ProdutoCliente. NumLinhaDoc is the position i + 1, not the grid's
    ''' Linha value. The four total columns are written as 0 and PvpRefLinhaDoc as -1. The first
    ''' exception ends the loop, and GeraDocumento then rolls back the lines already inserted.
    ''' </summary>
    Private Function RegistarLinhas(ByVal Trans As SqlClient.SqlTransaction) As Boolean
        Dim Retorno As Boolean = True
        Dim szSql As String = ""
        Dim cmd As SqlClient.SqlCommand = Nothing
        Dim i As Integer = 0
        Dim cp As Integer
        Dim Reader As SqlClient.SqlDataReader = Nothing
        '
        cp = 0
        Try
            cmd = New SqlClient.SqlCommand
            For i = 0 To m_NLin - 1
                szSql = "INSERT INTO LinhaDocumento (IdDocumento, NumLinhaDoc, IdProduto " & _
                    ", RefProduto, DesProduto, UnidLinhaDoc " & _
                    ", PvpLinhaDoc, Desc1LinhaDoc, Desc2LinhaDoc " & _
                    ", IvaLinhaDoc, LiquidoLinhaDoc, IliquidoLinhaDoc " & _
                    ", TotIvaLInhaDoc, TotDescLinhaDoc, PvpRefLinhaDoc " & _
                    ", DtFimEncLinhaDoc, IdArmazemLinhaDoc, QuantLinhaDoc " & _
                    " , DescElemLinhaDoc, NumElemLinhaDoc, DimXLinhaDoc " & _
                    ", ObsLinhaDoc " & _
                    ", ControloUser, ControloData, Registo " & _
                    " ) VALUES ( " & _
                    CStr(m_DocID) & ", " & (i + 1).ToString & _
                    ", " & CStr(m_Linhas(i).IdProduto) & _
                    ", " & CVTextoSQL(m_Linhas(i).CodBarras) & _
                    ", " & CVTextoSQL(m_Linhas(i).DescProduto) & _
                    ", " & CVTextoSQL(m_Linhas(i).Unidade) & _
                    ", " & ConverteNumeroSQL(CStr(m_Linhas(i).Pvp)) & _
                    ", " & ConverteNumeroSQL(CStr(m_Linhas(i).D1)) & _
                    ", " & ConverteNumeroSQL(CStr(m_Linhas(i).D2)) & _
                    ", " & ConverteNumeroSQL(CStr(m_Linhas(i).IVA)) & _
                    ", " & ConverteNumeroSQL(CStr(0)) & _
                    ", " & ConverteNumeroSQL(CStr(0)) & _
                    ", " & ConverteNumeroSQL(CStr(0)) & _
                    ", " & ConverteNumeroSQL(CStr(0)) & _
                    ", -1, " & CVDataTextoSQL(m_DataEntrega) & _
                    ", " & CStr(m_ArmazemID) & _
                    ", " & ConverteNumeroSQL(CStr(m_Linhas(i).Qt)) & _
                    ", " & CVTextoSQL(m_Linhas(i).Embalagem) & _
                    ", " & ConverteNumeroSQL(CStr(m_Linhas(i).nEmbalagem)) & _
                    ", " & ConverteNumeroSQL(CStr(m_Linhas(i).dEmbalagem)) & _
                    ", " & CVTextoLeftSQL(m_Linhas(i).VossaRef, 20) & _
                    ", 'XMLYET' " & _
                    ", CONVERT(NVARCHAR(10), GETDATE(), 120) " & _
                    ", CONVERT(NVARCHAR(10), GETDATE(), 120) " & _
                    " )"
                With cmd
                    .CommandType = CommandType.Text
                    .CommandText = szSql
                    .Transaction = Trans
                    .Connection = m_Conn
                    .ExecuteNonQuery()
                End With
                ' Actualizar a referencia externa no produto do cliente
                szSql = "UPDATE ProdutoCliente " & _
                " SET RefProdCliente = " & CVTextoLeftSQL(m_Linhas(i).VossaRef, 20) & _
                " WHERE IdCliente = " & m_Entidade.ID.ToString & _
                " AND IdProduto = " & m_Linhas(i).IdProduto.ToString
                With cmd
                    .CommandType = CommandType.Text
                    .CommandText = szSql
                    .Transaction = Trans
                    .Connection = m_Conn
                    cp = .ExecuteNonQuery
                End With
                ' Updates the existing row when there is one and inserts otherwise. The first
                ' order of a product by a customer finds no row (cp 0) and inserts one; later
                ' orders update its RefProdCliente.
                If cp <= 0 Then
                    szSql = "INSERT INTO ProdutoCliente ( IdCliente, IdProduto, RefProdCliente " & _
                        ", ControloUser, ControloData, Registo " & _
                        " ) VALUES ( " & _
                        m_Entidade.ID.ToString & _
                        ", " & m_Linhas(i).IdProduto.ToString & _
                        ", " & CVTextoLeftSQL(m_Linhas(i).VossaRef, 20) & _
                        ", 'XMLYET' " & _
                        ", CONVERT(NVARCHAR(10), GETDATE(), 120) " & _
                        ", CONVERT(NVARCHAR(10), GETDATE(), 120) " & _
                        " )"
                    With cmd
                        .CommandType = CommandType.Text
                        .CommandText = szSql
                        .Transaction = Trans
                        .Connection = m_Conn
                        .ExecuteNonQuery()
                    End With
                End If
            Next
        Catch ex As SqlClient.SqlException
            Retorno = False
            m_Messagem = "Inserir Linhas(S):" & ex.Message
        Catch ex As Exception
            Retorno = False
            m_Messagem = "Inserir Linhas(G):" & ex.Message
        End Try
        '
        Return Retorno

    End Function

    ''' <summary>
    ''' Advances the counter only if it still equals the value read by GetNewNumberTrans. For
    ''' example a read of 41 creates document 42 and moves the counter from 41 to 42.
    ''' </summary>
    Private Function ACtualizarLastNumber(ByVal Trans As SqlClient.SqlTransaction) As Boolean
        Dim Retorno As Boolean = True
        Dim szSql As String = ""
        Dim cmd As SqlClient.SqlCommand = Nothing
        Dim nRegs As Integer = 0
        Dim Reader As SqlClient.SqlDataReader = Nothing


        Try
            cmd = New SqlClient.SqlCommand
            szSql = "UPDATE TipoDocumento " & _
                "SET NumUltDoc = NumUltDoc + 1 " & _
                "WHERE IdTipoDoc = " + CStr(m_DocTipoID) & _
                " AND NumUltDoc = " & CStr(m_LastNumero)

            With cmd
                .CommandType = CommandType.Text
                .CommandText = szSql
                .Transaction = Trans
                .Connection = m_Conn
                nRegs = .ExecuteNonQuery()
            End With
            ' Zero affected rows means the counter no longer holds the value read earlier. The
            ' False result makes GeraDocumento roll back the whole document rather than keep a
            ' number the counter does not reflect.
            If nRegs <> 1 Then
                Retorno = False
                m_Messagem = "Falha ao actualizar último número do documento"
            End If
        Catch ex As SqlClient.SqlException
            Retorno = False
            m_Messagem = "Actualizar Numero(S):" & ex.Message
        Catch ex As Exception
            Retorno = False
            m_Messagem = "Actualizar Numero(G):" & ex.Message
        End Try
        '
        Return Retorno
    End Function

End Class
