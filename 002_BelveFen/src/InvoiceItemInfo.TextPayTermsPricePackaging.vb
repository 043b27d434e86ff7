' Maps the item-level text, quantity-difference reason, payment-terms, price, reference and
' packaging parts of an invoice line's XML to plain objects that XmlSerializer reads and writes.
' Each class describes one anonymous-type node: properties marked XmlAttribute become attributes,
' the XmlText property becomes the element's text, and unmarked properties become child elements
' named after the property. Data moves down through the nesting, for example from pay terms to one
' payment term and its ID, or from packaging to its arrays of measurement and identification
' nodes. Every accessor only reads or writes its backing field, with no validation or conversion,
' so the only state is those fields. No call order is needed beyond assigning what should appear
' before serializing.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceItemInfoItemQuantityDifferencesItemQuantityDifferenceReason

    ''' <summary>
    ''' The reason code is an XmlAttribute, so a Nothing value leaves the attribute out of the
    ''' element entirely instead of writing an empty attribute. The debugger also steps over these
    ''' accessors because of the DebuggerStepThrough marker on every class here.
    ''' </summary>
    Private itemQtyDiffReasonCodeField As String

    ''' <summary>
    ''' XmlText maps the character content between the reason element's start and end tags to this
    ''' field, so the node carries one text value next to its code attribute.
    ''' </summary>
    Private valueField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ItemQtyDiffReasonCode() As String
        Get
            Return Me.itemQtyDiffReasonCodeField
        End Get
        Set(value As String)
            ' The setter stores any string unchanged, including Nothing or an empty string,
            ' because no reason code list is checked here.
            Me.itemQtyDiffReasonCodeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As string
        Get
            Return Me.valueField
        End Get
        Set(value As String)
            Me.valueField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceItemInfoItemText

    ''' <summary>
    ''' The type and language attributes qualify the free text. Both are passed through unchecked,
    ''' so whatever language tag the sender writes is kept verbatim and written back the same way.
    ''' </summary>
    Private itemTextTypeField As String

    Private itemTextLangField As String

    ''' <summary>
    ''' This is the text body of the item text element. It is the only member serialized as content,
    ''' so the text sits alongside the two attributes on one element.
    ''' </summary>
    Private valueField as String

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ItemTextType() As String
        Get
            Return Me.itemTextTypeField
        End Get
        Set(value As String)
            Me.itemTextTypeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ItemTextLang() As String
        Get
            Return Me.itemTextLangField
        End Get
        Set(value As String)
            Me.itemTextLangField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As string
        Get
            Return Me.valueField
        End Get
        Set(value As String)
            Me.valueField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceItemInfoItemPayTerms

    ''' <summary>
    ''' The four pay-terms members are unmarked, so each is written as a nested child element named
    ''' after its property. A reference-typed member left as Nothing is skipped when serializing.
    ''' </summary>
    Private itemPaymentTermField As InvoiceItemInfoItemPayTermsItemPaymentTerm

    ''' <summary>
    ''' The term date is kept as the raw string from the XML, so no date parsing or format check
    ''' happens here. Code that converts it must handle whatever format arrives.
    ''' </summary>
    Private itemPaymentTermDateField As String

    ''' <summary>
    ''' The percentage node pairs a decimal value with a type attribute. It is reached only through
    ''' this property, so a reader uses ItemPaymentTermPercentage.Value to get the number.
    ''' </summary>
    Private itemPaymentTermPercentageField As InvoiceItemInfoItemPayTermsItemPaymentTermPercentage

    ''' <summary>
    ''' The amount node type is used as-is. It is a separate child element from the percentage, and
    ''' nothing here requires either one or relates their values.
    ''' </summary>
    Private itemPaymentTermAmountField As InvoiceItemInfoItemPayTermsItemPaymentTermAmount

    '''<remarks/>
    Public Property ItemPaymentTerm() As InvoiceItemInfoItemPayTermsItemPaymentTerm
        Get
            Return Me.itemPaymentTermField
        End Get
        Set(value As InvoiceItemInfoItemPayTermsItemPaymentTerm)
            Me.itemPaymentTermField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ItemPaymentTermDate() As String
        Get
            Return Me.itemPaymentTermDateField
        End Get
        Set(value As String)
            Me.itemPaymentTermDateField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ItemPaymentTermPercentage() As InvoiceItemInfoItemPayTermsItemPaymentTermPercentage
        Get
            Return Me.itemPaymentTermPercentageField
        End Get
        Set(value As InvoiceItemInfoItemPayTermsItemPaymentTermPercentage)
            Me.itemPaymentTermPercentageField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ItemPaymentTermAmount() As InvoiceItemInfoItemPayTermsItemPaymentTermAmount
        Get
            Return Me.itemPaymentTermAmountField
        End Get
        Set(value As InvoiceItemInfoItemPayTermsItemPaymentTermAmount)
            Me.itemPaymentTermAmountField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceItemInfoItemPayTermsItemPaymentTerm
    
    ''' <summary>
    ''' The ID and time sub-elements, plus the type attribute below, describe one payment term. A
    ''' pay-terms node holds this single term through its ItemPaymentTerm property, not a list.
    ''' </summary>
    Private itemPaymentTermIDField As InvoiceItemInfoItemPayTermsItemPaymentTermItemPaymentTermID
    
    Private itemPaymentTimeField As InvoiceItemInfoItemPayTermsItemPaymentTermItemPaymentTime
    
    Private itemPaymentTermTypeField As String
    
    '''<remarks/>
    Public Property ItemPaymentTermID() As InvoiceItemInfoItemPayTermsItemPaymentTermItemPaymentTermID
        Get
            Return Me.itemPaymentTermIDField
        End Get
        Set
            ' A parameterless Set uses the implicit value argument, so this setter behaves exactly
            ' like the explicit-parameter setters in the other classes.
            Me.itemPaymentTermIDField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemPaymentTime() As InvoiceItemInfoItemPayTermsItemPaymentTermItemPaymentTime
        Get
            Return Me.itemPaymentTimeField
        End Get
        Set
            Me.itemPaymentTimeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemPaymentTermType() As String
        Get
            Return Me.itemPaymentTermTypeField
        End Get
        Set
            ' The payment term type is an attribute on the term element itself, not a child, so it
            ' appears inside the term's start tag.
            Me.itemPaymentTermTypeField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceItemInfoItemPayTermsItemPaymentTermItemPaymentTermID
    
    ''' <summary>
    ''' The ID node has a code attribute plus text content. For example, &lt;ItemPaymentTermID
    ''' ItemPaymentTermIDCode="A"&gt;30&lt;/ItemPaymentTermID&gt; deserializes to
    ''' ItemPaymentTermIDCode "A" and Value "30", both kept as strings.
    ''' </summary>
    Private itemPaymentTermIDCodeField As String
    
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemPaymentTermIDCode() As String
        Get
            Return Me.itemPaymentTermIDCodeField
        End Get
        Set
            Me.itemPaymentTermIDCodeField = value
        End Set
    End Property
    
    '''<remarks/>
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

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceItemInfoItemPayTermsItemPaymentTermPercentage

    ''' <summary>
    ''' The percentage type is an attribute, so a Nothing value omits it, while the numeric text is
    ''' always present because it is a value type.
    ''' </summary>
    Private itemPayPctTypeField As String

    ''' <summary>
    ''' The serializer parses the element text as a decimal. "2.5" becomes 2.5, while "2,5", empty
    ''' or non-numeric text makes deserialization throw instead of yielding zero.
    ''' </summary>
    Private valueField As Decimal

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ItemPayPctType() As String
        Get
            Return Me.itemPayPctTypeField
        End Get
        Set(value As String)
            Me.itemPayPctTypeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As Decimal
        Get
            Return Me.valueField
        End Get
        Set(value As Decimal)
            ' A Decimal cannot be Nothing, so an unassigned percentage node still serializes its
            ' text as 0.
            Me.valueField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceItemInfoItemPrice
    
    ''' <summary>
    ''' Net and gross prices are separate optional children. Nothing here derives one from the other
    ''' or checks that they agree, so each must be set on its own before writing.
    ''' </summary>
    Private netUnitPriceField As InvoiceItemInfoItemPriceNetUnitPrice
    
    Private grossUnitPriceField As InvoiceItemInfoItemPriceGrossUnitPrice
    
    '''<remarks/>
    Public Property NetUnitPrice() As InvoiceItemInfoItemPriceNetUnitPrice
        Get
            Return Me.netUnitPriceField
        End Get
        Set
            Me.netUnitPriceField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property GrossUnitPrice() As InvoiceItemInfoItemPriceGrossUnitPrice
        Get
            Return Me.grossUnitPriceField
        End Get
        Set
            Me.grossUnitPriceField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceItemInfoItemPriceNetUnitPrice
    
    Private netUnitPriceTypeField As String
    
    ''' <summary>
    ''' The price type and unit-of-measure attributes travel with the amount on the same element. A
    ''' Nothing string drops that attribute rather than writing it empty.
    ''' </summary>
    Private netUnitPriceUMField As String
    
    ''' <summary>
    ''' The decimal price text has no matching Specified flag. Any NetUnitPrice node that exists
    ''' therefore always carries a number, and writes 0 when the value was never assigned.
    ''' </summary>
    Private valueField As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property NetUnitPriceType() As String
        Get
            Return Me.netUnitPriceTypeField
        End Get
        Set
            Me.netUnitPriceTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property NetUnitPriceUM() As String
        Get
            Return Me.netUnitPriceUMField
        End Get
        Set
            Me.netUnitPriceUMField = value
        End Set
    End Property
    
    '''<remarks/>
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

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceItemInfoItemPriceGrossUnitPrice
    
    ''' <summary>
    ''' The gross price has the same shape as the net price: a type attribute, a unit attribute and
    ''' decimal text content.
    ''' </summary>
    Private grossUnitPriceTypeField As String
    
    Private grossUnitPriceUMField As String
    
    ''' <summary>
    ''' Parsing follows the same decimal rules as the net price. Text "19.90" reads as the value
    ''' 19.9, and non-numeric text fails deserialization rather than defaulting.
    ''' </summary>
    Private valueField As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property GrossUnitPriceType() As String
        Get
            Return Me.grossUnitPriceTypeField
        End Get
        Set
            Me.grossUnitPriceTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property GrossUnitPriceUM() As String
        Get
            Return Me.grossUnitPriceUMField
        End Get
        Set
            Me.grossUnitPriceUMField = value
        End Set
    End Property
    
    '''<remarks/>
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

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceItemInfoItemReferences

    ''' <summary>
    ''' Holds a single reference node. Leaving it Nothing omits the ItemReference element from the
    ''' written XML.
    ''' </summary>
    Private itemReferenceField As InvoiceItemInfoItemReferencesItemReference

    '''<remarks/>
    Public Property ItemReference() As InvoiceItemInfoItemReferencesItemReference
        Get
            Return Me.itemReferenceField
        End Get
        Set(value As InvoiceItemInfoItemReferencesItemReference)
            Me.itemReferenceField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceItemInfoItemReferencesItemReference
    
    ''' <summary>
    ''' Version, type, name and line-number attributes qualify the reference text. All are strings,
    ''' so a RefLineNbr of "10" is neither parsed nor range-checked.
    ''' </summary>
    Private refVerField As String

    Private refTypeField As string

    Private refNameField as String

    Private refLineNbrField As String

    ''' <summary>
    ''' The referenced identifier is the element's text content. It stays a string, so leading zeros
    ''' or letters in it are preserved exactly.
    ''' </summary>
    Private valueField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RefVer() As String
        Get
            Return Me.refVerField
        End Get
        Set(value As String)
            Me.refVerField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RefType() As string
        Get
            Return Me.refTypeField
        End Get
        Set(value As String)
            Me.refTypeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RefName() As String
        Get
            Return Me.refNameField
        End Get
        Set(value As String)
            Me.refNameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property RefLineNbr() As String
        Get
            Return Me.refLineNbrField
        End Get
        Set
            Me.refLineNbrField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set(value As String)
            Me.valueField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceItemInfoItemPackaging

    ''' <summary>
    ''' The packages summary is a single child element, while the two arrays below may each repeat
    ''' any number of times.
    ''' </summary>
    Private itemPackagesField As InvoiceItemInfoItemPackagingItemPackages

    ''' <summary>
    ''' XmlElementAttribute on an array flattens it: each entry is written as a sibling
    ''' ItemPackageMeasurements element directly under the packaging element, with no wrapping
    ''' collection element. A three-entry array yields three siblings.
    ''' </summary>
    Private itemPackageMeasurementsField() As InvoiceItemInfoItemPackagingItemPackageMeasurements

    ''' <summary>
    ''' The identification list uses the same flattening rule as the measurements, giving repeated
    ''' ItemPackageIdentification siblings in array order.
    ''' </summary>
    Private itemPackageIdentificationField() As InvoiceItemInfoItemPackagingItemPackageIdentification

    '''<remarks/>
    Public Property ItemPackages() As InvoiceItemInfoItemPackagingItemPackages
        Get
            Return Me.itemPackagesField
        End Get
        Set(value As InvoiceItemInfoItemPackagingItemPackages)
            Me.itemPackagesField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ItemPackageMeasurements")> _
    Public Property ItemPackageMeasurements() As InvoiceItemInfoItemPackagingItemPackageMeasurements()
        Get
            Return Me.itemPackageMeasurementsField
        End Get
        Set(value As InvoiceItemInfoItemPackagingItemPackageMeasurements())
            ' The setter stores the caller's array reference without copying it, so later changes
            ' to that array's entries are seen here too. Assign a new array to replace the list.
            Me.itemPackageMeasurementsField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ItemPackageIdentification")> _
    Public Property ItemPackageIdentification() As InvoiceItemInfoItemPackagingItemPackageIdentification()
        Get
            Return Me.itemPackageIdentificationField
        End Get
        Set(value As InvoiceItemInfoItemPackagingItemPackageIdentification())
            Me.itemPackageIdentificationField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceItemInfoItemPackagingItemPackages

    ''' <summary>
    ''' The package count is a Decimal element with no Specified flag, so it is always written. A
    ''' packages node built without setting it serializes an ItemNbrPackages element with text 0.
    ''' </summary>
    Private itemNbrPackagesField As Decimal

    ''' <summary>
    ''' The packaging type is a nested element with its own ID attribute and text value, not a plain
    ''' string.
    ''' </summary>
    Private itemPackagingTypeField as InvoiceItemInfoItemPackagingItemPackagesItemPackagingType

    ''' <summary>
    ''' The level and terms codes are attributes on the packages element itself, not child elements.
    ''' Nothing omits them.
    ''' </summary>
    Private itemPackagingLevelCodeField As String

    Private itemPackagingTermsCodeField as String

    '''<remarks/>
    Public Property ItemNbrPackages() As Decimal
        Get
            Return Me.itemNbrPackagesField
        End Get
        Set(value As Decimal)
            Me.itemNbrPackagesField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ItemPackagingType() As InvoiceItemInfoItemPackagingItemPackagesItemPackagingType
        Get
            Return Me.itemPackagingTypeField
        End Get
        Set(value As InvoiceItemInfoItemPackagingItemPackagesItemPackagingType)
            Me.itemPackagingTypeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ItemPackagingLevelCode() As String
        Get
            Return Me.itemPackagingLevelCodeField
        End Get
        Set(value As String)
            Me.itemPackagingLevelCodeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ItemPackagingTermsCode() As String
        Get
            Return Me.itemPackagingTermsCodeField
        End Get
        Set(value As String)
            Me.itemPackagingTermsCodeField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceItemInfoItemPackagingItemPackagesItemPackagingType

    ''' <summary>
    ''' The packaging type ID attribute and the text content are independent strings, and no lookup
    ''' ties the ID to the text.
    ''' </summary>
    Private itemPackagingTypeIDField As String

    Private valueField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ItemPackagingTypeID() As String
        Get
            Return Me.itemPackagingTypeIDField
        End Get
        Set(value As String)
            Me.itemPackagingTypeIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set(value As String)
            Me.valueField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceItemInfoItemPackagingItemPackageMeasurements
    
    ''' <summary>
    ''' Each measurements entry pairs one dimension node with one measure-unit node. The packaging
    ''' node holds an array of these entries, one per measured aspect.
    ''' </summary>
    Private itemPackageDimensionField as InvoiceItemInfoItemPackagingItemPackageMeasurementsItemPackageDimension
    
    Private itemPackageMeasureUnitField As InvoiceItemInfoItemPackagingItemPackageMeasurementsItemPackageMeasureUnit
    
    '''<remarks/>
    Public Property ItemPackageDimension() As InvoiceItemInfoItemPackagingItemPackageMeasurementsItemPackageDimension
        Get
            Return Me.itemPackageDimensionField
        End Get
        Set
            Me.itemPackageDimensionField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemPackageMeasureUnit() As InvoiceItemInfoItemPackagingItemPackageMeasurementsItemPackageMeasureUnit
        Get
            Return Me.itemPackageMeasureUnitField
        End Get
        Set
            Me.itemPackageMeasureUnitField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceItemInfoItemPackagingItemPackageMeasurementsItemPackageDimension
    
    Private itemDimensionCodeField As string
    
    ''' <summary>
    ''' The dimension code and dimension attribute are both attributes on the dimension element.
    ''' Neither is checked against a list.
    ''' </summary>
    Private itemDimensionAttributeField As String
    
    ''' <summary>
    ''' The dimension value stays a string, unlike the decimal measure value in the unit node, so no
    ''' numeric parsing happens for it.
    ''' </summary>
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemDimensionCode() As string
        Get
            Return Me.itemDimensionCodeField
        End Get
        Set
            Me.itemDimensionCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemDimensionAttribute() As String
        Get
            Return Me.itemDimensionAttributeField
        End Get
        Set
            Me.itemDimensionAttributeField = value
        End Set
    End Property
    
    '''<remarks/>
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

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceItemInfoItemPackagingItemPackageMeasurementsItemPackageMeasureUnit

    ''' <summary>
    ''' The measure value node carries the number and its unit attribute. The optional minimum and
    ''' maximum range bounds follow as separate child elements.
    ''' </summary>
    Private itemPackageMeasureUnitValueField As InvoiceItemInfoItemPackagingItemPackageMeasurementsItemPackageMeasureUnitItemPackageMeasureUnitValue

    Private itemPackageUMRangeMinField As Decimal

    ''' <summary>
    ''' XmlSerializer pairs a member named with the Specified suffix with the member it names. It
    ''' writes the minimum only when this flag is True, and sets the flag to True on reading when
    ''' the element is present.
    ''' </summary>
    Private itemPackageUMRangeMinFieldSpecified As Boolean

    ''' <summary>
    ''' The maximum works the same way. With a max of 10 and its Specified flag False, nothing is
    ''' written; setting both emits an ItemPackageUMRangeMax element with text 10.
    ''' </summary>
    Private itemPackageUMRangeMaxField As Decimal

    Private itemPackageUMRangeMaxFieldSpecified As Boolean

    '''<remarks/>
    Public Property ItemPackageMeasureUnitValue() As InvoiceItemInfoItemPackagingItemPackageMeasurementsItemPackageMeasureUnitItemPackageMeasureUnitValue
        Get
            Return Me.itemPackageMeasureUnitValueField
        End Get
        Set(value As InvoiceItemInfoItemPackagingItemPackageMeasurementsItemPackageMeasureUnitItemPackageMeasureUnitValue)
            Me.itemPackageMeasureUnitValueField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ItemPackageUMRangeMin() As Decimal
        Get
            Return Me.itemPackageUMRangeMinField
        End Get
        Set(value As Decimal)
            Me.itemPackageUMRangeMinField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ItemPackageUMRangeMinSpecified() As Boolean
        Get
            ' XmlIgnore keeps the flag itself out of the XML. The flag only controls whether
            ' ItemPackageUMRangeMin is emitted, so reading the minimum without checking it returns
            ' 0 for an absent element.
            Return Me.itemPackageUMRangeMinFieldSpecified
        End Get
        Set(value As Boolean)
            Me.itemPackageUMRangeMinFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property ItemPackageUMRangeMax() As Decimal
        Get
            Return Me.itemPackageUMRangeMaxField
        End Get
        Set(value As Decimal)
            Me.itemPackageUMRangeMaxField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ItemPackageUMRangeMaxSpecified() As Boolean
        Get
            ' When the flag is False, the maximum's stored value is ignored during writing,
            ' whatever it holds.
            Return Me.itemPackageUMRangeMaxFieldSpecified
        End Get
        Set(value As Boolean)
            Me.itemPackageUMRangeMaxFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceItemInfoItemPackagingItemPackageMeasurementsItemPackageMeasureUnitItemPackageMeasureUnitValue

    Private itemPckMeasureUMField As String

    ''' <summary>
    ''' The measure value is parsed as a decimal from the element text, with the unit in the
    ''' ItemPckMeasureUM attribute. For example, text "12.5" gives 12.5 in that unit.
    ''' </summary>
    Private valueField As Decimal

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ItemPckMeasureUM() As String
        Get
            Return Me.itemPckMeasureUMField
        End Get
        Set(value As String)
            Me.itemPckMeasureUMField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As Decimal
        Get
            Return Me.valueField
        End Get
        Set(value As Decimal)
            Me.valueField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceItemInfoItemPackagingItemPackageIdentification
    
    ''' <summary>
    ''' Identification pairs one package ID node with any number of goods ID nodes.
    ''' </summary>
    Private itemPackageIDField As InvoiceItemInfoItemPackagingItemPackageIdentificationItemPackageID
    
    ''' <summary>
    ''' Goods IDs use the same flattening: each array entry becomes a sibling ItemPackageGoodsID
    ''' element under the identification element, and Nothing writes none.
    ''' </summary>
    Private itemPackageGoodsIDField() As InvoiceItemInfoItemPackagingItemPackageIdentificationItemPackageGoodsID
    
    '''<remarks/>
    Public Property ItemPackageID() As InvoiceItemInfoItemPackagingItemPackageIdentificationItemPackageID
        Get
            Return Me.itemPackageIDField
        End Get
        Set
            Me.itemPackageIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ItemPackageGoodsID")>  _
    Public Property ItemPackageGoodsID() As InvoiceItemInfoItemPackagingItemPackageIdentificationItemPackageGoodsID()
        Get
            Return Me.itemPackageGoodsIDField
        End Get
        Set
            Me.itemPackageGoodsIDField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceItemInfoItemPackagingItemPackageIdentificationItemPackageID

    ''' <summary>
    ''' The code, type and fill-code attributes qualify the package ID text. All are plain strings,
    ''' and none is checked against the others.
    ''' </summary>
    Private itemPckIDCodeField As String

    Private itemPckIDTypeField As String

    Private itemPckFillCodeField As String

    ''' <summary>
    ''' The package identifier is the element's text, kept verbatim.
    ''' </summary>
    Private valueField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ItemPckIDCode() As String
        Get
            Return Me.itemPckIDCodeField
        End Get
        Set(value As String)
            Me.itemPckIDCodeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ItemPckIDType() As String
        Get
            Return Me.itemPckIDTypeField
        End Get
        Set(value As String)
            Me.itemPckIDTypeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ItemPckFillCode() As String
        Get
            Return Me.itemPckFillCodeField
        End Get
        Set(value As String)
            Me.itemPckFillCodeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set(value As String)
            Me.valueField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceItemInfoItemPackagingItemPackageIdentificationItemPackageGoodsID

    ''' <summary>
    ''' The code-type attribute is stored beside the goods ID text. No code list check or format
    ''' rule is applied to either value.
    ''' </summary>
    Private itemPckGoodIDCodeTypeField as String

    Private valueField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ItemPckGoodIDCodeType() As String
        Get
            Return Me.itemPckGoodIDCodeTypeField
        End Get
        Set(value As String)
            Me.itemPckGoodIDCodeTypeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set(value As String)
            ' As in every class here, the setter assigns without validation, so the serializer
            ' writes exactly what was stored.
            Me.valueField = value
        End Set
    End Property
End Class
