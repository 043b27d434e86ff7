Imports System.IO
Imports BelveFen

''' <summary>
''' Each test that needs data builds a fresh database through BaseComFactura or NovaBase, so no test
''' depends on rows another one wrote.
''' </summary>
Public Class BelveFenTests

    Private Const Schema As String = "Facturacao.sql"

    ''' <summary>An invoice (type 1) with two product lines and a text line, and a type outside the export.</summary>
    Private Shared Function BaseComFactura() As String
        Dim sLigacao As String = NovaBase(Schema)
        ' Type 1 ends at number 125 with five digits and the mask 'FT A/[0]', which the tests
        ' expect to show as 'FT A/00125' and to continue as 'FT A/00126'. Type 2 is the guide that
        ' the export refuses.
        Executar(sLigacao, "INSERT INTO TipoDocumento (IdTipoDoc, CodTipoDoc, DesTipoDoc, SaftTipoDoc, NumUltDoc, DescEmiDoc, NDigNumDoc, DestTipoDoc) VALUES " &
                 "(1, 'FT', 'Factura', 1, 125, 'FT A/[0]', 5, 1), (2, 'GR', 'Guia de remessa', 12, 0, 'GR/[#]', 3, 1)")
        Executar(sLigacao, "INSERT INTO Cliente (IdEntidade, CodEntidade, NomeEntidade, MoraEntidade, LocaEntidade, CPostalEntidade, NCtrEntidade, ExtIdEntidade) VALUES " &
                 "(1, 'C001', 'Cliente Um', 'Rua Um', 'Porto', '4000-001 Porto', '123456789', 'EXT1')")
        Executar(sLigacao, "INSERT INTO Armazem (IdArmazem, CodArmazem, DescArmazem) VALUES (1, 'A1', 'Central')")
        Executar(sLigacao, "INSERT INTO Produto (IdProduto, RefProduto, CodBarraProduto, DescProduto, UnidProduto) VALUES " &
                 "(1, 'P1', '5601234567890', 'Parafuso', 'UN'), (2, 'P2', '', 'Porca', 'KG')")
        ' The header totals agree with the lines below: 20.00 + 10.00 = 30.00 taxable, 23% of
        ' 30.00 = 6.90 VAT, and 36.90 in all. These are the values the export test checks.
        Executar(sLigacao, "INSERT INTO Documento (IdTipoDoc, NumDocumento, TxtNumDocumento, IdEntidade, NomeCliente, MoradaCliente, LocalidadeCliente, CpostalCliente, NContribuinteCliente, " &
                 "DataEmiDocumento, DataVencDocumento, DataCarga, DataDescarga, Facturado, RefExtDocumento, ObsDoc, LocalDescarga, MeioExpDocumento, SAFT_Assinatura, TotIli, TotDesc, TotDoc, Iva1, IncIva1, ValIva1) VALUES " &
                 "(1, 125, 'FT A/00125', 1, 'Cliente Um', 'Rua Um', 'Porto', '4000-001 Porto', '123 456 789', '2024-03-10', '2024-04-10', '2024-03-10', '2024-03-11', 1, 'ENC-77', '', '', '', " &
                 "'ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789', 30.00, 0, 36.90, 23, 30.00, 6.90)")
        ' This second document takes Documento id 2, so the tests expect the next document added
        ' to get id 3.
        Executar(sLigacao, "INSERT INTO Documento (IdTipoDoc, NumDocumento, TxtNumDocumento, IdEntidade) VALUES (2, 1, 'GR/1', 1)")
        Executar(sLigacao, "INSERT INTO LinhaDocumento (IdDocumento, NumLinhaDoc, IdProduto, RefProduto, DesProduto, UnidLinhaDoc, PvpLinhaDoc, IvaLinhaDoc, LiquidoLinhaDoc, IliquidoLinhaDoc, TotIvaLinhaDoc, QuantLinhaDoc) VALUES " &
                 "(1, 1, 1, 'P1', 'Parafuso', 'UN', 2.00, 23, 20.00, 20.00, 4.60, 10), " &
                 "(1, 2, 2, 'P2', 'Porca', 'KG', 5.00, 23, 10.00, 10.00, 2.30, 2), " &
                 "(1, 3, -1, '', 'Entrega ao domicílio', '', 0, 0, 0, 0, 0, 0)")
        Return sLigacao
    End Function

    <Fact>
    Public Sub ExportarWritesTheInvoiceXml()
        ' Deleting first keeps a file from an earlier run from passing the read-back below.
        ' File.Delete does not fail when the file is absent.
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "FT_000125.xml")
        File.Delete(sFile)
        ' Opens document 1 with the identity NOSSO1, which the export is expected to write as the
        ' supplier's id.
        Using oForm As New frmDoc(BaseComFactura(), 1, "NOSSO1")
            oForm.Show()
            Assert.Equal("FT A/00125", Controlo(Of Label)(oForm, "lblDoc").Text)
            ' What choosing the file in bt_File's dialog sets.
            Controlo(Of Label)(oForm, "lblNome").Text = sFile
            ' The button is enabled by hand, as choosing a file would do. The click's messages are
            ' joined, so any extra or different message fails the check.
            Controlo(Of Button)(oForm, "bt_Export").Enabled = True
            Dim textos As List(Of String) = Mensagens(Sub() Controlo(Of Button)(oForm, "bt_Export").PerformClick())
            Assert.Equal("Operação com sucesso", String.Join("|", textos))
        End Using

        Dim oYet As New MyYetInvoice
        Assert.True(oYet.ReadXML(sFile), oYet.Mensagem)
        Dim oDoc As Invoice = oYet.Dados
        Assert.Equal(380, CInt(oDoc.InvoiceHeader.InvoiceName.InvoiceCode))
        ' The number is expected bare, without the type prefix or the padding shown in lblDoc.
        Assert.Equal("125", oDoc.InvoiceHeader.InvoiceNumber.Value)
        ' The issue date 2024-03-10 is expected in yyyyMMddHHmmss form with a zero time.
        Assert.Equal("20240310000000", oDoc.InvoiceDates.InvoiceDate)
        Assert.Equal("AKU4-Processado por programa certificado no.47/AT", oDoc.InvoiceReferences(0).InvoiceReference.Value)
        ' Only the digits of the external reference 'ENC-77' are expected.
        Assert.Equal("77", oDoc.InvoiceReferences(1).InvoiceReference.Value)
        ' Supplier from the company file, then the customer twice; no delivery party.
        Assert.Equal(3, oDoc.InvoiceIdentities.Length)
        Assert.Equal("NOSSO1", oDoc.InvoiceIdentities(0).InvoiceIdentity.InvoiceIdentityID.Value)
        Assert.Equal("Empresa Exemplo, Lda", oDoc.InvoiceIdentities(0).InvoiceIdentity.InvoiceIdName)
        Assert.Equal("500000000", oDoc.InvoiceIdentities(0).InvoiceIDReference(0).Value)
        Assert.Equal("EXT1", oDoc.InvoiceIdentities(1).InvoiceIdentity.InvoiceIdentityID.Value)
        ' The postal code keeps only the '4000-001' part of '4000-001 Porto'.
        Assert.Equal("4000-001", oDoc.InvoiceIdentities(1).InvoiceIdentity.InvoicePostalCode)
        Assert.Equal("123456789", oDoc.InvoiceIdentities(1).InvoiceIDReference(0).Value)
        ' One tax slot: the others are unused (rate -1).
        Assert.Equal(1, oDoc.InvoiceTrailer.InvoiceTotalTaxes.Length)
        ' 6.90 is 23% of the 30.00 taxable base.
        Assert.Equal(6.9D, oDoc.InvoiceTrailer.InvoiceTotalTaxes(0).InvoiceTotalTaxAmount.Value)
        Assert.Equal(36.9D, oDoc.InvoiceTrailer.InvoiceTotalAmounts.TotalInvoice)
        Assert.Equal(30D, oDoc.InvoiceTrailer.InvoiceTotalAmounts.TotalTaxable)
        Assert.Equal(3, oDoc.InvoiceItem.Length)
        ' Product P1 has a barcode, which is expected as the item number. P2's barcode is empty,
        ' so its reference P2 is expected instead.
        Assert.Equal("5601234567890", oDoc.InvoiceItem(0).ItemNumber.Value)
        Assert.Equal(20D, oDoc.InvoiceItem(0).ItemAmount(0).Value)
        Assert.Equal("P2", oDoc.InvoiceItem(1).ItemNumber.Value)
        Assert.Equal(2.3D, oDoc.InvoiceItem(1).ItemTaxes(0).ItemTaxAmount.Value)
        ' The text line with product -1 is still an item, but with no number.
        Assert.True(oDoc.InvoiceItem(2).ItemNumber Is Nothing)
    End Sub

    <Fact>
    Public Sub ADocumentThatIsNoInvoiceIsRefused()
        ' Document 2 is of the guide type. The form is expected to say so and keep the file button
        ' disabled, so no export can start.
        Using oForm As New frmDoc(BaseComFactura(), 2, "NOSSO1")
            oForm.Show()
            Assert.Equal("Documento não previsto para este tipo de mensagem", Controlo(Of Label)(oForm, "lblInfo").Text)
            Assert.False(Controlo(Of Button)(oForm, "bt_File").Enabled)
        End Using
    End Sub

    Private Shared Function Grelha(ParamArray linhas()() As String) As DataGridView
        ' With AllowUserToAddRows off the grid has no blank new row, so only the given lines are
        ' read. Each line must give its nine cells in the column order below.
        Dim oGrid As New DataGridView With {.AllowUserToAddRows = False}
        For Each sNome As String In {"Linha", "Ref", "Nome", "Qt", "Preco", "Iva", "UNID", "NREF", "VREF"}
            oGrid.Columns.Add(sNome, sNome)
        Next
        For Each linha As String() In linhas
            oGrid.Rows.Add(linha)
        Next
        Return oGrid
    End Function

    <Fact>
    Public Sub GeraDocumentoWritesTheDocumentAndAdvancesTheNumber()
        Dim sLigacao As String = BaseComFactura()
        Using oConn = Abrir(sLigacao)
            Dim oEnc As New ClsDocEnc(oConn, "FT")
            oEnc.DataEmissao = New Date(2024, 5, 2)
            oEnc.DataEntrega = New Date(2024, 5, 3)
            oEnc.RefExterna = "ENC-9"
            oEnc.Observacoes = ""
            oEnc.CodEntrega = "L1"
            ' The second line names product 1 by its barcode. Both lines are expected to resolve
            ' to the same product, as the ProdutoCliente checks show.
            Assert.True(oEnc.GeraDocumento("C001", "A1", Grelha({"1", "P1", "Parafuso", "4", "2.5", "23", "UN", "", "VR-1"},
                                                                 {"2", "5601234567890", "Parafuso", "1", "2.5", "23", "UN", "", "VR-2"})), oEnc.Mensagem)
            ' NumUltDoc 125 plus one gives 126, padded to the type's five digits.
            Assert.Equal("FT A/00126", oEnc.TxtNumero)
        End Using
        Assert.Equal(126, CInt(Valor(sLigacao, "SELECT NumUltDoc FROM TipoDocumento WHERE IdTipoDoc = 1")))
        ' The issue date is expected to be stored as the text 2024-05-02.
        Assert.Equal("2024-05-02", CStr(Valor(sLigacao, "SELECT DataEmiDocumento FROM Documento WHERE TxtNumDocumento = 'FT A/00126'")))
        ' Ids 1 and 2 belong to the two documents from BaseComFactura, so the new one is 3.
        Assert.Equal(2, CInt(Valor(sLigacao, "SELECT COUNT(*) FROM LinhaDocumento WHERE IdDocumento = 3")))
        ' Both lines carry product 1: the second line's reference is the one kept.
        Assert.Equal(1, CInt(Valor(sLigacao, "SELECT COUNT(*) FROM ProdutoCliente")))
        Assert.Equal("VR-2", CStr(Valor(sLigacao, "SELECT RefProdCliente FROM ProdutoCliente WHERE IdCliente = 1 AND IdProduto = 1")))

        ' A customer without an address and a type without a digit count (8 by default).
        Executar(sLigacao, "UPDATE Cliente SET MoraEntidade = NULL")
        Executar(sLigacao, "UPDATE TipoDocumento SET NDigNumDoc = NULL")
        Using oConn = Abrir(sLigacao)
            Dim oEnc As New ClsDocEnc(oConn, "FT") With {.RefExterna = "", .Observacoes = "", .CodEntrega = ""}
            Assert.True(oEnc.GeraDocumento("C001", "A1", Grelha({"1", "P1", "Parafuso", "1", "2", "23", "UN", "", ""})), oEnc.Mensagem)
            ' With no digit count, 127 is padded to eight digits.
            Assert.Equal("FT A/00000127", oEnc.TxtNumero)
        End Using
        ' A NULL customer address is expected to be copied as an empty string, not NULL.
        Assert.Equal("", CStr(Valor(sLigacao, "SELECT MoradaCliente FROM Documento WHERE TxtNumDocumento = 'FT A/00000127'")))
    End Sub

    <Fact>
    Public Sub GeraDocumentoWritesNothingForAnUnknownProduct()
        Dim sLigacao As String = BaseComFactura()
        Using oConn = Abrir(sLigacao)
            Dim oEnc As New ClsDocEnc(oConn, "FT")
            Assert.False(oEnc.GeraDocumento("C001", "A1", Grelha({"1", "P1", "Parafuso", "1", "2", "23", "UN", "", ""},
                                                                  {"2", "NAO-HA", "?", "1", "2", "23", "UN", "", ""})))
            ' The message is expected to be the unknown reference, a colon and the reason.
            Assert.Equal("NAO-HA:Produto não existe", oEnc.Mensagem)
        End Using
        ' Nothing is written when any line fails: there are still two documents and number 125,
        ' even though the first line was valid.
        Assert.Equal(2, CInt(Valor(sLigacao, "SELECT COUNT(*) FROM Documento")))
        Assert.Equal(125, CInt(Valor(sLigacao, "SELECT NumUltDoc FROM TipoDocumento WHERE IdTipoDoc = 1")))
    End Sub

    <Fact>
    Public Sub GetDocumentoRefusesARowThatDoesNotReadAndTheConnectionStaysUsable()
        Dim sLigacao As String = BaseComFactura()
        ' Document 3 has no number text. Reading it is expected to fail, and document 1 must still
        ' read on the same connection afterwards.
        Executar(sLigacao, "INSERT INTO Documento (IdTipoDoc, NumDocumento, TxtNumDocumento, IdEntidade) VALUES (1, 126, NULL, 1)")
        Using oConn = Abrir(sLigacao)
            Dim oExp As New ClsDocExp(oConn, "NOSSO1")
            Assert.False(oExp.GetDocumento(3))
            Assert.True(oExp.GetDocumento(1), oExp.Mensagem)
        End Using
    End Sub

    <Fact>
    Public Sub ReadFileRefusesACapitalThatIsNoNumber()
        ' A new folder for each run, so no company file left by another run is found.
        Dim sPasta As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sPasta)
        ' Key 08 holds text where a number is expected, and the error message is expected to
        ' contain EMPRESA.
        File.WriteAllText(Path.Combine(sPasta, "Empresa.txt"), "01=Empresa" & vbCrLf & "08=muito")
        Dim oRead As New ClsRead(sPasta, "Empresa")
        Assert.False(oRead.ReadFile())
        Assert.Contains("EMPRESA", oRead.Mensagem)
    End Sub

    <Fact>
    Public Sub GetNotasSplitsFourLinesAndKeepsWhatFewerGive()
        Dim oNotas As New GetNotas
        ' Lines split on CRLF and on a bare LF alike. From the fourth line only the postal code
        ' '4700-001' is kept.
        Assert.True(oNotas.Processa("Loja Norte" & vbCrLf & "Rua Dois, 3" & vbLf & "Braga" & vbCrLf & "4700-001 Braga"))
        Assert.Equal("Loja Norte", oNotas.Nome)
        Assert.Equal("Rua Dois, 3", oNotas.Morada)
        Assert.Equal("Braga", oNotas.City)
        Assert.Equal("4700-001", oNotas.CPostal)
        ' A second call with two lines clears City and CPostal rather than keeping the earlier
        ' values.
        Assert.True(oNotas.Processa("Loja Sul" & vbCrLf & "Rua Três"))
        Assert.Equal("Rua Três", oNotas.Morada)
        Assert.Equal("", oNotas.City)
        Assert.Equal("", oNotas.CPostal)
    End Sub

    <Fact>
    Public Sub YetOrderWrittenAndReadBack()
        ' A fixed name in the temp folder, overwritten by each run.
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "yet_order_test.xml")
        Dim oYet As New MyYetOrder
        oYet.Dados = New Order
        oYet.Dados.OrderHeader = New OrderOrderHeader
        oYet.Dados.OrderHeader.MsgNumber = New OrderOrderHeaderMsgNumber With {.Value = "ENC-42"}
        Assert.True(oYet.WriteXML(sFile), oYet.Mensagem)
        Dim oRead As New MyYetOrder
        Assert.True(oRead.ReadXML(sFile), oRead.Mensagem)
        ' Only MsgNumber is set, so the round trip checks that a sparse order writes and reads
        ' back.
        Assert.Equal("ENC-42", oRead.Dados.OrderHeader.MsgNumber.Value)
    End Sub

End Class
