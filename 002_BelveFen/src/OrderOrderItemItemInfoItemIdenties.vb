' Maps the identities part of an order item onto objects for XmlSerializer. The top class holds
' one ItemIdentity element and any number of ItemIdReference elements. The identity carries an
' identifier with a type attribute, plus name, address, city, post code and country as plain child
' elements. Each reference carries version, code, name and line-number attributes around a text
' value. The classes only hold values: XmlSerializer fills them on reading and walks them on
' writing.
Imports System.ComponentModel
Imports System.Xml.Serialization

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemIdenties
    
    ''' <summary>
    ''' Holds a single identity, not a list.
    ''' </summary>
    Private itemIdentityField As OrderOrderItemItemInfoItemIdentiesItemIdentity
    
    ''' <summary>
    ''' Because of XmlElement("ItemIdReference"), each array entry is written as a repeated
    ''' ItemIdReference element directly inside the parent, with no wrapper element. After a read
    ''' with no such elements the array is Nothing, so guard against that before looping. Arrays are
    ''' fixed-size, so adding a reference means building a new array and assigning it here.
    ''' </summary>
    Private itemIdReferenceField() As OrderOrderItemItemInfoItemIdentiesItemIdReference
    
    '''<remarks/>
    Public Property ItemIdentity() As OrderOrderItemItemInfoItemIdentiesItemIdentity
        Get
            Return Me.itemIdentityField
        End Get
        Set
            Me.itemIdentityField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ItemIdReference")>  _
    Public Property ItemIdReference() As OrderOrderItemItemInfoItemIdentiesItemIdReference()
        Get
            ' Returns the stored array itself, so changing its elements changes this object
            ' directly.
            Return Me.itemIdReferenceField
        End Get
        Set
            Me.itemIdReferenceField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemIdentiesItemIdentity
    
    ''' <summary>
    ''' The identifier is a child object rather than a string because it also carries the ItemIdType
    ''' attribute.
    ''' </summary>
    Private itemIdentityIDField As OrderOrderItemItemInfoItemIdentiesItemIdentityItemIdentityID
    
    ''' <summary>
    ''' These string properties have no XmlAttribute, so each is written as a child element named
    ''' after the property. For example, ItemIdCity = "Paris" produces
    ''' &lt;ItemIdCity&gt;Paris&lt;/ItemIdCity&gt;, and a Nothing value leaves the element out.
    ''' </summary>
    Private itemIdNameField As String
    
    Private itemIdAddressField As String
    
    Private itemIdCityField As String
    
    Private itemIdPostCodeField As String
    
    Private itemIdCountryField As String
    
    '''<remarks/>
    Public Property ItemIdentityID() As OrderOrderItemItemInfoItemIdentiesItemIdentityItemIdentityID
        Get
            Return Me.itemIdentityIDField
        End Get
        Set
            Me.itemIdentityIDField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemIdName() As String
        Get
            Return Me.itemIdNameField
        End Get
        Set
            Me.itemIdNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemIdAddress() As String
        Get
            Return Me.itemIdAddressField
        End Get
        Set
            Me.itemIdAddressField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemIdCity() As String
        Get
            Return Me.itemIdCityField
        End Get
        Set
            Me.itemIdCityField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemIdPostCode() As String
        Get
            Return Me.itemIdPostCodeField
        End Get
        Set
            Me.itemIdPostCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemIdCountry() As String
        Get
            Return Me.itemIdCountryField
        End Get
        Set
            Me.itemIdCountryField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemIdentiesItemIdentityItemIdentityID
    
    ''' <summary>
    ''' ItemIdType is written as an attribute and labels what kind of identifier Value holds.
    ''' Nothing here ties the two together or checks them.
    ''' </summary>
    Private itemIdTypeField As String
    
    ''' <summary>
    ''' Holds the identifier text inside the ItemIdentityID element.
    ''' </summary>
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemIdType() As String
        Get
            Return Me.itemIdTypeField
        End Get
        Set
            Me.itemIdTypeField = value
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
Public Class OrderOrderItemItemInfoItemIdentiesItemIdReference
    
    ''' <summary>
    ''' All four reference properties are written as attributes of the ItemIdReference element, and
    ''' each one is left out when it is Nothing.
    ''' </summary>
    Private itemIDRefVersionField As String
    
    Private itemIDRefCodeField As String
    
    Private idRefNameField As String
    
    ''' <summary>
    ''' The line number is kept as a String, so text such as 0010 keeps its leading zeros and is
    ''' never checked to be numeric. Sorting by it gives text order, not number order (10 sorts
    ''' before 9).
    ''' </summary>
    Private itemIDRefLineNbrField As String
    
    ''' <summary>
    ''' Holds the element's text content; the four attributes describe it.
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
    Public Property IdRefName() As String
        Get
            Return Me.idRefNameField
        End Get
        Set
            Me.idRefNameField = value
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
