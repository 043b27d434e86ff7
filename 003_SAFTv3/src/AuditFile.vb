Option Strict Off
Option Explicit On

''' <summary>
''' MasterFiles holds TaxTable, Product, Customer, Supplier and GeneralLedger entries in the order
''' the callers append them; each is written under its own element name.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01", IsNullable:=False), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute()> _
Partial Public Class AuditFile

    ''' <summary>
    ''' XmlSerializer writes these four properties in declaration order, so Header comes first in
    ''' the output. Any property left Nothing is omitted.
    ''' </summary>
    Public Property Header() As Header

    ''' <summary>
    ''' Each array item is named by its runtime type through XmlArrayItem, and the items are written
    ''' in array order. An item of any other type makes serialization throw.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("GeneralLedger", GetType(GeneralLedger), IsNullable:=False), _
     System.Xml.Serialization.XmlArrayItemAttribute("Customer", GetType(Customer), IsNullable:=False), _
     System.Xml.Serialization.XmlArrayItemAttribute("Supplier", GetType(Supplier), IsNullable:=False), _
     System.Xml.Serialization.XmlArrayItemAttribute("Product", GetType(Product), IsNullable:=False), _
     System.Xml.Serialization.XmlArrayItemAttribute("TaxTable", GetType(TaxTable), IsNullable:=False)> _
    Public Property MasterFiles() As Object()

    ''' <summary>
    ''' This stays Nothing for an invoicing-only file, and in that case no GeneralLedgerEntries
    ''' element is written.
    ''' </summary>
    Public Property GeneralLedgerEntries() As GeneralLedgerEntries

    ''' <summary>
    ''' This is omitted from the output when Nothing, just like GeneralLedgerEntries.
    ''' </summary>
    Public Property SourceDocuments() As SourceDocuments
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01", IsNullable:=False), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute()> _
Partial Public Class Header

    Public Property AuditFileVersion() As String

    Public Property CompanyID() As String

    Public Property TaxRegistrationNumber() As String

    ''' <summary>
    ''' The enum is a value type and is always written. If it is never set, it holds its first
    ''' member.
    ''' </summary>
    Public Property TaxAccountingBasis() As TaxAccountingBasis

    Public Property CompanyName() As String

    ''' <summary>
    ''' This uses AddressStructurePT, while Customer and Supplier use AddressStructure. The two
    ''' types have the same four members.
    ''' </summary>
    Public Property CompanyAddress() As AddressStructurePT

    ''' <summary>
    ''' Marked as an integer but held as text, for example "2011". The caller decides its
    ''' formatting.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property FiscalYear() As String

    ''' <summary>
    ''' DataType date writes only the day, as yyyy-MM-dd, and drops any time part.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
    Public Property StartDate() As Date

    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
    Public Property EndDate() As Date

    Public Property CurrencyCode() As String

    ''' <summary>
    ''' This is a date only, like StartDate and EndDate.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
    Public Property DateCreated() As Date

    Public Property TaxEntity() As String

    Public Property ProductCompanyTaxID() As String

    ''' <summary>
    ''' This is an integer-typed element held as a string, like FiscalYear.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property SoftwareCertificateNumber() As String

    Public Property ProductID() As String

    Public Property ProductVersion() As String

    ''' <summary>
    ''' Telephone, Email and Website are omitted when left Nothing.
    ''' </summary>
    Public Property Telephone() As String

    Public Property Email() As String

    Public Property Website() As String
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute()> _
Partial Public Class AddressStructurePT

    Public Property AddressDetail() As String

    Public Property City() As String

    Public Property PostalCode() As String

    Public Property Country() As String
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute()> _
Partial Public Class AddressStructure

    ''' <summary>
    ''' This has the same members as AddressStructurePT but is the separate type used for customer
    ''' and supplier billing addresses.
    ''' </summary>
    Public Property AddressDetail() As String

    Public Property City() As String

    Public Property PostalCode() As String

    Public Property Country() As String
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01", IsNullable:=False), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute()> _
Partial Public Class TaxTableEntry

    Public Property TaxType() As TaxType

    Public Property TaxCountryRegion() As String

    Public Property TaxCode() As String

    Public Property Description() As String

    ''' <summary>
    ''' This is written only when TaxExpirationDateSpecified is True. Otherwise the element is left
    ''' out even if a date is set.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
    Public Property TaxExpirationDate() As Date

    ''' <summary>
    ''' This is the serializer's Specified flag for TaxExpirationDate. It defaults to False and is
    ''' never written itself.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property TaxExpirationDateSpecified() As Boolean

    ''' <summary>
    ''' ItemElementName picks the element name for this one value. For example, ItemElementName
    ''' TaxPercentage with Item 23 writes &lt;TaxPercentage&gt;23&lt;/TaxPercentage&gt;.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("TaxAmount", GetType(Decimal)), _
     System.Xml.Serialization.XmlElementAttribute("TaxPercentage", GetType(Decimal)), _
     System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")> _
    Public Property Item() As Decimal

    ''' <summary>
    ''' This is ignored as output and only steers Item. If it is not set, it holds the enum's first
    ''' member, whatever that member is.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ItemElementName() As ItemChoiceType
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01", IsNullable:=False), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute()> _
Partial Public Class Product

    ''' <summary>
    ''' This is always written because it is an enum. The string members below are omitted when
    ''' Nothing.
    ''' </summary>
    Public Property ProductType() As ProductType

    Public Property ProductCode() As String

    Public Property ProductGroup() As String

    Public Property ProductDescription() As String

    Public Property ProductNumberCode() As String
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01", IsNullable:=False), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute()> _
Partial Public Class Customer

    Public Property CustomerID() As String

    Public Property AccountID() As String

    Public Property CustomerTaxID() As String

    Public Property CompanyName() As String

    ''' <summary>
    ''' This shares its type with Supplier.BillingAddress.
    ''' </summary>
    Public Property BillingAddress() As AddressStructure

    Public Property Telephone() As String

    Public Property Fax() As String

    Public Property Email() As String

    Public Property Website() As String

    ''' <summary>
    ''' This is an integer-typed string, for example "0". Supplier below has the same field but no
    ''' Telephone or Fax.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property SelfBillingIndicator() As String
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01", IsNullable:=False), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute()> _
Partial Public Class Supplier

    Public Property SupplierID() As String

    Public Property AccountID() As String

    Public Property SupplierTaxID() As String

    Public Property CompanyName() As String

    Public Property BillingAddress() As AddressStructure

    Public Property Email() As String

    Public Property Website() As String

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property SelfBillingIndicator() As String
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute()> _
Partial Public Class SourceDocumentsSalesInvoices

    ''' <summary>
    ''' This is kept as text. Unlike the totals below, it has no numeric default.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property NumberOfEntries() As String

    ''' <summary>
    ''' TotalDebit and TotalCredit are Decimals, so they are always written, as 0 when unset.
    ''' </summary>
    Public Property TotalDebit() As Decimal

    Public Property TotalCredit() As Decimal

    ''' <summary>
    ''' XmlElement writes each invoice as a repeated Invoice element directly under SalesInvoices,
    ''' with no wrapper. A Nothing array writes none.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Invoice")> _
    Public Property Invoice() As SourceDocumentsSalesInvoicesInvoice()
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute()> _
Partial Public Class SourceDocumentsSalesInvoicesInvoice

    Public Property InvoiceNo() As String

    Public Property InvoiceStatus() As InvoiceStatus

    Public Property Hash() As String

    Public Property HashControl() As String

    ''' <summary>
    ''' This is an integer-typed string, like the period in journal transactions.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property Period() As String

    ''' <summary>
    ''' This keeps the day only.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
    Public Property InvoiceDate() As Date

    Public Property InvoiceType() As InvoiceType

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property SelfBillingIndicator() As String

    ''' <summary>
    ''' There is no DataType here, so this is written as a full dateTime with its time, unlike
    ''' InvoiceDate.
    ''' </summary>
    Public Property SystemEntryDate() As Date

    Public Property CustomerID() As String

    ''' <summary>
    ''' ShipTo and ShipFrom repeat once per array item, each under its own name.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("ShipTo")> _
    Public Property ShipTo() As ShippingPointStructure()

    <System.Xml.Serialization.XmlElementAttribute("ShipFrom")> _
    Public Property ShipFrom() As ShippingPointStructure()

    ''' <summary>
    ''' This repeats one Line element per array item, in array order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Line")> _
    Public Property Line() As SourceDocumentsSalesInvoicesInvoiceLine()

    Public Property DocumentTotals() As SourceDocumentsSalesInvoicesInvoiceDocumentTotals
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute()> _
Partial Public Class SourceDocumentsSalesInvoicesInvoiceLine

    ''' <summary>
    ''' This is an integer-typed string.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property LineNumber() As String

    Public Property ProductCode() As String

    Public Property ProductDescription() As String

    Public Property Quantity() As Decimal

    Public Property UnitOfMeasure() As String

    Public Property UnitPrice() As Decimal

    ''' <summary>
    ''' This is a date only.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
    Public Property TaxPointDate() As Date

    Public Property Description() As String

    ''' <summary>
    ''' The choice works like TaxTableEntry.Item, but here it selects between CreditAmount and
    ''' DebitAmount through ItemChoiceType2.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("CreditAmount", GetType(Decimal)), _
     System.Xml.Serialization.XmlElementAttribute("DebitAmount", GetType(Decimal)), _
     System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")> _
    Public Property Item() As Decimal

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ItemElementName() As ItemChoiceType2

    Public Property Tax() As Tax
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute()> _
Partial Public Class GeneralLedgerEntriesJournalTransaction

    ''' <summary>
    ''' PreencherDiario builds this from DataMov, CodDiario, CodTipoDoc and NumMov with hyphens
    ''' removed.
    ''' </summary>
    Public Property TransactionID() As String

    ''' <summary>
    ''' PreencherDiario fills this with the month number from MesMov, so its text is at least "1".
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property Period() As String

    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
    Public Property TransactionDate() As Date

    ''' <summary>
    ''' PreencherDiario leaves this Nothing when UserMov is empty, and the element is then omitted.
    ''' </summary>
    Public Property SourceID() As String

    Public Property Description() As String

    Public Property DocArchivalNumber() As String

    ''' <summary>
    ''' PreencherDiario maps TipoMov 1, 2 and 3 to R, A and J, and any other value to N.
    ''' </summary>
    Public Property TransactionType() As TransactionType

    ''' <summary>
    ''' PreencherDiario stores the earliest InsertDate among the document's lines here. Only its day
    ''' is written.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
    Public Property GLPostingDate() As Date

    ''' <summary>
    ''' PreencherDiario sets CustomerID or SupplierID only when exactly one line qualifies as the
    ''' entity. Otherwise both stay Nothing and are omitted.
    ''' </summary>
    Public Property CustomerID() As String

    Public Property SupplierID() As String

    ''' <summary>
    ''' Lines appear as repeated Line elements in the order PreencherDiario appended them, which is
    ''' the query order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Line")> _
    Public Property Line() As GeneralLedgerEntriesJournalTransactionLine()
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute()> _
Partial Public Class GeneralLedgerEntriesJournalTransactionLine

    ''' <summary>
    ''' PreencherDiario fills this from IdMov.
    ''' </summary>
    Public Property RecordID() As String

    Public Property AccountID() As String

    ''' <summary>
    ''' This is a full dateTime taken from the line's InsertDate.
    ''' </summary>
    Public Property SystemEntryDate() As Date

    Public Property Description() As String

    ''' <summary>
    ''' PreencherDiario chooses CreditAmount when DebitoMov is 0 and DebitAmount otherwise. A line
    ''' with debit 5 and credit 0 therefore writes &lt;DebitAmount&gt;5&lt;/DebitAmount&gt;.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("CreditAmount", GetType(Decimal)), _
     System.Xml.Serialization.XmlElementAttribute("DebitAmount", GetType(Decimal)), _
     System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")> _
    Public Property Item() As Decimal

    ''' <summary>
    ''' This must match the amount chosen in Item. It is ignored in the output.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ItemElementName() As ItemChoiceType1
End Class
