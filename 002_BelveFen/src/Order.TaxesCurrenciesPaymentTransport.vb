' Maps part of an order XML document onto plain classes for the XmlSerializer in
' System.Xml.Serialization. It covers tax details and amounts, order currencies with an optional
' exchange rate, payment terms, transport details, delivery terms, bonus charges and one identity
' reference. Each class models one anonymous element, and a parent holds its child elements as
' properties, so the serializer walks the object tree and the element tree together. XmlAttribute
' properties become attributes, the XmlText property becomes the element text, and unmarked
' properties become child elements named after the property. Every accessor only stores or returns
' its field, so all content rules come from the serializer and the property types.
Imports System.Xml.Serialization

''' <summary>
''' Models an identity reference element with three string attributes and text content.
''' AnonymousType means the class has no named schema type of its own, so the element name comes
''' from whichever property refers to it. Serializable also allows runtime serialization, and
''' DebuggerStepThrough makes the debugger step over these accessors rather than into them.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlType(AnonymousType:=true)>  _
Public Class OrderOrderIdentitiesIdReference
    
    ''' <summary>
    ''' Backs IdRefVer. When this is Nothing, the serializer leaves the attribute out on write, and
    ''' it stays Nothing on read if the attribute is absent.
    ''' </summary>
    Private idRefVerField As String
    
    Private idRefTypeField As String
    
    ''' <summary>
    ''' The line number is held as a String, so text that is not a number still deserializes without
    ''' error; callers that need a number must convert it themselves.
    ''' </summary>
    Private idRefLineNbrField As String
    
    ''' <summary>
    ''' Holds the element text. As a String it is accepted on read without any parsing or range
    ''' check.
    ''' </summary>
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property IdRefVer() As String
        Get
            Return Me.idRefVerField
        End Get
        Set
            Me.idRefVerField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property IdRefType() As String
        Get
            Return Me.idRefTypeField
        End Get
        Set
            Me.idRefTypeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property IdRefLineNbr() As String
        Get
            Return Me.idRefLineNbrField
        End Get
        Set
            Me.idRefLineNbrField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlText binds this to the character content between the tags. For example, IdRefType="a"
    ''' with text 123 reads back as IdRefType "a" and Value "123".
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' Groups one tax details element with one tax amount element. Each is written only when its
''' property is set, because a Nothing child reference is skipped. A tax block may therefore carry
''' either part alone, and readers must test both for Nothing.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlType(AnonymousType:=true)>  _
Public Class OrderOrderTaxes
    
    Private orderTaxDetailsField As OrderOrderTaxesOrderTaxDetails
    
    Private orderTaxAmountField As OrderOrderTaxesOrderTaxAmount
    
    ''' <summary>
    ''' Unmarked, so it maps to a child element named OrderTaxDetails whose content is read into a
    ''' new OrderOrderTaxesOrderTaxDetails.
    ''' </summary>
    Public Property OrderTaxDetails() As OrderOrderTaxesOrderTaxDetails
        Get
            Return Me.orderTaxDetailsField
        End Get
        Set
            Me.orderTaxDetailsField = value
        End Set
    End Property
    
    Public Property OrderTaxAmount() As OrderOrderTaxesOrderTaxAmount
        Get
            Return Me.orderTaxAmountField
        End Get
        Set
            Me.orderTaxAmountField = value
        End Set
    End Property
End Class

''' <summary>
''' Holds three child elements (tax type, account identification and rate) plus three string
''' attributes on the details element itself. The children keep their own attributes and text in the
''' classes that follow.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlType(AnonymousType:=true)>  _
Public Class OrderOrderTaxesOrderTaxDetails
    
    Private orderTaxTypeField As OrderOrderTaxesOrderTaxDetailsOrderTaxType
    
    Private orderTaxAccountIdentificationField As OrderOrderTaxesOrderTaxDetailsOrderTaxAccountIdentification
    
    Private orderTaxRateField As OrderOrderTaxesOrderTaxDetailsOrderTaxRate
    
    ''' <summary>
    ''' OrderTaxFunction, OrderTaxCategoryCode and OrderPartyTaxIDNumber are free strings, so the
    ''' serializer enforces no code list or format on them. Any value check has to happen in the
    ''' calling code.
    ''' </summary>
    Private orderTaxFunctionField As String
    
    Private orderTaxCategoryCodeField As String
    
    Private orderPartyTaxIDNumberField As String
    
    ''' <summary>
    ''' Has no XmlAttribute or XmlElement marker, so the child element takes the property name
    ''' OrderTaxType.
    ''' </summary>
    Public Property OrderTaxType() As OrderOrderTaxesOrderTaxDetailsOrderTaxType
        Get
            Return Me.orderTaxTypeField
        End Get
        Set
            Me.orderTaxTypeField = value
        End Set
    End Property
    
    Public Property OrderTaxAccountIdentification() As OrderOrderTaxesOrderTaxDetailsOrderTaxAccountIdentification
        Get
            Return Me.orderTaxAccountIdentificationField
        End Get
        Set
            Me.orderTaxAccountIdentificationField = value
        End Set
    End Property
    
    Public Property OrderTaxRate() As OrderOrderTaxesOrderTaxDetailsOrderTaxRate
        Get
            Return Me.orderTaxRateField
        End Get
        Set
            Me.orderTaxRateField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlAttribute places this on the details element itself, not on a child, so it sits beside
    ''' the three child elements rather than inside them.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrderTaxFunction() As String
        Get
            Return Me.orderTaxFunctionField
        End Get
        Set
            Me.orderTaxFunctionField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrderTaxCategoryCode() As String
        Get
            Return Me.orderTaxCategoryCodeField
        End Get
        Set
            Me.orderTaxCategoryCodeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrderPartyTaxIDNumber() As String
        Get
            Return Me.orderPartyTaxIDNumberField
        End Get
        Set
            Me.orderPartyTaxIDNumberField = value
        End Set
    End Property
End Class

''' <summary>
''' Tax type element that pairs an OrderTaxTypeCode attribute with free element text. Both parts are
''' independent strings, and neither is required by the code.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlType(AnonymousType:=true)>  _
Public Class OrderOrderTaxesOrderTaxDetailsOrderTaxType
    
    Private orderTaxTypeCodeField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrderTaxTypeCode() As String
        Get
            Return Me.orderTaxTypeCodeField
        End Get
        Set
            Me.orderTaxTypeCodeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The element text is kept as a String, so any content is accepted without conversion.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' Tax account element with an OrderTaxAccountID attribute and string text. The serializer does not
''' check whether the two values relate to each other.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlType(AnonymousType:=true)>  _
Public Class OrderOrderTaxesOrderTaxDetailsOrderTaxAccountIdentification
    
    Private orderTaxAccountIDField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrderTaxAccountID() As String
        Get
            Return Me.orderTaxAccountIDField
        End Get
        Set
            Me.orderTaxAccountIDField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Element text of the account identification, stored unparsed.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' Tax rate element with two identifier attributes and the rate as text. Because Value is a String,
''' not a Decimal, a rate such as 19.5 is kept exactly as written. A non-numeric rate also
''' deserializes without error, so convert it explicitly before using it in arithmetic.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlType(AnonymousType:=true)>  _
Public Class OrderOrderTaxesOrderTaxDetailsOrderTaxRate
    
    Private orderTaxRateIDField As String
    
    Private orderTaxRateBasisIDField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrderTaxRateID() As String
        Get
            Return Me.orderTaxRateIDField
        End Get
        Set
            Me.orderTaxRateIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrderTaxRateBasisID() As String
        Get
            Return Me.orderTaxRateBasisIDField
        End Get
        Set
            Me.orderTaxRateBasisIDField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The text stays a String here, unlike OrderTaxAmount.Value, which is a Decimal. Code that
    ''' combines the rate with the amount must parse this first.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' Tax amount element with type and currency attributes and a Decimal text value. The text must
''' parse as an XML decimal: 12.50 parses, but 12,50, text with letters, or an empty element makes
''' deserialization throw an InvalidOperationException.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlType(AnonymousType:=true)>  _
Public Class OrderOrderTaxesOrderTaxAmount
    
    Private orderTaxAmountTypeField As String
    
    ''' <summary>
    ''' The currency is a free string attribute. Nothing ties it to the currencies in
    ''' OrderOrderCurrencies, so any consistency check is left to callers.
    ''' </summary>
    Private orderTaxAmountCurrencyField As String
    
    ''' <summary>
    ''' Decimal is a value type, so a new instance holds 0. With no Specified flag, its text is
    ''' always written, even when never set.
    ''' </summary>
    Private valueField As Decimal
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrderTaxAmountType() As String
        Get
            Return Me.orderTaxAmountTypeField
        End Get
        Set
            Me.orderTaxAmountTypeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrderTaxAmountCurrency() As String
        Get
            Return Me.orderTaxAmountCurrencyField
        End Get
        Set
            Me.orderTaxAmountCurrencyField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlText on a Decimal property makes the serializer convert in both directions with the
    ''' invariant XML number format, which uses a period as the decimal separator whatever the
    ''' machine culture.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As Decimal
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' Wrapper element with a single OrderCurrency child. A Nothing child is simply not written, and a
''' missing child reads back as Nothing.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlType(AnonymousType:=true)>  _
Public Class OrderOrderCurrencies
    
    Private orderCurrencyField As OrderOrderCurrenciesOrderCurrency
    
    Public Property OrderCurrency() As OrderOrderCurrenciesOrderCurrency
        Get
            Return Me.orderCurrencyField
        End Get
        Set
            Me.orderCurrencyField = value
        End Set
    End Property
End Class

''' <summary>
''' Currency element holding two currency child elements and an optional exchange rate. Only the
''' rate uses the Specified pattern; the two currency children are optional by being references that
''' may be Nothing.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlType(AnonymousType:=true)>  _
Public Class OrderOrderCurrenciesOrderCurrency
    
    Private orderCurrency1Field As OrderOrderCurrenciesOrderCurrencyOrderCurrency1
    
    Private orderCurrency2Field As OrderOrderCurrenciesOrderCurrencyOrderCurrency2
    
    ''' <summary>
    ''' Holds the exchange rate, which is 0 until set. Whether the rate is written depends on the
    ''' flag below, not on this value, so a genuine rate of 0 can still be sent.
    ''' </summary>
    Private orderCurrencyExchangeRateField As Decimal
    
    ''' <summary>
    ''' Linked to the rate by the serializer's Specified naming pattern. On write, the rate element
    ''' is emitted only when this flag is True; on read, the serializer sets it to True when the
    ''' element is present. For example, setting the rate to 1.25 while leaving this False produces
    ''' no rate element at all.
    ''' </summary>
    Private orderCurrencyExchangeRateFieldSpecified As Boolean
    
    Public Property OrderCurrency1() As OrderOrderCurrenciesOrderCurrencyOrderCurrency1
        Get
            Return Me.orderCurrency1Field
        End Get
        Set
            Me.orderCurrency1Field = value
        End Set
    End Property
    
    Public Property OrderCurrency2() As OrderOrderCurrenciesOrderCurrencyOrderCurrency2
        Get
            Return Me.orderCurrency2Field
        End Get
        Set
            Me.orderCurrency2Field = value
        End Set
    End Property
    
    ''' <summary>
    ''' Unmarked Decimal, so it becomes a child element whose text must parse as a decimal on read.
    ''' Its presence is governed by OrderCurrencyExchangeRateSpecified.
    ''' </summary>
    Public Property OrderCurrencyExchangeRate() As Decimal
        Get
            Return Me.orderCurrencyExchangeRateField
        End Get
        Set
            Me.orderCurrencyExchangeRateField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps the flag out of the XML, so it only controls the rate element. Renaming
    ''' either member breaks the pairing, because the serializer matches them by name.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property OrderCurrencyExchangeRateSpecified() As Boolean
        Get
            Return Me.orderCurrencyExchangeRateFieldSpecified
        End Get
        Set
            Me.orderCurrencyExchangeRateFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' First currency element, with an OrderCur1Code string attribute and Decimal text. The decimal
''' parsing rules apply, so non-numeric or empty text makes deserialization throw.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlType(AnonymousType:=true)>  _
Public Class OrderOrderCurrenciesOrderCurrencyOrderCurrency1
    
    Private orderCur1CodeField As String
    
    ''' <summary>
    ''' Starts at 0, and because it is a value type the text is always written, even if never
    ''' assigned.
    ''' </summary>
    Private valueField As Decimal
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrderCur1Code() As String
        Get
            Return Me.orderCur1CodeField
        End Get
        Set
            Me.orderCur1CodeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As Decimal
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' Second currency element, built the same way as OrderCurrency1 but as its own class, since each
''' anonymous element gets one type. Its text must also parse as a decimal.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlType(AnonymousType:=true)>  _
Public Class OrderOrderCurrenciesOrderCurrencyOrderCurrency2
    
    Private orderCur2CodeField As String
    
    ''' <summary>
    ''' Starts at 0 and is always serialized, like the value of the first currency.
    ''' </summary>
    Private valueField As Decimal
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrderCur2Code() As String
        Get
            Return Me.orderCur2CodeField
        End Get
        Set
            Me.orderCur2CodeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As Decimal
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' Payment terms block with one term, a pay date, a percentage and an amount. Each is a child
''' element named after its property and is skipped on write when Nothing.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlType(AnonymousType:=true)>  _
Public Class OrderOrderPaymentTerms
    
    Private orderPaymentTermField As OrderOrderPaymentTermsOrderPaymentTerm
    
    ''' <summary>
    ''' The pay date is a plain String child element, so no date format is checked or converted. The
    ''' text arrives unchanged, and callers must parse it themselves, choosing the format
    ''' explicitly.
    ''' </summary>
    Private orderPayDateField As String
    
    Private orderPayTermPercentField As OrderOrderPaymentTermsOrderPayTermPercent
    
    Private orderPayTermAmountField As OrderOrderPaymentTermsOrderPayTermAmount
    
    Public Property OrderPaymentTerm() As OrderOrderPaymentTermsOrderPaymentTerm
        Get
            Return Me.orderPaymentTermField
        End Get
        Set
            Me.orderPaymentTermField = value
        End Set
    End Property
    
    Public Property OrderPayDate() As String
        Get
            Return Me.orderPayDateField
        End Get
        Set
            Me.orderPayDateField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Child element whose Decimal text must parse on read. See
    ''' OrderOrderPaymentTermsOrderPayTermPercent.
    ''' </summary>
    Public Property OrderPayTermPercent() As OrderOrderPaymentTermsOrderPayTermPercent
        Get
            Return Me.orderPayTermPercentField
        End Get
        Set
            Me.orderPayTermPercentField = value
        End Set
    End Property
    
    Public Property OrderPayTermAmount() As OrderOrderPaymentTermsOrderPayTermAmount
        Get
            Return Me.orderPayTermAmountField
        End Get
        Set
            Me.orderPayTermAmountField = value
        End Set
    End Property
End Class

''' <summary>
''' One payment term, made up of a description element and a time element, plus a PTType string
''' attribute on the term element itself.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlType(AnonymousType:=true)>  _
Public Class OrderOrderPaymentTermsOrderPaymentTerm
    
    Private payTermDescField As OrderOrderPaymentTermsOrderPaymentTermPayTermDesc
    
    Private payTermTimeField As OrderOrderPaymentTermsOrderPaymentTermPayTermTime
    
    ''' <summary>
    ''' Stored as an unchecked string attribute. It is omitted on write when Nothing.
    ''' </summary>
    Private pTTypeField As String
    
    Public Property PayTermDesc() As OrderOrderPaymentTermsOrderPaymentTermPayTermDesc
        Get
            Return Me.payTermDescField
        End Get
        Set
            Me.payTermDescField = value
        End Set
    End Property
    
    Public Property PayTermTime() As OrderOrderPaymentTermsOrderPaymentTermPayTermTime
        Get
            Return Me.payTermTimeField
        End Get
        Set
            Me.payTermTimeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PTType() As String
        Get
            Return Me.pTTypeField
        End Get
        Set
            Me.pTTypeField = value
        End Set
    End Property
End Class

''' <summary>
''' Term description element with a PTDId attribute and string text, both kept unchanged.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlType(AnonymousType:=true)>  _
Public Class OrderOrderPaymentTermsOrderPaymentTermPayTermDesc
    
    Private pTDIdField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PTDId() As String
        Get
            Return Me.pTDIdField
        End Get
        Set
            Me.pTDIdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' Term time element with two string attributes and a Byte as text. The Byte type limits the value
''' to 0 through 255, so 30 reads fine, but 365 or -1 makes deserialization throw an
''' InvalidOperationException instead of truncating.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlType(AnonymousType:=true)>  _
Public Class OrderOrderPaymentTermsOrderPaymentTermPayTermTime
    
    Private pTTRefField As String
    
    Private pTTPeriodField As String
    
    ''' <summary>
    ''' Byte is a value type, so an unset instance serializes its text as 0.
    ''' </summary>
    Private valueField As Byte
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PTTRef() As String
        Get
            Return Me.pTTRefField
        End Get
        Set
            Me.pTTRefField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PTTPeriod() As String
        Get
            Return Me.pTTPeriodField
        End Get
        Set
            Me.pTTPeriodField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlText on a Byte property parses the text as an unsigned byte. Widening the type would
    ''' change which documents are accepted.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As Byte
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' Percentage element with a PTPercentType attribute and Decimal text. The value is stored as
''' written, for example 2.5, and is not divided by 100 anywhere in this code.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlType(AnonymousType:=true)>  _
Public Class OrderOrderPaymentTermsOrderPayTermPercent
    
    Private pTPercentTypeField As String
    
    ''' <summary>
    ''' Starts at 0 and is always written, because there is no Specified flag for the text.
    ''' </summary>
    Private valueField As Decimal
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PTPercentType() As String
        Get
            Return Me.pTPercentTypeField
        End Get
        Set
            Me.pTPercentTypeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As Decimal
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' Payment amount element with PTAType and PTACur string attributes and Decimal text. The text
''' follows the same parse rules as the tax amount.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlType(AnonymousType:=true)>  _
Public Class OrderOrderPaymentTermsOrderPayTermAmount
    
    Private pTATypeField As String
    
    Private pTACurField As String
    
    ''' <summary>
    ''' Starts at 0 until set or read. Invalid decimal text fails the whole deserialization, not
    ''' just this field.
    ''' </summary>
    Private valueField As Decimal
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PTAType() As String
        Get
            Return Me.pTATypeField
        End Get
        Set
            Me.pTATypeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PTACur() As String
        Get
            Return Me.pTACurField
        End Get
        Set
            Me.pTACurField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As Decimal
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' Transport block with six optional child elements, each held as a reference that is Nothing
''' unless set or read. Only the children that are set are written, so readers must check each one
''' for Nothing.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlType(AnonymousType:=true)>  _
Public Class OrderOrderTransportDetails
    
    Private orderTransportDetailsField As OrderOrderTransportDetailsOrderTransportDetails
    
    Private orderTransportModeField As OrderOrderTransportDetailsOrderTransportMode
    
    Private orderTransportMeansTypeField As OrderOrderTransportDetailsOrderTransportMeansType
    
    Private orderTransportMeansField As OrderOrderTransportDetailsOrderTransportMeans
    
    Private orderTransportCarrierField As OrderOrderTransportDetailsOrderTransportCarrier
    
    Private orderTransportReasonField As OrderOrderTransportDetailsOrderTransportReason
    
    ''' <summary>
    ''' Maps to a child element named OrderTransportDetails, typed by the separate class
    ''' OrderOrderTransportDetailsOrderTransportDetails. The similar names are easy to mix up when
    ''' editing.
    ''' </summary>
    Public Property OrderTransportDetails() As OrderOrderTransportDetailsOrderTransportDetails
        Get
            Return Me.orderTransportDetailsField
        End Get
        Set
            Me.orderTransportDetailsField = value
        End Set
    End Property
    
    Public Property OrderTransportMode() As OrderOrderTransportDetailsOrderTransportMode
        Get
            Return Me.orderTransportModeField
        End Get
        Set
            Me.orderTransportModeField = value
        End Set
    End Property
    
    Public Property OrderTransportMeansType() As OrderOrderTransportDetailsOrderTransportMeansType
        Get
            Return Me.orderTransportMeansTypeField
        End Get
        Set
            Me.orderTransportMeansTypeField = value
        End Set
    End Property
    
    Public Property OrderTransportMeans() As OrderOrderTransportDetailsOrderTransportMeans
        Get
            Return Me.orderTransportMeansField
        End Get
        Set
            Me.orderTransportMeansField = value
        End Set
    End Property
    
    Public Property OrderTransportCarrier() As OrderOrderTransportDetailsOrderTransportCarrier
        Get
            Return Me.orderTransportCarrierField
        End Get
        Set
            Me.orderTransportCarrierField = value
        End Set
    End Property
    
    Public Property OrderTransportReason() As OrderOrderTransportDetailsOrderTransportReason
        Get
            Return Me.orderTransportReasonField
        End Get
        Set
            Me.orderTransportReasonField = value
        End Set
    End Property
End Class

''' <summary>
''' Inner transport details element with an OrderTransportStage string attribute and string text.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlType(AnonymousType:=true)>  _
Public Class OrderOrderTransportDetailsOrderTransportDetails
    
    Private orderTransportStageField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrderTransportStage() As String
        Get
            Return Me.orderTransportStageField
        End Get
        Set
            Me.orderTransportStageField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' Transport mode element pairing an OrderTransportModeCode attribute with string text. No code
''' list is enforced.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlType(AnonymousType:=true)>  _
Public Class OrderOrderTransportDetailsOrderTransportMode
    
    Private orderTransportModeCodeField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrderTransportModeCode() As String
        Get
            Return Me.orderTransportModeCodeField
        End Get
        Set
            Me.orderTransportModeCodeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' Means type element with an OrderTransportMeansTypeID attribute and string text.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlType(AnonymousType:=true)>  _
Public Class OrderOrderTransportDetailsOrderTransportMeansType
    
    Private orderTransportMeansTypeIDField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrderTransportMeansTypeID() As String
        Get
            Return Me.orderTransportMeansTypeIDField
        End Get
        Set
            Me.orderTransportMeansTypeIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' Transport means element with ID and country attributes and string text. The country is a free
''' string, and its format is not checked.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlType(AnonymousType:=true)>  _
Public Class OrderOrderTransportDetailsOrderTransportMeans
    
    Private orderTransportMeansIDField As String
    
    ''' <summary>
    ''' Omitted on write when Nothing, so a means element can carry only its ID.
    ''' </summary>
    Private orderTransportMeansCountryField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrderTransportMeansID() As String
        Get
            Return Me.orderTransportMeansIDField
        End Get
        Set
            Me.orderTransportMeansIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrderTransportMeansCountry() As String
        Get
            Return Me.orderTransportMeansCountryField
        End Get
        Set
            Me.orderTransportMeansCountryField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' Carrier element with an OrderTransportCarrierID attribute and string text.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlType(AnonymousType:=true)>  _
Public Class OrderOrderTransportDetailsOrderTransportCarrier
    
    Private orderTransportCarrierIDField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrderTransportCarrierID() As String
        Get
            Return Me.orderTransportCarrierIDField
        End Get
        Set
            Me.orderTransportCarrierIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' Transport reason element with code and responsibility string attributes and string text. Each
''' part is optional and is written only when not Nothing.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlType(AnonymousType:=true)>  _
Public Class OrderOrderTransportDetailsOrderTransportReason
    
    Private orderTransportReasonCodeField As String
    
    Private orderTransportReasonResponsibilityField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrderTransportReasonCode() As String
        Get
            Return Me.orderTransportReasonCodeField
        End Get
        Set
            Me.orderTransportReasonCodeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrderTransportReasonResponsibility() As String
        Get
            Return Me.orderTransportReasonResponsibilityField
        End Get
        Set
            Me.orderTransportReasonResponsibilityField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' Wrapper for a single delivery term child. Unlike the bonus charge amounts, it is not an array,
''' so only one term is modeled here.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlType(AnonymousType:=true)>  _
Public Class OrderOrderDeliveryTerms
    
    Private orderDeliveryTermField As OrderOrderDeliveryTermsOrderDeliveryTerm
    
    ''' <summary>
    ''' Unmarked child element named OrderDeliveryTerm. It is Nothing when the element is absent on
    ''' read.
    ''' </summary>
    Public Property OrderDeliveryTerm() As OrderOrderDeliveryTermsOrderDeliveryTerm
        Get
            Return Me.orderDeliveryTermField
        End Get
        Set
            Me.orderDeliveryTermField = value
        End Set
    End Property
End Class

''' <summary>
''' Delivery term element with function and code string attributes and string text. Nothing
''' constrains which codes are used.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlType(AnonymousType:=true)>  _
Public Class OrderOrderDeliveryTermsOrderDeliveryTerm
    
    Private orderDeliveryTermsFunctionField As String
    
    Private orderDeliveryTermsCodeField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrderDeliveryTermsFunction() As String
        Get
            Return Me.orderDeliveryTermsFunctionField
        End Get
        Set
            Me.orderDeliveryTermsFunctionField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrderDeliveryTermsCode() As String
        Get
            Return Me.orderDeliveryTermsCodeField
        End Get
        Set
            Me.orderDeliveryTermsCodeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' Bonus charge block with three single child elements and two repeatable ones. The amount and tax
''' properties are arrays, so one charge can carry several amounts and several tax entries.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlType(AnonymousType:=true)>  _
Public Class OrderOrderBonusCharge
    
    Private orderBonusChargeField As OrderOrderBonusChargeOrderBonusCharge
    
    Private orderBonusChargeQuantityField As OrderOrderBonusChargeOrderBonusChargeQuantity
    
    Private orderBonusChargePercentField As OrderOrderBonusChargeOrderBonusChargePercent
    
    ''' <summary>
    ''' Nothing until set or read. On read, the serializer builds it from every
    ''' OrderBonusChargeAmount element found directly under this element; on write, a Nothing or
    ''' empty array produces no such elements.
    ''' </summary>
    Private orderBonusChargeAmountField() As OrderOrderBonusChargeOrderBonusChargeAmount
    
    ''' <summary>
    ''' Like the amount array, this holds zero or more tax entries and is Nothing when none were
    ''' read.
    ''' </summary>
    Private orderBonusChargeTaxesField() As OrderOrderBonusChargeOrderBonusChargeTaxes
    
    Public Property OrderBonusCharge() As OrderOrderBonusChargeOrderBonusCharge
        Get
            Return Me.orderBonusChargeField
        End Get
        Set
            Me.orderBonusChargeField = value
        End Set
    End Property
    
    Public Property OrderBonusChargeQuantity() As OrderOrderBonusChargeOrderBonusChargeQuantity
        Get
            Return Me.orderBonusChargeQuantityField
        End Get
        Set
            Me.orderBonusChargeQuantityField = value
        End Set
    End Property
    
    Public Property OrderBonusChargePercent() As OrderOrderBonusChargeOrderBonusChargePercent
        Get
            Return Me.orderBonusChargePercentField
        End Get
        Set
            Me.orderBonusChargePercentField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlElement on an array property writes each item as a repeated sibling element named
    ''' OrderBonusChargeAmount, with no wrapping list element. For example, three amounts become
    ''' three consecutive OrderBonusChargeAmount elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("OrderBonusChargeAmount")>  _
    Public Property OrderBonusChargeAmount() As OrderOrderBonusChargeOrderBonusChargeAmount()
        Get
            ' Returns the stored array itself, not a copy, so changing an item through the result
            ' changes this object. Resizing requires assigning a new array.
            Return Me.orderBonusChargeAmountField
        End Get
        Set
            Me.orderBonusChargeAmountField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Each tax entry is written as its own OrderBonusChargeTaxes sibling element, with no wrapper,
    ''' just like the amounts.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("OrderBonusChargeTaxes")>  _
    Public Property OrderBonusChargeTaxes() As OrderOrderBonusChargeOrderBonusChargeTaxes()
        Get
            ' Returns the stored array reference directly, so callers share it with this object.
            Return Me.orderBonusChargeTaxesField
        End Get
        Set
            Me.orderBonusChargeTaxesField = value
        End Set
    End Property
End Class
