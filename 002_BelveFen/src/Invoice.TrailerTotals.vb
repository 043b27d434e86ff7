''' <summary>
''' Maps the tax and bonus-charge parts of an invoice trailer's totals to and from XML through
''' XmlSerializer. InvoiceTotalBonusCharges holds one bonus-charge object and one amount object. The
''' bonus-charge object carries an ID child, an Other child and a type attribute. The leaf classes
''' each pair one or two string attributes with the element's text. The two amount classes keep
''' their text as Decimal, so the serializer converts it to a number on read and writes it back on
''' output. The ID and Other classes keep their text as String, unchanged. No class here validates,
''' computes or links values; totals are only stored.
''' </summary>
<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTaxAmount

    ''' <summary>
    ''' Kept as a string, so any type code is stored exactly as it was read, without checks. A null
    ''' value makes the serializer leave the attribute out when writing.
    ''' </summary>
    Private invoiceTotalTaxAmountTypeField As String

    ''' <summary>
    ''' Free-text currency code. Nothing ties it to the currency given on other amounts in the
    ''' document.
    ''' </summary>
    Private invoiceTotalTaxAmountCurrencyField As String

    ''' <summary>
    ''' Decimal keeps the amount exact in base ten. As a value type it starts at 0, so a new
    ''' instance serializes as 0 until Value is set.
    ''' </summary>
    Private valueField As Decimal

    ''' <summary>
    ''' Written as an attribute on the amount element rather than as a child element. With no
    ''' explicit name given, the attribute name is the property name.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property InvoiceTotalTaxAmountType() As String
        Get
            Return Me.invoiceTotalTaxAmountTypeField
        End Get
        Set(ByVal value As String)
            Me.invoiceTotalTaxAmountTypeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property InvoiceTotalTaxAmountCurrency() As String
        Get
            Return Me.invoiceTotalTaxAmountCurrencyField
        End Get
        Set(ByVal value As String)
            Me.invoiceTotalTaxAmountCurrencyField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlText places the number in the element body. If the body text does not parse as a decimal,
    ''' deserialization throws instead of yielding 0.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As Decimal
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As Decimal)
            Me.valueField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class InvoiceInvoiceTrailerInvoiceTotalBonusCharges

    ''' <summary>
    ''' Property order here sets the order in which the two child elements are written. A null field
    ''' leaves that child element out.
    ''' </summary>
    Private invoiceTotalBonusChargeField As InvoiceInvoiceTrailerInvoiceTotalBonusChargesInvoiceTotalBonusCharge

    Private invoiceTotalBonusChargeAmountField As InvoiceInvoiceTrailerInvoiceTotalBonusChargesInvoiceTotalBonusChargeAmount

    Public Property InvoiceTotalBonusCharge() As InvoiceInvoiceTrailerInvoiceTotalBonusChargesInvoiceTotalBonusCharge
        Get
            Return Me.invoiceTotalBonusChargeField
        End Get
        Set(ByVal value As InvoiceInvoiceTrailerInvoiceTotalBonusChargesInvoiceTotalBonusCharge)
            ' Stores the reference as given. The caller's object is shared, not copied, so later
            ' changes to that object show up here.
            Me.invoiceTotalBonusChargeField = value
        End Set
    End Property

    Public Property InvoiceTotalBonusChargeAmount() As InvoiceInvoiceTrailerInvoiceTotalBonusChargesInvoiceTotalBonusChargeAmount
        Get
            Return Me.invoiceTotalBonusChargeAmountField
        End Get
        Set(ByVal value As InvoiceInvoiceTrailerInvoiceTotalBonusChargesInvoiceTotalBonusChargeAmount)
            Me.invoiceTotalBonusChargeAmountField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class InvoiceInvoiceTrailerInvoiceTotalBonusChargesInvoiceTotalBonusCharge

    ''' <summary>
    ''' ID and Other are separate child elements, each with its own code attribute. Neither requires
    ''' the other, and either may be null.
    ''' </summary>
    Private invoiceTotalBonusChargeIDField As InvoiceInvoiceTrailerInvoiceTotalBonusChargesInvoiceTotalBonusChargeInvoiceTotalBonusChargeID

    Private invoiceTotalBonusChargeOtherField As InvoiceInvoiceTrailerInvoiceTotalBonusChargesInvoiceTotalBonusChargeInvoiceTotalBonusChargeOther

    Private invoiceTotalBonusChargeTypeField As String

    Public Property InvoiceTotalBonusChargeID() As InvoiceInvoiceTrailerInvoiceTotalBonusChargesInvoiceTotalBonusChargeInvoiceTotalBonusChargeID
        Get
            Return Me.invoiceTotalBonusChargeIDField
        End Get
        Set(ByVal value As InvoiceInvoiceTrailerInvoiceTotalBonusChargesInvoiceTotalBonusChargeInvoiceTotalBonusChargeID)
            Me.invoiceTotalBonusChargeIDField = value
        End Set
    End Property

    Public Property InvoiceTotalBonusChargeOther() As InvoiceInvoiceTrailerInvoiceTotalBonusChargesInvoiceTotalBonusChargeInvoiceTotalBonusChargeOther
        Get
            Return Me.invoiceTotalBonusChargeOtherField
        End Get
        Set(ByVal value As InvoiceInvoiceTrailerInvoiceTotalBonusChargesInvoiceTotalBonusChargeInvoiceTotalBonusChargeOther)
            Me.invoiceTotalBonusChargeOtherField = value
        End Set
    End Property

    ''' <summary>
    ''' Type is an attribute on the bonus-charge element itself, while ID and Other above are child
    ''' elements.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property InvoiceTotalBonusChargeType() As String
        Get
            Return Me.invoiceTotalBonusChargeTypeField
        End Get
        Set(ByVal value As String)
            Me.invoiceTotalBonusChargeTypeField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42")> _
Public Class InvoiceInvoiceTrailerInvoiceTotalBonusChargesInvoiceTotalBonusChargeInvoiceTotalBonusChargeID

    Private invoiceTotalBonusChargeDescCodeField As String

    Private valueField As String

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property InvoiceTotalBonusChargeDescCode() As String
        Get
            Return Me.invoiceTotalBonusChargeDescCodeField
        End Get
        Set(ByVal value As String)
            Me.invoiceTotalBonusChargeDescCodeField = value
        End Set
    End Property

    ''' <summary>
    ''' Text content of the ID element. It is kept as a string, so leading zeros or letters survive
    ''' a read-then-write round trip.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            Me.valueField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class InvoiceInvoiceTrailerInvoiceTotalBonusChargesInvoiceTotalBonusChargeInvoiceTotalBonusChargeOther

    Private invoiceTotalBonusChargeOtherCodeField As String

    Private valueField As String

    ''' <summary>
    ''' This class has the same text-plus-code shape as the ID class but stays a separate type. The
    ''' attribute name comes from the property name, and this one differs.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property InvoiceTotalBonusChargeOtherCode() As String
        Get
            Return Me.invoiceTotalBonusChargeOtherCodeField
        End Get
        Set(ByVal value As String)
            Me.invoiceTotalBonusChargeOtherCodeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            Me.valueField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42")> _
Public Class InvoiceInvoiceTrailerInvoiceTotalBonusChargesInvoiceTotalBonusChargeAmount

    ''' <summary>
    ''' The abbreviated BCAmnt names are the attribute names written to XML. Renaming these
    ''' properties renames the attributes, because no explicit name is given.
    ''' </summary>
    Private invoiceTotalBCAmntTypeField As String

    Private invoiceTotalBCAmntCurrencyField As String

    Private valueField As Decimal

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property InvoiceTotalBCAmntType() As String
        Get
            Return Me.invoiceTotalBCAmntTypeField
        End Get
        Set(ByVal value As String)
            Me.invoiceTotalBCAmntTypeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property InvoiceTotalBCAmntCurrency() As String
        Get
            Return Me.invoiceTotalBCAmntCurrencyField
        End Get
        Set(ByVal value As String)
            Me.invoiceTotalBCAmntCurrencyField = value
        End Set
    End Property

    ''' <summary>
    ''' Handles decimal text the same way as the tax amount. Each bonus charge carries its own type
    ''' and currency attributes, which are not compared with the tax amount's.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As Decimal
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As Decimal)
            Me.valueField = value
        End Set
    End Property
End Class
