' Builds the sales-invoice section of an export from two passes over the database, one invoice per
' row. The first pass reads headers from Documento for document types that have CCORRENTE entries
' with IdDocumento > 0. The second pass reads CCorrente entries for types that have lines but no
' linked document (IdDocumento = 0). Each row may add a one-off Customer to Item. Lines are filled
' through PreencherLinhas or PreencherLinhasCC, and credit and debit net totals build up as rows
' are read. One SqlCommand is reused throughout, so each reader is closed before the next query
' runs, and BarraV tracks progress per document type.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Collections.Generic

Partial Public Class frmSAFT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when every selected row became an invoice. Docs is replaced by a new object, so
    ''' any invoices passed in are dropped. Item is grown in place and must not be Nothing, because
    ''' its Length is read before each append. Any rejected type configuration, open document, line
    ''' failure or exception returns False.
    ''' </summary>
    Private Function PreencherDocumentos(ByRef Item As Object(), ByRef Docs As SourceDocumentsSalesInvoices) As Boolean
        ' Defaults to True. The catch blocks set False, and every early exit inside the loops
        ' returns False explicitly.
        PreencherDocumentos = True

        ' Lists the distinct document types that have current-account entries linked to a document
        ' (IdDocumento > 0) for TipoEntidadeCC 1 and SAFTTipoDoc codes 1 to 8. These types drive
        ' the first pass over Documento.
        Dim Query As String = "SELECT DISTINCT IdTipoDocCC as IdTipoDoc, T.TipoDoc, " _
                            & " T.TipoCCDoc, T.SAFTTipoDoc AS SAFT " _
                            & " FROM CCORRENTE AS R INNER JOIN TipoDocumento AS T ON R.IdTipoDocCC = T.IdTipoDoc " _
                            & " WHERE IdDocumento > 0  AND TipoEntidadeCC = 1 AND SAFTTipoDoc IN ( 1,2,3,4,5,6,7,8) "

        ' The LEFT JOIN plus ISNULL(IdLinhaCC,-1) > 0 keeps only entries that have at least one
        ' line and no linked document. The code list here leaves out 5 and 8. These types drive
        ' the second pass over CCorrente.
        Dim Query2 As String = "SELECT DISTINCT IdTipoDocCC as IdTipoDoc, T.TipoDoc, " _
                            & " T.TipoCCDoc, T.SAFTTipoDoc AS SAFT " _
                            & " FROM CCORRENTE AS R INNER JOIN TipoDocumento AS T ON R.IdTipoDocCC = T.IdTipoDoc " _
                            & " LEFT JOIN LINHACCORRENTE AS L ON R.IDCC = L.IDCC WHERE ISNULL(IdLinhaCC,-1) > 0 and IdDocumento = 0  AND TipoEntidadeCC = 1 AND SAFTTipoDoc IN ( 1,2,3,4,6,7) "

        Dim Fatura As SourceDocumentsSalesInvoicesInvoice = Nothing
        Dim Sentenca_SQL As String = ""

        Dim sbConnectionString As SqlConnectionStringBuilder = New SqlConnectionStringBuilder(m_Connect)

        ' The timeout is read from the connection string and converted to Int32 through string
        ' concatenation. It then serves as the CommandTimeout for every query below.
        Dim ConnectTimeout As Int32 = "" & sbConnectionString("Connect Timeout")

        Dim cmd As ComandoSQL = New ComandoSQL(m_Conn, ConnectTimeout)

        Dim NumDocFT As Integer = 0
        Dim NumDocCC As Integer = 0

        ' Running net totals, split by DocCredito and written to Docs at the end. Only documents
        ' with normal status add to them.
        Dim TotNetDbtCC As Decimal = 0.0
        Dim TotNetCrdCC As Decimal = 0.0
        Dim IDDoc As Integer = 0
        Dim FacturadoFT As Integer = 0
        Dim TipoDOCFT As Integer = 0
        Dim SAFTTipoDocCC As Integer = 0

        Dim SAFTTipoDocFT As Integer = 0
        Dim NIFDFT As String = ""
        Dim NIFEFT As String = ""
        Dim CustomerFT As Customer = Nothing

        Dim IdCliente As Integer = 0
        Dim TotFT As Decimal = 0.0
        Dim VatFT As Decimal = 0.0
        Dim TotNetFT As Decimal = 0.0

        Dim ListaTiposDoc As New List(Of Integer)
        Dim ListaTiposDoc_CC As New List(Of Integer)

        Dim IDTipoDoc As Long = 0
        Dim PreencheuLinhas As Boolean = False
        Dim DecTaxa As Decimal = 0

        Dim dr As SqlDataReader = Nothing

        ' This single command runs every query in the method, so each reader must be closed before
        ' the next ExecuteReader on the same connection.
        Dim cmd_SQL As SqlCommand = m_Conn.CreateCommand()

        ' Holds the number of the last invoice built, so the catch messages can name the document
        ' being processed when the failure happened.
        Dim NumeroDOC As String = ""
        Dim NrLinhasCC As Integer = 0
        Dim HashFT As String = ""
        Dim DOCSAFT As String = ""
        Dim FTNewSerie As String = ""
        Dim FTNewNo As String = ""

        Dim xNum As Integer = 0
        Dim n As Integer = 0

        Dim DocCredito As Boolean
        Dim DataLancNET As Date
        Dim LocalDescarga As String

        Try
            Sentenca_SQL = Query

            With cmd_SQL
                .CommandText = Sentenca_SQL
                .CommandTimeout = ConnectTimeout
                .CommandType = CommandType.Text
                dr = .ExecuteReader
            End With

            ' Collects all type IDs first and closes the reader, because each type then needs its
            ' own query on the same command.
            While dr.Read
                IDTipoDoc = CInt("" & dr.GetValue(dr.GetOrdinal("IdTipoDoc")))
                ListaTiposDoc.Add(IDTipoDoc)
            End While

            dr.Close()

            ' The bar's maximum starts at the number of first-pass types and is raised again
            ' before the second pass.
            Docs = New SourceDocumentsSalesInvoices
            With BarraV
                .Value = 0
                .Maximum = ListaTiposDoc.Count
            End With

            NumDocFT = 0

            For x = 0 To ListaTiposDoc.Count - 1

                AddInfo("Passar (FT) TipoDocID = " & ListaTiposDoc.Item(x).ToString)

                ' Covers one document type within the inclusive range of DataInicial to DataFinal,
                ' compared as yyyy-MM-dd strings. Country is 'PT' when the client has no country
                ' row, else ISOPais, else CodPais when ISOPais is blank. DataEntrega uses
                ' DataDisp1Documento when it is non-blank, otherwise the issue date, and TotNET is
                ' TotDoc minus TotIva.
                Sentenca_SQL = "SELECT TipoDoc, TipoCCDoc, SAFT, Serie, NewSerie, IdDocumento, D.IdEntidade, TxtNumDocumento, NumDocumento as Numero, " _
                             & " CASE WHEN ISNULL(P.IdPais,-1) = -1 THEN 'PT' ELSE " _
                             & " CASE WHEN LEN(ISNULL(P.ISOPais,'')) = 0 THEN P.CodPais " _
                             & " ELSE P.ISOPais END END AS Country, " _
                             & " TotDoc, TotIva, TotDoc - TotIva AS TotNET, " _
                             & " CONVERT(DateTime,DataEmiDocumento,120) as DataEmissao, " _
                             & " CONVERT(DateTime, CASE WHEN LEN(RTRIM(DataDisp1Documento)) > 0 " _
                             & " THEN DataDisp1Documento ELSE DataEmiDocumento END, 120) As DataEntrega, " _
                             & " InsertDate as RegistoSys, " _
                             & " CONVERT(DateTime,DataCarga,120) as DtCarga, " _
                             & " CONVERT(DateTime,DataDescarga,120) as DtDescarga, " _
                             & " LocalCarga, LocalDescarga, Facturado,  " _
                             & " NomeCliente, MoradaCliente, LocalidadeCliente, CPostalCliente, " _
                             & " REPLACE(NContribuinteCliente,' ','') AS NIFD, REPLACE(NCTREntidade,' ','') As NIFE, " _
                             & " SAFT_Assinatura AS Assinatura, SAFT_VersaoRSA AS HashControl, SAFT_TxtNo AS InvoiceNo " _
                             & " FROM ( SELECT  IdTipoDoc, TipoDoc, CodTipoDoc AS Serie, SerieTipoDoc As NewSerie, " _
                             & " TipoCCDoc, SAFTTipoDoc AS SAFT FROM TipoDocumento WHERE IdTipoDoc = " & ListaTiposDoc(x).ToString & " ) AS T " _
                             & " INNER JOIN Documento AS D ON T.IdTipoDoc = D.IdTipoDoc " _
                             & " INNER JOIN Cliente AS E ON D.IdEntidade = E.IdEntidade " _
                             & " LEFT JOIN Paises AS P ON E.IdPais = P.IdPais " _
                             & " WHERE DataEmiDocumento >= '" & DataInicial.Value.ToString("yyyy-MM-dd") & "' AND DataEmiDocumento <= '" & DataFinal.Value.ToString("yyyy-MM-dd") & "'"

                With cmd_SQL
                    .CommandText = Sentenca_SQL
                    .CommandTimeout = ConnectTimeout
                    .CommandType = CommandType.Text
                    dr = .ExecuteReader
                End With

                With BarraV
                    .Value = .Value + 1
                End With

                While dr.Read

                    ' Counts every row read, annulled ones included, for NumberOfEntries.
                    NumDocFT = NumDocFT + 1

                    Fatura = New SourceDocumentsSalesInvoicesInvoice
                    With Fatura
                        ' Columns are read as "" & GetValue, so a DBNull becomes an empty string
                        ' before the implicit conversion to the target type.
                        IDDoc = "" & dr.GetValue(dr.GetOrdinal("IdDocumento"))
                        TipoDOCFT = "" & dr.GetValue(dr.GetOrdinal("TipoDoc"))
                        SAFTTipoDocCC = "" & dr.GetValue(dr.GetOrdinal("TipoCCDoc"))
                        ' A TipoCCDoc of 1 or 3 marks a credit document. This flag goes to
                        ' PreencherLinhas and decides whether the net is added to the credit or
                        ' the debit total.
                        DocCredito = (SAFTTipoDocCC = 1) Or (SAFTTipoDocCC = 3)

                        SAFTTipoDocFT = "" & dr.GetValue(dr.GetOrdinal("SAFT"))

                        NIFDFT = "" & dr.GetValue(dr.GetOrdinal("NIFD"))

                        ' A blank tax ID, or one containing CONS, CF, CS or a run of underscores,
                        ' is replaced with the fixed value 999999990.
                        ' Both sides are normalised the same way, so two such IDs compare equal
                        ' and need no one-off customer.
                        If (NIFDFT.Trim.Length = 0) Or (NIFDFT.ToUpper.IndexOf("CONS") >= 0) Or (NIFDFT.ToUpper.IndexOf("_____") >= 0) Or NIFDFT.ToUpper.IndexOf("CF") >= 0 Or NIFDFT.ToUpper.IndexOf("CS") >= 0 Then
                            NIFDFT = "999999990"
                        End If

                        NIFEFT = "" & dr.GetValue(dr.GetOrdinal("NIFE"))
                        If (NIFEFT.Trim.Length = 0) Or (NIFEFT.ToUpper.IndexOf("CONS") >= 0) Or (NIFEFT.ToUpper.IndexOf("_____") >= 0) Or NIFEFT.ToUpper.IndexOf("CF") >= 0 Or NIFEFT.ToUpper.IndexOf("CS") >= 0 Then
                            NIFEFT = "999999990"
                        End If

                        IdCliente = "" & dr.GetValue(dr.GetOrdinal("IdEntidade"))

                        ' When the normalised tax IDs differ, the invoice gets a per-document
                        ' customer made of IdEntidade, an underscore and IdDocumento, which is
                        ' appended to Item. For example, entity 12 with document 345 gives
                        ' "12_345". When they match, the plain entity ID is used.
                        If NIFDFT <> NIFEFT Then
                            .CustomerID = IdCliente.ToString & "_" & IDDoc.ToString

                            CustomerFT = New Customer
                            With CustomerFT
                                .CustomerID = IdCliente.ToString & "_" & IDDoc.ToString
                                .AccountID = "Desconhecido"
                                .CompanyName = "" & dr.GetValue(dr.GetOrdinal("NomeCliente"))
                                .CustomerTaxID = NIFDFT
                                .BillingAddress = New AddressStructure
                                With .BillingAddress
                                    .City = "" & dr.GetValue(dr.GetOrdinal("LocalidadeCliente"))
                                    .AddressDetail = "" & dr.GetValue(dr.GetOrdinal("MoradaCliente"))
                                    .PostalCode = "" & dr.GetValue(dr.GetOrdinal("CPostalCliente"))
                                    .Country = "" & dr.GetValue(dr.GetOrdinal("Country"))
                                End With

                                ' Blank name, address and city get placeholder texts, and a blank
                                ' postal code becomes "Desconhecido". A postal code whose trimmed
                                ' length exceeds 20 keeps its first 20 characters, so a
                                ' 25-character code loses its last 5.
                                If .CompanyName.Trim.Length = 0 Then .CompanyName = "#Não preenchida no Ficheiro#"
                                If .BillingAddress.AddressDetail.Trim.Length = 0 Then .BillingAddress.AddressDetail = "#Não preenchido no Ficheiro#"
                                If .BillingAddress.PostalCode.Trim.Length = 0 Then
                                    .BillingAddress.PostalCode = "Desconhecido"
                                ElseIf .BillingAddress.PostalCode.Trim.Length > 20 Then
                                    .BillingAddress.PostalCode = .BillingAddress.PostalCode.Substring(0, 20)
                                End If
                                If .BillingAddress.City.Trim.Length = 0 Then .BillingAddress.City = "Desconhecido"

                                .SelfBillingIndicator = "0"
                            End With
                            ' ReDim Preserve grows Item by one slot and keeps the existing
                            ' entries, so one customer is added per differing-ID document.
                            ReDim Preserve Item(Item.Length)
                            Item(Item.Length - 1) = CustomerFT
                        Else
                            .CustomerID = IdCliente.ToString
                        End If


                        ' A rejected combination of TipoDoc, TipoCCDoc and SAFT stops the whole
                        ' export. The open reader is then closed by the Finally block.
                        If Not ValidoCFGDocSAFT(TipoDOCFT, SAFTTipoDocCC, SAFTTipoDocFT) Then Return False

                        ' The invoice type and the number prefix both come from the same SAFT
                        ' code.
                        .InvoiceType = GetInvoiceTypeDocSAFT(SAFTTipoDocFT)

                        DOCSAFT = GetSiglaDocSAFT(SAFTTipoDocFT)

                        ' The series is NewSerie when it is non-blank, otherwise the type's
                        ' CodTipoDoc.
                        FTNewSerie = "" & dr.GetValue(dr.GetOrdinal("NewSerie"))
                        If FTNewSerie.Trim.Length = 0 Then FTNewSerie = "" & dr.GetValue(dr.GetOrdinal("Serie"))

                        ' A stored InvoiceNo is kept only when NumeroDocumento extracts from it
                        ' the same number as the Numero column. Otherwise the number is rebuilt as
                        ' prefix, space, series, slash and Numero, so prefix P, series A and
                        ' Numero 15 give "P A/15".
                        FTNewNo = "" & dr.GetValue(dr.GetOrdinal("InvoiceNo"))
                        If FTNewNo.Trim.Length = 0 Then
                            .InvoiceNo = DOCSAFT & " " & FTNewSerie & "/" & "" & dr.GetValue(dr.GetOrdinal("Numero"))
                        Else
                            n = NumeroDocumento(FTNewNo)
                            xNum = "" & dr.GetValue(dr.GetOrdinal("Numero"))
                            If n = xNum Then
                                .InvoiceNo = FTNewNo
                            Else
                                .InvoiceNo = DOCSAFT & " " & FTNewSerie & "/" & "" & dr.GetValue(dr.GetOrdinal("Numero"))
                            End If
                        End If

                        NumeroDOC = .InvoiceNo

                        .InvoiceDate = "" & dr.GetValue(dr.GetOrdinal("DataEmissao"))
                        ' For this pass, the date passed to PreencherLinhas is the delivery date
                        ' from the query, not the issue date.
                        DataLancNET = "" & dr.GetValue(dr.GetOrdinal("DataEntrega"))

                        .SystemEntryDate = "" & dr.GetValue(dr.GetOrdinal("RegistoSys"))

                        ' A blank signature yields Hash "0" and leaves HashControl unset. A
                        ' non-blank one copies both the signature and its control value.
                        HashFT = "" & dr.GetValue(dr.GetOrdinal("Assinatura"))
                        If HashFT.Trim.Length = 0 Then
                            .Hash = "0"
                        Else
                            .Hash = "" & dr.GetValue(dr.GetOrdinal("Assinatura"))
                            .HashControl = "" & dr.GetValue(dr.GetOrdinal("HashControl"))
                        End If

                        ' Period is the month number (1 to 12) of the issue date.
                        .Period = CDate("" & dr.GetValue(dr.GetOrdinal("DataEmissao"))).Month

                        ' The cut-offs are checked in ascending order, so the first one not passed
                        ' decides the value. A date between the first and second cut-off gets 20,
                        ' and anything after the third gets 23. DecTaxa is passed to
                        ' PreencherLinhas.
                        If CDate("" & dr.GetValue(dr.GetOrdinal("DataEmissao"))) <= DateSerial(2008, 6, 30) Then
                            DecTaxa = 21
                        ElseIf CDate("" & dr.GetValue(dr.GetOrdinal("DataEmissao"))) <= DateSerial(2010, 6, 30) Then
                            DecTaxa = 20
                        ElseIf CDate("" & dr.GetValue(dr.GetOrdinal("DataEmissao"))) <= DateSerial(2010, 12, 31) Then
                            DecTaxa = 21
                        Else
                            DecTaxa = 23
                        End If


                        ' ShipTo is created only when the unloading place is non-blank, as a
                        ' one-element array dated from DtDescarga.
                        LocalDescarga = "" & dr.GetValue(dr.GetOrdinal("LocalDescarga"))
                        If LocalDescarga.Trim.Length > 0 Then
                            ReDim .ShipTo(0)
                            .ShipTo(0) = New ShippingPointStructure
                            With .ShipTo(0)
                                .DeliveryID = LocalDescarga
                                .DeliveryDateSpecified = True
                                .DeliveryDate = "" & dr.GetValue(dr.GetOrdinal("DtDescarga"))
                            End With
                        End If

                        ' LocalDescarga is reused here to hold the loading place, which fills
                        ' ShipFrom with the DtCarga date in the same way.
                        LocalDescarga = "" & dr.GetValue(dr.GetOrdinal("LocalCarga"))
                        If LocalDescarga.Trim.Length > 0 Then
                            ReDim .ShipFrom(0)
                            .ShipFrom(0) = New ShippingPointStructure
                            With .ShipFrom(0)
                                .DeliveryID = LocalDescarga
                                .DeliveryDateSpecified = True
                                .DeliveryDate = "" & dr.GetValue(dr.GetOrdinal("DtCarga"))
                            End With
                        End If

                        ' The header totals are read here. TotNetFT is handed to PreencherLinhas,
                        ' and the error log below prints it next to the document's own net.
                        VatFT = "" & dr.GetValue(dr.GetOrdinal("TotIva"))
                        TotFT = "" & dr.GetValue(dr.GetOrdinal("TotDoc"))
                        TotNetFT = TotFT - VatFT

                        .SelfBillingIndicator = "0"

                        ' A False result aborts the export. A True result with PreencheuLinhas
                        ' False is only logged, and the invoice is still added.
                        If Not PreencherLinhas(.Line, IDDoc, DocCredito, DataLancNET, TotNetFT, PreencheuLinhas, DecTaxa) Then
                            dr.Close()
                            Return False
                        Else
                            If Not PreencheuLinhas Then
                                AddInfo("<ERRO>")
                                AddInfo("    Documento  :" & .InvoiceNo)
                                AddInfo("    Mercadoria :" & (TotFT - VatFT).ToString("#,##0.000") & "<>" & TotNetFT.ToString("#,##0.000"))
                                AddInfo("</ERRO>")

                            End If
                        End If

                        ' Totals come from the header, not from the lines: with TotDoc 123 and
                        ' TotIva 23, NetTotal is 100 and GrossTotal is 123.
                        .DocumentTotals = New SourceDocumentsSalesInvoicesInvoiceDocumentTotals
                        With .DocumentTotals
                            .TaxPayable = VatFT
                            .NetTotal = TotFT - VatFT
                            .GrossTotal = TotFT
                        End With

                        ' Facturado 2 marks the invoice annulled and 0 aborts the export as an
                        ' open document. Any other value gives normal status and adds the TotNet
                        ' column to the credit or debit total.
                        FacturadoFT = "" & dr.GetValue(dr.GetOrdinal("Facturado"))

                        If FacturadoFT = 2 Then
                            .InvoiceStatus = InvoiceStatus.A
                        ElseIf FacturadoFT = 0 Then
                            MsgBox("O Documento " & .InvoiceNo & " está em aberto!" & vbCrLf & "Processo cancelado.")
                            dr.Close()
                            Return False
                        Else
                            .InvoiceStatus = InvoiceStatus.N

                            If DocCredito Then TotNetCrdCC = TotNetCrdCC + CDec("" & dr.GetValue(dr.GetOrdinal("TotNet"))) Else TotNetDbtCC = TotNetDbtCC + CDec("" & dr.GetValue(dr.GetOrdinal("TotNet")))
                        End If
                    End With

                    ' Docs.Invoice grows by one per invoice. The first invoice creates a
                    ' one-element array, and later ones copy it into an array one slot longer.
                    Dim SalesFatura() As SourceDocumentsSalesInvoicesInvoice
                    If Docs.Invoice Is Nothing Then
                        ReDim SalesFatura(0)
                        Docs.Invoice = SalesFatura
                    Else
                        With Docs
                            SalesFatura = .Invoice
                            ReDim Preserve SalesFatura(Docs.Invoice.Length)
                            .Invoice = SalesFatura
                        End With
                    End If
                    Docs.Invoice(Docs.Invoice.Length - 1) = Fatura

                End While

                ' Closes this type's reader before the next type's query reuses the command.
                dr.Close()
            Next

            ' Second pass: current-account entries that have lines but no linked Documento row.
            Sentenca_SQL = Query2

            With cmd_SQL
                .CommandText = Sentenca_SQL
                .CommandTimeout = ConnectTimeout
                .CommandType = CommandType.Text
                dr = .ExecuteReader
            End With

            While dr.Read
                IDTipoDoc = CInt("" & dr.GetValue(dr.GetOrdinal("IdTipoDoc")))
                ListaTiposDoc_CC.Add(IDTipoDoc)
            End While

            dr.Close()

            With BarraV
                ' The bar's maximum is raised by the second-pass type count plus 10, on top of the
                ' first-pass count.
                .Maximum = .Maximum + ListaTiposDoc_CC.Count + 10
            End With

            NumDocCC = 0

            For x = 0 To ListaTiposDoc_CC.Count - 1

                AddInfo("Passar (CC) TipoDocID = " & ListaTiposDoc_CC.Item(x).ToString)

                ' Here TotDoc is ValorDebCC when TipoLancCC is 1 or 3 and ValorCreCC otherwise.
                ' Name and address come from the entry itself. NIFD is the entry's tax ID and NIFE
                ' the client's, and the status comes from SituacaoCC.
                Sentenca_SQL = "SELECT TipoDoc, TipoCCDoc, SAFT, Serie, NewSerie, " _
                & " IdCC, D.IdEntidade, TxtNumDocCC, NumDocCC as Numero, " _
                & " CASE WHEN ISNULL(P.IdPais,-1) = -1 THEN 'PT' ELSE " _
                & " CASE WHEN LEN(ISNULL(P.ISOPais,'')) = 0 THEN P.CodPais " _
                & " ELSE P.ISOPais END END AS Country, " _
                & " CASE WHEN TipoLancCC IN ( 1, 3) THEN ValorDebCC ELSE ValorCreCC END AS TotDoc, " _
                & " CONVERT(DateTime,DatEmiDocCC,120) as DataEmissao, " _
                & " InsertDate as RegistoSys, " _
                & " SituacaoCC,  " _
                & " D.NomeEntidade, D.MoraEntidade, D.LocaEntidade, D.CPostalEntidade, " _
                & " REPLACE(D.NCTREntidade,' ','') AS NIFD, REPLACE(E.NCTREntidade,' ','') As NIFE,  " _
                & " SAFT_Assinatura AS Assinatura, SAFT_VersaoRSA AS HashControl, SAFT_TxtNo AS InvoiceNo " _
                & " FROM ( SELECT  IdTipoDoc, TipoDoc, CodTipoDoc As Serie, SerieTipoDoc As NewSerie, " _
                & " TipoCCDoc, SAFTTipoDoc AS SAFT FROM TipoDocumento WHERE IdTipoDoc = " & ListaTiposDoc_CC.Item(x).ToString & " ) AS T  INNER JOIN" _
                & " CCorrente AS D ON T.IdTipoDoc = D.IdTipoDocCC " _
                & " INNER JOIN Cliente AS E ON D.IdEntidade = E.IdEntidade " _
                & " LEFT JOIN Paises AS P ON E.IdPais = P.IdPais " _
                & " WHERE DatEmiDocCC >= '" & DataInicial.Value.ToString("yyyy-MM-dd") & "' AND DatEmiDocCC <= '" & DataFinal.Value.ToString("yyyy-MM-dd") & "'"

                With cmd_SQL
                    .CommandText = Sentenca_SQL
                    .CommandTimeout = ConnectTimeout
                    .CommandType = CommandType.Text
                    dr = .ExecuteReader
                End With

                With BarraV
                    .Value = .Value + 1
                End With

                While dr.Read

                    ' Counted separately from the first pass. The two counts are summed into
                    ' NumberOfEntries.
                    NumDocCC = NumDocCC + 1

                    Fatura = New SourceDocumentsSalesInvoicesInvoice
                    With Fatura
                        IDDoc = "" & dr.GetValue(dr.GetOrdinal("IdCC"))
                        TipoDOCFT = "" & dr.GetValue(dr.GetOrdinal("TipoDoc"))
                        SAFTTipoDocCC = "" & dr.GetValue(dr.GetOrdinal("TipoCCDoc"))
                        DocCredito = (SAFTTipoDocCC = 1) Or (SAFTTipoDocCC = 3)

                        SAFTTipoDocFT = "" & dr.GetValue(dr.GetOrdinal("SAFT"))

                        NIFDFT = "" & dr.GetValue(dr.GetOrdinal("NIFD"))
                        If (NIFDFT.Trim.Length = 0) Or (NIFDFT.ToUpper.IndexOf("CONS") >= 0) Or (NIFDFT.ToUpper.IndexOf("_____") >= 0) Or NIFDFT.ToUpper.IndexOf("CF") >= 0 Or NIFDFT.ToUpper.IndexOf("CS") >= 0 Then
                            NIFDFT = "999999990"
                        End If

                        NIFEFT = "" & dr.GetValue(dr.GetOrdinal("NIFE"))
                        If (NIFEFT.Trim.Length = 0) Or (NIFEFT.ToUpper.IndexOf("CONS") >= 0) Or (NIFEFT.ToUpper.IndexOf("_____") >= 0) Or NIFEFT.ToUpper.IndexOf("CF") >= 0 Or NIFEFT.ToUpper.IndexOf("CS") >= 0 Then
                            NIFEFT = "999999990"
                        End If

                        IdCliente = "" & dr.GetValue(dr.GetOrdinal("IdEntidade"))

                        If NIFDFT <> NIFEFT Then
                            ' These customer IDs join the entity and entry with a hyphen, so
                            ' entity 12 with entry 345 gives "12-345". That keeps them apart from
                            ' the first pass's underscore form. AccountID and SelfBillingIndicator
                            ' are not set on these customers.
                            .CustomerID = IdCliente.ToString & "-" & IDDoc.ToString

                            CustomerFT = New Customer
                            With CustomerFT
                                .CustomerID = IdCliente.ToString & "-" & IDDoc.ToString
                                .CompanyName = "" & dr.GetValue(dr.GetOrdinal("NomeEntidade"))
                                .CustomerTaxID = NIFDFT
                                .BillingAddress = New AddressStructure
                                With .BillingAddress
                                    .City = "" & dr.GetValue(dr.GetOrdinal("LocaEntidade"))
                                    .AddressDetail = "" & dr.GetValue(dr.GetOrdinal("MoraEntidade"))
                                    .PostalCode = "" & dr.GetValue(dr.GetOrdinal("CPostalEntidade"))
                                    .Country = "" & dr.GetValue(dr.GetOrdinal("Country"))
                                End With

                                If .CompanyName.Trim.Length = 0 Then .CompanyName = "#Não preenchida no Ficheiro#"
                                If .BillingAddress.AddressDetail.Trim.Length = 0 Then .BillingAddress.AddressDetail = "#Não preenchido no Ficheiro#"
                                If .BillingAddress.PostalCode.Trim.Length = 0 Then
                                    .BillingAddress.PostalCode = "Desconhecido"
                                ElseIf .BillingAddress.PostalCode.Trim.Length > 20 Then
                                    .BillingAddress.PostalCode = .BillingAddress.PostalCode.Substring(0, 20)
                                End If
                                If .BillingAddress.City.Trim.Length = 0 Then .BillingAddress.City = "Desconhecido"
                            End With
                            ReDim Preserve Item(Item.Length)
                            Item(Item.Length - 1) = CustomerFT
                        Else
                            .CustomerID = IdCliente.ToString
                        End If

                        If Not ValidoCFGDocSAFT(TipoDOCFT, SAFTTipoDocCC, SAFTTipoDocFT) Then Return False

                        .InvoiceType = GetInvoiceTypeDocSAFT(SAFTTipoDocFT)

                        DOCSAFT = GetSiglaDocSAFT(SAFTTipoDocFT)

                        FTNewSerie = "" & dr.GetValue(dr.GetOrdinal("NewSerie"))
                        If FTNewSerie.Trim.Length = 0 Then FTNewSerie = "" & dr.GetValue(dr.GetOrdinal("Serie"))

                        ' Unlike the first pass, a non-blank stored InvoiceNo is used as is,
                        ' without checking it against Numero.
                        FTNewNo = "" & dr.GetValue(dr.GetOrdinal("InvoiceNo"))
                        If FTNewNo.Trim.Length = 0 Then
                            .InvoiceNo = DOCSAFT & " " & FTNewSerie & "/" & "" & dr.GetValue(dr.GetOrdinal("Numero"))
                        Else
                            .InvoiceNo = FTNewNo
                        End If

                        NumeroDOC = .InvoiceNo

                        .InvoiceDate = "" & dr.GetValue(dr.GetOrdinal("DataEmissao"))
                        ' In this pass, the date handed to the line builder is the issue date.
                        DataLancNET = "" & dr.GetValue(dr.GetOrdinal("DataEmissao"))
                        .SystemEntryDate = "" & dr.GetValue(dr.GetOrdinal("RegistoSys"))
                        .Period = CDate("" & dr.GetValue(dr.GetOrdinal("DataEmissao"))).Month

                        If CDate("" & dr.GetValue(dr.GetOrdinal("DataEmissao"))) <= DateSerial(2008, 6, 30) Then
                            DecTaxa = 21
                        ElseIf CDate("" & dr.GetValue(dr.GetOrdinal("DataEmissao"))) <= DateSerial(2010, 6, 30) Then
                            DecTaxa = 20
                        ElseIf CDate("" & dr.GetValue(dr.GetOrdinal("DataEmissao"))) <= DateSerial(2010, 12, 31) Then
                            DecTaxa = 21
                        Else
                            DecTaxa = 23
                        End If

                        HashFT = "" & dr.GetValue(dr.GetOrdinal("Assinatura"))
                        If HashFT.Trim.Length = 0 Then
                            .Hash = "0"
                        Else
                            .Hash = HashFT
                            .HashControl = "" & dr.GetValue(dr.GetOrdinal("HashControl"))

                        End If

                        ' Only the gross total is read from the row, and PreencheuLinhas is reset
                        ' to True before the call. Tax and net below are taken from VatFT as it
                        ' stands after PreencherLinhasCC.
                        TotFT = "" & dr.GetValue(dr.GetOrdinal("TotDoc"))
                        PreencheuLinhas = True
                        If Not PreencherLinhasCC(.Line, IDDoc, DocCredito, DataLancNET, TotFT, VatFT, DecTaxa, PreencheuLinhas, NrLinhasCC) Then
                            ' On failure, a VatFT of -1 adds a message about inconsistent VAT and
                            ' document values. The export stops in either case.
                            If VatFT = -1 Then MsgBox("O Documento " & .InvoiceNo & " Tem valores de IVA e documento incoerentes.")
                            Return False
                        Else
                            If Not PreencheuLinhas Then
                                AddInfo("<ERRO>")
                                AddInfo("    Documento CC :" & .InvoiceNo)
                                AddInfo("    Documento    :" & TotFT.ToString("#,##0.000"))
                                AddInfo("    Total de Iva :" & VatFT.ToString("#,##0.000"))
                                AddInfo("    Nº Linhas    :" & NrLinhasCC.ToString("#0"))
                                AddInfo("</ERRO>")

                            End If
                        End If

                        ' NetTotal is derived as TotFT minus VatFT. For example, gross 246 with
                        ' VatFT 46 gives net 200.
                        .DocumentTotals = New SourceDocumentsSalesInvoicesInvoiceDocumentTotals
                        With .DocumentTotals
                            .TaxPayable = VatFT
                            .NetTotal = TotFT - VatFT
                            .GrossTotal = TotFT
                        End With


                        .SelfBillingIndicator = "0"

                        ' SituacaoCC -2 marks the invoice annulled and -1 aborts as an open
                        ' document. Any other value gives normal status, with TotFT minus VatFT
                        ' added to the credit or debit total.
                        FacturadoFT = "" & dr.GetValue(dr.GetOrdinal("SituacaoCC"))
                        If FacturadoFT = -2 Then
                            .InvoiceStatus = InvoiceStatus.A
                        ElseIf FacturadoFT = -1 Then
                            MsgBox("O Documento " & .InvoiceNo & " está em aberto!" & vbCrLf & "Processo cancelado.")
                            Return False
                        Else
                            .InvoiceStatus = InvoiceStatus.N
                            If DocCredito Then TotNetCrdCC = TotNetCrdCC + (TotFT - VatFT) Else TotNetDbtCC = TotNetDbtCC + (TotFT - VatFT)
                        End If

                    End With

                    Dim SalesFatura() As SourceDocumentsSalesInvoicesInvoice
                    If Docs.Invoice Is Nothing Then
                        ReDim SalesFatura(0)
                        Docs.Invoice = SalesFatura
                    Else
                        With Docs
                            SalesFatura = .Invoice
                            ReDim Preserve SalesFatura(Docs.Invoice.Length)
                            .Invoice = SalesFatura
                        End With
                    End If
                    Docs.Invoice(Docs.Invoice.Length - 1) = Fatura

                End While

                dr.Close()
            Next

            With Docs
                ' NumberOfEntries counts every row from both passes, annulled ones included. The
                ' credit and debit totals hold only normal-status documents.
                .NumberOfEntries = NumDocFT + NumDocCC
                .TotalCredit = TotNetCrdCC
                .TotalDebit = TotNetDbtCC
            End With

        Catch ex As SqlException
            ' Each catch returns False and names the last invoice number built. That number is
            ' blank when the failure came before any invoice got one.
            PreencherDocumentos = False
            MsgBox("Erro SQL em Documentos(" & NumeroDOC & "):" & ex.Message)
        Catch ex As DataException
            PreencherDocumentos = False
            MsgBox("Erro DATA em Documentos(" & NumeroDOC & "):" & ex.Message)
        Catch ex As Exception
            PreencherDocumentos = False
            MsgBox("Erro em Documento(" & NumeroDOC & "):" & ex.Message)
        Finally
            ' Closes the last reader assigned, which covers the early returns inside the loops.
            ' Closing an already closed reader has no effect.
            If dr IsNot Nothing Then dr.Close()
        End Try

    End Function

End Class
