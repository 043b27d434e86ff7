' Maps three parts of an invoice XML document onto classes that XmlSerializer reads and writes:
' the tax block of an item bonus or charge, the transport details of an item, and the invoice
' trailer with its totals and tax summaries. Each class only holds data. A class-typed property
' becomes a child element, an XmlAttributeAttribute property becomes an attribute, and an
' XmlTextAttribute property becomes the element's own text. Serialization walks from a parent
' object down through its property objects, and a child left as Nothing is left out of the output.
' Codes, IDs and rates stay raw strings, and only amounts and totals are Decimal.
Imports System.Xml.Serialization

<System.Diagnostics.DebuggerStepThrough(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Serializable(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class InvoiceItemInfoItemBonusChargesItemBonusChargeTaxes
    
    ''' <summary>
    ''' Groups the tax description and the tax amount of one bonus or charge. Both are separate
    ''' child objects, and either one left as Nothing is simply not written.
    ''' </summary>
    Private itemBonusChargeTaxDetailsField As InvoiceItemInfoItemBonusChargesItemBonusChargeTaxesItemBonusChargeTaxDetails
    
    Private itemBonusChargeTaxAmountField As InvoiceItemInfoItemBonusChargesItemBonusChargeTaxesItemBonusChargeTaxAmount
    
    ''' <summary>
    ''' No XmlElementAttribute renames this property, so the child element is named
    ''' ItemBonusChargeTaxDetails. The setter keeps the reference it is given, so later edits to
    ''' that object show through here.
    ''' </summary>
    Public Property ItemBonusChargeTaxDetails() As InvoiceItemInfoItemBonusChargesItemBonusChargeTaxesItemBonusChargeTaxDetails
        Get
            Return Me.itemBonusChargeTaxDetailsField
        End Get
        Set
            Me.itemBonusChargeTaxDetailsField = Value
        End Set
    End Property
    
    ''' <summary>
    ''' The number itself sits in the referenced object's Value, so code that reads the tax amount
    ''' must check this property for Nothing first.
    ''' </summary>
    Public Property ItemBonusChargeTaxAmount() As InvoiceItemInfoItemBonusChargesItemBonusChargeTaxesItemBonusChargeTaxAmount
        Get
            Return Me.itemBonusChargeTaxAmountField
        End Get
        Set
            Me.itemBonusChargeTaxAmountField = Value
        End Set
    End Property
End Class


<System.Diagnostics.DebuggerStepThrough(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Serializable(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class InvoiceItemInfoItemBonusChargesItemBonusChargeTaxesItemBonusChargeTaxDetails
    
    ''' <summary>
    ''' Three element children (type, account, rate) plus three string attributes. The attributes
    ''' land on the ItemBonusChargeTaxDetails element itself, not on any of its children.
    ''' </summary>
    Private itemBonusChargeTaxTypeField As InvoiceItemInfoItemBonusChargesItemBonusChargeTaxesItemBonusChargeTaxDetailsItemBonusChargeTaxType
    
    Private itemBonusChargeTaxAccountIDField As InvoiceItemInfoItemBonusChargesItemBonusChargeTaxesItemBonusChargeTaxDetailsItemBonusChargeTaxAccountID
    
    Private itemBonusChargeTaxRateField As InvoiceItemInfoItemBonusChargesItemBonusChargeTaxesItemBonusChargeTaxDetailsItemBonusChargeTaxRate
    
    ''' <summary>
    ''' Written as an attribute named after the property. Nothing omits the attribute, while an
    ''' empty string writes it with an empty value, so the two stay distinguishable in the output.
    ''' </summary>
    Private itemBCTaxFunctionField As String
    
    Private itemBCTaxCategoryCodeField As String
    
    ''' <summary>
    ''' The tax ID number is free text, so leading zeros and separators survive a round trip exactly
    ''' as read.
    ''' </summary>
    Private itemBCPartyTaxIDNumberField As String
    
    ''' <summary>
    ''' The type code and its text travel together inside this child object, not as attributes on
    ''' the details element.
    ''' </summary>
    Public Property ItemBonusChargeTaxType() As InvoiceItemInfoItemBonusChargesItemBonusChargeTaxesItemBonusChargeTaxDetailsItemBonusChargeTaxType
        Get
            Return Me.itemBonusChargeTaxTypeField
        End Get
        Set
            Me.itemBonusChargeTaxTypeField = Value
        End Set
    End Property
    
    Public Property ItemBonusChargeTaxAccountID() As InvoiceItemInfoItemBonusChargesItemBonusChargeTaxesItemBonusChargeTaxDetailsItemBonusChargeTaxAccountID
        Get
            Return Me.itemBonusChargeTaxAccountIDField
        End Get
        Set
            Me.itemBonusChargeTaxAccountIDField = Value
        End Set
    End Property
    
    ''' <summary>
    ''' The rate is a child object whose text is a string, so no numeric value of the rate is
    ''' available from this class.
    ''' </summary>
    Public Property ItemBonusChargeTaxRate() As InvoiceItemInfoItemBonusChargesItemBonusChargeTaxesItemBonusChargeTaxDetailsItemBonusChargeTaxRate
        Get
            Return Me.itemBonusChargeTaxRateField
        End Get
        Set
            Me.itemBonusChargeTaxRateField = Value
        End Set
    End Property
    
    ''' <summary>
    ''' An XmlAttributeAttribute without a name uses the property name, so renaming this property
    ''' renames the attribute in every document written or read.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBCTaxFunction() As String
        Get
            Return Me.itemBCTaxFunctionField
        End Get
        Set
            Me.itemBCTaxFunctionField = Value
        End Set
    End Property
    
    ''' <summary>
    ''' A string attribute with no check against any list of allowed codes; whatever text is read is
    ''' stored.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBCTaxCategoryCode() As String
        Get
            Return Me.itemBCTaxCategoryCodeField
        End Get
        Set
            Me.itemBCTaxCategoryCodeField = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBCPartyTaxIDNumber() As String
        Get
            Return Me.itemBCPartyTaxIDNumberField
        End Get
        Set
            Me.itemBCPartyTaxIDNumberField = Value
        End Set
    End Property
End Class


<System.Diagnostics.DebuggerStepThrough(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Serializable(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class InvoiceItemInfoItemBonusChargesItemBonusChargeTaxesItemBonusChargeTaxDetailsItemBonusChargeTaxType
    
    ''' <summary>
    ''' Pairs a code attribute with the element's text. For example, an element with
    ''' ItemBCTaxTypeCode="A" and text "B" loads as ItemBCTaxTypeCode = "A" and Value = "B".
    ''' </summary>
    Private itemBCTaxTypeCodeField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBCTaxTypeCode() As String
        Get
            Return Me.itemBCTaxTypeCodeField
        End Get
        Set
            Me.itemBCTaxTypeCodeField = Value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlTextAttribute makes Value the element's character content. XmlSerializer allows one text
    ''' member per type, so any extra data on this element must be an attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = Value
        End Set
    End Property
End Class


<System.Diagnostics.DebuggerStepThrough(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Serializable(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class InvoiceItemInfoItemBonusChargesItemBonusChargeTaxesItemBonusChargeTaxDetailsItemBonusChargeTaxAccountID
    
    ''' <summary>
    ''' The account identifier appears both as an attribute and as the element text. Both are
    ''' strings, and nothing here makes them agree.
    ''' </summary>
    Private itemBCTaxAccountIDField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBCTaxAccountID() As String
        Get
            Return Me.itemBCTaxAccountIDField
        End Get
        Set
            Me.itemBCTaxAccountIDField = Value
        End Set
    End Property
    
    ''' <summary>
    ''' Text content of the account element. When it is Nothing, the element is written with no
    ''' text, provided the parent still references this object.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = Value
        End Set
    End Property
End Class


<System.Diagnostics.DebuggerStepThrough(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Serializable(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class InvoiceItemInfoItemBonusChargesItemBonusChargeTaxesItemBonusChargeTaxDetailsItemBonusChargeTaxRate
    
    ''' <summary>
    ''' The rate ID, the basis ID and the rate text are all strings. A rate such as "21.5" is kept
    ''' exactly as written, and any arithmetic needs an explicit parse by the caller with a chosen
    ''' culture.
    ''' </summary>
    Private itemBCTaxRateIDField As String
    
    Private itemBCTaxRateBasisIDField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBCTaxRateID() As String
        Get
            Return Me.itemBCTaxRateIDField
        End Get
        Set
            Me.itemBCTaxRateIDField = Value
        End Set
    End Property
    
    ''' <summary>
    ''' The basis ID is a separate attribute from the rate ID, and each is omitted on its own when
    ''' it is Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBCTaxRateBasisID() As String
        Get
            Return Me.itemBCTaxRateBasisIDField
        End Get
        Set
            Me.itemBCTaxRateBasisIDField = Value
        End Set
    End Property
    
    ''' <summary>
    ''' Because this is String rather than Decimal, a malformed rate does not stop deserialization
    ''' here; the error only surfaces where the caller parses it.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = Value
        End Set
    End Property
End Class


<System.Diagnostics.DebuggerStepThrough(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Serializable(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class InvoiceItemInfoItemBonusChargesItemBonusChargeTaxesItemBonusChargeTaxAmount
    
    ''' <summary>
    ''' The amount type and currency are string attributes, and the amount is Decimal text. A
    ''' Decimal cannot be Nothing, so Value reads as 0 when unset and is still written.
    ''' </summary>
    Private itemBCTaxAmountTypeField As String
    
    ''' <summary>
    ''' The currency is unvalidated text, and no conversion between currencies happens anywhere in
    ''' this class.
    ''' </summary>
    Private itemBCTaxAmountCurrencyField As String
    
    Private valueField As Decimal
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBCTaxAmountType() As String
        Get
            Return Me.itemBCTaxAmountTypeField
        End Get
        Set
            Me.itemBCTaxAmountTypeField = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBCTaxAmountCurrency() As String
        Get
            Return Me.itemBCTaxAmountCurrencyField
        End Get
        Set
            Me.itemBCTaxAmountCurrencyField = Value
        End Set
    End Property
    
    ''' <summary>
    ''' On read, the text is parsed as an XML decimal: "19.60" loads as 19.60, while "19,60" makes
    ''' Deserialize throw InvalidOperationException. On write, a period is used as the separator
    ''' whatever the current culture is.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As Decimal
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = Value
        End Set
    End Property
End Class


<System.Diagnostics.DebuggerStepThrough(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Serializable(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class InvoiceItemInfoItemTransportDetails
    
    ''' <summary>
    ''' Six optional children, each with its own class. Keep the properties in this order, because
    ''' the serializer writes child elements following member order and schema readers may expect
    ''' that sequence.
    ''' </summary>
    Private itemTransportDetailField As InvoiceItemInfoItemTransportDetailsItemTransportDetail
    
    Private itemTransportModeField As InvoiceItemInfoItemTransportDetailsItemTransportMode
    
    Private itemTransportMeansTypeField As InvoiceItemInfoItemTransportDetailsItemTransportMeansType
    
    Private itemTransportMeansField As InvoiceItemInfoItemTransportDetailsItemTransportMeans
    
    Private itemTransportCarrierField As InvoiceItemInfoItemTransportDetailsItemTransportCarrier
    
    Private itemTransportReasonField As InvoiceItemInfoItemTransportDetailsItemTransportReason
    
    ''' <summary>
    ''' Holds an object of a class whose members are defined elsewhere; this class only stores and
    ''' returns the reference.
    ''' </summary>
    Public Property ItemTransportDetail() As InvoiceItemInfoItemTransportDetailsItemTransportDetail
        Get
            Return Me.itemTransportDetailField
        End Get
        Set
            Me.itemTransportDetailField = Value
        End Set
    End Property
    
    ''' <summary>
    ''' The mode is a code attribute plus text in a child object. A Nothing reference drops the
    ''' whole ItemTransportMode element.
    ''' </summary>
    Public Property ItemTransportMode() As InvoiceItemInfoItemTransportDetailsItemTransportMode
        Get
            Return Me.itemTransportModeField
        End Get
        Set
            Me.itemTransportModeField = Value
        End Set
    End Property
    
    Public Property ItemTransportMeansType() As InvoiceItemInfoItemTransportDetailsItemTransportMeansType
        Get
            Return Me.itemTransportMeansTypeField
        End Get
        Set
            Me.itemTransportMeansTypeField = Value
        End Set
    End Property
    
    ''' <summary>
    ''' The means child carries its own ID and country attributes, so those are read from that
    ''' object, not from this one.
    ''' </summary>
    Public Property ItemTransportMeans() As InvoiceItemInfoItemTransportDetailsItemTransportMeans
        Get
            Return Me.itemTransportMeansField
        End Get
        Set
            Me.itemTransportMeansField = Value
        End Set
    End Property
    
    ''' <summary>
    ''' The carrier is stored as an ID attribute plus text; no lookup of the carrier happens here.
    ''' </summary>
    Public Property ItemTransportCarrier() As InvoiceItemInfoItemTransportDetailsItemTransportCarrier
        Get
            Return Me.itemTransportCarrierField
        End Get
        Set
            Me.itemTransportCarrierField = Value
        End Set
    End Property
    
    ''' <summary>
    ''' The reason child is optional like its siblings, and leaving it Nothing is how the element is
    ''' omitted.
    ''' </summary>
    Public Property ItemTransportReason() As InvoiceItemInfoItemTransportDetailsItemTransportReason
        Get
            Return Me.itemTransportReasonField
        End Get
        Set
            Me.itemTransportReasonField = Value
        End Set
    End Property
End Class


<System.Diagnostics.DebuggerStepThrough(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Serializable(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class InvoiceItemInfoItemTransportDetailsItemTransportMode
    
    ''' <summary>
    ''' The mode code is an attribute and the text is the element content, both kept as given.
    ''' </summary>
    Private itemTransportModeCodeField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemTransportModeCode() As String
        Get
            Return Me.itemTransportModeCodeField
        End Get
        Set
            Me.itemTransportModeCodeField = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = Value
        End Set
    End Property
End Class


<System.Diagnostics.DebuggerStepThrough(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Serializable(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class InvoiceItemInfoItemTransportDetailsItemTransportMeansType
    
    ''' <summary>
    ''' Same attribute-plus-text shape as the mode, with the identifier held in
    ''' ItemTransportMeansTypeID.
    ''' </summary>
    Private itemTransportMeansTypeIDField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemTransportMeansTypeID() As String
        Get
            Return Me.itemTransportMeansTypeIDField
        End Get
        Set
            Me.itemTransportMeansTypeIDField = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = Value
        End Set
    End Property
End Class


<System.Diagnostics.DebuggerStepThrough(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Serializable(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class InvoiceItemInfoItemTransportDetailsItemTransportMeans
    
    ''' <summary>
    ''' Two attributes and a text value, each independently optional. For example, setting only
    ''' ItemTransportMeansID and Value writes the element without a country attribute.
    ''' </summary>
    Private itemTransportMeansIDField As String
    
    Private itemTransportMeansCountryField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemTransportMeansID() As String
        Get
            Return Me.itemTransportMeansIDField
        End Get
        Set
            Me.itemTransportMeansIDField = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemTransportMeansCountry() As String
        Get
            Return Me.itemTransportMeansCountryField
        End Get
        Set
            Me.itemTransportMeansCountryField = Value
        End Set
    End Property
    
    ''' <summary>
    ''' Text of the means element, stored unchanged, including any surrounding whitespace the parser
    ''' passes through.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = Value
        End Set
    End Property
End Class


<System.Diagnostics.DebuggerStepThrough(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Serializable(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class InvoiceItemInfoItemTransportDetailsItemTransportCarrier
    
    ''' <summary>
    ''' An ID attribute plus text; setting only one of them writes an element with just that part.
    ''' </summary>
    Private itemTransportCarrierIDField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemTransportCarrierID() As String
        Get
            Return Me.itemTransportCarrierIDField
        End Get
        Set
            Me.itemTransportCarrierIDField = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = Value
        End Set
    End Property
End Class


<System.Diagnostics.DebuggerStepThrough(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Serializable(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class InvoiceInvoiceTrailer
    
    ''' <summary>
    ''' Joins the trailer from one totals object, any number of tax summaries, and one bonus/charge
    ''' totals object.
    ''' </summary>
    Private invoiceTotalAmountsField As InvoiceInvoiceTrailerInvoiceTotalAmounts
    
    ''' <summary>
    ''' An array field. Nothing and an empty array both produce no InvoiceTotalTaxes elements.
    ''' </summary>
    Private invoiceTotalTaxesField() As InvoiceInvoiceTrailerInvoiceTotalTaxes
    
    Private invoiceTotalBonusChargesField As InvoiceInvoiceTrailerInvoiceTotalBonusCharges
    
    Public Property InvoiceTotalAmounts() As InvoiceInvoiceTrailerInvoiceTotalAmounts
        Get
            Return Me.invoiceTotalAmountsField
        End Get
        Set
            Me.invoiceTotalAmountsField = Value
        End Set
    End Property
    
    ''' <summary>
    ''' Naming the element on the array writes each item as a repeated InvoiceTotalTaxes sibling
    ''' directly under the trailer, with no wrapper element; three items give three consecutive
    ''' elements. The getter returns the stored array itself, so editing an item changes the
    ''' trailer, while adding one means assigning a new, larger array.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("InvoiceTotalTaxes")>  _
    Public Property InvoiceTotalTaxes() As InvoiceInvoiceTrailerInvoiceTotalTaxes()
        Get
            Return Me.invoiceTotalTaxesField
        End Get
        Set
            Me.invoiceTotalTaxesField = Value
        End Set
    End Property
    
    ''' <summary>
    ''' Holds a single object, not an array, so only one bonus/charge totals element is mapped here.
    ''' </summary>
    Public Property InvoiceTotalBonusCharges() As InvoiceInvoiceTrailerInvoiceTotalBonusCharges
        Get
            Return Me.invoiceTotalBonusChargesField
        End Get
        Set
            Me.invoiceTotalBonusChargesField = Value
        End Set
    End Property
End Class


<System.Diagnostics.DebuggerStepThrough(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Serializable(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class InvoiceInvoiceTrailerInvoiceTotalAmounts
    
    ''' <summary>
    ''' TotalInvoice has no Specified partner, so it is written on every serialization, as 0 if
    ''' never set. The other five totals each pair with a Boolean that decides whether they appear.
    ''' </summary>
    Private totalInvoiceField As Decimal
    
    Private totalLineItemsField As Decimal
    
    ''' <summary>
    ''' The Specified flags start False, so assigning TotalLineItems = 250 without also setting
    ''' TotalLineItemsSpecified = True writes no TotalLineItems element.
    ''' </summary>
    Private totalLineItemsFieldSpecified As Boolean
    
    Private totalGrossField As Decimal
    
    Private totalGrossFieldSpecified As Boolean
    
    Private totalTaxableField As Decimal
    
    Private totalTaxableFieldSpecified As Boolean
    
    Private totalPackagingField As Decimal
    
    Private totalPackagingFieldSpecified As Boolean
    
    Private totalDiscountsField As Decimal
    
    Private totalDiscountsFieldSpecified As Boolean
    
    Public Property TotalInvoice() As Decimal
        Get
            Return Me.totalInvoiceField
        End Get
        Set
            Me.totalInvoiceField = Value
        End Set
    End Property
    
    Public Property TotalLineItems() As Decimal
        Get
            Return Me.totalLineItemsField
        End Get
        Set
            Me.totalLineItemsField = Value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnoreAttribute keeps the flag itself out of the XML. XmlSerializer recognizes the
    ''' member-plus-Specified name, checks it before writing TotalLineItems, and sets it True when
    ''' that element is found on read.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property TotalLineItemsSpecified() As Boolean
        Get
            Return Me.totalLineItemsFieldSpecified
        End Get
        Set
            Me.totalLineItemsFieldSpecified = Value
        End Set
    End Property
    
    ''' <summary>
    ''' After reading a document that lacks TotalGross, this reads 0 and TotalGrossSpecified is
    ''' False. An explicit 0 in the document gives 0 with the flag True.
    ''' </summary>
    Public Property TotalGross() As Decimal
        Get
            Return Me.totalGrossField
        End Get
        Set
            Me.totalGrossField = Value
        End Set
    End Property
    
    ''' <summary>
    ''' Renaming this property or TotalGross breaks the name pairing, and the serializer then writes
    ''' TotalGross unconditionally.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property TotalGrossSpecified() As Boolean
        Get
            Return Me.totalGrossFieldSpecified
        End Get
        Set
            Me.totalGrossFieldSpecified = Value
        End Set
    End Property
    
    ''' <summary>
    ''' Like the other optional totals, the value alone does not reach the output;
    ''' TotalTaxableSpecified must be True as well.
    ''' </summary>
    Public Property TotalTaxable() As Decimal
        Get
            Return Me.totalTaxableField
        End Get
        Set
            Me.totalTaxableField = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property TotalTaxableSpecified() As Boolean
        Get
            Return Me.totalTaxableFieldSpecified
        End Get
        Set
            Me.totalTaxableFieldSpecified = Value
        End Set
    End Property
    
    ''' <summary>
    ''' Packaging total; its flag must be set together with the value for the element to appear.
    ''' </summary>
    Public Property TotalPackaging() As Decimal
        Get
            Return Me.totalPackagingField
        End Get
        Set
            Me.totalPackagingField = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property TotalPackagingSpecified() As Boolean
        Get
            Return Me.totalPackagingFieldSpecified
        End Get
        Set
            Me.totalPackagingFieldSpecified = Value
        End Set
    End Property
    
    ''' <summary>
    ''' Nothing checks this figure against the other totals, so consistency between discounts and
    ''' the invoice total is up to the caller.
    ''' </summary>
    Public Property TotalDiscounts() As Decimal
        Get
            Return Me.totalDiscountsField
        End Get
        Set
            Me.totalDiscountsField = Value
        End Set
    End Property
    
    ''' <summary>
    ''' Clearing this flag drops TotalDiscounts from the output even when the stored value is
    ''' non-zero.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property TotalDiscountsSpecified() As Boolean
        Get
            Return Me.totalDiscountsFieldSpecified
        End Get
        Set
            Me.totalDiscountsFieldSpecified = Value
        End Set
    End Property
End Class


<System.Diagnostics.DebuggerStepThrough(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Serializable(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class InvoiceInvoiceTrailerInvoiceTotalTaxes
    
    ''' <summary>
    ''' One tax summary line: a descriptor, a base amount and a tax amount. Nothing here checks that
    ''' the tax amount equals the base times the rate.
    ''' </summary>
    Private invoiceTotalTaxField As InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTax
    
    Private invoiceTotalValueForTaxAmountField As InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalValueForTaxAmount
    
    Private invoiceTotalTaxAmountField As InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTaxAmount
    
    ''' <summary>
    ''' The descriptor child holds the tax type, account, rate and three string attributes.
    ''' </summary>
    Public Property InvoiceTotalTax() As InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTax
        Get
            Return Me.invoiceTotalTaxField
        End Get
        Set
            Me.invoiceTotalTaxField = Value
        End Set
    End Property
    
    ''' <summary>
    ''' The taxable base amount, kept as a Decimal inside its own object together with its type and
    ''' currency attributes.
    ''' </summary>
    Public Property InvoiceTotalValueForTaxAmount() As InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalValueForTaxAmount
        Get
            Return Me.invoiceTotalValueForTaxAmountField
        End Get
        Set
            Me.invoiceTotalValueForTaxAmountField = Value
        End Set
    End Property
    
    ''' <summary>
    ''' The tax amount child; as with the other children, Nothing omits the element.
    ''' </summary>
    Public Property InvoiceTotalTaxAmount() As InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTaxAmount
        Get
            Return Me.invoiceTotalTaxAmountField
        End Get
        Set
            Me.invoiceTotalTaxAmountField = Value
        End Set
    End Property
End Class


<System.Diagnostics.DebuggerStepThrough(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Serializable(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTax
    
    ''' <summary>
    ''' Uses the same layout as the bonus/charge tax details: three element children plus function,
    ''' category and party tax ID attributes on this element.
    ''' </summary>
    Private invoiceTotalTaxTypeField As InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTaxInvoiceTotalTaxType
    
    Private invoiceTotalTaxAccountIdentificationField As InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTaxInvoiceTotalTaxAccountIdentification
    
    Private invoiceTotalTaxRateField As InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTaxInvoiceTotalTaxRate
    
    ''' <summary>
    ''' String attributes are omitted when Nothing and written as given otherwise, with no
    ''' validation of the codes.
    ''' </summary>
    Private invoiceTotalTaxFunctionField As String
    
    Private invoiceTotalTaxCategoryCodeField As String
    
    Private invoiceTotalPartyTaxIDNumberField As String
    
    Public Property InvoiceTotalTaxType() As InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTaxInvoiceTotalTaxType
        Get
            Return Me.invoiceTotalTaxTypeField
        End Get
        Set
            Me.invoiceTotalTaxTypeField = Value
        End Set
    End Property
    
    Public Property InvoiceTotalTaxAccountIdentification() As InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTaxInvoiceTotalTaxAccountIdentification
        Get
            Return Me.invoiceTotalTaxAccountIdentificationField
        End Get
        Set
            Me.invoiceTotalTaxAccountIdentificationField = Value
        End Set
    End Property
    
    Public Property InvoiceTotalTaxRate() As InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTaxInvoiceTotalTaxRate
        Get
            Return Me.invoiceTotalTaxRateField
        End Get
        Set
            Me.invoiceTotalTaxRateField = Value
        End Set
    End Property
    
    ''' <summary>
    ''' The attribute name comes from the property name, so renaming the property changes the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property InvoiceTotalTaxFunction() As String
        Get
            Return Me.invoiceTotalTaxFunctionField
        End Get
        Set
            Me.invoiceTotalTaxFunctionField = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property InvoiceTotalTaxCategoryCode() As String
        Get
            Return Me.invoiceTotalTaxCategoryCodeField
        End Get
        Set
            Me.invoiceTotalTaxCategoryCodeField = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property InvoiceTotalPartyTaxIDNumber() As String
        Get
            Return Me.invoiceTotalPartyTaxIDNumberField
        End Get
        Set
            Me.invoiceTotalPartyTaxIDNumberField = Value
        End Set
    End Property
End Class


<System.Diagnostics.DebuggerStepThrough(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Serializable(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTaxInvoiceTotalTaxAccountIdentification
    
    ''' <summary>
    ''' The account identifier as an attribute plus the element text, both strings that are
    ''' independent of each other.
    ''' </summary>
    Private invoiceTotalTaxAccountIDField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property InvoiceTotalTaxAccountID() As String
        Get
            Return Me.invoiceTotalTaxAccountIDField
        End Get
        Set
            Me.invoiceTotalTaxAccountIDField = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = Value
        End Set
    End Property
End Class


<System.Diagnostics.DebuggerStepThrough(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Serializable(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTaxInvoiceTotalTaxRate
    
    ''' <summary>
    ''' The rate ID, the basis ID and the rate text stay strings, so "7" and "7.0" are stored as
    ''' different values and any comparison must parse them first.
    ''' </summary>
    Private invoiceTotalTaxRateIDField As String
    
    Private invoiceTotalTaxRateBasisIDField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property InvoiceTotalTaxRateID() As String
        Get
            Return Me.invoiceTotalTaxRateIDField
        End Get
        Set
            Me.invoiceTotalTaxRateIDField = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property InvoiceTotalTaxRateBasisID() As String
        Get
            Return Me.invoiceTotalTaxRateBasisIDField
        End Get
        Set
            Me.invoiceTotalTaxRateBasisIDField = Value
        End Set
    End Property
    
    ''' <summary>
    ''' Element text of the rate. Because it is not Decimal, deserialization accepts any text here.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = Value
        End Set
    End Property
End Class


<System.Diagnostics.DebuggerStepThrough(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Serializable(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalValueForTaxAmount
    
    ''' <summary>
    ''' The taxable base amount with type and currency attributes. A Decimal value cannot be
    ''' Nothing, so an unset base is written as 0.
    ''' </summary>
    Private invoiceTotalValueForTaxAmountTypeField As String
    
    Private invoiceTotalValueForTaxAmountCurrencyField As String
    
    ''' <summary>
    ''' Defaults to 0; the serializer writes it on every pass, since no Specified flag exists for
    ''' it.
    ''' </summary>
    Private valueField As Decimal
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property InvoiceTotalValueForTaxAmountType() As String
        Get
            Return Me.invoiceTotalValueForTaxAmountTypeField
        End Get
        Set
            Me.invoiceTotalValueForTaxAmountTypeField = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property InvoiceTotalValueForTaxAmountCurrency() As String
        Get
            Return Me.invoiceTotalValueForTaxAmountCurrencyField
        End Get
        Set
            Me.invoiceTotalValueForTaxAmountCurrencyField = Value
        End Set
    End Property
    
    ''' <summary>
    ''' Parsed and written as an XML decimal with a period separator. Text such as "1 000.00" fails
    ''' on read and makes Deserialize throw.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As Decimal
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = Value
        End Set
    End Property
End Class
