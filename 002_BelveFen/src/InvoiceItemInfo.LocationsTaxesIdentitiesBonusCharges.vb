' Defines the classes that XmlSerializer maps to and from the location, tax, identity and
' bonus/charge parts of an invoice item. Each class stands for one XML element. Parents hold
' references or arrays of child classes, so reading or writing walks down from
' InvoiceItemInfoItemLocations, InvoiceItemInfoItemTaxes, InvoiceItemInfoItemIdentities or
' InvoiceItemInfoItemBonusCharges through their nested members. None of the classes contains
' logic: every property only stores and returns its backing field, so any checking of codes,
' amounts or dates is left to callers. Leaf classes pair string XML attributes with a Value
' property that holds the element's text content.
Imports System.Xml.Serialization

''' <summary>
''' AnonymousType:=true makes XmlSerializer treat the class as a schema type with no name of its
''' own, so only the element name links it to XML. Serializable lets runtime serialization copy the
''' private fields. DebuggerStepThrough makes the debugger skip these accessors.
''' DesignerCategory("code") keeps the class out of designer view. Every class below carries the
''' same attribute set.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceItemInfoItemLocations
    
    ''' <summary>
    ''' No XmlElement name is given, so the element is named after the property. Renaming the
    ''' property changes the XML name and breaks existing documents. A Nothing value means the
    ''' ItemLocation element is left out when writing, and the field stays Nothing after reading a
    ''' document that lacks it.
    ''' </summary>
    Private itemLocationField As InvoiceItemInfoItemLocationsItemLocation
    
    ''' <summary>
    ''' XmlElement("ItemLocationQuantity") on an array writes each entry as its own
    ''' ItemLocationQuantity sibling directly inside this element, with no wrapper element. For
    ''' example, two entries produce two consecutive ItemLocationQuantity elements. On reading, the
    ''' serializer gathers every such sibling into the array. A Nothing array writes no elements.
    ''' </summary>
    Private itemLocationQuantityField() As InvoiceItemInfoItemLocationsItemLocationQuantity
    
    ''' <summary>
    ''' Kept as a plain String, so no date parsing or format check happens in either direction.
    ''' Whatever text the document holds is stored unchanged, and callers must parse it themselves
    ''' if they need a date.
    ''' </summary>
    Private itemLocationDeliveryDateField As String
    
    '''<remarks/>
    Public Property ItemLocation() As InvoiceItemInfoItemLocationsItemLocation
        Get
            Return Me.itemLocationField
        End Get
        Set
            Me.itemLocationField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ItemLocationQuantity")>  _
    Public Property ItemLocationQuantity() As InvoiceItemInfoItemLocationsItemLocationQuantity()
        Get
            ' Returns the stored array itself, so changing its items through the returned
            ' reference changes what this object serializes.
            Return Me.itemLocationQuantityField
        End Get
        Set
            Me.itemLocationQuantityField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemLocationDeliveryDate() As String
        Get
            Return Me.itemLocationDeliveryDateField
        End Get
        Set
            Me.itemLocationDeliveryDateField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceItemInfoItemLocationsItemLocation
    
    ''' <summary>
    ''' Holds three separate identifier children, each of its own class, plus one type attribute.
    ''' XmlSerializer writes child elements in the order the properties are declared, so reordering
    ''' these properties reorders the output.
    ''' </summary>
    Private itemLocationIDField As InvoiceItemInfoItemLocationsItemLocationItemLocationID
    
    Private itemLocation1IDField As InvoiceItemInfoItemLocationsItemLocationItemLocation1ID
    
    Private itemLocation2IDField As InvoiceItemInfoItemLocationsItemLocationItemLocation2ID
    
    ''' <summary>
    ''' Written as an attribute of the ItemLocation element rather than as a child element, and
    ''' omitted when Nothing.
    ''' </summary>
    Private itemLocationTypeField As String
    
    '''<remarks/>
    Public Property ItemLocationID() As InvoiceItemInfoItemLocationsItemLocationItemLocationID
        Get
            Return Me.itemLocationIDField
        End Get
        Set
            Me.itemLocationIDField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemLocation1ID() As InvoiceItemInfoItemLocationsItemLocationItemLocation1ID
        Get
            Return Me.itemLocation1IDField
        End Get
        Set
            Me.itemLocation1IDField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemLocation2ID() As InvoiceItemInfoItemLocationsItemLocationItemLocation2ID
        Get
            Return Me.itemLocation2IDField
        End Get
        Set
            Me.itemLocation2IDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemLocationType() As String
        Get
            ' The getter returns the raw string; no code restricts which type values are allowed.
            Return Me.itemLocationTypeField
        End Get
        Set
            Me.itemLocationTypeField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceItemInfoItemLocationsItemLocationItemLocationID
    
    ''' <summary>
    ''' The attribute and the text share one element. For example, ItemLocationIDDesc = "X" and
    ''' Value = "42" serialize as &lt;ItemLocationID
    ''' ItemLocationIDDesc="X"&gt;42&lt;/ItemLocationID&gt;.
    ''' </summary>
    Private itemLocationIDDescField As String
    
    ''' <summary>
    ''' XmlText makes this the element's inner text rather than a child element, so the class can
    ''' have no other child elements alongside it.
    ''' </summary>
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemLocationIDDesc() As String
        Get
            Return Me.itemLocationIDDescField
        End Get
        Set
            Me.itemLocationIDDescField = value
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceItemInfoItemLocationsItemLocationItemLocation1ID
    
    ''' <summary>
    ''' Same shape as ItemLocationID, but the attribute is named ItemLocation1IDDesc. The three
    ''' identifier classes are therefore not interchangeable, even though their members match in
    ''' type.
    ''' </summary>
    Private itemLocation1IDDescField As String
    
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemLocation1IDDesc() As String
        Get
            Return Me.itemLocation1IDDescField
        End Get
        Set
            Me.itemLocation1IDDescField = value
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceItemInfoItemLocationsItemLocationItemLocation2ID
    
    ''' <summary>
    ''' Third identifier variant, with its own attribute name ItemLocation2IDDesc. It serializes as
    ''' the ItemLocation2ID element of the parent.
    ''' </summary>
    Private itemLocation2IDDescField As String
    
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemLocation2IDDesc() As String
        Get
            Return Me.itemLocation2IDDescField
        End Get
        Set
            Me.itemLocation2IDDescField = value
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceItemInfoItemLocationsItemLocationQuantity
    
    ''' <summary>
    ''' Both descriptors of the quantity are plain attributes with no check against any list of
    ''' allowed codes.
    ''' </summary>
    Private itemLocQtyTypeField As String
    
    Private itemLocQtyUMField As String
    
    ''' <summary>
    ''' Decimal text must use XML Schema decimal form. For example, "12.5" reads as 12.5, while
    ''' "12,5" makes deserialization fail. With no matching Specified flag, the value is always
    ''' written, as "0" when never set.
    ''' </summary>
    Private valueField As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemLocQtyType() As String
        Get
            Return Me.itemLocQtyTypeField
        End Get
        Set
            Me.itemLocQtyTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemLocQtyUM() As String
        Get
            Return Me.itemLocQtyUMField
        End Get
        Set
            Me.itemLocQtyUMField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As Decimal
        Get
            ' Returns the decimal exactly as stored; no rounding or unit conversion is applied.
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceItemInfoItemTaxes
    
    ''' <summary>
    ''' Holds exactly one details object and one amount object, not arrays, so this class can
    ''' describe only a single tax line.
    ''' </summary>
    Private itemTaxDetailsField As InvoiceItemInfoItemTaxesItemTaxDetails
    
    ''' <summary>
    ''' A Nothing reference leaves the ItemTaxAmount element out of the written XML.
    ''' </summary>
    Private itemTaxAmountField As InvoiceItemInfoItemTaxesItemTaxAmount
    
    '''<remarks/>
    Public Property ItemTaxDetails() As InvoiceItemInfoItemTaxesItemTaxDetails
        Get
            Return Me.itemTaxDetailsField
        End Get
        Set
            Me.itemTaxDetailsField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemTaxAmount() As InvoiceItemInfoItemTaxesItemTaxAmount
        Get
            Return Me.itemTaxAmountField
        End Get
        Set
            Me.itemTaxAmountField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceItemInfoItemTaxesItemTaxDetails
    
    ''' <summary>
    ''' Three child objects carry element content; the three strings below are written as attributes
    ''' of ItemTaxDetails itself.
    ''' </summary>
    Private itemTaxTypeField As InvoiceItemInfoItemTaxesItemTaxDetailsItemTaxType
    
    Private itemTaxAccountIdentificationField As InvoiceItemInfoItemTaxesItemTaxDetailsItemTaxAccountIdentification
    
    Private itemTaxRateField As InvoiceItemInfoItemTaxesItemTaxDetailsItemTaxRate
    
    ''' <summary>
    ''' Function, category code and party tax number are all attributes. When Nothing, they are
    ''' omitted rather than written empty.
    ''' </summary>
    Private itemTaxFunctionField As String
    
    Private itemTaxCategoryCodeField As String
    
    ''' <summary>
    ''' Kept as text, so identifiers with leading zeros or letters survive a round trip unchanged.
    ''' </summary>
    Private itemPartyTaxIDNumberField As String
    
    '''<remarks/>
    Public Property ItemTaxType() As InvoiceItemInfoItemTaxesItemTaxDetailsItemTaxType
        Get
            Return Me.itemTaxTypeField
        End Get
        Set
            Me.itemTaxTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemTaxAccountIdentification() As InvoiceItemInfoItemTaxesItemTaxDetailsItemTaxAccountIdentification
        Get
            Return Me.itemTaxAccountIdentificationField
        End Get
        Set
            Me.itemTaxAccountIdentificationField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemTaxRate() As InvoiceItemInfoItemTaxesItemTaxDetailsItemTaxRate
        Get
            Return Me.itemTaxRateField
        End Get
        Set
            Me.itemTaxRateField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemTaxFunction() As String
        Get
            Return Me.itemTaxFunctionField
        End Get
        Set
            Me.itemTaxFunctionField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemTaxCategoryCode() As String
        Get
            Return Me.itemTaxCategoryCodeField
        End Get
        Set
            Me.itemTaxCategoryCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemPartyTaxIDNumber() As String
        Get
            Return Me.itemPartyTaxIDNumberField
        End Get
        Set
            Me.itemPartyTaxIDNumberField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceItemInfoItemTaxesItemTaxDetailsItemTaxType
    
    ''' <summary>
    ''' The type code attribute and the text Value are independent, so nothing keeps them consistent
    ''' with each other.
    ''' </summary>
    Private itemTaxTypeCodeField As String
    
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemTaxTypeCode() As String
        Get
            Return Me.itemTaxTypeCodeField
        End Get
        Set
            Me.itemTaxTypeCodeField = value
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceItemInfoItemTaxesItemTaxDetailsItemTaxAccountIdentification
    
    ''' <summary>
    ''' The account identifier attribute sits on the same element as its text Value, written as
    ''' &lt;ItemTaxAccountIdentification
    ''' ItemTaxAccountID="..."&gt;text&lt;/ItemTaxAccountIdentification&gt;.
    ''' </summary>
    Private itemTaxAccountIDField As String
    
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemTaxAccountID() As String
        Get
            Return Me.itemTaxAccountIDField
        End Get
        Set
            Me.itemTaxAccountIDField = value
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceItemInfoItemTaxesItemTaxDetailsItemTaxRate
    
    ''' <summary>
    ''' The rate ID and the basis ID are separate attributes on the ItemTaxRate element, each
    ''' omitted when Nothing.
    ''' </summary>
    Private itemTaxRateIDField As String
    
    Private itemTaxRateBasisIDField As String
    
    ''' <summary>
    ''' Unlike the amount classes, the rate text is a String, so it is never parsed. For example,
    ''' "19" and "19.0" both round-trip exactly as written, and any arithmetic needs the caller to
    ''' convert it first.
    ''' </summary>
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemTaxRateID() As String
        Get
            Return Me.itemTaxRateIDField
        End Get
        Set
            Me.itemTaxRateIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemTaxRateBasisID() As String
        Get
            Return Me.itemTaxRateBasisIDField
        End Get
        Set
            Me.itemTaxRateBasisIDField = value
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceItemInfoItemTaxesItemTaxAmount
    
    ''' <summary>
    ''' Type and currency are free-text attributes. No code ties the currency to the decimal value
    ''' or converts between currencies.
    ''' </summary>
    Private itemTaxAmountTypeField As String
    
    Private itemTaxAmountCurrencyField As String
    
    ''' <summary>
    ''' Parsed as an XML Schema decimal on reading, so text that is empty or non-numeric makes
    ''' deserialization fail instead of yielding zero.
    ''' </summary>
    Private valueField As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemTaxAmountType() As String
        Get
            Return Me.itemTaxAmountTypeField
        End Get
        Set
            Me.itemTaxAmountTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemTaxAmountCurrency() As String
        Get
            Return Me.itemTaxAmountCurrencyField
        End Get
        Set
            Me.itemTaxAmountCurrencyField = value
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceItemInfoItemIdentities
    
    ''' <summary>
    ''' One identity object plus any number of references.
    ''' </summary>
    Private itemIdentityField As InvoiceItemInfoItemIdentitiesItemIdentity
    
    ''' <summary>
    ''' Each array entry becomes a sibling ItemIdentityReference element with no wrapper. A Nothing
    ''' array writes none, and reading builds the array from all matching siblings.
    ''' </summary>
    Private itemIdentityReferenceField() As InvoiceItemInfoItemIdentitiesItemIdentityReference
    
    '''<remarks/>
    Public Property ItemIdentity() As InvoiceItemInfoItemIdentitiesItemIdentity
        Get
            Return Me.itemIdentityField
        End Get
        Set
            Me.itemIdentityField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ItemIdentityReference")>  _
    Public Property ItemIdentityReference() As InvoiceItemInfoItemIdentitiesItemIdentityReference()
        Get
            ' Returns the live array, not a copy, so edits through it affect this object.
            Return Me.itemIdentityReferenceField
        End Get
        Set
            Me.itemIdentityReferenceField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceItemInfoItemIdentitiesItemIdentity
    
    ''' <summary>
    ''' This ID is a nested object carrying its own type attribute, while the name and address parts
    ''' below are plain strings.
    ''' </summary>
    Private itemIdentityIDField As InvoiceItemInfoItemIdentitiesItemIdentityItemIdentityID
    
    ''' <summary>
    ''' These strings have no XmlAttribute, so each is written as its own child element, for example
    ''' &lt;ItemIdentityName&gt;text&lt;/ItemIdentityName&gt;, and omitted when Nothing.
    ''' </summary>
    Private itemIdentityNameField As String
    
    Private itemIdentityAddressField As String
    
    Private itemIdentityCityField As String
    
    Private itemIdentityPostalCodeField As String
    
    ''' <summary>
    ''' Stored as free text; no check is made against any country code list.
    ''' </summary>
    Private itemIdentityCountryField As String
    
    '''<remarks/>
    Public Property ItemIdentityID() As InvoiceItemInfoItemIdentitiesItemIdentityItemIdentityID
        Get
            Return Me.itemIdentityIDField
        End Get
        Set
            Me.itemIdentityIDField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemIdentityName() As String
        Get
            Return Me.itemIdentityNameField
        End Get
        Set
            Me.itemIdentityNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemIdentityAddress() As String
        Get
            Return Me.itemIdentityAddressField
        End Get
        Set
            Me.itemIdentityAddressField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemIdentityCity() As String
        Get
            Return Me.itemIdentityCityField
        End Get
        Set
            Me.itemIdentityCityField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemIdentityPostalCode() As String
        Get
            Return Me.itemIdentityPostalCodeField
        End Get
        Set
            Me.itemIdentityPostalCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemIdentityCountry() As String
        Get
            Return Me.itemIdentityCountryField
        End Get
        Set
            Me.itemIdentityCountryField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceItemInfoItemIdentitiesItemIdentityItemIdentityID
    
    ''' <summary>
    ''' The ID type attribute describes the Value text on the same element. Both are optional
    ''' strings with no link enforced between them.
    ''' </summary>
    Private itemIdentityIDTypeField As String
    
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemIdentityIDType() As String
        Get
            Return Me.itemIdentityIDTypeField
        End Get
        Set
            Me.itemIdentityIDTypeField = value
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceItemInfoItemIdentitiesItemIdentityReference
    
    ''' <summary>
    ''' Version, code and line number are all attributes of one ItemIdentityReference element, with
    ''' the referenced identifier as its text.
    ''' </summary>
    Private itemIDRefVersionField As String
    
    Private itemIDRefCodeField As String
    
    ''' <summary>
    ''' Kept as a String, so a line number is not checked to be numeric and keeps any formatting
    ''' such as leading zeros.
    ''' </summary>
    Private itemIDRefLineNbrField As String
    
    ''' <summary>
    ''' XmlText places this inside the element as text content, next to the three attributes above.
    ''' </summary>
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemIDRefVersion() As String
        Get
            Return Me.itemIDRefVersionField
        End Get
        Set
            Me.itemIDRefVersionField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemIDRefCode() As String
        Get
            Return Me.itemIDRefCodeField
        End Get
        Set
            Me.itemIDRefCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemIDRefLineNbr() As String
        Get
            Return Me.itemIDRefLineNbrField
        End Get
        Set
            Me.itemIDRefLineNbrField = value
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceItemInfoItemBonusCharges
    
    ''' <summary>
    ''' Mixes single children with two repeated ones. Only ItemBonusChargeAmount and
    ''' ItemBonusChargeTaxes carry XmlElement on arrays, so only those two may appear several times.
    ''' </summary>
    Private itemBonusChargeField As InvoiceItemInfoItemBonusChargesItemBonusCharge
    
    Private itemBonusChargeQuantityField As InvoiceItemInfoItemBonusChargesItemBonusChargeQuantity
    
    Private itemBonusChargePercentageField As InvoiceItemInfoItemBonusChargesItemBonusChargePercentage
    
    ''' <summary>
    ''' Each entry becomes its own ItemBonusChargeAmount sibling. For example, an array of three
    ''' entries writes three consecutive elements, which lets the same bonus or charge carry amounts
    ''' of different types or currencies.
    ''' </summary>
    Private itemBonusChargeAmountField() As InvoiceItemInfoItemBonusChargesItemBonusChargeAmount
    
    Private itemBonusChargeRateField As InvoiceItemInfoItemBonusChargesItemBonusChargeRate
    
    ''' <summary>
    ''' Repeated ItemBonusChargeTaxes siblings, again with no wrapper element. Nothing writes none.
    ''' </summary>
    Private itemBonusChargeTaxesField() As InvoiceItemInfoItemBonusChargesItemBonusChargeTaxes
    
    '''<remarks/>
    Public Property ItemBonusCharge() As InvoiceItemInfoItemBonusChargesItemBonusCharge
        Get
            Return Me.itemBonusChargeField
        End Get
        Set
            Me.itemBonusChargeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemBonusChargeQuantity() As InvoiceItemInfoItemBonusChargesItemBonusChargeQuantity
        Get
            Return Me.itemBonusChargeQuantityField
        End Get
        Set
            Me.itemBonusChargeQuantityField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemBonusChargePercentage() As InvoiceItemInfoItemBonusChargesItemBonusChargePercentage
        Get
            Return Me.itemBonusChargePercentageField
        End Get
        Set
            Me.itemBonusChargePercentageField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ItemBonusChargeAmount")>  _
    Public Property ItemBonusChargeAmount() As InvoiceItemInfoItemBonusChargesItemBonusChargeAmount()
        Get
            ' Returns the stored array reference directly, so callers that replace entries change
            ' the serialized output.
            Return Me.itemBonusChargeAmountField
        End Get
        Set
            Me.itemBonusChargeAmountField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemBonusChargeRate() As InvoiceItemInfoItemBonusChargesItemBonusChargeRate
        Get
            Return Me.itemBonusChargeRateField
        End Get
        Set
            Me.itemBonusChargeRateField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ItemBonusChargeTaxes")>  _
    Public Property ItemBonusChargeTaxes() As InvoiceItemInfoItemBonusChargesItemBonusChargeTaxes()
        Get
            Return Me.itemBonusChargeTaxesField
        End Get
        Set
            Me.itemBonusChargeTaxesField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceItemInfoItemBonusChargesItemBonusCharge
    
    ''' <summary>
    ''' The ID and Other children are independent objects; nothing requires exactly one of them to
    ''' be set.
    ''' </summary>
    Private itemBonusChargeIDField As InvoiceItemInfoItemBonusChargesItemBonusChargeItemBonusChargeID
    
    Private itemBonusChargeOtherField As InvoiceItemInfoItemBonusChargesItemBonusChargeItemBonusChargeOther
    
    ''' <summary>
    ''' Written as an attribute on the ItemBonusCharge element and omitted when Nothing.
    ''' </summary>
    Private itemBonusChargeTypeField As String
    
    '''<remarks/>
    Public Property ItemBonusChargeID() As InvoiceItemInfoItemBonusChargesItemBonusChargeItemBonusChargeID
        Get
            Return Me.itemBonusChargeIDField
        End Get
        Set
            Me.itemBonusChargeIDField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemBonusChargeOther() As InvoiceItemInfoItemBonusChargesItemBonusChargeItemBonusChargeOther
        Get
            Return Me.itemBonusChargeOtherField
        End Get
        Set
            Me.itemBonusChargeOtherField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBonusChargeType() As String
        Get
            Return Me.itemBonusChargeTypeField
        End Get
        Set
            Me.itemBonusChargeTypeField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceItemInfoItemBonusChargesItemBonusChargeItemBonusChargeID
    
    ''' <summary>
    ''' The description code attribute and the text Value sit on the same ItemBonusChargeID element.
    ''' </summary>
    Private itemBonusChargeDescCodeField As String
    
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBonusChargeDescCode() As String
        Get
            Return Me.itemBonusChargeDescCodeField
        End Get
        Set
            Me.itemBonusChargeDescCodeField = value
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceItemInfoItemBonusChargesItemBonusChargeItemBonusChargeOther
    
    ''' <summary>
    ''' Same attribute-plus-text shape as the ID class, but the attribute is named
    ''' ItemBonusChargeOtherCode.
    ''' </summary>
    Private itemBonusChargeOtherCodeField As String
    
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBonusChargeOtherCode() As String
        Get
            Return Me.itemBonusChargeOtherCodeField
        End Get
        Set
            Me.itemBonusChargeOtherCodeField = value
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceItemInfoItemBonusChargesItemBonusChargeQuantity
    
    ''' <summary>
    ''' Unit of measure and quantity type are free-text attributes of the ItemBonusChargeQuantity
    ''' element.
    ''' </summary>
    Private itemBCQtyUMField As String
    
    Private itemBCQtyTypeField As String
    
    ''' <summary>
    ''' Always written, as "0" when unset, because there is no Specified flag. The text must be a
    ''' valid XML Schema decimal on reading.
    ''' </summary>
    Private valueField As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBCQtyUM() As String
        Get
            Return Me.itemBCQtyUMField
        End Get
        Set
            Me.itemBCQtyUMField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBCQtyType() As String
        Get
            Return Me.itemBCQtyTypeField
        End Get
        Set
            Me.itemBCQtyTypeField = value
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceItemInfoItemBonusChargesItemBonusChargePercentage
    
    ''' <summary>
    ''' Type and basis code are attributes; neither one changes how the decimal Value is stored.
    ''' </summary>
    Private itemBCPctTypeField As String
    
    Private itemBCPctBasisCodeField As String
    
    ''' <summary>
    ''' Stored exactly as given with no scaling, so the text "5" reads back as 5. How it is read as
    ''' a percentage is up to callers.
    ''' </summary>
    Private valueField As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBCPctType() As String
        Get
            Return Me.itemBCPctTypeField
        End Get
        Set
            Me.itemBCPctTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBCPctBasisCode() As String
        Get
            Return Me.itemBCPctBasisCodeField
        End Get
        Set
            Me.itemBCPctBasisCodeField = value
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceItemInfoItemBonusChargesItemBonusChargeAmount
    
    ''' <summary>
    ''' Type and currency attributes describe the decimal Value on the same element.
    ''' </summary>
    Private itemBCAmntTypeField As String
    
    Private itemBCAmntCurrencyField As String
    
    ''' <summary>
    ''' Parsed as an XML Schema decimal, so text such as "10.00" reads as 10 and is written back as
    ''' "10", since Decimal keeps no trailing zeros.
    ''' </summary>
    Private valueField As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBCAmntType() As String
        Get
            Return Me.itemBCAmntTypeField
        End Get
        Set
            Me.itemBCAmntTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBCAmntCurrency() As String
        Get
            Return Me.itemBCAmntCurrencyField
        End Get
        Set
            Me.itemBCAmntCurrencyField = value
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceItemInfoItemBonusChargesItemBonusChargeRate
    
    ''' <summary>
    ''' Unlike the other decimals here, this element is optional: XmlSerializer writes it only when
    ''' ItemBonusChargeRatePerUnitSpecified is True.
    ''' </summary>
    Private itemBonusChargeRatePerUnitField As Decimal
    
    ''' <summary>
    ''' This is the XmlSerializer "Specified" pattern. For example, setting
    ''' ItemBonusChargeRatePerUnit = 2.5 while the flag is False writes no
    ''' ItemBonusChargeRatePerUnit element at all. Reading a document that contains the element sets
    ''' the flag to True, so callers can tell an explicit 0 from an absent element.
    ''' </summary>
    Private itemBonusChargeRatePerUnitFieldSpecified As Boolean
    
    Private itemBonusChargeRateUnitPriceField As Decimal
    
    ''' <summary>
    ''' Controls ItemBonusChargeRateUnitPrice in the same way. Set it to True whenever that price
    ''' must appear in the output.
    ''' </summary>
    Private itemBonusChargeRateUnitPriceFieldSpecified As Boolean
    
    Private itemBCRateTypeField As String
    
    Private itemBCRateUMField As String
    
    '''<remarks/>
    Public Property ItemBonusChargeRatePerUnit() As Decimal
        Get
            Return Me.itemBonusChargeRatePerUnitField
        End Get
        Set
            Me.itemBonusChargeRatePerUnitField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemBonusChargeRatePerUnitSpecified() As Boolean
        Get
            ' XmlIgnore keeps the flag itself out of the XML. It only controls whether the
            ' matching value element is written.
            Return Me.itemBonusChargeRatePerUnitFieldSpecified
        End Get
        Set
            Me.itemBonusChargeRatePerUnitFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemBonusChargeRateUnitPrice() As Decimal
        Get
            ' Without its Specified flag set, this decimal is dropped on writing, even when it is
            ' nonzero.
            Return Me.itemBonusChargeRateUnitPriceField
        End Get
        Set
            Me.itemBonusChargeRateUnitPriceField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemBonusChargeRateUnitPriceSpecified() As Boolean
        Get
            Return Me.itemBonusChargeRateUnitPriceFieldSpecified
        End Get
        Set
            Me.itemBonusChargeRateUnitPriceFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBCRateType() As String
        Get
            ' These string attributes are written whenever they are not Nothing, independent of
            ' both Specified flags.
            Return Me.itemBCRateTypeField
        End Get
        Set
            Me.itemBCRateTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBCRateUM() As String
        Get
            Return Me.itemBCRateUMField
        End Get
        Set
            Me.itemBCRateUMField = value
        End Set
    End Property
End Class
