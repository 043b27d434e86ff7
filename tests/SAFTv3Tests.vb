Imports System.IO
Imports System.Xml.Serialization
Imports SAFTv3

Public Class SAFTv3Tests

    ''' <summary>
    ''' Each call loads the invoicing schema and its test rows into a new database, so edits a test
    ''' makes never reach another test.
    ''' </summary>
    Private Shared Function BaseComDocumentos() As String
        Return NovaBase("Facturacao.sql", "SAFTv3Dados.sql")
    End Function

    ''' <summary>Opens frmSAFT as its start does and waits for its load timer to read the company and the types.</summary>
    Private Shared Function Abrir(ByVal sLigacao As String, ByVal sCodSAFT As String, Optional ByVal sControlo As String = "Empresa") As frmSAFT
        ' The third argument picks the company data: the short postal code test passes Curta after
        ' writing Curta.txt, and the header then carries that file's postal code.
        Dim oForm As New frmSAFT(sLigacao, sCodSAFT, sControlo)
        oForm.Show()
        Dim dFim As Date = Now.AddSeconds(20)
        ' An enabled btn_Close marks the end of the load; DoEvents lets the form's timer tick, and
        ' after 20 seconds the loop gives up, so later checks fail instead of the run hanging.
        While Not Controlo(Of Button)(oForm, "btn_Close").Enabled AndAlso Now < dFim
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return oForm
    End Function

    ''' <summary>Chooses 2024, the year of the test rows, and the file as the user does, clicks Criar Ficheiro and returns the messages shown.</summary>
    Private Shared Function Criar(ByVal oForm As frmSAFT, ByVal sFile As String) As List(Of String)
        ' Deleting first lets a later File.Exists check prove that this click wrote nothing;
        ' File.Delete does not throw when the file is missing.
        File.Delete(sFile)
        Controlo(Of DateTimePicker)(oForm, "DataInicial").Value = New Date(2024, 1, 1)
        Controlo(Of DateTimePicker)(oForm, "DataFinal").Value = New Date(2024, 12, 31)
        Controlo(Of TextBox)(oForm, "NomeFile").Text = sFile
        ' PerformClick raises Click only on an enabled button, so the button is enabled whatever
        ' state the form left it in.
        Controlo(Of Button)(oForm, "btn_Saft").Enabled = True
        ' Callers join the texts with |, so an exact Equal also checks that only one message box
        ' appeared.
        Return Mensagens(Sub() Controlo(Of Button)(oForm, "btn_Saft").PerformClick())
    End Function

    Private Shared Function Facturacao(ByVal sLigacao As String, ByVal sFile As String) As List(Of String)
        Using oForm As frmSAFT = Abrir(sLigacao, "FACT")
            Return Criar(oForm, sFile)
        End Using
    End Function

    Private Shared Function Ler(ByVal sFile As String) As AuditFile
        Using oReader As New StreamReader(sFile)
            ' XmlSerializer maps the file onto the AuditFile types; a file that does not fit them
            ' throws and fails the test.
            Return DirectCast(New XmlSerializer(GetType(AuditFile)).Deserialize(oReader), AuditFile)
        End Using
    End Function

    <Fact>
    Public Sub ListsTheInvoicingDocumentTypes()
        Using oForm As frmSAFT = Abrir(BaseComDocumentos(), "FACT")
            Dim oLista As ListView = Controlo(Of ListView)(oForm, "ListaDocs")
            Assert.Equal(3, oLista.Items.Count)
            ' The first row's subitems are joined in column order; row 1 column 2 is the credit
            ' note's description.
            Assert.Equal("FT|Factura|Factura", String.Join("|", oLista.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)))
            Assert.Equal("Nota de Crédito", oLista.Items(1).SubItems(2).Text)
            ' Contains, because the label holds more than the tax number.
            Assert.Contains("NIPC:500 000 000", Controlo(Of Label)(oForm, "lblEmpresa").Text)
        End Using
    End Sub

    <Fact>
    Public Sub WritesTheInvoicingFile()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "SAFT_Fact.xml")
        ' The file name is fixed, so each run overwrites the previous run's file.
        Assert.Equal("Ficheiro SAF-T Gerado com sucesso.", String.Join("|", Facturacao(BaseComDocumentos(), sFile)))

        Dim oFile As AuditFile = Ler(sFile)
        With oFile.Header
            Assert.Equal("500000000", .TaxRegistrationNumber)
            Assert.Equal("Lisboa 12345", .CompanyID)
            Assert.Equal("1000-100", .CompanyAddress.PostalCode)
            Assert.Equal("2024", .FiscalYear)
            Assert.Equal(TaxAccountingBasis.F, .TaxAccountingBasis)
        End With
        ' Single also checks that the master files hold exactly one tax table.
        Dim oTaxas As TaxTable = oFile.MasterFiles.OfType(Of TaxTable).Single()
        ' Entries must come in this order; Item is the value each entry carries, joined after its
        ' code.
        Assert.Equal("RED:5|INT:12|NOR:20|ISE:0", String.Join("|", oTaxas.TaxTableEntry.Select(Function(t) t.TaxCode & ":" & t.Item)))
        ' Product codes are listed in the order the export writes them, including the ones ending
        ' in -1.
        Assert.Equal("P:1|P:2|P:-1|R:1|R:-1", String.Join("|", oFile.MasterFiles.OfType(Of Product).Select(Function(p) p.ProductCode)))
        Assert.Equal("Ferragens", oFile.MasterFiles.OfType(Of Product).First().ProductGroup)
        Dim oClientes As Customer() = oFile.MasterFiles.OfType(Of Customer).ToArray()
        ' Client 2 has no tax id; the credit note's tax id differs from client 1's, which gives it a one-off customer.
        Assert.Equal("1:123456789|2:999999990|1_2:987654321", String.Join("|", oClientes.Select(Function(c) c.CustomerID & ":" & c.CustomerTaxID)))
        ' oClientes(1) and oClientes(2) are the second and third customers in the list checked
        ' above.
        Assert.Equal("ES", oClientes(1).BillingAddress.Country)
        Assert.Equal("Braga", oClientes(2).BillingAddress.City)

        With oFile.SourceDocuments.SalesInvoices
            ' NumberOfEntries is a string while the totals are Decimal, hence "3" against 130D.
            Assert.Equal("3", .NumberOfEntries)
            Assert.Equal(130D, .TotalDebit)
            Assert.Equal(10D, .TotalCredit)
            Assert.Equal("FT A/125|NC A/7|ND NDC/5", String.Join("|", .Invoice.Select(Function(i) i.InvoiceNo)))
            With .Invoice(0)
                Assert.Equal(InvoiceType.FT, .InvoiceType)
                Assert.Equal("QUJDREVGR0hJSktMTU5PUFFSU1RVVldYWVo=", .Hash)
                Assert.Equal("Porto", .ShipTo(0).DeliveryID)
                Assert.Equal(3, .Line.Length)
                Assert.Equal("P:1", .Line(0).ProductCode)
                Assert.Equal(10D, .Line(0).Quantity)
                ' ItemElementName says which element Item came from: debit lines on the invoice,
                ' credit lines on the credit note below.
                Assert.Equal(ItemChoiceType2.DebitAmount, .Line(0).ItemElementName)
                Assert.Equal(20D, .Line(0).Item)
                Assert.Equal(23D, .Line(0).Tax.Item)
                ' TaxPointDate must carry no time part, since Date equality compares ticks.
                Assert.Equal(New Date(2024, 3, 2), .Line(0).TaxPointDate)
                Assert.Equal("P:-1", .Line(2).ProductCode)
                Assert.Equal(36.9D, .DocumentTotals.GrossTotal)
            End With
            With .Invoice(1)
                Assert.Equal(InvoiceType.NC, .InvoiceType)
                ' The credit note points at the one-off customer's id from the master files, not
                ' at client 1's.
                Assert.Equal("1_2", .CustomerID)
                Assert.Equal(ItemChoiceType2.CreditAmount, .Line(0).ItemElementName)
            End With
            ' The account entry's 123.00 includes VAT at 23%.
            With .Invoice(2)
                Assert.Equal("R:1", .Line(0).ProductCode)
                ' 100 net plus 23 VAT gives the entry's 123.00, so NetTotal is 100 and TaxPayable
                ' is 23.
                Assert.Equal(100D, .Line(0).Item)
                Assert.Equal(23D, .DocumentTotals.TaxPayable)
                Assert.Equal(100D, .DocumentTotals.NetTotal)
            End With
        End With
    End Sub

    <Fact>
    Public Sub AShortPostalCodeAConsumerTaxIdAndAnUnnamedLineTypeAreExported()
        Dim sPasta As String = AppDomain.CurrentDomain.BaseDirectory
        ' Curta.txt is Empresa.txt with key 04 cut to 1000; if that exact text is absent, Replace
        ' changes nothing and the postal code check fails. The file is rewritten on every run.
        File.WriteAllText(Path.Combine(sPasta, "Curta.txt"), File.ReadAllText(Path.Combine(sPasta, "Empresa.txt")).Replace("04=1000-100 Lisboa", "04=1000"))
        Dim sLigacao As String = BaseComDocumentos()
        ' Entity 2's name becomes Consumidor final, and line type 1 loses its description, which
        ' the assertion below shows coming out as product R:1.
        Executar(sLigacao, "UPDATE CCorrente SET NCtrEntidade = 'Consumidor final' WHERE IdEntidade = 2")
        Executar(sLigacao, "UPDATE TipoLinhaCC SET DescTipoCC = NULL WHERE IdTipoCC = 1")
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "SAFT_Curta.xml")
        Using oForm As frmSAFT = Abrir(sLigacao, "FACT", "Curta")
            Assert.Equal("Ficheiro SAF-T Gerado com sucesso.", String.Join("|", Criar(oForm, sFile)))
        End Using
        Dim oFile As AuditFile = Ler(sFile)
        Assert.Equal("1000", oFile.Header.CompanyAddress.PostalCode)
        ' A null description is written as the placeholder, not left empty.
        Assert.Equal("#Não preenchida#", oFile.MasterFiles.OfType(Of Product).Single(Function(p) p.ProductCode = "R:1").ProductDescription)
        ' Both tax ids stand for a final consumer: the entry keeps its client.
        Assert.Equal("2", oFile.SourceDocuments.SalesInvoices.Invoice(2).CustomerID)
    End Sub

    <Fact>
    Public Sub AnOpenDocumentCancelsTheExport()
        Dim sLigacao As String = BaseComDocumentos()
        ' Marking the credit note's document as not invoiced must stop the whole export before any
        ' file is written.
        Executar(sLigacao, "UPDATE Documento SET Facturado = 0 WHERE IdDocumento = 2")
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "SAFT_Aberto.xml")
        ' The vbCrLf sits inside one message and no | appears, so this is a single box with two
        ' lines.
        Assert.Equal("O Documento NC A/7 está em aberto!" & vbCrLf & "Processo cancelado.", String.Join("|", Facturacao(sLigacao, sFile)))
        Assert.False(File.Exists(sFile))
    End Sub

    <Fact>
    Public Sub AMisconfiguredTypeOrAnIncoherentEntryStopsTheExport()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "SAFT_Erro.xml")
        Dim sLigacao As String = BaseComDocumentos()
        ' Document type 2, the credit note, is given current-account type 2, which the message
        ' says is not a credit type.
        Executar(sLigacao, "UPDATE TipoDocumento SET TipoCCDoc = 2 WHERE IdTipoDoc = 2")
        Using oForm As frmSAFT = Abrir(sLigacao, "FACT")
            ' Contains, since the message holds more text before the type code.
            Assert.Contains("(NC) tem o tipo de conta corrente 2, que não é de crédito.", String.Join("|", Criar(oForm, sFile)))
            Assert.False(File.Exists(sFile))
            ' Once put right, the same screen writes the file.
            Executar(sLigacao, "UPDATE TipoDocumento SET TipoCCDoc = 1 WHERE IdTipoDoc = 2")
            ' The same form instance succeeds on the second click, so the check reads the database
            ' again rather than what the load cached.
            Assert.Equal("Ficheiro SAF-T Gerado com sucesso.", String.Join("|", Criar(oForm, sFile)))
        End Using

        ' A new database drops the first half's edits; sFile is reused, and Criar deletes it
        ' first.
        sLigacao = BaseComDocumentos()
        ' Every entry line gets 100, so ND NDC/5's VAT no longer fits its total; restoring 123
        ' (100 net plus 23 VAT) puts it right.
        Executar(sLigacao, "UPDATE LinhaCCorrente SET ValorLinhaCC = 100")
        Using oForm As frmSAFT = Abrir(sLigacao, "FACT")
            Assert.Equal("O Documento ND NDC/5 Tem valores de IVA e documento incoerentes.", String.Join("|", Criar(oForm, sFile)))
            Assert.False(File.Exists(sFile))
            Executar(sLigacao, "UPDATE LinhaCCorrente SET ValorLinhaCC = 123")
            Assert.Equal("Ficheiro SAF-T Gerado com sucesso.", String.Join("|", Criar(oForm, sFile)))
        End Using
    End Sub

    <Fact>
    Public Sub AnAccountWithoutOpeningBalanceIsExportedAndAnEntityWithoutTypeStopsOnlyItsPass()
        Dim sLigacao As String = NovaBase("Contabilidade.sql", "SAFTv3CTB.sql")
        ' A NULL opening debit on account 1111 must be written as 0, not stop the export.
        Executar(sLigacao, "UPDATE Conta SET DebConta0 = NULL WHERE CodConta = '1111'")
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "SAFT_CTBNulos.xml")
        Using oForm As frmSAFT = Abrir(sLigacao, "CTB")
            Assert.Equal("Ficheiro SAF-T Gerado com sucesso.", String.Join("|", Criar(oForm, sFile)))
            Dim oContas As GeneralLedger() = Ler(sFile).MasterFiles.OfType(Of GeneralLedger).ToArray()
            Assert.Equal(6, oContas.Length)
            Assert.Equal(0D, oContas(0).OpeningDebitBalance)

            ' The entity pass fails alone: the account pass still reads the accounts.
            Executar(sLigacao, "UPDATE Entidade SET TipoEnt = NULL WHERE CodEnt = 'C900'")
            ' textos holds only the entity error, so no success box appears when a pass fails.
            Dim textos As List(Of String) = Criar(oForm, sFile)
            Assert.Equal(1, textos.Count)
            Assert.Contains("Erro GERAL nas Entidades:", textos(0))
        End Using
    End Sub

    ''' <summary>Sets the file and clicks Verificar or Analizar; returns the messages shown.</summary>
    Private Shared Function Clicar(ByVal oForm As frmSAFT, ByVal sBotao As String, ByVal sFile As String) As List(Of String)
        ' Unlike Criar, this neither sets the dates nor deletes the file, because both buttons
        ' read an existing file.
        Controlo(Of TextBox)(oForm, "NomeFile").Text = sFile
        Controlo(Of Button)(oForm, sBotao).Enabled = True
        Return Mensagens(Sub() Controlo(Of Button)(oForm, sBotao).PerformClick())
    End Function

    <Fact>
    Public Sub WritesTheAccountingFile()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "SAFT_CTB.xml")
        Using oForm As frmSAFT = Abrir(NovaBase("Contabilidade.sql", "SAFTv3CTB.sql"), "CTB")
            ' The load sets the start date to 1 January 2024 before Criar sets it again.
            Assert.Equal(New Date(2024, 1, 1), Controlo(Of DateTimePicker)(oForm, "DataInicial").Value.Date)
            Assert.Equal("Ficheiro SAF-T Gerado com sucesso.", String.Join("|", Criar(oForm, sFile)))
            ' C900 is logged with an error in Info, yet the file is still written and lists C900
            ' as a customer.
            Assert.Contains("Erro(*): Nif da Entidade -> C900", Controlo(Of TextBox)(oForm, "Info").Text)
        End Using

        Dim oFile As AuditFile = Ler(sFile)
        Assert.Equal(TaxAccountingBasis.C, oFile.Header.TaxAccountingBasis)
        ' Accounts from 1 to 8 only; 2111 is a customer account, 2211 is linked to supplier F001.
        Dim oContas As GeneralLedger() = oFile.MasterFiles.OfType(Of GeneralLedger).ToArray()
        ' The accounts come in this order; 1111 is oContas(0) and 2211 is oContas(2), both read
        ' next.
        Assert.Equal("1111|2111|2211|243|62|71", String.Join("|", oContas.Select(Function(c) c.AccountID)))
        Assert.Equal(500D, oContas(0).OpeningDebitBalance)
        Assert.Equal(80D, oContas(2).OpeningCreditBalance)
        Assert.Equal("2111:123456789|C900:999999990", String.Join("|", oFile.MasterFiles.OfType(Of Customer).Select(Function(c) c.CustomerID & ":" & c.CustomerTaxID)))
        Assert.Equal("C900|F001", String.Join("|", oFile.MasterFiles.OfType(Of Supplier).Select(Function(c) c.SupplierID)))
        Assert.Equal("Faro", oFile.MasterFiles.OfType(Of Supplier).Last().BillingAddress.City)

        With oFile.GeneralLedgerEntries
            ' Debit and credit totals must balance at 209.10.
            Assert.Equal("3", .NumberOfEntries)
            Assert.Equal(209.1D, .TotalDebit)
            Assert.Equal(209.1D, .TotalCredit)
            Assert.Equal("10|20", String.Join("|", .Journal.Select(Function(j) j.JournalID)))
            ' TransactionID is the date, the journal id and the document id joined by spaces.
            Assert.Equal("2024-01-15 10 FT1|2024-02-03 10 FT2", String.Join("|", .Journal(0).Transaction.Select(Function(t) t.TransactionID)))
            With .Journal(0).Transaction(0)
                Assert.Equal("Venda a cliente", .Description)
                Assert.Equal("ana", .SourceID)
                Assert.Equal("2111", .CustomerID)
                Assert.Equal(3, .Line.Length)
                Assert.Equal(ItemChoiceType1.DebitAmount, .Line(0).ItemElementName)
                Assert.Equal(123D, .Line(0).Item)
                Assert.Equal(ItemChoiceType1.CreditAmount, .Line(2).ItemElementName)
            End With
            ' The entity named on the line; the analytic account 91 stays out.
            Assert.Equal("C900", .Journal(0).Transaction(1).CustomerID)
            Assert.Equal(3, .Journal(0).Transaction(1).Line.Length)
            With .Journal(1).Transaction(0)
                Assert.Equal("Factura de compra", .Description)
                Assert.Equal("F001", .SupplierID)
                ' A purchase names the supplier only, and CustomerID stays Nothing.
                Assert.True(.CustomerID Is Nothing)
            End With
        End With
    End Sub

    <Fact>
    Public Sub VerificarReportsAValidFileAndEachErrorOfAnEditedOne()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "SAFT_Verificar.xml")
        Using oForm As frmSAFT = Abrir(NovaBase("Contabilidade.sql", "SAFTv3CTB.sql"), "CTB")
            ' The result is not checked; the test only needs a file to verify.
            Criar(oForm, sFile)
            Assert.Equal("Ficheiro SAF-T válido.", String.Join("|", Clicar(oForm, "btn_validar", sFile)))
            Assert.Contains("Ficheiro válido.", Controlo(Of TextBox)(oForm, "Info").Text)

            ' A non-number in TotalDebit breaks the schema type once, so exactly one error is
            ' counted.
            File.WriteAllText(sFile, File.ReadAllText(sFile).Replace("<TotalDebit>209.10</TotalDebit>", "<TotalDebit>muito</TotalDebit>"))
            Assert.Equal("O ficheiro SAF-T tem 1 erro(s).", String.Join("|", Clicar(oForm, "btn_validar", sFile)))
            ' Line and position come from the written layout, so changing the writer's formatting
            ' moves them.
            Assert.Contains("Linha 124, posição 24: ", Controlo(Of TextBox)(oForm, "Info").Text)

            ' A path that does not exist gives an IO error instead of a validation report.
            Assert.Contains("Erro IO:", String.Join("|", Clicar(oForm, "btn_validar", sFile & ".nao")))
        End Using
    End Sub

    <Fact>
    Public Sub AnalizarReportsCountsAndTotalsAndNoticesADifference()
        Dim sFact As String = Path.Combine(Path.GetTempPath(), "SAFT_AnalizarFact.xml")
        ' An invoicing file from another database is analysed on the CTB form, so the counts come
        ' from the file read, whatever mode the form is in.
        Facturacao(BaseComDocumentos(), sFact)
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "SAFT_AnalizarCTB.xml")
        Using oForm As frmSAFT = Abrir(NovaBase("Contabilidade.sql", "SAFTv3CTB.sql"), "CTB")
            Criar(oForm, sFile)
            Assert.Equal("Análise concluída sem diferenças.", String.Join("|", Clicar(oForm, "btn_analizar", sFact)))
            Dim sInfo As String = Controlo(Of TextBox)(oForm, "Info").Text
            Assert.Contains("Customer: 3" & vbCrLf & "Supplier: 0" & vbCrLf & "Product: 5" & vbCrLf & "TaxTable: 1", sInfo)
            ' Each pair is left figure / right figure; after the edit below, the left stays 209.10
            ' while the right shows the changed 200.00, so the left comes from the entries and the
            ' right from the declared total.
            Assert.Contains("Documentos: 3 / 3" & vbCrLf & "Débito: 130.00 / 130.00" & vbCrLf & "Crédito: 10.00 / 10.00", sInfo)

            ' The form's own accounting file, with its master file counts.
            Assert.Equal("Análise concluída sem diferenças.", String.Join("|", Clicar(oForm, "btn_analizar", sFile)))
            Assert.Contains("GeneralLedger: 6" & vbCrLf & "Customer: 2" & vbCrLf & "Supplier: 2", Controlo(Of TextBox)(oForm, "Info").Text)
            Assert.Contains("Movimentos: 3 / 3", Controlo(Of TextBox)(oForm, "Info").Text)

            ' Only the declared TotalCredit changes; the lines still sum to 209.10.
            File.WriteAllText(sFile, File.ReadAllText(sFile).Replace("<TotalCredit>209.10</TotalCredit>", "<TotalCredit>200.00</TotalCredit>"))
            Assert.Equal("Análise concluída com 1 diferença(s).", String.Join("|", Clicar(oForm, "btn_analizar", sFile)))
            ' Figures use a dot and two decimals, and the differing pair is marked.
            Assert.Contains("Crédito: 209.10 / 200.00 <- DIFERENÇA", Controlo(Of TextBox)(oForm, "Info").Text)
        End Using
    End Sub

End Class
