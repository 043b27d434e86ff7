Imports System.IO
Imports BelveFen

Public Class YetInvoiceTests

    <Fact>
    Public Sub WriteXmlThenReadXmlGivesTheLineAmountBack()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "yet_invoice_test.xml")
        Dim oYet As New MyYetInvoice
        Dim oLine As New InvoiceItemInfo
        ' ReDim with upper bound 0 gives a one-element array, filled on the next line.
        ReDim oLine.ItemAmount(0)
        oLine.ItemAmount(0) = New InvoiceItemInfoItemAmount
        oLine.ItemAmount(0).ItemAmntType = "Net"
        oLine.ItemAmount(0).ItemAmntCurrency = "EUR"
        oLine.ItemAmount(0).Value = 123.45D
        oYet.Dados.InvoiceItem = New InvoiceItemInfo() {oLine}

        ' WriteXML and ReadXML report success as a Boolean and leave their reason in Mensagem,
        ' which becomes the failure text.
        Assert.True(oYet.WriteXML(sFile), oYet.Mensagem)
        Dim oRead As New MyYetInvoice
        Assert.True(oRead.ReadXML(sFile), oRead.Mensagem)

        ' The amount is read from a fresh object, so it only matches if the value survived the
        ' file round trip.
        Dim oAmount As InvoiceItemInfoItemAmount = oRead.Dados.InvoiceItem(0).ItemAmount(0)
        Assert.Equal("Net", oAmount.ItemAmntType)
        Assert.Equal("EUR", oAmount.ItemAmntCurrency)
        Assert.Equal(123.45D, oAmount.Value)
    End Sub

End Class
