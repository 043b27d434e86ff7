' Maps invoice tax lines, document totals, currency amounts and settlement data to and from XML
' elements in the urn:OECD:StandardAuditFile-Tax:PT_1.01_01 namespace through XmlSerializer, which
' reads and writes each public property as a child element. Document totals hold a Currency and a
' Settlement object. Tax and Currency each store one decimal whose element name comes from a
' companion choice enum, and Settlement uses Boolean Specified flags to decide whether optional
' value-type elements appear. The enums have no XmlEnum names, so each member name is the literal
' XML text. The classes are partial, so other members may be declared elsewhere.
Imports System.Xml.Serialization

#Disable Warning BC42312

<Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"),  _
 Global.System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01", IsNullable:=false),  _
 Global.System.Serializable(),  _
 Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class Tax

    ''' <summary>
    ''' The tax type has no Specified companion, so its element is always written; an instance left
    ''' unset serializes IVA, the first member.
    ''' </summary>
    Private taxTypeField As TaxType

    ''' <summary>
    ''' A string left Nothing leaves its element out of the output instead of writing an empty
    ''' element; the same holds for TaxCode.
    ''' </summary>
    Private taxCountryRegionField As String

    Private taxCodeField As String

    ''' <summary>
    ''' One slot serves either TaxPercentage or TaxAmount; the number alone does not say which, and
    ''' ItemElementName decides.
    ''' </summary>
    Private itemField As Decimal

    Private itemElementNameField As ItemChoiceType3

    Public Property TaxType() As TaxType
        Get
            Return Me.taxTypeField
        End Get
        Set(ByVal value As TaxType)
            Me.taxTypeField = value
        End Set
    End Property

    Public Property TaxCountryRegion() As String
        Get
            Return Me.taxCountryRegionField
        End Get
        Set(ByVal value As String)
            Me.taxCountryRegionField = value
        End Set
    End Property

    Public Property TaxCode() As String
        Get
            Return Me.taxCodeField
        End Get
        Set(ByVal value As String)
            Me.taxCodeField = value
        End Set
    End Property

    ''' <summary>
    ''' Both alternative elements map to Decimal, so the serializer cannot choose by type and reads
    ''' ItemElementName instead. For example, Item = 23 with ItemElementName = TaxPercentage writes
    ''' &lt;TaxPercentage&gt;23&lt;/TaxPercentage&gt;, and reading a &lt;TaxAmount&gt; element sets
    ''' ItemElementName to TaxAmount. The ItemChoiceType3 member names must stay equal to these
    ''' element names.
    ''' </summary>
    <Global.System.Xml.Serialization.XmlElementAttribute("TaxPercentage", GetType(Decimal)), _
     Global.System.Xml.Serialization.XmlElementAttribute("TaxAmount", GetType(Decimal)), _
     Global.System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")> _
    Public Property Item() As Decimal
        Get
            Return Me.itemField
        End Get
        Set(ByVal value As Decimal)
            Me.itemField = value
        End Set
    End Property

    ''' <summary>
    ''' Ignored as an element of its own. Left unset, it holds TaxAmount, the first ItemChoiceType3
    ''' member, so a percentage stored in Item is written as TaxAmount unless this is set.
    ''' </summary>
    <Global.System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ItemElementName() As ItemChoiceType3
        Get
            Return Me.itemElementNameField
        End Get
        Set(ByVal value As ItemChoiceType3)
            Me.itemElementNameField = value
        End Set
    End Property
End Class

<Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"),  _
 Global.System.Serializable(),  _
 Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class SourceDocumentsSalesInvoicesInvoiceDocumentTotals

    ''' <summary>
    ''' The three decimal totals have no Specified flags, so each is always written; an unset total
    ''' appears as 0.
    ''' </summary>
    Private taxPayableField As Decimal

    Private netTotalField As Decimal

    Private grossTotalField As Decimal

    ''' <summary>
    ''' Currency and Settlement are reference types. Leaving either one Nothing drops its whole
    ''' element from the document.
    ''' </summary>
    Private currencyField As Currency

    Private settlementField As Settlement

    Public Property TaxPayable() As Decimal
        Get
            Return Me.taxPayableField
        End Get
        Set(ByVal value As Decimal)
            Me.taxPayableField = value
        End Set
    End Property

    Public Property NetTotal() As Decimal
        Get
            Return Me.netTotalField
        End Get
        Set(ByVal value As Decimal)
            Me.netTotalField = value
        End Set
    End Property

    Public Property GrossTotal() As Decimal
        Get
            Return Me.grossTotalField
        End Get
        Set(ByVal value As Decimal)
            Me.grossTotalField = value
        End Set
    End Property

    Public Property Currency() As Currency
        Get
            Return Me.currencyField
        End Get
        Set(ByVal value As Currency)
            Me.currencyField = value
        End Set
    End Property

    Public Property Settlement() As Settlement
        Get
            Return Me.settlementField
        End Get
        Set(ByVal value As Settlement)
            Me.settlementField = value
        End Set
    End Property
End Class

<Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"),  _
 Global.System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01", IsNullable:=false),  _
 Global.System.Serializable(),  _
 Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class Currency

    ''' <summary>
    ''' Nothing omits the CurrencyCode element.
    ''' </summary>
    Private currencyCodeField As String

    Private itemField As Decimal

    Private itemElementNameField As ItemChoiceType4

    Public Property CurrencyCode() As String
        Get
            Return Me.currencyCodeField
        End Get
        Set(ByVal value As String)
            Me.currencyCodeField = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same choice pattern as Tax.Item, with ItemElementName choosing between
    ''' CurrencyDebitAmount and CurrencyCreditAmount. For example, Item = 100 with
    ''' CurrencyDebitAmount writes &lt;CurrencyDebitAmount&gt;100&lt;/CurrencyDebitAmount&gt;.
    ''' </summary>
    <Global.System.Xml.Serialization.XmlElementAttribute("CurrencyDebitAmount", GetType(Decimal)), _
     Global.System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName"), _
     Global.System.Xml.Serialization.XmlElementAttribute("CurrencyCreditAmount", GetType(Decimal))> _
    Public Property Item() As Decimal
        Get
            Return Me.itemField
        End Get
        Set(ByVal value As Decimal)
            Me.itemField = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to CurrencyCreditAmount, the first ItemChoiceType4 member, so an amount set without
    ''' choosing a name is written as CurrencyCreditAmount.
    ''' </summary>
    <Global.System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ItemElementName() As ItemChoiceType4
        Get
            Return Me.itemElementNameField
        End Get
        Set(ByVal value As ItemChoiceType4)
            Me.itemElementNameField = value
        End Set
    End Property
End Class

<Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"),  _
 Global.System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01", IsNullable:=false),  _
 Global.System.Serializable(),  _
 Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class Settlement

    ''' <summary>
    ''' As a string it needs no Specified flag; Nothing omits the SettlementDiscount element.
    ''' </summary>
    Private settlementDiscountField As String

    Private settlementAmountField As Decimal

    ''' <summary>
    ''' Each FieldSpecified Boolean pairs with a value-type field that cannot be Nothing.
    ''' XmlSerializer writes the value only while its flag is True, and sets the flag to True when
    ''' the element is read. All flags start False.
    ''' </summary>
    Private settlementAmountFieldSpecified As Boolean

    Private settlementDateField As Date

    Private settlementDateFieldSpecified As Boolean

    Private paymentMechanismField As PaymentMechanism

    Private paymentMechanismFieldSpecified As Boolean

    Public Property SettlementDiscount() As String
        Get
            Return Me.settlementDiscountField
        End Get
        Set(ByVal value As String)
            Me.settlementDiscountField = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this alone does not put it in the XML; SettlementAmountSpecified must also be True.
    ''' For example, 5.00 with the flag still False produces no SettlementAmount element.
    ''' </summary>
    Public Property SettlementAmount() As Decimal
        Get
            Return Me.settlementAmountField
        End Get
        Set(ByVal value As Decimal)
            Me.settlementAmountField = value
        End Set
    End Property

    <Global.System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property SettlementAmountSpecified() As Boolean
        Get
            Return Me.settlementAmountFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.settlementAmountFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' DataType "date" writes only the calendar part in yyyy-MM-dd form and drops any time of day.
    ''' Like the amount, it is written only while SettlementDateSpecified is True.
    ''' </summary>
    <Global.System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
    Public Property SettlementDate() As Date
        Get
            Return Me.settlementDateField
        End Get
        Set(ByVal value As Date)
            Me.settlementDateField = value
        End Set
    End Property

    <Global.System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property SettlementDateSpecified() As Boolean
        Get
            Return Me.settlementDateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.settlementDateFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Written only while PaymentMechanismSpecified is True; otherwise the default member NU never
    ''' reaches the output.
    ''' </summary>
    Public Property PaymentMechanism() As PaymentMechanism
        Get
            Return Me.paymentMechanismField
        End Get
        Set(ByVal value As PaymentMechanism)
            Me.paymentMechanismField = value
        End Set
    End Property

    <Global.System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PaymentMechanismSpecified() As Boolean
        Get
            Return Me.paymentMechanismFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.paymentMechanismFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' The XML text is the member name, so renaming a member changes which values are read and written,
''' and deserializing text that matches no member raises an InvalidOperationException. N is the
''' default value 0.
''' </summary>
<Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"),  _
 Global.System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01", IsNullable:=false),  _
 Global.System.Serializable(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42")>  _
Public Enum InvoiceStatus

    N

    S

    A

    F
End Enum

''' <summary>
''' The same name-as-text rule applies. Member order only fixes the numeric values, which makes FT
''' the default 0.
''' </summary>
<Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"),  _
 Global.System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01", IsNullable:=false),  _
 Global.System.Serializable(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42")>  _
Public Enum InvoiceType

    FT

    ND

    NC

    VD

    TV

    TD

    AA

    DA

    RP

    RE

    CS

    LD

    RA
End Enum

''' <summary>
''' IncludeInSchema False keeps these choice enums out of generated schemas. Their member names must
''' equal the element names they select between.
''' </summary>
<Global.System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01", IncludeInSchema:=false),  _
 Global.System.Serializable(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42")>  _
Public Enum ItemChoiceType

    TaxAmount

    TaxPercentage
End Enum

''' <summary>
''' CreditAmount and DebitAmount name alternative elements and follow the same choice-identifier
''' rule as the other ItemChoiceType enums.
''' </summary>
<Global.System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01", IncludeInSchema:=false),  _
 Global.System.Serializable(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42")>  _
Public Enum ItemChoiceType1

    CreditAmount

    DebitAmount
End Enum

<Global.System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01", IncludeInSchema:=false),  _
 Global.System.Serializable(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42")>  _
Public Enum ItemChoiceType2

    CreditAmount

    DebitAmount
End Enum

''' <summary>
''' TaxAmount is listed first, so it is value 0 and the default for Tax.ItemElementName.
''' </summary>
<Global.System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01", IncludeInSchema:=false),  _
 Global.System.Serializable(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42")>  _
Public Enum ItemChoiceType3

    TaxAmount

    TaxPercentage
End Enum

''' <summary>
''' CurrencyCreditAmount comes first, which makes it the value Currency.ItemElementName holds before
''' anything is assigned.
''' </summary>
<Global.System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01", IncludeInSchema:=false),  _
 Global.System.Serializable(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42")>  _
Public Enum ItemChoiceType4

    CurrencyCreditAmount

    CurrencyDebitAmount
End Enum

''' <summary>
''' Written as the two-letter member name, and only when Settlement marks it as specified.
''' </summary>
<Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"),  _
 Global.System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01", IsNullable:=false),  _
 Global.System.Serializable(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42")>  _
Public Enum PaymentMechanism

    NU

    CH

    CD

    CC

    TB

    TR
End Enum

''' <summary>
''' Written as the single-letter member name; P is the default value 0.
''' </summary>
<Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"),
 Global.System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01", IsNullable:=false),
 Global.System.Serializable(),
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42")>
Public Enum ProductType

    P

    S

    O

    I
End Enum

''' <summary>
''' Written as the single-letter member name; C is the default value 0.
''' </summary>
<Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"),
 Global.System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01", IsNullable:=false),
 Global.System.Serializable(),
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42")>
Public Enum TaxAccountingBasis

    C

    F

    I

    S

    P
End Enum

''' <summary>
''' TaxType is used by Tax.TaxType, which has no Specified flag, so one of these names always
''' appears in a serialized Tax.
''' </summary>
<Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"),
 Global.System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01", IsNullable:=false),
 Global.System.Serializable(),
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42")>
Public Enum TaxType

    IVA

    ''' <summary>
    ''' IS is a Visual Basic keyword, so the brackets escape it; the member name and the serialized
    ''' text are plain IS.
    ''' </summary>
    [IS]
End Enum

''' <summary>
''' Written as the single-letter member name; N is the default value 0.
''' </summary>
<Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"),
 Global.System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01", IsNullable:=false),
 Global.System.Serializable(),
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42")>
Public Enum TransactionType

    N

    R

    A

    J
End Enum
