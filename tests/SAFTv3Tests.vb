Imports System.IO
Imports System.Xml.Serialization
Imports SAFTv3

Public Class SAFTv3Tests

    Private Shared Function BaseComDocumentos() As String
        Return NovaBase("Facturacao.sql", "SAFTv3Dados.sql")
    End Function

    ''' <summary>Opens frmSAFT as its start does and waits for its load timer to read the company and the types.</summary>
    Private Shared Function Abrir(ByVal sLigacao As String, ByVal sCodSAFT As String) As frmSAFT
        Dim oForm As New frmSAFT(sLigacao, sCodSAFT, "Empresa")
        oForm.Show()
        Dim dFim As Date = Now.AddSeconds(20)
        While Not Controlo(Of Button)(oForm, "btn_Close").Enabled AndAlso Now < dFim
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return oForm
    End Function

    ''' <summary>Chooses the period and the file as the user does, clicks Criar Ficheiro and returns the messages shown.</summary>
    Private Shared Function Criar(ByVal oForm As frmSAFT, ByVal sFile As String, ByVal dInicio As Date, ByVal dFim As Date) As List(Of String)
        File.Delete(sFile)
        Controlo(Of DateTimePicker)(oForm, "DataInicial").Value = dInicio
        Controlo(Of DateTimePicker)(oForm, "DataFinal").Value = dFim
        Controlo(Of TextBox)(oForm, "NomeFile").Text = sFile
        Controlo(Of Button)(oForm, "btn_Saft").Enabled = True
        Return Mensagens(Sub() Controlo(Of Button)(oForm, "btn_Saft").PerformClick())
    End Function

    Private Shared Function Facturacao(ByVal sLigacao As String, ByVal sFile As String) As List(Of String)
        Using oForm As frmSAFT = Abrir(sLigacao, "FACT")
            Return Criar(oForm, sFile, New Date(2024, 1, 1), New Date(2024, 12, 31))
        End Using
    End Function

    <Fact>
    Public Sub ListsTheInvoicingDocumentTypes()
        Using oForm As frmSAFT = Abrir(BaseComDocumentos(), "FACT")
            Dim oLista As ListView = Controlo(Of ListView)(oForm, "ListaDocs")
            Assert.Equal(3, oLista.Items.Count)
            Assert.Equal("FT|Factura|Factura", String.Join("|", oLista.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)))
            Assert.Equal("Nota de Crédito", oLista.Items(1).SubItems(2).Text)
            Assert.Contains("NIPC:500 000 000", Controlo(Of Label)(oForm, "lblEmpresa").Text)
        End Using
    End Sub

    <Fact>
    Public Sub WritesTheInvoicingFile()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "SAFT_Fact.xml")
        Assert.Equal("Ficheiro SAF-T Gerado com sucesso.", String.Join("|", Facturacao(BaseComDocumentos(), sFile)))

        Dim oFile As AuditFile
        Using oReader As New StreamReader(sFile)
            oFile = DirectCast(New XmlSerializer(GetType(AuditFile)).Deserialize(oReader), AuditFile)
        End Using
        With oFile.Header
            Assert.Equal("500000000", .TaxRegistrationNumber)
            Assert.Equal("Lisboa 12345", .CompanyID)
            Assert.Equal("1000-100", .CompanyAddress.PostalCode)
            Assert.Equal("2024", .FiscalYear)
            Assert.Equal(TaxAccountingBasis.F, .TaxAccountingBasis)
        End With
        Dim oTaxas As TaxTable = oFile.MasterFiles.OfType(Of TaxTable).Single()
        Assert.Equal("RED:5|INT:12|NOR:20|ISE:0", String.Join("|", oTaxas.TaxTableEntry.Select(Function(t) t.TaxCode & ":" & t.Item)))
        Assert.Equal("P:1|P:2|P:-1|R:1|R:-1", String.Join("|", oFile.MasterFiles.OfType(Of Product).Select(Function(p) p.ProductCode)))
        Assert.Equal("Ferragens", oFile.MasterFiles.OfType(Of Product).First().ProductGroup)
        Dim oClientes As Customer() = oFile.MasterFiles.OfType(Of Customer).ToArray()
        ' Client 2 has no tax id; the credit note's tax id differs from client 1's, which gives it a one-off customer.
        Assert.Equal("1:123456789|2:999999990|1_2:987654321", String.Join("|", oClientes.Select(Function(c) c.CustomerID & ":" & c.CustomerTaxID)))
        Assert.Equal("ES", oClientes(1).BillingAddress.Country)
        Assert.Equal("Braga", oClientes(2).BillingAddress.City)

        With oFile.SourceDocuments.SalesInvoices
            Assert.Equal("3", .NumberOfEntries)
            Assert.Equal(130D, .TotalDebit)
            Assert.Equal(10D, .TotalCredit)
            Assert.Equal("FT A/125|NC A/7|ND NDC/5", String.Join("|", .Invoice.Select(Function(i) i.InvoiceNo)))
            With .Invoice(0)
                Assert.Equal(InvoiceType.FT, .InvoiceType)
                Assert.Equal("QUJD", .Hash)
                Assert.Equal("Porto", .ShipTo(0).DeliveryID)
                Assert.Equal(3, .Line.Length)
                Assert.Equal("P:1", .Line(0).ProductCode)
                Assert.Equal(10D, .Line(0).Quantity)
                Assert.Equal(ItemChoiceType2.DebitAmount, .Line(0).ItemElementName)
                Assert.Equal(20D, .Line(0).Item)
                Assert.Equal(23D, .Line(0).Tax.Item)
                Assert.Equal(New Date(2024, 3, 2), .Line(0).TaxPointDate)
                Assert.Equal("P:-1", .Line(2).ProductCode)
                Assert.Equal(36.9D, .DocumentTotals.GrossTotal)
            End With
            With .Invoice(1)
                Assert.Equal(InvoiceType.NC, .InvoiceType)
                Assert.Equal("1_2", .CustomerID)
                Assert.Equal(ItemChoiceType2.CreditAmount, .Line(0).ItemElementName)
            End With
            ' The account entry's 123.00 includes VAT at 23%.
            With .Invoice(2)
                Assert.Equal("R:1", .Line(0).ProductCode)
                Assert.Equal(100D, .Line(0).Item)
                Assert.Equal(23D, .DocumentTotals.TaxPayable)
                Assert.Equal(100D, .DocumentTotals.NetTotal)
            End With
        End With
    End Sub

    <Fact>
    Public Sub AnOpenDocumentCancelsTheExport()
        Dim sLigacao As String = BaseComDocumentos()
        Executar(sLigacao, "UPDATE Documento SET Facturado = 0 WHERE IdDocumento = 2")
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "SAFT_Aberto.xml")
        Assert.Equal("O Documento NC A/7 está em aberto!" & vbCrLf & "Processo cancelado.", String.Join("|", Facturacao(sLigacao, sFile)))
        Assert.False(File.Exists(sFile))
    End Sub

    <Fact>
    Public Sub AMisconfiguredTypeOrAnIncoherentEntryStopsTheExport()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "SAFT_Erro.xml")
        Dim sLigacao As String = BaseComDocumentos()
        Executar(sLigacao, "UPDATE TipoDocumento SET TipoCCDoc = 2 WHERE IdTipoDoc = 2")
        Assert.Contains("(NC) tem o tipo de conta corrente 2, que não é de crédito.", String.Join("|", Facturacao(sLigacao, sFile)))
        Assert.False(File.Exists(sFile))

        sLigacao = BaseComDocumentos()
        Executar(sLigacao, "UPDATE LinhaCCorrente SET ValorLinhaCC = 100")
        Assert.Equal("O Documento ND NDC/5 Tem valores de IVA e documento incoerentes.", String.Join("|", Facturacao(sLigacao, sFile)))
        Assert.False(File.Exists(sFile))
    End Sub

End Class
