''' <summary>
''' Maps the bonus-charge section of an order document, plus an order item wrapper, onto plain
''' classes that XmlSerializer reads and writes. Each class is only private backing fields behind
''' public properties with no logic, so whatever a caller sets is exactly what gets written and
''' nothing is checked or normalised. Properties with no XML attribute become child elements holding
''' either another of these classes or a decimal, XmlAttribute properties become attributes of the
''' enclosing element, and XmlText properties become the enclosing element's text. Each decimal
''' range bound is paired with a Boolean Specified flag that decides whether the bound is written at
''' all. Reference properties left as Nothing are omitted on write, and elements absent on read
''' leave the property as Nothing.
''' </summary>
<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class OrderOrderBonusChargeOrderBonusCharge

    ''' <summary>
    ''' Child element carrying the charge identifier; if the document has no such element this stays
    ''' Nothing, so readers must check it before touching its Code or Value.
    ''' </summary>
    Private orderBonusChargeIDField As OrderOrderBonusChargeOrderBonusChargeOrderBonusChargeID

    ''' <summary>
    ''' Second child element, same shape as the identifier but qualified by its own code attribute;
    ''' it is independent of the identifier and either may be present without the other.
    ''' </summary>
    Private orderBonusChargeOtherField As OrderOrderBonusChargeOrderBonusChargeOrderBonusChargeOther

    ''' <summary>
    ''' Written as an attribute of the enclosing bonus-charge element; the string is stored verbatim
    ''' and any value, including empty, is accepted here, while Nothing drops the attribute from the
    ''' output.
    ''' </summary>
    Private orderBonusChargeTypeField As String

    Public Property OrderBonusChargeID() As OrderOrderBonusChargeOrderBonusChargeOrderBonusChargeID
        Get
            Return Me.orderBonusChargeIDField
        End Get
        Set(ByVal value As OrderOrderBonusChargeOrderBonusChargeOrderBonusChargeID)
            Me.orderBonusChargeIDField = value
        End Set
    End Property

    ''' <summary>
    ''' Serialized as a child element named after the property, because it carries no XmlAttribute
    ''' or XmlText marker.
    ''' </summary>
    Public Property OrderBonusChargeOther() As OrderOrderBonusChargeOrderBonusChargeOrderBonusChargeOther
        Get
            Return Me.orderBonusChargeOtherField
        End Get
        Set(ByVal value As OrderOrderBonusChargeOrderBonusChargeOrderBonusChargeOther)
            Me.orderBonusChargeOtherField = value
        End Set
    End Property

    ''' <summary>
    ''' The XmlAttribute marker is what makes this an attribute rather than a child element;
    ''' removing it would change the XML shape and break documents in the existing format.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property OrderBonusChargeType() As String
        Get
            Return Me.orderBonusChargeTypeField
        End Get
        Set(ByVal value As String)
            Me.orderBonusChargeTypeField = value
        End Set
    End Property
End Class

''' <summary>
''' AnonymousType:=True makes the serializer treat this class as an inline schema type, so it has no
''' XML type name of its own and is recognised only through the element that contains it.
''' </summary>
<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class OrderOrderBonusChargeOrderBonusChargeOrderBonusChargeID

    ''' <summary>
    ''' Attribute that qualifies the identifier text; it is read and written independently of Value,
    ''' so either can be set while the other stays Nothing.
    ''' </summary>
    Private orderBonusChargeDescCodeField As String

    Private valueField As String

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property OrderBonusChargeDescCode() As String
        Get
            Return Me.orderBonusChargeDescCodeField
        End Get
        Set(ByVal value As String)
            Me.orderBonusChargeDescCodeField = value
        End Set
    End Property

    ''' <summary>
    ''' Becomes the text inside the identifier element; with OrderBonusChargeDescCode "A1" and Value
    ''' "77" the serializer writes &lt;OrderBonusChargeID
    ''' OrderBonusChargeDescCode="A1"&gt;77&lt;/OrderBonusChargeID&gt;. Nothing gives an element
    ''' with no text.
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

''' <summary>
''' DebuggerStepThroughAttribute makes the debugger step over these accessors, so breakpoints inside
''' them are not reached by stepping; set them on the callers instead.
''' </summary>
<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class OrderOrderBonusChargeOrderBonusChargeOrderBonusChargeOther

    ''' <summary>
    ''' Attribute naming what kind of other charge the text denotes; like the identifier code it is
    ''' free text with no list of allowed values enforced here.
    ''' </summary>
    Private orderBonusChargeOtherCodeField As String

    Private valueField As String

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property OrderBonusChargeOtherCode() As String
        Get
            Return Me.orderBonusChargeOtherCodeField
        End Get
        Set(ByVal value As String)
            Me.orderBonusChargeOtherCodeField = value
        End Set
    End Property

    ''' <summary>
    ''' Element text for the other-charge element; a string, so whatever text appears in the
    ''' document is kept as-is with no parsing.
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

''' <summary>
''' Groups a single quantity with an optional range; both are child elements and each is omitted
''' when left as Nothing.
''' </summary>
<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class OrderOrderBonusChargeOrderBonusChargeQuantity

    ''' <summary>
    ''' Quantity child element; holds a decimal value plus its unit attribute.
    ''' </summary>
    Private orderBonusChargeQtyField As OrderOrderBonusChargeOrderBonusChargeQuantityOrderBonusChargeQty

    ''' <summary>
    ''' Range child element; its bounds use the Specified pattern, so an empty range element can be
    ''' written when neither flag is set.
    ''' </summary>
    Private orderBonusChargeRangeField As OrderOrderBonusChargeOrderBonusChargeQuantityOrderBonusChargeRange

    Public Property OrderBonusChargeQty() As OrderOrderBonusChargeOrderBonusChargeQuantityOrderBonusChargeQty
        Get
            Return Me.orderBonusChargeQtyField
        End Get
        Set(ByVal value As OrderOrderBonusChargeOrderBonusChargeQuantityOrderBonusChargeQty)
            Me.orderBonusChargeQtyField = value
        End Set
    End Property

    Public Property OrderBonusChargeRange() As OrderOrderBonusChargeOrderBonusChargeQuantityOrderBonusChargeRange
        Get
            Return Me.orderBonusChargeRangeField
        End Get
        Set(ByVal value As OrderOrderBonusChargeOrderBonusChargeQuantityOrderBonusChargeRange)
            Me.orderBonusChargeRangeField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class OrderOrderBonusChargeOrderBonusChargeQuantityOrderBonusChargeQty

    ''' <summary>
    ''' Unit-of-measure attribute for the quantity; it is not tied to the decimal value by any
    ''' check, so a value with no unit is accepted.
    ''' </summary>
    Private bonusChargeQtyUMField As String

    ''' <summary>
    ''' Value type, so it defaults to 0 and, having no Specified companion, is always written, even
    ''' when the caller never set it.
    ''' </summary>
    Private valueField As Decimal

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property BonusChargeQtyUM() As String
        Get
            Return Me.bonusChargeQtyUMField
        End Get
        Set(ByVal value As String)
            Me.bonusChargeQtyUMField = value
        End Set
    End Property

    ''' <summary>
    ''' Element text parsed as a decimal; BonusChargeQtyUM "EA" with Value 12.5 is written as
    ''' &lt;OrderBonusChargeQty BonusChargeQtyUM="EA"&gt;12.5&lt;/OrderBonusChargeQty&gt;. Empty or
    ''' non-numeric text makes deserialization fail instead of yielding 0.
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

''' <summary>
''' Optional minimum and maximum with unit and type attributes; no check keeps Min at or below Max,
''' so an inverted range is stored and written unchanged.
''' </summary>
<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class OrderOrderBonusChargeOrderBonusChargeQuantityOrderBonusChargeRange

    ''' <summary>
    ''' Because Decimal cannot be Nothing, an unset bound and a bound of 0 both read as 0; the
    ''' Specified flag below is the only way to tell them apart.
    ''' </summary>
    Private orderBonusChargeRangeMinField As Decimal

    ''' <summary>
    ''' Starts False, so a newly created range writes neither bound until a caller sets the flag as
    ''' well as the value.
    ''' </summary>
    Private orderBonusChargeRangeMinFieldSpecified As Boolean

    Private orderBonusChargeRangeMaxField As Decimal

    Private orderBonusChargeRangeMaxFieldSpecified As Boolean

    Private bonusChargeRangeUMField As String

    Private bonusChargeRangeTypeField As String

    ''' <summary>
    ''' Setting only this property is not enough to emit it: with Min 5 and MinSpecified False the
    ''' element is skipped, and with MaxSpecified True and Max 10 only
    ''' &lt;OrderBonusChargeRangeMax&gt;10&lt;/OrderBonusChargeRangeMax&gt; appears.
    ''' </summary>
    Public Property OrderBonusChargeRangeMin() As Decimal
        Get
            Return Me.orderBonusChargeRangeMinField
        End Get
        Set(ByVal value As Decimal)
            Me.orderBonusChargeRangeMinField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML; the serializer still reads it by its
    ''' Name-plus-Specified naming to decide whether to write the bound, and sets it to True when
    ''' the bound is present on read.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property OrderBonusChargeRangeMinSpecified() As Boolean
        Get
            Return Me.orderBonusChargeRangeMinFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.orderBonusChargeRangeMinFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Same rules as the minimum: written only while its Specified flag is True, and it reads as 0
    ''' when absent.
    ''' </summary>
    Public Property OrderBonusChargeRangeMax() As Decimal
        Get
            Return Me.orderBonusChargeRangeMaxField
        End Get
        Set(ByVal value As Decimal)
            Me.orderBonusChargeRangeMaxField = value
        End Set
    End Property

    ''' <summary>
    ''' Pairs with the maximum exactly as the minimum's flag pairs with the minimum; renaming either
    ''' member would break the pairing the serializer relies on.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property OrderBonusChargeRangeMaxSpecified() As Boolean
        Get
            Return Me.orderBonusChargeRangeMaxFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.orderBonusChargeRangeMaxFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Unit attribute for both bounds together; one unit covers Min and Max, so mixing units within
    ''' a range cannot be expressed.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property BonusChargeRangeUM() As String
        Get
            Return Me.bonusChargeRangeUMField
        End Get
        Set(ByVal value As String)
            Me.bonusChargeRangeUMField = value
        End Set
    End Property

    ''' <summary>
    ''' Free-text attribute classifying the range; its meaning is not interpreted anywhere in these
    ''' classes.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property BonusChargeRangeType() As String
        Get
            Return Me.bonusChargeRangeTypeField
        End Get
        Set(ByVal value As String)
            Me.bonusChargeRangeTypeField = value
        End Set
    End Property
End Class

''' <summary>
''' Percentage variant of the charge: a detail value plus an optional range, both child elements
''' that may be omitted independently.
''' </summary>
<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class OrderOrderBonusChargeOrderBonusChargePercent

    ''' <summary>
    ''' Detail child element carrying the percentage value and its type attribute.
    ''' </summary>
    Private orderBonusChargePercentDetailsField As OrderOrderBonusChargeOrderBonusChargePercentOrderBonusChargePercentDetails

    ''' <summary>
    ''' Range child element built on the same Specified-flag pattern as the quantity range.
    ''' </summary>
    Private orderBonusChargePctRangeField As OrderOrderBonusChargeOrderBonusChargePercentOrderBonusChargePctRange

    Public Property OrderBonusChargePercentDetails() As OrderOrderBonusChargeOrderBonusChargePercentOrderBonusChargePercentDetails
        Get
            Return Me.orderBonusChargePercentDetailsField
        End Get
        Set(ByVal value As OrderOrderBonusChargeOrderBonusChargePercentOrderBonusChargePercentDetails)
            Me.orderBonusChargePercentDetailsField = value
        End Set
    End Property

    Public Property OrderBonusChargePctRange() As OrderOrderBonusChargeOrderBonusChargePercentOrderBonusChargePctRange
        Get
            Return Me.orderBonusChargePctRangeField
        End Get
        Set(ByVal value As OrderOrderBonusChargeOrderBonusChargePercentOrderBonusChargePctRange)
            Me.orderBonusChargePctRangeField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class OrderOrderBonusChargeOrderBonusChargePercentOrderBonusChargePercentDetails

    ''' <summary>
    ''' Attribute describing the percentage; written only when not Nothing.
    ''' </summary>
    Private bonusChargePercentageDetailsTypeField As String

    ''' <summary>
    ''' Always written because it is a non-nullable decimal with no Specified flag, so an untouched
    ''' instance emits 0.
    ''' </summary>
    Private valueField As Decimal

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property BonusChargePercentageDetailsType() As String
        Get
            Return Me.bonusChargePercentageDetailsTypeField
        End Get
        Set(ByVal value As String)
            Me.bonusChargePercentageDetailsTypeField = value
        End Set
    End Property

    ''' <summary>
    ''' Element text parsed as a decimal; the code applies no scale, so 5 stays 5 through a read and
    ''' write round trip.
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

''' <summary>
''' Same layout as the quantity range, but for percentage bounds; Min and Max appear only when their
''' flags are True, and ordering between them is not enforced.
''' </summary>
<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class OrderOrderBonusChargeOrderBonusChargePercentOrderBonusChargePctRange

    Private orderBonusChargePctRangeMinField As Decimal

    ''' <summary>
    ''' Must be set True together with the minimum value for the minimum to be serialized.
    ''' </summary>
    Private orderBonusChargePctRangeMinFieldSpecified As Boolean

    Private orderBonusChargePctRangeMaxField As Decimal

    ''' <summary>
    ''' Must be set True together with the maximum value for the maximum to be serialized.
    ''' </summary>
    Private orderBonusChargePctRangeMaxFieldSpecified As Boolean

    ''' <summary>
    ''' Unit attribute shared by both percentage bounds.
    ''' </summary>
    Private bonusChargePctRangeUMField As String

    Private bonusChargePctRangeTypeField As String

    Public Property OrderBonusChargePctRangeMin() As Decimal
        Get
            Return Me.orderBonusChargePctRangeMinField
        End Get
        Set(ByVal value As Decimal)
            Me.orderBonusChargePctRangeMinField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property OrderBonusChargePctRangeMinSpecified() As Boolean
        Get
            Return Me.orderBonusChargePctRangeMinFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.orderBonusChargePctRangeMinFieldSpecified = value
        End Set
    End Property

    Public Property OrderBonusChargePctRangeMax() As Decimal
        Get
            Return Me.orderBonusChargePctRangeMaxField
        End Get
        Set(ByVal value As Decimal)
            Me.orderBonusChargePctRangeMaxField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property OrderBonusChargePctRangeMaxSpecified() As Boolean
        Get
            Return Me.orderBonusChargePctRangeMaxFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.orderBonusChargePctRangeMaxFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property BonusChargePctRangeUM() As String
        Get
            Return Me.bonusChargePctRangeUMField
        End Get
        Set(ByVal value As String)
            Me.bonusChargePctRangeUMField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property BonusChargePctRangeType() As String
        Get
            Return Me.bonusChargePctRangeTypeField
        End Get
        Set(ByVal value As String)
            Me.bonusChargePctRangeTypeField = value
        End Set
    End Property
End Class

''' <summary>
''' Monetary variant of the charge: an amount detail plus an optional amount range, each a child
''' element.
''' </summary>
<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class OrderOrderBonusChargeOrderBonusChargeAmount

    ''' <summary>
    ''' Detail child element carrying the amount, its type and its currency.
    ''' </summary>
    Private orderBonusChargeAmountDetailsField As OrderOrderBonusChargeOrderBonusChargeAmountOrderBonusChargeAmountDetails

    ''' <summary>
    ''' Range child element; note the abbreviated Amnt in the element and property names, which must
    ''' stay as written to match the document's element names.
    ''' </summary>
    Private orderBonusChargeAmntRangeField As OrderOrderBonusChargeOrderBonusChargeAmountOrderBonusChargeAmntRange

    Public Property OrderBonusChargeAmountDetails() As OrderOrderBonusChargeOrderBonusChargeAmountOrderBonusChargeAmountDetails
        Get
            Return Me.orderBonusChargeAmountDetailsField
        End Get
        Set(ByVal value As OrderOrderBonusChargeOrderBonusChargeAmountOrderBonusChargeAmountDetails)
            Me.orderBonusChargeAmountDetailsField = value
        End Set
    End Property

    Public Property OrderBonusChargeAmntRange() As OrderOrderBonusChargeOrderBonusChargeAmountOrderBonusChargeAmntRange
        Get
            Return Me.orderBonusChargeAmntRangeField
        End Get
        Set(ByVal value As OrderOrderBonusChargeOrderBonusChargeAmountOrderBonusChargeAmntRange)
            Me.orderBonusChargeAmntRangeField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class OrderOrderBonusChargeOrderBonusChargeAmountOrderBonusChargeAmountDetails

    ''' <summary>
    ''' Attribute classifying the amount; free text, not validated.
    ''' </summary>
    Private bonusChargeAmountTypeField As String

    ''' <summary>
    ''' Currency given as a plain string attribute; no currency code is checked or converted, and
    ''' the decimal value is kept regardless of which currency is named.
    ''' </summary>
    Private bonusChargeAmountCurField As String

    Private valueField As Decimal

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property BonusChargeAmountType() As String
        Get
            Return Me.bonusChargeAmountTypeField
        End Get
        Set(ByVal value As String)
            Me.bonusChargeAmountTypeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property BonusChargeAmountCur() As String
        Get
            Return Me.bonusChargeAmountCurField
        End Get
        Set(ByVal value As String)
            Me.bonusChargeAmountCurField = value
        End Set
    End Property

    ''' <summary>
    ''' Element text parsed as a decimal; BonusChargeAmountCur "EUR" with Value 19.99 is written as
    ''' the text 19.99 with the currency as an attribute on the same element.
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

''' <summary>
''' Amount range following the same Specified pattern; its unit and type attributes are independent
''' of the currency on the amount details.
''' </summary>
<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class OrderOrderBonusChargeOrderBonusChargeAmountOrderBonusChargeAmntRange

    Private orderBonusChargeAmntRangeMinField As Decimal

    ''' <summary>
    ''' Defaults to False, so a minimum of 0 that should appear in the XML needs this flag set
    ''' explicitly.
    ''' </summary>
    Private orderBonusChargeAmntRangeMinFieldSpecified As Boolean

    Private orderBonusChargeAmntRangeMaxField As Decimal

    ''' <summary>
    ''' Defaults to False, so a maximum of 0 that should appear in the XML needs this flag set
    ''' explicitly.
    ''' </summary>
    Private orderBonusChargeAmntRangeMaxFieldSpecified As Boolean

    Private bonusChargeAmntRangeUMField As String

    Private bonusChargeAmntRangeTypeField As String

    Public Property OrderBonusChargeAmntRangeMin() As Decimal
        Get
            Return Me.orderBonusChargeAmntRangeMinField
        End Get
        Set(ByVal value As Decimal)
            Me.orderBonusChargeAmntRangeMinField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property OrderBonusChargeAmntRangeMinSpecified() As Boolean
        Get
            Return Me.orderBonusChargeAmntRangeMinFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.orderBonusChargeAmntRangeMinFieldSpecified = value
        End Set
    End Property

    Public Property OrderBonusChargeAmntRangeMax() As Decimal
        Get
            Return Me.orderBonusChargeAmntRangeMaxField
        End Get
        Set(ByVal value As Decimal)
            Me.orderBonusChargeAmntRangeMaxField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property OrderBonusChargeAmntRangeMaxSpecified() As Boolean
        Get
            Return Me.orderBonusChargeAmntRangeMaxFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.orderBonusChargeAmntRangeMaxFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property BonusChargeAmntRangeUM() As String
        Get
            Return Me.bonusChargeAmntRangeUMField
        End Get
        Set(ByVal value As String)
            Me.bonusChargeAmntRangeUMField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property BonusChargeAmntRangeType() As String
        Get
            Return Me.bonusChargeAmntRangeTypeField
        End Get
        Set(ByVal value As String)
            Me.bonusChargeAmntRangeTypeField = value
        End Set
    End Property
End Class

''' <summary>
''' Tax part of a bonus charge: descriptive tax details plus a tax amount, both optional child
''' elements.
''' </summary>
<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class OrderOrderBonusChargeOrderBonusChargeTaxes

    ''' <summary>
    ''' Details child element grouping tax type, account and rate, each optional.
    ''' </summary>
    Private orderBonusChargeTaxDetailsField As OrderOrderBonusChargeOrderBonusChargeTaxesOrderBonusChargeTaxDetails

    ''' <summary>
    ''' Amount child element carrying a decimal tax value with type and currency attributes.
    ''' </summary>
    Private orderBonusChargeTaxAmountField As OrderOrderBonusChargeOrderBonusChargeTaxesOrderBonusChargeTaxAmount

    Public Property OrderBonusChargeTaxDetails() As OrderOrderBonusChargeOrderBonusChargeTaxesOrderBonusChargeTaxDetails
        Get
            Return Me.orderBonusChargeTaxDetailsField
        End Get
        Set(ByVal value As OrderOrderBonusChargeOrderBonusChargeTaxesOrderBonusChargeTaxDetails)
            Me.orderBonusChargeTaxDetailsField = value
        End Set
    End Property

    Public Property OrderBonusChargeTaxAmount() As OrderOrderBonusChargeOrderBonusChargeTaxesOrderBonusChargeTaxAmount
        Get
            Return Me.orderBonusChargeTaxAmountField
        End Get
        Set(ByVal value As OrderOrderBonusChargeOrderBonusChargeTaxesOrderBonusChargeTaxAmount)
            Me.orderBonusChargeTaxAmountField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class OrderOrderBonusChargeOrderBonusChargeTaxesOrderBonusChargeTaxDetails

    ''' <summary>
    ''' Three nested child elements each hold their own code attribute and text, while the three
    ''' string fields below are attributes on the details element itself.
    ''' </summary>
    Private orderBonusChargeTaxTypeField As OrderOrderBonusChargeOrderBonusChargeTaxesOrderBonusChargeTaxDetailsOrderBonusChargeTaxType

    Private orderBonusChargeTaxAccountIDField As OrderOrderBonusChargeOrderBonusChargeTaxesOrderBonusChargeTaxDetailsOrderBonusChargeTaxAccountID

    Private orderBonusChargeTaxRateField As OrderOrderBonusChargeOrderBonusChargeTaxesOrderBonusChargeTaxDetailsOrderBonusChargeTaxRate

    ''' <summary>
    ''' Attribute on the tax details element; stored and written verbatim.
    ''' </summary>
    Private bCTaxFunctionField As String

    ''' <summary>
    ''' Attribute on the tax details element; not checked against any list of tax categories.
    ''' </summary>
    Private bCTaxCategoryCodeField As String

    ''' <summary>
    ''' Attribute on the tax details element; kept as a string, so leading zeros or separators
    ''' survive a round trip.
    ''' </summary>
    Private bCPartyTaxIDNumberField As String

    Public Property OrderBonusChargeTaxType() As OrderOrderBonusChargeOrderBonusChargeTaxesOrderBonusChargeTaxDetailsOrderBonusChargeTaxType
        Get
            Return Me.orderBonusChargeTaxTypeField
        End Get
        Set(ByVal value As OrderOrderBonusChargeOrderBonusChargeTaxesOrderBonusChargeTaxDetailsOrderBonusChargeTaxType)
            Me.orderBonusChargeTaxTypeField = value
        End Set
    End Property

    Public Property OrderBonusChargeTaxAccountID() As OrderOrderBonusChargeOrderBonusChargeTaxesOrderBonusChargeTaxDetailsOrderBonusChargeTaxAccountID
        Get
            Return Me.orderBonusChargeTaxAccountIDField
        End Get
        Set(ByVal value As OrderOrderBonusChargeOrderBonusChargeTaxesOrderBonusChargeTaxDetailsOrderBonusChargeTaxAccountID)
            Me.orderBonusChargeTaxAccountIDField = value
        End Set
    End Property

    Public Property OrderBonusChargeTaxRate() As OrderOrderBonusChargeOrderBonusChargeTaxesOrderBonusChargeTaxDetailsOrderBonusChargeTaxRate
        Get
            Return Me.orderBonusChargeTaxRateField
        End Get
        Set(ByVal value As OrderOrderBonusChargeOrderBonusChargeTaxesOrderBonusChargeTaxDetailsOrderBonusChargeTaxRate)
            Me.orderBonusChargeTaxRateField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property BCTaxFunction() As String
        Get
            Return Me.bCTaxFunctionField
        End Get
        Set(ByVal value As String)
            Me.bCTaxFunctionField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property BCTaxCategoryCode() As String
        Get
            Return Me.bCTaxCategoryCodeField
        End Get
        Set(ByVal value As String)
            Me.bCTaxCategoryCodeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property BCPartyTaxIDNumber() As String
        Get
            Return Me.bCPartyTaxIDNumberField
        End Get
        Set(ByVal value As String)
            Me.bCPartyTaxIDNumberField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class OrderOrderBonusChargeOrderBonusChargeTaxesOrderBonusChargeTaxDetailsOrderBonusChargeTaxType

    ''' <summary>
    ''' Code attribute qualifying the tax type text; independent of Value.
    ''' </summary>
    Private bCTaxTypeCodeField As String

    Private valueField As String

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property BCTaxTypeCode() As String
        Get
            Return Me.bCTaxTypeCodeField
        End Get
        Set(ByVal value As String)
            Me.bCTaxTypeCodeField = value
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
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class OrderOrderBonusChargeOrderBonusChargeTaxesOrderBonusChargeTaxDetailsOrderBonusChargeTaxAccountID

    ''' <summary>
    ''' Attribute on the account element; note it shares its name with the containing property's
    ''' concept but is a separate value from the element text.
    ''' </summary>
    Private bCTaxAccountIDField As String

    Private valueField As String

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property BCTaxAccountID() As String
        Get
            Return Me.bCTaxAccountIDField
        End Get
        Set(ByVal value As String)
            Me.bCTaxAccountIDField = value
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
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class OrderOrderBonusChargeOrderBonusChargeTaxesOrderBonusChargeTaxDetailsOrderBonusChargeTaxRate

    ''' <summary>
    ''' Identifier attribute for the rate; free text.
    ''' </summary>
    Private bCTaxRateIDField As String

    ''' <summary>
    ''' Attribute naming the basis the rate applies to; free text, not interpreted here.
    ''' </summary>
    Private bCTaxRateBasisIDField As String

    ''' <summary>
    ''' The rate is held as a string rather than a decimal, so text such as "7.5" is not parsed on
    ''' read and is written back exactly as received; any arithmetic must convert it first.
    ''' </summary>
    Private valueField As String

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property BCTaxRateID() As String
        Get
            Return Me.bCTaxRateIDField
        End Get
        Set(ByVal value As String)
            Me.bCTaxRateIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property BCTaxRateBasisID() As String
        Get
            Return Me.bCTaxRateBasisIDField
        End Get
        Set(ByVal value As String)
            Me.bCTaxRateBasisIDField = value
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
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class OrderOrderBonusChargeOrderBonusChargeTaxesOrderBonusChargeTaxAmount

    ''' <summary>
    ''' Attribute classifying the tax amount; free text.
    ''' </summary>
    Private bCTaxAmountTypeField As String

    ''' <summary>
    ''' Currency of the tax amount as a plain string; it is not compared with the bonus-charge
    ''' amount currency, so the two may differ.
    ''' </summary>
    Private bCTaxAmountCurrencyField As String

    Private valueField As Decimal

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property BCTaxAmountType() As String
        Get
            Return Me.bCTaxAmountTypeField
        End Get
        Set(ByVal value As String)
            Me.bCTaxAmountTypeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property BCTaxAmountCurrency() As String
        Get
            Return Me.bCTaxAmountCurrencyField
        End Get
        Set(ByVal value As String)
            Me.bCTaxAmountCurrencyField = value
        End Set
    End Property

    ''' <summary>
    ''' Decimal element text, always written and 0 when never set; an empty or non-numeric value in
    ''' the document makes deserialization fail.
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

''' <summary>
''' Wrapper for one order item; it exposes a single child element and adds no behaviour of its own.
''' </summary>
<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class OrderOrderItem

    ''' <summary>
    ''' Only member of the item; left as Nothing, the item serializes as an empty element.
    ''' </summary>
    Private itemInfoField As OrderOrderItemItemInfo

    Public Property ItemInfo() As OrderOrderItemItemInfo
        Get
            Return Me.itemInfoField
        End Get
        Set(ByVal value As OrderOrderItemItemInfo)
            Me.itemInfoField = value
        End Set
    End Property
End Class
