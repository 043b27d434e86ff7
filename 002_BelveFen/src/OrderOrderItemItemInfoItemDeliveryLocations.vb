' Maps the delivery-locations part of an order item onto objects that XmlSerializer reads and
' writes. The outer class holds one child object per delivery element (three location identifiers,
' a quantity and a date) plus a LocationType attribute. Each child pairs one or more XML
' attributes with the element's text, which it keeps in Value. The classes only store what they
' are given: XmlSerializer fills them when reading a document and walks them when writing one,
' with no validation and no required call order. A child left as Nothing is not written, and a
' child element missing from the input leaves its property Nothing.
Imports System.ComponentModel
Imports System.Xml.Serialization

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemDeliveryLocations
    
    ''' <summary>
    ''' Holds the ItemDelLocationID child element. It stays Nothing until it is set or deserialized,
    ''' so check it before reading its Value.
    ''' </summary>
    Private itemDelLocationIDField As OrderOrderItemItemInfoItemDeliveryLocationsItemDelLocationID
    
    ''' <summary>
    ''' Location1ID and Location2ID each have their own type, with their own description attribute
    ''' (Location1IDDesc, Location2IDDesc), rather than sharing the type of ItemDelLocationID. Code
    ''' that handles all three identifiers therefore cannot reach them through one common type and
    ''' must handle each one separately.
    ''' </summary>
    Private itemDelLocation1IDField As OrderOrderItemItemInfoItemDeliveryLocationsItemDelLocation1ID
    
    Private itemDelLocation2IDField As OrderOrderItemItemInfoItemDeliveryLocationsItemDelLocation2ID
    
    ''' <summary>
    ''' Holds the quantity child element. Its numeric value is parsed as a decimal, unlike the
    ''' string values of the location identifiers.
    ''' </summary>
    Private itemDelQuantityField As OrderOrderItemItemInfoItemDeliveryLocationsItemDelQuantity
    
    ''' <summary>
    ''' Holds the date child element. The date itself stays text; only its DelDateType attribute is
    ''' converted to another type.
    ''' </summary>
    Private itemDelDateField As OrderOrderItemItemInfoItemDeliveryLocationsItemDelDate
    
    ''' <summary>
    ''' Because of XmlAttribute, LocationType is written as an attribute of the DeliveryLocations
    ''' element, not as a child element. When it is Nothing the attribute is left out.
    ''' </summary>
    Private locationTypeField As String
    
    '''<remarks/>
    Public Property ItemDelLocationID() As OrderOrderItemItemInfoItemDeliveryLocationsItemDelLocationID
        Get
            Return Me.itemDelLocationIDField
        End Get
        Set
            Me.itemDelLocationIDField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemDelLocation1ID() As OrderOrderItemItemInfoItemDeliveryLocationsItemDelLocation1ID
        Get
            Return Me.itemDelLocation1IDField
        End Get
        Set
            Me.itemDelLocation1IDField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemDelLocation2ID() As OrderOrderItemItemInfoItemDeliveryLocationsItemDelLocation2ID
        Get
            Return Me.itemDelLocation2IDField
        End Get
        Set
            Me.itemDelLocation2IDField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemDelQuantity() As OrderOrderItemItemInfoItemDeliveryLocationsItemDelQuantity
        Get
            Return Me.itemDelQuantityField
        End Get
        Set
            Me.itemDelQuantityField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemDelDate() As OrderOrderItemItemInfoItemDeliveryLocationsItemDelDate
        Get
            Return Me.itemDelDateField
        End Get
        Set
            Me.itemDelDateField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LocationType() As String
        Get
            Return Me.locationTypeField
        End Get
        Set
            Me.locationTypeField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemDeliveryLocationsItemDelLocationID
    
    ''' <summary>
    ''' LocationIDDesc is written as an attribute next to the identifier text in Value. Both are
    ''' plain strings, and nothing checks that the description matches the value.
    ''' </summary>
    Private locationIDDescField As String
    
    ''' <summary>
    ''' XmlText maps this string to the element's own text content. For example, the text 12 inside
    ''' the element ends up here, while the attributes go to the other properties.
    ''' </summary>
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LocationIDDesc() As String
        Get
            Return Me.locationIDDescField
        End Get
        Set
            Me.locationIDDescField = value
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
Public Class OrderOrderItemItemInfoItemDeliveryLocationsItemDelLocation1ID
    
    ''' <summary>
    ''' Same attribute-plus-text layout as ItemDelLocationID, but the serialized attribute name is
    ''' Location1IDDesc.
    ''' </summary>
    Private location1IDDescField As String
    
    ''' <summary>
    ''' Holds the text content of the Location1ID element.
    ''' </summary>
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Location1IDDesc() As String
        Get
            Return Me.location1IDDescField
        End Get
        Set
            Me.location1IDDescField = value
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
Public Class OrderOrderItemItemInfoItemDeliveryLocationsItemDelLocation2ID
    
    ''' <summary>
    ''' Same attribute-plus-text layout again, with the attribute name Location2IDDesc.
    ''' </summary>
    Private location2IDDescField As String
    
    ''' <summary>
    ''' Holds the text content of the Location2ID element.
    ''' </summary>
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Location2IDDesc() As String
        Get
            Return Me.location2IDDescField
        End Get
        Set
            Me.location2IDDescField = value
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
Public Class OrderOrderItemItemInfoItemDeliveryLocationsItemDelQuantity
    
    ''' <summary>
    ''' DelQuantityType is free text written as an attribute. No list of allowed values is enforced
    ''' here.
    ''' </summary>
    Private delQuantityTypeField As String
    
    ''' <summary>
    ''' DelQuantityUM is the unit attribute for the quantity. It is stored separately from the
    ''' number, so any code that compares quantities has to check the unit as well.
    ''' </summary>
    Private delQuantityUMField As String
    
    ''' <summary>
    ''' Value is a Decimal, so the element text must parse as an XML decimal on reading. For
    ''' example, 12.50 becomes 12.50D, while 12,5 makes the read fail. Because a Decimal cannot be
    ''' Nothing, an unset quantity stays 0 and is still written as 0, not left out.
    ''' </summary>
    Private valueField As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DelQuantityType() As String
        Get
            Return Me.delQuantityTypeField
        End Get
        Set
            Me.delQuantityTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DelQuantityUM() As String
        Get
            Return Me.delQuantityUMField
        End Get
        Set
            Me.delQuantityUMField = value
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
Public Class OrderOrderItemItemInfoItemDeliveryLocationsItemDelDate
    
    ''' <summary>
    ''' DelDateType has its own type instead of String, so the serializer converts the attribute
    ''' text through that type on both reading and writing. This differs from the free-text
    ''' attributes elsewhere in this file.
    ''' </summary>
    Private delDateTypeField As OrderOrderItemItemInfoItemDeliveryLocationsItemDelDateDelDateType
    
    ''' <summary>
    ''' The date text is kept as a String, so it is neither parsed nor format-checked on reading.
    ''' Callers that compare or sort delivery dates must parse it themselves.
    ''' </summary>
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DelDateType() As OrderOrderItemItemInfoItemDeliveryLocationsItemDelDateDelDateType
        Get
            Return Me.delDateTypeField
        End Get
        Set
            Me.delDateTypeField = value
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
