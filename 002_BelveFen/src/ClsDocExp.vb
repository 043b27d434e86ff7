' Turns one stored sales document into a filled Invoice message object. It reads from SQL Server
' through a connection the caller supplies, and the code here never opens or closes that
' connection. GetDocumento must run first: it looks the document up by id, accepts only
' SaftTipoDoc values 1, 2 and 4, keeps the document's id, type, number and code in fields, and
' reads company data through ClsRead. LoadDocumento then uses that id and type to fill the header,
' references, dates, currency, totals, transport, party identities, delivery terms and up to four
' VAT summaries from one row, and fills the items from a second query over the document's lines.
' Both calls return a Boolean for success and leave failure text in Mensagem; two private helpers
' split packaging text and keep only digits.
Option Strict Off
Option Explicit On 

Imports System.data.SqlClient
''' <summary>
''' Both public methods read and write the same fields, so what LoadDocumento builds is always the
''' document that the most recent GetDocumento call selected.
''' </summary>
Public Class ClsDocExp

    ''' <summary>
    ''' Every query uses this connection, and the class only creates commands on it. It must already
    ''' be open before either public method runs, and each method keeps at most one reader open on
    ''' it at a time.
    ''' </summary>
    Dim m_Conn As SqlConnection
    Dim m_Messagem As String
    Dim m_NumeroTxt As String
    ''' <summary>
    ''' SaftTipoDoc of the selected document. GetDocumento sets it, or sets -1 when the row is
    ''' missing, and the header Select Case in LoadDocumento branches on it.
    ''' </summary>
    Dim m_TipoDocMSG As Integer
    ''' <summary>
    ''' Sent as the supplier's identity ID in the first InvoiceIdentities entry.
    ''' </summary>
    Dim m_NossoID As String
    ''' <summary>
    ''' Id of the document chosen by GetDocumento. It is 0 until that call and -1 after a lookup
    ''' that finds no row, and both queries in LoadDocumento filter on it.
    ''' </summary>
    Dim m_DocID As Integer
    Dim m_DocNumero As Integer
    Dim m_DocSigla As String
    ''' <summary>
    ''' Company data source. GetDocumento calls its ReadFile, and LoadDocumento copies its name,
    ''' address, city, postal code, NIF and registry fields into the supplier identity.
    ''' </summary>
    Dim m_Empresa As ClsRead


    ''' <summary>
    ''' Stores the connection and supplier id and creates the company reader; no query runs and no
    ''' file is read until GetDocumento is called.
    ''' </summary>
    Public Sub New(ByVal oConn As SqlConnection, ByVal NossoID As String)
        m_Conn = oConn
        m_NossoID = NossoID
        ' Its data is read only when GetDocumento calls ReadFile.
        m_Empresa = New ClsRead()
    End Sub


    ''' <summary>
    ''' Holds the text of the last failure. Only failure paths assign it, so a successful call
    ''' leaves any earlier text in place; test the Boolean result before reading it.
    ''' </summary>
    Public Property Mensagem() As String
        Get
            Return m_Messagem
        End Get
        Set(ByVal value As String)
            m_Messagem = value
        End Set
    End Property
    ''' <summary>
    ''' Text form of the document number, taken from TxtNumDocumento. GetDocumento fills it on
    ''' success; LoadDocumento clears it at its start and never sets it again, so it is empty after
    ''' LoadDocumento.
    ''' </summary>
    Public ReadOnly Property NumeroTxt() As String
        Get
            Return m_NumeroTxt
        End Get

    End Property

    ''' <summary>
    ''' DocNumero and DocSigla are set only when GetDocumento finds the row, and otherwise keep
    ''' their earlier values.
    ''' </summary>
    Public ReadOnly Property DocNumero() As Integer
        Get
            Return m_DocNumero
        End Get

    End Property

    Public ReadOnly Property DocSigla() As String
        Get
            Return m_DocSigla
        End Get

    End Property


    ''' <summary>
    ''' Selects the document with the given id and checks that it can be sent. It returns True only
    ''' when the row exists, its SaftTipoDoc is 1, 2 or 4, and the company file reads successfully.
    ''' Each failure stores a message, and bOK makes the later steps skip. For example, an id whose
    ''' type is 3 returns False with the "não previsto" message, and ReadFile is not called.
    ''' </summary>
    Public Function GetDocumento(ByVal ID As Integer) As Boolean
        Dim bOK As Boolean = True
        Dim cmd As SqlCommand
        Dim SQL As String
        Dim dr As SqlDataReader
        Dim MsgErro As Integer = -1

        ' The join to TipoDocumento supplies SaftTipoDoc for the check below and CodTipoDoc for
        ' DocSigla. A document with no matching TipoDocumento row is reported as not existing.
        SQL = "SELECT D.*, T.SaftTipoDoc, T.CodTipoDoc " _
            & " FROM Documento AS D " _
            & " INNER JOIN TipoDocumento AS T ON D.IdTipoDoc = T.IdTipoDoc " _
            & " WHERE IdDocumento = " & ID.ToString


        cmd = New SqlCommand(SQL, m_Conn)
        dr = Nothing
        ' Cleared first so that a failed lookup never leaves behind the number of an earlier
        ' document.
        m_NumeroTxt = ""

        ' A SqlException here only sets the message; bOK then stops the reading block from
        ' touching the reader, which is still Nothing.
        Try
            dr = cmd.ExecuteReader

        Catch ex As SqlException
            bOK = False
            m_Messagem = "Obter Documento:" & ex.Message()
        End Try

        If bOK Then
            Try
                ' Only the first row is read, because IdDocumento picks a single document.
                If dr.Read() Then
                    ' With Option Strict Off, each Object from GetValue is converted to the
                    ' field's type at run time. A value that cannot convert throws, and the
                    ' general handler below catches it.
                    m_DocID = dr.GetValue(dr.GetOrdinal("IdDocumento"))
                    m_DocNumero = dr.GetValue(dr.GetOrdinal("NumDocumento"))
                    m_DocSigla = dr.GetValue(dr.GetOrdinal("CodTipoDoc"))
                    m_NumeroTxt = dr.GetValue(dr.GetOrdinal("TxtNumDocumento"))
                    m_TipoDocMSG = dr.GetValue(dr.GetOrdinal("SaftTipoDoc"))
                    ' Only these three types pass. They are also the only cases to which
                    ' LoadDocumento's Select Case gives a name and an InvoiceCode.
                    If m_TipoDocMSG = 1 Or m_TipoDocMSG = 2 Or m_TipoDocMSG = 4 Then
                        bOK = True
                    Else
                        bOK = False
                        m_Messagem = "Documento não previsto para este tipo de mensagem"
                    End If
                Else
                    ' A missing row resets id and type to -1, so a LoadDocumento that follows
                    ' finds no document and fails with the same message.
                    m_DocID = -1
                    m_TipoDocMSG = -1
                    m_NumeroTxt = ""
                    bOK = False
                    m_Messagem = "Documento não existe"
                End If
                ' The reader is closed on every path through this block, which frees the
                ' connection for the next command.
                dr.Close()

            Catch ed As DataException
                bOK = False
                m_Messagem = "Dados Documento(D):" & ed.Message
                dr.Close()

            Catch ex As Exception
                ' Any other error, including a failed conversion of the fields above, ends here.
                bOK = False
                m_Messagem = "Dados Documento(G):" & ex.Message
                dr.Close()

            End Try
        End If

        ' The company file is read only after the document is accepted, so its data is ready when
        ' LoadDocumento builds the supplier identity. If the read fails, the message comes from
        ' ClsRead.
        If bOK Then
            If Not m_Empresa.ReadFile Then
                bOK = False
                m_Messagem = m_Empresa.Mensagem

            End If
        End If

        Return bOK

    End Function

    ''' <summary>
    ''' Fills oDoc from the document chosen by GetDocumento, which must have returned True first:
    ''' the query uses m_DocID, the header uses m_TipoDocMSG, and the supplier block uses the
    ''' company data read there. The header row builds everything above the items; its reader is
    ''' then closed, and the same command reads the lines in NumLinhaDoc order into InvoiceItem. It
    ''' returns False with a message when the row is missing or when any read or conversion throws,
    ''' and oDoc may then be partly filled.
    ''' </summary>
    Public Function LoadDocumento(ByRef oDoc As Invoice) As Boolean

        Dim bOK As Boolean = True
        Dim cmd As SqlCommand
        Dim Codigo As String
        Dim tData As Date
        Dim CodEntidade As Integer
        Dim NumFactura As Integer
        Dim CodProduto As Integer
        Dim SQL As String
        Dim iPos As Integer
        Dim nIvaMov As Integer
        Dim lineITens As Integer
        Dim oGetNotas As GetNotas
        Dim oInvRef As InvoiceInvoiceReferences
        Dim dr As SqlDataReader
        Dim sAssinatura As String
        Dim LocalDescarga As String
        Dim sMorada As String
        Dim sDescr As String
        Dim sRefExt As String
        Dim Texto As String
        Dim sTransporte As String
        Dim MsgErro As Integer = -1
        Dim nValor As Decimal
        Dim nIva As Decimal
        Dim nValorDesc As Decimal
        Dim valLiq As Decimal
        Dim nValorIva As Decimal
        Dim valTot As Decimal
        Dim nUnidades As Decimal

        ' Both joins are inner, so a document whose client row or type row is missing gives no row
        ' and is reported as not existing. ExtIdEntidade becomes the client's identity ID.
        SQL = "SELECT D.*, E.ExtIdEntidade, T.SaftTipoDoc " _
            & " FROM Documento AS D " _
            & " INNER JOIN Cliente AS E ON D.IdEntidade = E.IdEntidade " _
            & " INNER JOIN TipoDocumento AS T ON D.IdTipoDoc = T.IdTipoDoc " _
            & " WHERE IdDocumento = " & m_DocID.ToString

        cmd = New SqlCommand(SQL, m_Conn)
        dr = Nothing
        NumFactura = 0
        CodProduto = 0
        Texto = ""
        nUnidades = 0

        ' tData starts at the current time, but each use below first reassigns it from a column.
        tData = Now
        ' Created before the read so that the same object can be attached to the trailer and later
        ' receive TotalLineItems after the item loop.
        Dim oIInfo As New InvoiceInvoiceTrailerInvoiceTotalAmounts

        ' lineITens is the last used index of InvoiceReferences. Starting at -1 makes the first
        ' increment land on index 0.
        oInvRef = Nothing
        lineITens = -1
        sAssinatura = ""
        sRefExt = ""
        Codigo = ""
        sTransporte = ""
        iPos = -1
        CodEntidade = -1

        sMorada = ""
        LocalDescarga = ""
        sDescr = ""

        oGetNotas = New GetNotas
        nIva = 0
        nValor = 0
        nValorIva = 0
        valLiq = 0
        nValorDesc = 0
        valTot = 0
        ' nIvaMov is the last used index of InvoiceTotalTaxes and starts at -1 for the same
        ' reason.
        nIvaMov = -1

        m_NumeroTxt = ""

        ' As in GetDocumento, a SqlException only sets the message, and bOK keeps the reader,
        ' still Nothing, from being used.
        Try
            dr = cmd.ExecuteReader

        Catch ex As SqlException
            bOK = False
            m_Messagem = "Obter Documento:" & ex.Message()
        End Try

        If bOK Then
            Dim CodLoja As Integer
            Dim nDimensao As Decimal
            Dim nNumLinRef As Integer
            Dim nNumEmb As Decimal
            Dim nLinha As Integer
            Dim oItensInfo As InvoiceItemInfo
            Dim oItemAdd As InvoiceItemInfoItemAdditionalInfo
            Dim oItemDescription As InvoiceItemInfoItemDescription
            Dim oItemNumber As InvoiceItemInfoItemNumber
            Dim oItemQty As InvoiceItemInfoItemQuantity
            Dim sCodEmb As String
            Dim sNomeEmb As String
            Dim sEmbalagem As String
            Dim sUnidadeLinha As String
            Dim sUnidadeProd As String
            Dim nNumRef As Integer

            Try

                If dr.Read() Then
                    ' Kept for the item query, which joins ProdutoCliente on this client to find
                    ' the buyer's own product reference.
                    CodEntidade = dr.GetValue(dr.GetOrdinal("IdEntidade"))

                    Dim oHeader As New InvoiceInvoiceHeader
                    oDoc.InvoiceHeader = oHeader
                    Dim oHeaderName As New InvoiceInvoiceHeaderInvoiceName

                    ' GetDocumento lets only 1, 2 and 4 through, so one of these cases always
                    ' applies. Each case pairs a name with an InvoiceCode.
                    Select Case m_TipoDocMSG
                        Case 1
                            oHeaderName.Value = "Factura"
                            oHeaderName.InvoiceCode = 380
                        Case 2
                            oHeaderName.Value = "Nota de Debito"
                            oHeaderName.InvoiceCode = 383
                        Case 4
                            oHeaderName.Value = "NotaCredito"
                            oHeaderName.InvoiceCode = 381
                    End Select

                    oHeader.InvoiceName = oHeaderName

                    Dim oHeaderNumber As New InvoiceInvoiceHeaderInvoiceNumber

                    NumFactura = dr.GetValue(dr.GetOrdinal("NumDocumento"))
                    ' Texto is scratch space here and is overwritten below before it is used.
                    Texto = dr.GetValue(dr.GetOrdinal("txtNumDocumento"))

                    oHeaderNumber.Value = NumFactura.ToString
                    oHeaderNumber.InvoiceType = InvoiceInvoiceHeaderInvoiceNumberInvoiceType.Original
                    oHeader.InvoiceNumber = oHeaderNumber

                    Dim oInfoGeral As New InvoiceInvoiceText
                    oInfoGeral.TextCode = "Comum"
                    oInfoGeral.Value = "sobre estes produtos incidem ainda os descontos e outras contrapartidas que sejam decorrentes de todos os contratos e acordos celebrados entre as partes"
                    ' ReDim without Preserve replaces whatever InvoiceText held with one fixed
                    ' text entry.
                    ReDim oDoc.InvoiceText(0)
                    oDoc.InvoiceText(0) = oInfoGeral

                    ' The next four blocks add InvoiceReferences 0 to 3 in a fixed order:
                    ' certification code, order number, load date and delivery date.
                    lineITens += 1


                    ' ReDim Preserve keeps the earlier entries while adding one slot. The new slot
                    ' is then created and held in oInvRef for the With block.
                    ReDim Preserve oDoc.InvoiceReferences(lineITens)
                    oDoc.InvoiceReferences(lineITens) = New InvoiceInvoiceReferences
                    oInvRef = oDoc.InvoiceReferences(lineITens)

                    ' Prefixing with "" turns a database null into an empty string.
                    sAssinatura = "" & dr.GetValue(dr.GetOrdinal("SAFT_Assinatura"))

                    ' Takes the characters at indexes 0, 10, 20 and 30, so a signature with A, B,
                    ' C and D at those places gives "ABCD". A signature shorter than 31 characters
                    ' makes Substring throw, and the whole load fails through the general handler.
                    Codigo = sAssinatura.Substring(0, 1)
                    Codigo += sAssinatura.Substring(10, 1)
                    Codigo += sAssinatura.Substring(20, 1)
                    Codigo += sAssinatura.Substring(30, 1)

                    oInvRef.InvoiceReference = New InvoiceInvoiceReferencesInvoiceReference

                    With oInvRef.InvoiceReference
                        .RefLineNbr = "1"
                        .RefType = "AT"
                        .Value = Codigo & "-Processado por programa certificado no.47/AT"
                    End With

                    lineITens += 1
                    ReDim Preserve oDoc.InvoiceReferences(lineITens)
                    oDoc.InvoiceReferences(lineITens) = New InvoiceInvoiceReferences
                    oInvRef = oDoc.InvoiceReferences(lineITens)

                    sRefExt = "" & dr.GetValue(dr.GetOrdinal("RefExtDocumento"))
                    ' Only the digits of the external reference are kept, so "PO-A17/3" is sent as
                    ' "173".
                    sRefExt = ComeLetras(sRefExt)
                    oInvRef.InvoiceReference = New InvoiceInvoiceReferencesInvoiceReference
                    With oInvRef.InvoiceReference
                        .RefVer = "Encomenda"
                        .RefLineNbr = "1"
                        .RefType = "1"
                        .Value = sRefExt
                    End With

                    lineITens += 1
                    ReDim Preserve oDoc.InvoiceReferences(lineITens)
                    oDoc.InvoiceReferences(lineITens) = New InvoiceInvoiceReferences
                    oInvRef = oDoc.InvoiceReferences(lineITens)

                    Texto = "" & dr.GetValue(dr.GetOrdinal("DataCarga"))
                    ' The column text is converted by CVTextoData. Every date in the message is
                    ' then written as a four-digit year followed by month, day, 24-hour hour,
                    ' minute and second, with no separators.
                    tData = Cyraren.Rotinas.CVTextoData(Texto)
                    sRefExt = tData.ToString("yyyyMMddHHmmss")
                    oInvRef.InvoiceReference = New InvoiceInvoiceReferencesInvoiceReference
                    With oInvRef.InvoiceReference
                        .RefType = "1"
                        .RefLineNbr = "1"
                        .RefVer = "DataCarga"
                        .Value = sRefExt
                    End With

                    lineITens += 1
                    ReDim Preserve oDoc.InvoiceReferences(lineITens)
                    oDoc.InvoiceReferences(lineITens) = New InvoiceInvoiceReferences
                    oInvRef = oDoc.InvoiceReferences(lineITens)

                    Texto = "" & dr.GetValue(dr.GetOrdinal("DataDescarga"))
                    tData = Cyraren.Rotinas.CVTextoData(Texto)
                    sRefExt = tData.ToString("yyyyMMddHHmmss")
                    oInvRef.InvoiceReference = New InvoiceInvoiceReferencesInvoiceReference
                    With oInvRef.InvoiceReference
                        .RefType = "1"
                        .RefLineNbr = "1"
                        .RefVer = "DataEntrega"
                        .Value = sRefExt
                    End With

                    '<InvoiceDates> Datas relevantes para o processamento da factura. De preenchimento obrigatório para todos os documentos. 
                    '<InvoiceDate>  Data da emissão do documento. De preenchimento obrigatório para todos os documentos. 
                    '<PaymentDueDate>Data de vencimento do pagamento. De preenchimento condicionado. É obrigatório o preenchimento desta tag caso seja Facturação de Crédito. 
                    '<PaymentDate>  Data da realização do pagamento. De preenchimento condicionado. Não permitido caso seja Facturação de Crédito. 
                    '<MessageDate>  Data da criação da mensagem. De preenchimento obrigatório para todos os documentos.


                    Dim oInvDates As New InvoiceInvoiceDates

                    ' The issue date goes to InvoiceDate. The due date fills both PaymentDueDate
                    ' and PaymentDate, and MessageDate is the time this method runs.
                    Texto = dr.GetValue(dr.GetOrdinal("DataEmiDocumento"))
                    tData = Cyraren.Rotinas.CVTextoData(Texto)
                    oInvDates.InvoiceDate = tData.ToString("yyyyMMddHHmmss")

                    Texto = dr.GetValue(dr.GetOrdinal("DataVencDocumento"))
                    tData = Cyraren.Rotinas.CVTextoData(Texto)
                    oInvDates.PaymentDueDate = tData.ToString("yyyyMMddHHmmss")
                    oInvDates.PaymentDate = tData.ToString("yyyyMMddHHmmss")
                    oInvDates.MessageDate = Now.ToString("yyyyMMddHHmmss")

                    oDoc.InvoiceDates = oInvDates

                    ' One currency entry in euro, with value 1 and no exchange rate flagged.
                    Dim oInvCurr As New InvoiceInvoiceCurrencies
                    Dim oCurr As New InvoiceInvoiceCurrenciesCurrency
                    Dim oCurr1 As New InvoiceInvoiceCurrenciesCurrencyCurrency1
                    With oCurr1
                        .Value = 1
                        .Currency1Code = "EUR"
                    End With

                    With oCurr
                        .CurrencyExchangeRateSpecified = False
                        .Currency1 = oCurr1
                    End With
                    oInvCurr.Currency = oCurr
                    ReDim Preserve oDoc.InvoiceCurrencies(0)
                    oDoc.InvoiceCurrencies(0) = oInvCurr


                    '<InvoiceTotalAmounts>
                    'Elemento agregador constituído pelos totais agregados a que correspondem todas as linhas de artigos e/ou serviços considerados no documento. De preenchimento obrigatório para todos os documentos. 
                    '<TotalDiscounts>   Valor total dos descontos e das bonificações. De preenchimento obrigatório para todos os documentos. 
                    '<TotalGross>   Valor total que não registe valores de imposto. De preenchimento condicionado. É obrigatório o preenchimento desta tag caso existam linhas de artigos e/ou serviços suportados em documentos emitidos por regras de IVA através das quais este possa ser exigido. 
                    '<TotalInvoice>    Valor total a pagar. De preenchimento obrigatório para todos os documentos. 
                    '<TotalLineItems>  Número de Linhas de artigos e/ou serviços a que corresponde o documento. De preenchimento condicionado. É obrigatório o preenchimento desta tag caso existam linhas de artigos e/ou serviços suportados em documentos emitidos por regras de IVA através das quais este possa ser exigido. 
                    '<TotalTaxable>    Valor tributável. De preenchimento condicionado. É obrigatório o preenchimento desta tag caso existam linhas de artigos e/ou serviços suportados em documentos emitidos por regras de IVA através das quais este possa ser exigido.

                    oDoc.InvoiceTrailer = New InvoiceInvoiceTrailer
                    ' Attached now, filled on the next lines, and given the line count after the
                    ' item loop.
                    oDoc.InvoiceTrailer.InvoiceTotalAmounts = oIInfo

                    With oIInfo
                        .TotalDiscounts = dr.GetValue(dr.GetOrdinal("TotDesc"))
                        .TotalDiscountsSpecified = True
                        .TotalGross = dr.GetValue(dr.GetOrdinal("TotIli"))
                        .TotalGrossSpecified = True
                        .TotalInvoice = dr.GetValue(dr.GetOrdinal("TotDoc"))
                        ' TotalTaxable is the sum of the four taxable bases, the same IncIva
                        ' columns that the VAT summaries below report one by one. For bases 100,
                        ' 50, 0 and 0 it is 150.
                        .TotalTaxable = CDec(dr.GetValue(dr.GetOrdinal("IncIva1"))) + CDec(dr.GetValue(dr.GetOrdinal("IncIva2"))) + CDec(dr.GetValue(dr.GetOrdinal("IncIva3"))) + CDec(dr.GetValue(dr.GetOrdinal("IncIva4")))
                        .TotalTaxableSpecified = True
                    End With

                    Dim oInvTran As New InvoiceInvoiceTransportDetailsTransportMode

                    sTransporte = "" & dr.GetValue(dr.GetOrdinal("MeioExpDocumento"))
                    ' A blank or whitespace-only shipping method is sent as "SEM INFORMACAO", so
                    ' the transport mode always has text.
                    If sTransporte.Trim.Length <= 0 Then
                        sTransporte = "SEM INFORMACAO"
                    End If

                    oInvTran.TransportModeCode = "1"
                    oInvTran.Value = sTransporte

                    ' One transport entry, with mode code "1" and the shipping method text.
                    ReDim oDoc.InvoiceTransportDetails(0)
                    oDoc.InvoiceTransportDetails(0) = New InvoiceInvoiceTransportDetails
                    oDoc.InvoiceTransportDetails(0).TransportMode = oInvTran


                    Dim oInvIdInfo As New InvoiceInvoiceIdentitiesInvoiceIdentity

                    ' Four identity slots: supplier, billing, buyer and unloading place. The
                    ' fourth is dropped further down when there is no unloading place.
                    ReDim oDoc.InvoiceIdentities(3)
                    oDoc.InvoiceIdentities(0) = New InvoiceInvoiceIdentities
                    oDoc.InvoiceIdentities(0).InvoiceIdentity = New InvoiceInvoiceIdentitiesInvoiceIdentity
                    oDoc.InvoiceIdentities(1) = New InvoiceInvoiceIdentities
                    oDoc.InvoiceIdentities(1).InvoiceIdentity = New InvoiceInvoiceIdentitiesInvoiceIdentity
                    oDoc.InvoiceIdentities(2) = New InvoiceInvoiceIdentities
                    oDoc.InvoiceIdentities(2).InvoiceIdentity = New InvoiceInvoiceIdentitiesInvoiceIdentity


                    oDoc.InvoiceIdentities(3) = New InvoiceInvoiceIdentities
                    oDoc.InvoiceIdentities(3).InvoiceIdentity = New InvoiceInvoiceIdentitiesInvoiceIdentity
                    ' iPos picks the slot each block below fills: 0 supplier, 1 billing, 2 buyer,
                    ' 3 unloading place.
                    iPos = 0
                    '===================================================================================================
                    '============ Empresa
                    '===================================================================================================
                    With oDoc.InvoiceIdentities(iPos).InvoiceIdentity

                        .InvoiceIdentityID = New InvoiceInvoiceIdentitiesInvoiceIdentityInvoiceIdentityID
                        .InvoiceIdentityID.InvoiceIdentityIDType = "Fornecedor"
                        .InvoiceIdentityID.Value = m_NossoID

                        ' "&" in the company name becomes "e", so "A & B" is sent as "A e B".
                        .InvoiceIdName = m_Empresa.Empresa.Replace("&", "e")
                        .InvoiceIdAddress = m_Empresa.Morada
                        .InvoiceIdCity = m_Empresa.Cidade
                        .InvoicePostalCode = m_Empresa.CPostal
                        .InvoiceCountry = "PT"

                    End With

                    ' The supplier is the only party with four ID references: NIF, registry
                    ' office, commercial registry number and share capital.
                    ReDim oDoc.InvoiceIdentities(iPos).InvoiceIDReference(3)
                    oDoc.InvoiceIdentities(iPos).InvoiceIDReference(0) = New InvoiceInvoiceIdentitiesInvoiceIDReference
                    oDoc.InvoiceIdentities(iPos).InvoiceIDReference(1) = New InvoiceInvoiceIdentitiesInvoiceIDReference
                    oDoc.InvoiceIdentities(iPos).InvoiceIDReference(2) = New InvoiceInvoiceIdentitiesInvoiceIDReference
                    oDoc.InvoiceIdentities(iPos).InvoiceIDReference(3) = New InvoiceInvoiceIdentitiesInvoiceIDReference

                    With oDoc.InvoiceIdentities(iPos).InvoiceIDReference(0)
                        .InvoiceIDRefType = "NIF"
                        ' Spaces and dots are removed, so "12 34.5" becomes "12345".
                        .Value = m_Empresa.NIF.Replace(" ", "")
                        .Value = .Value.Replace(".", "")
                    End With

                    With oDoc.InvoiceIdentities(iPos).InvoiceIDReference(1)
                        .InvoiceIDRefType = "Conservatoria"
                        .Value = m_Empresa.CSCity
                    End With

                    With oDoc.InvoiceIdentities(iPos).InvoiceIDReference(2)
                        .InvoiceIDRefType = "RegistoComercial"
                        .Value = m_Empresa.CSNumero
                    End With

                    With oDoc.InvoiceIdentities(iPos).InvoiceIDReference(3)
                        .InvoiceIDRefType = "CapitalSocial"
                        ' Share capital goes through ConverteNumeroSQL before it is stored as
                        ' text.
                        .Value = Cyraren.Rotinas.ConverteNumeroSQL(m_Empresa.CSocial)
                    End With


                    '===================================================================================================
                    '============ Facturado a
                    '===================================================================================================
                    iPos = 1
                    With oDoc.InvoiceIdentities(iPos).InvoiceIdentity

                        .InvoiceIdentityID = New InvoiceInvoiceIdentitiesInvoiceIdentityInvoiceIdentityID
                        .InvoiceIdentityID.InvoiceIdentityIDType = "Facturacao"
                        ' The billing and buyer entries carry the same client data from the row
                        ' and differ only in identity type.
                        .InvoiceIdentityID.Value = "" & dr.GetValue(dr.GetOrdinal("ExtIDEntidade"))

                        .InvoiceIdName = "" & dr.GetValue(dr.GetOrdinal("NomeCliente"))
                        .InvoiceIdAddress = "" & dr.GetValue(dr.GetOrdinal("MoradaCliente"))
                        .InvoiceIdCity = "" & dr.GetValue(dr.GetOrdinal("LocalidadeCliente"))
                        ' Only the first 8 characters of the client's postal code are kept. A
                        ' value shorter than 8 characters makes Substring throw, which fails the
                        ' whole load through the general handler.
                        .InvoicePostalCode = ("" & dr.GetValue(dr.GetOrdinal("CpostalCliente"))).Substring(0, 8)
                        .InvoiceCountry = "PT"

                    End With

                    ' ReDim without Preserve gives this party a single ID reference, the NIF.
                    ReDim oDoc.InvoiceIdentities(iPos).InvoiceIDReference(0)
                    oDoc.InvoiceIdentities(iPos).InvoiceIDReference(0) = New InvoiceInvoiceIdentitiesInvoiceIDReference

                    With oDoc.InvoiceIdentities(iPos).InvoiceIDReference(0)
                        .InvoiceIDRefType = "NIF"
                        ' The billing and buyer NIFs get the same space and dot removal as the
                        ' supplier's.
                        .Value = "" & dr.GetValue(dr.GetOrdinal("NContribuinteCliente"))
                        .Value = .Value.Replace(" ", "")
                        .Value = .Value.Replace(".", "")

                    End With

                    '===================================================================================================
                    '============ Comprador
                    '===================================================================================================
                    iPos = 2
                    With oDoc.InvoiceIdentities(iPos).InvoiceIdentity

                        .InvoiceIdentityID = New InvoiceInvoiceIdentitiesInvoiceIdentityInvoiceIdentityID
                        .InvoiceIdentityID.InvoiceIdentityIDType = "Comprador"
                        .InvoiceIdentityID.Value = "" & dr.GetValue(dr.GetOrdinal("ExtIDEntidade"))

                        .InvoiceIdName = "" & dr.GetValue(dr.GetOrdinal("NomeCliente"))
                        .InvoiceIdAddress = "" & dr.GetValue(dr.GetOrdinal("MoradaCliente"))
                        .InvoiceIdCity = "" & dr.GetValue(dr.GetOrdinal("LocalidadeCliente"))
                        ' Same 8-character rule as for the billing entry.
                        .InvoicePostalCode = ("" & dr.GetValue(dr.GetOrdinal("CpostalCliente"))).Substring(0, 8)
                        .InvoiceCountry = "PT"

                    End With

                    ReDim oDoc.InvoiceIdentities(iPos).InvoiceIDReference(0)
                    oDoc.InvoiceIdentities(iPos).InvoiceIDReference(0) = New InvoiceInvoiceIdentitiesInvoiceIDReference

                    With oDoc.InvoiceIdentities(iPos).InvoiceIDReference(0)
                        .InvoiceIDRefType = "NIF"
                        .Value = "" & dr.GetValue(dr.GetOrdinal("NContribuinteCliente"))
                        .Value = .Value.Replace(" ", "")
                        .Value = .Value.Replace(".", "")

                    End With

                    '===================================================================================================
                    '============ Morada Cliente
                    '===================================================================================================
                    sMorada = "" & dr.GetValue(dr.GetOrdinal("LocalDescarga"))
                    sDescr = "" & dr.GetValue(dr.GetOrdinal("ObsDoc"))
                    ' A LocalDescarga value starting with "+" marks an unloading place whose
                    ' details come from the notes: "+ABC" gives the ID "ABC", and GetNotas parses
                    ' ObsDoc for name, address, city and postal code. AndAlso keeps Substring from
                    ' running on an empty string.
                    If sMorada.Length > 0 AndAlso sMorada.Substring(0, 1) = "+" Then
                        LocalDescarga = sMorada.Substring(1)
                        oGetNotas.Processa(sDescr)

                        ' The fourth slot was created above and is filled only in this branch.
                        iPos = 3
                        With oDoc.InvoiceIdentities(iPos).InvoiceIdentity

                            .InvoiceIdentityID = New InvoiceInvoiceIdentitiesInvoiceIdentityInvoiceIdentityID
                            .InvoiceIdentityID.InvoiceIdentityIDType = "LocalDescarga"
                            .InvoiceIdentityID.Value = LocalDescarga

                            .InvoiceIdName = oGetNotas.Nome.Replace("&", "e")
                            .InvoiceIdAddress = oGetNotas.Morada
                            .InvoiceIdCity = oGetNotas.City
                            .InvoicePostalCode = oGetNotas.CPostal
                            .InvoiceCountry = "PT"
                            ' The unloading city also becomes the delivery location text below.
                            sMorada = oGetNotas.City

                        End With
                    Else
                        ' Without an unloading place, ReDim Preserve trims the array to entries 0
                        ' to 2, dropping the unfilled fourth slot. The delivery location then
                        ' becomes the fixed "MORADA CLIENTE".
                        ReDim Preserve oDoc.InvoiceIdentities(2)
                        sMorada = "MORADA CLIENTE"
                    End If

                    ' <InvoiceDeliveryTerms>
                    'Informação relativa aos termos de entrega associados a uma linha de artigos e/ou serviços, caso a linha em apreço corresponda a um artigo material. 
                    '<DeliveryTerms>    Condições que comporão as regras que vigorarão nas operações de entrega. De preenchimento condicionado. Não aplicável caso a linha em apreço corresponda a artigos de serviços. É obrigatório o preenchimento desta tag caso a linha em apreço corresponda a um artigo material. 
                    '<DeliveryLocations>   Detalhe da Morada de Entrega. 

                    ReDim oDoc.InvoiceDeliveryTerms(0)
                    oDoc.InvoiceDeliveryTerms(0) = New InvoiceInvoiceDeliveryTerms

                    ' The location can only be blank here through the "+" branch, when GetNotas
                    ' gives no city.
                    If sMorada.Trim.Length <= 0 Then
                        sMorada = "SEM INFORMACAO"
                    End If

                    ' One delivery term, always with the fixed "AoCargoFornecedor" value, and one
                    ' location of type "LocalEntrega".
                    With oDoc.InvoiceDeliveryTerms(0)

                        .DeliveryTerms = New InvoiceInvoiceDeliveryTermsDeliveryTerms
                        With .DeliveryTerms
                            .DeliveryTermsCode = "1"
                            .Value = "AoCargoFornecedor"
                        End With

                        ReDim .DeliveryLocations(0)
                        .DeliveryLocations(0) = New InvoiceInvoiceDeliveryTermsDeliveryLocations

                        With .DeliveryLocations(0)
                            .DeliveryLocationType = "LocalEntrega"
                            .DeliveryLocationID = New InvoiceInvoiceDeliveryTermsDeliveryLocationsDeliveryLocationID
                            .DeliveryLocationID.DelLocationID = "Morada"
                            .DeliveryLocationID.Value = sMorada
                        End With
                    End With

                    ' The four VAT brackets are handled alike: rate, tax amount and taxable base
                    ' come from the Iva, ValIva and IncIva columns with suffix 1 to 4. A bracket
                    ' is added when its tax is positive or its rate is zero or more, so a bracket
                    ' with rate 0 and no tax still appears. Kept brackets take consecutive indexes
                    ' through nIvaMov, while the rate ID keeps the bracket number: if bracket 2 is
                    ' skipped, bracket 3 sits at index 1 with ID "3".
                    nIva = dr.GetValue(dr.GetOrdinal("Iva1"))
                    nValorIva = dr.GetValue(dr.GetOrdinal("ValIva1"))
                    valLiq = dr.GetValue(dr.GetOrdinal("IncIva1"))
                    If nValorIva > 0 Or nIva >= 0 Then
                        nIvaMov += 1

                        With oDoc.InvoiceTrailer

                            ' ReDim Preserve also works when the trailer's tax array is still
                            ' Nothing, creating a one-element array for the first kept bracket.
                            ReDim Preserve .InvoiceTotalTaxes(nIvaMov)

                            oDoc.InvoiceTrailer.InvoiceTotalTaxes(nIvaMov) = New InvoiceInvoiceTrailerInvoiceTotalTaxes

                            oDoc.InvoiceTrailer.InvoiceTotalTaxes(nIvaMov).InvoiceTotalTax = New InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTax

                            With oDoc.InvoiceTrailer.InvoiceTotalTaxes(nIvaMov)

                                With .InvoiceTotalTax
                                    .InvoiceTotalTaxType = New InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTaxInvoiceTotalTaxType
                                    .InvoiceTotalTaxType.InvoiceTotalTaxTypeCode = "VAT"
                                    .InvoiceTotalTaxType.Value = "IVA"

                                    .InvoiceTotalTaxRate = New InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTaxInvoiceTotalTaxRate
                                    ' The rate passes through ConverteNumeroSQL and is stored as
                                    ' text, while the tax and base amounts are stored as Decimal
                                    ' values.
                                    .InvoiceTotalTaxRate.Value = Cyraren.Rotinas.ConverteNumeroSQL(nIva)
                                    .InvoiceTotalTaxRate.InvoiceTotalTaxRateID = "1"
                                End With

                                .InvoiceTotalTaxAmount = New InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTaxAmount
                                With .InvoiceTotalTaxAmount
                                    .InvoiceTotalTaxAmountCurrency = "EUR"
                                    .Value = nValorIva
                                End With

                                .InvoiceTotalValueForTaxAmount = New InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalValueForTaxAmount
                                With .InvoiceTotalValueForTaxAmount
                                    .InvoiceTotalValueForTaxAmountCurrency = "EUR"
                                    .Value = valLiq
                                End With

                            End With

                        End With
                    End If

                    nIva = dr.GetValue(dr.GetOrdinal("Iva2"))
                    nValorIva = dr.GetValue(dr.GetOrdinal("ValIva2"))
                    valLiq = dr.GetValue(dr.GetOrdinal("IncIva2"))
                    If nValorIva > 0 Or nIva >= 0 Then
                        nIvaMov += 1

                        With oDoc.InvoiceTrailer

                            ReDim Preserve .InvoiceTotalTaxes(nIvaMov)

                            oDoc.InvoiceTrailer.InvoiceTotalTaxes(nIvaMov) = New InvoiceInvoiceTrailerInvoiceTotalTaxes

                            oDoc.InvoiceTrailer.InvoiceTotalTaxes(nIvaMov).InvoiceTotalTax = New InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTax

                            With oDoc.InvoiceTrailer.InvoiceTotalTaxes(nIvaMov)

                                With .InvoiceTotalTax
                                    .InvoiceTotalTaxType = New InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTaxInvoiceTotalTaxType
                                    .InvoiceTotalTaxType.InvoiceTotalTaxTypeCode = "VAT"
                                    .InvoiceTotalTaxType.Value = "IVA"

                                    .InvoiceTotalTaxRate = New InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTaxInvoiceTotalTaxRate
                                    .InvoiceTotalTaxRate.Value = Cyraren.Rotinas.ConverteNumeroSQL(nIva)
                                    .InvoiceTotalTaxRate.InvoiceTotalTaxRateID = "2"
                                End With

                                .InvoiceTotalTaxAmount = New InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTaxAmount
                                With .InvoiceTotalTaxAmount
                                    .InvoiceTotalTaxAmountCurrency = "EUR"
                                    .Value = nValorIva
                                End With

                                .InvoiceTotalValueForTaxAmount = New InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalValueForTaxAmount
                                With .InvoiceTotalValueForTaxAmount
                                    .InvoiceTotalValueForTaxAmountCurrency = "EUR"
                                    .Value = valLiq
                                End With

                            End With

                        End With
                    End If

                    nIva = dr.GetValue(dr.GetOrdinal("Iva3"))
                    nValorIva = dr.GetValue(dr.GetOrdinal("ValIva3"))
                    valLiq = dr.GetValue(dr.GetOrdinal("IncIva3"))
                    If nValorIva > 0 Or nIva >= 0 Then
                        nIvaMov += 1

                        With oDoc.InvoiceTrailer

                            ReDim Preserve .InvoiceTotalTaxes(nIvaMov)

                            oDoc.InvoiceTrailer.InvoiceTotalTaxes(nIvaMov) = New InvoiceInvoiceTrailerInvoiceTotalTaxes

                            oDoc.InvoiceTrailer.InvoiceTotalTaxes(nIvaMov).InvoiceTotalTax = New InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTax

                            With oDoc.InvoiceTrailer.InvoiceTotalTaxes(nIvaMov)

                                With .InvoiceTotalTax
                                    .InvoiceTotalTaxType = New InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTaxInvoiceTotalTaxType
                                    .InvoiceTotalTaxType.InvoiceTotalTaxTypeCode = "VAT"
                                    .InvoiceTotalTaxType.Value = "IVA"

                                    .InvoiceTotalTaxRate = New InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTaxInvoiceTotalTaxRate
                                    .InvoiceTotalTaxRate.Value = Cyraren.Rotinas.ConverteNumeroSQL(nIva)
                                    .InvoiceTotalTaxRate.InvoiceTotalTaxRateID = "3"
                                End With

                                .InvoiceTotalTaxAmount = New InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTaxAmount
                                With .InvoiceTotalTaxAmount
                                    .InvoiceTotalTaxAmountCurrency = "EUR"
                                    .Value = nValorIva
                                End With

                                .InvoiceTotalValueForTaxAmount = New InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalValueForTaxAmount
                                With .InvoiceTotalValueForTaxAmount
                                    .InvoiceTotalValueForTaxAmountCurrency = "EUR"
                                    .Value = valLiq
                                End With

                            End With

                        End With
                    End If


                    nIva = dr.GetValue(dr.GetOrdinal("Iva4"))
                    nValorIva = dr.GetValue(dr.GetOrdinal("ValIva4"))
                    valLiq = dr.GetValue(dr.GetOrdinal("IncIva4"))
                    ' The fourth bracket ends the trailer's taxes; when all four are kept, the
                    ' array has indexes 0 to 3.
                    If nValorIva > 0 Or nIva >= 0 Then
                        nIvaMov += 1

                        With oDoc.InvoiceTrailer

                            ReDim Preserve .InvoiceTotalTaxes(nIvaMov)

                            oDoc.InvoiceTrailer.InvoiceTotalTaxes(nIvaMov) = New InvoiceInvoiceTrailerInvoiceTotalTaxes

                            oDoc.InvoiceTrailer.InvoiceTotalTaxes(nIvaMov).InvoiceTotalTax = New InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTax

                            With oDoc.InvoiceTrailer.InvoiceTotalTaxes(nIvaMov)

                                With .InvoiceTotalTax
                                    .InvoiceTotalTaxType = New InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTaxInvoiceTotalTaxType
                                    .InvoiceTotalTaxType.InvoiceTotalTaxTypeCode = "VAT"
                                    .InvoiceTotalTaxType.Value = "IVA"

                                    .InvoiceTotalTaxRate = New InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTaxInvoiceTotalTaxRate
                                    .InvoiceTotalTaxRate.Value = Cyraren.Rotinas.ConverteNumeroSQL(nIva)
                                    .InvoiceTotalTaxRate.InvoiceTotalTaxRateID = "4"
                                End With

                                .InvoiceTotalTaxAmount = New InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTaxAmount
                                With .InvoiceTotalTaxAmount
                                    .InvoiceTotalTaxAmountCurrency = "EUR"
                                    .Value = nValorIva
                                End With

                                .InvoiceTotalValueForTaxAmount = New InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalValueForTaxAmount
                                With .InvoiceTotalValueForTaxAmount
                                    .InvoiceTotalValueForTaxAmountCurrency = "EUR"
                                    .Value = valLiq
                                End With

                            End With

                        End With
                    End If

                Else
                    ' The row can be missing even after GetDocumento succeeded, because this query
                    ' also joins Cliente. The reader is closed before the early return.
                    m_DocID = -1
                    bOK = False
                    m_Messagem = "Documento não existe"
                    dr.Close()
                    Return bOK
                End If
                ' The header reader must be closed before the same command opens the item reader,
                ' because a SqlConnection without multiple active result sets allows only one open
                ' reader.
                dr.Close()

                '============================================================================================================================================================================
                'Itens
                '============================================================================================================================================================================

                SQL = " SELECT L.*, P.CodBarraProduto, P.RefProduto As CodigoProd, " _
                    & " ISNULL(T.SaftTipoDoc,-1) As TipoOrigem, " _
                    & " RefProdCliente As VossaRef, DP.NumDocumento as NumDocRef, P.UnidProduto as UnidadeP " _
                    & " FROM LinhaDocumento AS L " _
                    & " LEFT JOIN Produto AS P ON L.IdProduto = P.IdProduto " _
                    & " LEFT JOIN ProdutoLote AS PL On L.IdLote = PL.IdLote " _
                    & " LEFT JOIN Documento AS DP ON L.IdDocOrigem = DP.IdDocumento " _
                    & " LEFT JOIN TipoDocumento AS T ON DP.IdTipoDoc = T.IdTipoDoc " _
                    & " LEFT JOIN ProdutoCliente AS PE " _
                    & " ON ( L.IdProduto = PE.IdProduto AND PE.IdCliente = " & CodEntidade.ToString & " )" _
                    & " WHERE L.IdDocumento = " & m_DocID.ToString _
                    & " ORDER BY L.NumLinhaDoc "

                ' The item query uses left joins, so lines with no product, lot, origin document
                ' or client reference still come back. TipoOrigem is -1 when a line has no origin
                ' document type, and rows arrive in NumLinhaDoc order.
                With cmd
                    .CommandText = SQL
                    dr = .ExecuteReader
                End With

                ' nNumLinRef carries over between rows and records that the one origin-document
                ' reference has already been added.
                nNumRef = 0
                oItensInfo = Nothing
                oItemNumber = Nothing
                oItemAdd = Nothing
                oItemDescription = Nothing
                oItemQty = Nothing
                nLinha = -1
                sUnidadeLinha = ""
                sUnidadeProd = ""
                sCodEmb = ""
                sNomeEmb = ""
                sEmbalagem = ""
                nNumEmb = 0
                nDimensao = 0
                nNumLinRef = 0
                CodLoja = 0
                ' nLinha counts rows from 0. Each row grows InvoiceItem by one with ReDim
                ' Preserve, and a new InvoiceItemInfo is stored at that index.
                Do While dr.Read
                    nLinha += 1

                    ReDim Preserve oDoc.InvoiceItem(nLinha)
                    oItensInfo = New InvoiceItemInfo

                    ' NumFactura is reused to hold the line number, which also becomes the
                    ' RefLineNbr of an origin reference.
                    NumFactura = dr.GetValue(dr.GetOrdinal("NumLinhaDoc"))

                    oItensInfo.LineNumber = NumFactura
                    nNumRef = dr.GetValue(dr.GetOrdinal("TipoOrigem"))
                    ' Only the first line whose origin document type is 12 or 14 adds a reference,
                    ' placed after the four header references. Type 12 is labelled "GuiaRemessa"
                    ' and 14 "Encomenda", and the value is the origin's document number. Later
                    ' lines from other origin documents add nothing.
                    If nNumRef = 12 Or nNumRef = 14 Then
                        If nNumLinRef = 0 Then
                            lineITens += 1
                            ReDim Preserve oDoc.InvoiceReferences(lineITens)
                            oDoc.InvoiceReferences(lineITens) = New InvoiceInvoiceReferences
                            oInvRef = oDoc.InvoiceReferences(lineITens)

                            oInvRef.InvoiceReference = New InvoiceInvoiceReferencesInvoiceReference
                            With oInvRef.InvoiceReference
                                .RefType = "1"
                                .RefVer = IIf(nNumRef = 12, "GuiaRemessa", "Encomenda")
                                .RefLineNbr = NumFactura.ToString
                                .Value = dr.GetValue(dr.GetOrdinal("NumDocRef"))
                            End With
                            nNumLinRef = 1
                        End If
                    End If

                    CodProduto = dr.GetValue(dr.GetOrdinal("IdProduto"))

                    ' Lines with IdProduto 0 or less get only a line number and a description.
                    ' Number, quantity, price, tax, discount and packaging are filled for product
                    ' lines only.
                    If CodProduto > 0 Then
                        Texto = "" & dr.GetValue(dr.GetOrdinal("CodBarraProduto"))

                        ' A non-blank barcode is sent with type "EAN"; otherwise the RefProduto
                        ' column is sent with no type.
                        If Texto.Trim.Length > 0 Then

                            oItemNumber = New InvoiceItemInfoItemNumber
                            oItemNumber.ItemType = "EAN"
                            oItemNumber.Value = Texto
                        Else
                            Texto = "" & dr.GetValue(dr.GetOrdinal("RefProduto"))

                            oItemNumber = New InvoiceItemInfoItemNumber
                            oItemNumber.Value = Texto

                        End If
                        oItensInfo.ItemNumber = oItemNumber

                        oItemAdd = New InvoiceItemInfoItemAdditionalInfo

                        Texto = "" & dr.GetValue(dr.GetOrdinal("CodigoProd"))
                        oItemAdd.VendorPN = Texto

                        Texto = "" & dr.GetValue(dr.GetOrdinal("VossaRef"))
                        ' BuyerPN stays unset when the client has no own reference for the
                        ' product, because the left join then gives an empty string.
                        If Texto.Length > 0 Then
                            oItemAdd.BuyerPN = Texto
                        End If

                        ReDim oItensInfo.ItemAdditionalInfo(0)
                        oItensInfo.ItemAdditionalInfo(0) = oItemAdd
                        oItemQty = New InvoiceItemInfoItemQuantity

                        ReDim oItensInfo.ItemQuantity(0)
                        sUnidadeLinha = "" & dr.GetValue(dr.GetOrdinal("UnidLinhaDoc"))
                        ' A line unit of "UN", in any case, is replaced by the product's unit when
                        ' that is not empty, and a unit still "UN" after that is sent as
                        ' "UnidadeVenda". So "un" with product unit "KG" gives "KG", and "UN" with
                        ' no product unit gives "UnidadeVenda".
                        If sUnidadeLinha.ToUpper = "UN" Then
                            sUnidadeProd = "" & dr.GetValue(dr.GetOrdinal("UnidadeP"))
                            If sUnidadeProd.Length > 0 Then
                                sUnidadeLinha = sUnidadeProd
                            End If
                        End If
                        If sUnidadeLinha.ToUpper = "UN" Then sUnidadeLinha = "UnidadeVenda"
                        oItemQty.Value = dr.GetValue(dr.GetOrdinal("QuantLinhaDoc"))
                        oItemQty.ItemQtyUM = sUnidadeLinha
                        oItemQty.ItemQtyType = "UnidadeVenda"

                        oItensInfo.ItemQuantity(0) = oItemQty

                        ReDim oItensInfo.ItemAmount(0)
                        oItensInfo.ItemAmount(0) = New InvoiceItemInfoItemAmount
                        oItensInfo.ItemAmount(0).ItemAmntType = "Net"
                        oItensInfo.ItemAmount(0).ItemAmntCurrency = "EUR"
                        oItensInfo.ItemAmount(0).Value = dr.GetValue(dr.GetOrdinal("LiquidoLinhaDoc"))

                        oItensInfo.ItemPrice = New InvoiceItemInfoItemPrice
                        oItensInfo.ItemPrice.GrossUnitPrice = New InvoiceItemInfoItemPriceGrossUnitPrice
                        oItensInfo.ItemPrice.GrossUnitPrice.Value = dr.GetValue(dr.GetOrdinal("PvpLinhaDoc"))
                        ' The gross and net price units use the raw UnidLinhaDoc, not the replaced
                        ' unit used for the quantity.
                        oItensInfo.ItemPrice.GrossUnitPrice.GrossUnitPriceUM = dr.GetValue(dr.GetOrdinal("UnidLinhaDoc"))

                        oItensInfo.ItemPrice.NetUnitPrice = New InvoiceItemInfoItemPriceNetUnitPrice
                        ' The net unit price is the net line amount divided by the quantity, with
                        ' a zero quantity treated as 1: 30 over 4 gives 7.5, and 30 over 0 gives
                        ' 30.
                        nUnidades = dr.GetValue(dr.GetOrdinal("QuantLinhaDoc"))
                        If nUnidades = 0 Then nUnidades = 1
                        oItensInfo.ItemPrice.NetUnitPrice.Value = CDec(dr.GetValue(dr.GetOrdinal("LiquidoLinhaDoc"))) / nUnidades
                        oItensInfo.ItemPrice.NetUnitPrice.NetUnitPriceUM = "" & dr.GetValue(dr.GetOrdinal("UnidLinhaDoc"))

                        nIva = dr.GetValue(dr.GetOrdinal("IvaLinhaDoc"))
                        ReDim oItensInfo.ItemTaxes(0)
                        oItensInfo.ItemTaxes(0) = New InvoiceItemInfoItemTaxes

                        With oItensInfo.ItemTaxes(0)
                            .ItemTaxDetails = New InvoiceItemInfoItemTaxesItemTaxDetails
                            With .ItemTaxDetails
                                .ItemTaxType = New InvoiceItemInfoItemTaxesItemTaxDetailsItemTaxType
                                .ItemTaxType.ItemTaxTypeCode = "VAT"
                                .ItemTaxType.Value = "IVA"

                                .ItemTaxRate = New InvoiceItemInfoItemTaxesItemTaxDetailsItemTaxRate
                                .ItemTaxRate.Value = Cyraren.Rotinas.ConverteNumeroSQL(nIva.ToString)

                            End With
                            .ItemTaxAmount = New InvoiceItemInfoItemTaxesItemTaxAmount
                            .ItemTaxAmount.ItemTaxAmountCurrency = "EUR"
                            ' The tax rate is sent as text through ConverteNumeroSQL, and the tax
                            ' amount comes straight from TotIvaLinhaDoc.
                            .ItemTaxAmount.Value = dr.GetValue(dr.GetOrdinal("TotIvaLinhaDoc"))
                        End With

                        nValorDesc = dr.GetValue(dr.GetOrdinal("TotDescLinhaDoc"))
                        ' Lines without a positive discount get no ItemBonusCharges at all.
                        ' Otherwise the percentage is one minus net over gross, times 100, passed
                        ' to ArredSQL with 2: gross 200 and net 150 give 25, and a gross of 0
                        ' gives 0.
                        If nValorDesc <= 0 Then
                            nValor = 0
                        Else
                            nUnidades = dr.GetValue(dr.GetOrdinal("IliquidoLinhaDoc"))
                            If nUnidades = 0 Then
                                nValor = 0
                            Else
                                nValor = Cyraren.Rotinas.ArredSQL(((1 - (CDec(dr.GetValue(dr.GetOrdinal("LiquidoLinhaDoc"))) / nUnidades)) * 100), 2)
                            End If


                            ReDim oItensInfo.ItemBonusCharges(0)
                            oItensInfo.ItemBonusCharges(0) = New InvoiceItemInfoItemBonusCharges

                            With oItensInfo.ItemBonusCharges(0)
                                .ItemBonusCharge = New InvoiceItemInfoItemBonusChargesItemBonusCharge
                                With .ItemBonusCharge
                                    .ItemBonusChargeType = "Bonus"
                                    .ItemBonusChargeID = New InvoiceItemInfoItemBonusChargesItemBonusChargeItemBonusChargeID
                                    .ItemBonusChargeID.Value = 1
                                End With

                                .ItemBonusChargePercentage = New InvoiceItemInfoItemBonusChargesItemBonusChargePercentage
                                .ItemBonusChargePercentage.Value = nValor

                                ReDim .ItemBonusChargeAmount(0)
                                .ItemBonusChargeAmount(0) = New InvoiceItemInfoItemBonusChargesItemBonusChargeAmount

                                With .ItemBonusChargeAmount(0)
                                    ' The bonus amount is the line's discount total itself and
                                    ' does not depend on the percentage computed above.
                                    .Value = nValorDesc
                                    .ItemBCAmntCurrency = "EUR"

                                End With

                            End With

                        End If

                        sEmbalagem = "" & dr.GetValue(dr.GetOrdinal("DescElemLinhaDoc"))
                        ' Packaging is added only when the line has packaging text. The count and
                        ' dimension are turned into text and then converted to Decimal, so a null
                        ' in either becomes an empty string that cannot convert and fails the
                        ' load.
                        If sEmbalagem.Length > 0 Then
                            nNumEmb = "" & dr.GetValue(dr.GetOrdinal("NumElemLinhaDoc"))
                            nDimensao = "" & dr.GetValue(dr.GetOrdinal("DimXLinhaDoc"))

                            ReDim oItensInfo.ItemPackaging(0)
                            oItensInfo.ItemPackaging(0) = New InvoiceItemInfoItemPackaging
                            With oItensInfo.ItemPackaging(0)

                                .ItemPackages = New InvoiceItemInfoItemPackagingItemPackages
                                .ItemPackages.ItemNbrPackages = nNumEmb

                                ReDim .ItemPackageMeasurements(0)
                                .ItemPackageMeasurements(0) = New InvoiceItemInfoItemPackagingItemPackageMeasurements
                                With .ItemPackageMeasurements(0)
                                    .ItemPackageDimension = New InvoiceItemInfoItemPackagingItemPackageMeasurementsItemPackageDimension
                                    ' The packaging text is split at its first "-" into a code and
                                    ' a name.
                                    SeparaEmb(sEmbalagem, sCodEmb, sNomeEmb)
                                    .ItemPackageDimension.Value = sNomeEmb
                                    .ItemPackageDimension.ItemDimensionCode = sCodEmb

                                    .ItemPackageMeasureUnit = New InvoiceItemInfoItemPackagingItemPackageMeasurementsItemPackageMeasureUnit
                                    .ItemPackageMeasureUnit.ItemPackageMeasureUnitValue = New InvoiceItemInfoItemPackagingItemPackageMeasurementsItemPackageMeasureUnitItemPackageMeasureUnitValue
                                    .ItemPackageMeasureUnit.ItemPackageMeasureUnitValue.Value = nDimensao

                                    ' Uses the unit worked out for the quantity above.
                                    .ItemPackageMeasureUnit.ItemPackageMeasureUnitValue.ItemPckMeasureUM = sUnidadeLinha
                                End With
                            End With
                        End If

                    End If

                    ' Every row, product or not, gets its description, and only now is the item
                    ' stored in InvoiceItem.
                    Texto = "" & dr.GetValue(dr.GetOrdinal("DesProduto"))
                    oItemDescription = New InvoiceItemInfoItemDescription
                    ReDim oItensInfo.ItemDescription(0)
                    oItensInfo.ItemDescription(0) = oItemDescription
                    oItemDescription.Value = Texto

                    oDoc.InvoiceItem(nLinha) = oItensInfo

                Loop

                ' The count is the number of rows read. With no lines it is 0, and InvoiceItem is
                ' then left as the caller passed it.
                oDoc.InvoiceTrailer.InvoiceTotalAmounts.TotalLineItems = nLinha + 1
                oDoc.InvoiceTrailer.InvoiceTotalAmounts.TotalLineItemsSpecified = True

                ' Closing here leaves the connection free for the caller.
                dr.Close()

            Catch ed As DataException
                ' Errors from either reader, from conversions or from Substring end here with bOK
                ' False, and oDoc keeps whatever was already filled.
                bOK = False
                m_Messagem = "Dados Documento(D):" & ed.Message

                dr.Close()

            Catch ex As Exception
                ' Closing is still needed, because the failing statement may have been any read or
                ' conversion while a reader was open.
                dr.Close()
                bOK = False
                m_Messagem = "Dados Documento(G):" & ex.Message

            End Try

        End If

        Return bOK

    End Function

    ''' <summary>
    ''' Splits packaging text at the first "-": "CX-Caixa" gives code "CX" and name "Caixa",
    ''' "CX-A-B" gives "CX" and "A-B", and text without a dash is used for both. The result is
    ''' always True.
    ''' </summary>
    Private Function SeparaEmb(ByVal Origem As String, ByRef Codigo As String, ByRef Nome As String) As Boolean
        Dim iPos As Integer

        iPos = Origem.IndexOf("-")
        If iPos >= 0 Then
            Codigo = Origem.Substring(0, iPos)
            Nome = Origem.Substring(iPos + 1)

        Else
            Codigo = Origem
            Nome = Origem


        End If
        Return True
    End Function
    ''' <summary>
    ''' Returns only the characters between "0" and "9", in their original order. An empty input, or
    ''' one with no digits, returns an empty string.
    ''' </summary>
    Private Function ComeLetras(ByVal sPalavra As String) As String
        Dim i As Integer = 0
        Dim novaLetra As String
        Dim NovaPalavra As String = ""

        novaLetra = ""

        For i = 0 To sPalavra.Length - 1
            novaLetra = sPalavra.Substring(i, 1)
            If novaLetra >= "0" And novaLetra <= "9" Then
                NovaPalavra += novaLetra
            End If
        Next

        Return NovaPalavra

    End Function

End Class
