' Maps the packaging part of an order item as a chain of nested objects for XmlSerializer.
' ItemPackaging holds one ItemPackage. That package holds one ItemPackageInfo, with level and type
' attributes around a decimal, and an array of ItemPackageIdentification entries. Each entry
' carries a package ID, an ID reference, a date string and an AdditionalIDs wrapper that holds one
' goods ID. Reaching a goods ID means passing four levels, any of which may be Nothing after a
' read, so each level needs a check. No member does more than get or set its value.
Imports System.ComponentModel
Imports System.Xml.Serialization

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemPackaging
    
    ''' <summary>
    ''' The only member of this class. It adds one level of nesting, which mirrors the ItemPackaging
    ''' element that wraps ItemPackage in the XML.
    ''' </summary>
    Private itemPackageField As OrderOrderItemItemInfoItemPackagingItemPackage
    
    '''<remarks/>
    Public Property ItemPackage() As OrderOrderItemItemInfoItemPackagingItemPackage
        Get
            Return Me.itemPackageField
        End Get
        Set
            Me.itemPackageField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemPackagingItemPackage
    
    ''' <summary>
    ''' Holds one info element per package, while identifications below can repeat.
    ''' </summary>
    Private itemPackageInfoField As OrderOrderItemItemInfoItemPackagingItemPackageItemPackageInfo
    
    ''' <summary>
    ''' Because of XmlElement("ItemPackageIdentification"), each entry is written as a repeated
    ''' sibling element with no wrapper. The array is Nothing when the input has none, and writing
    ''' Nothing or an empty array produces no elements.
    ''' </summary>
    Private itemPackageIdentificationField() As OrderOrderItemItemInfoItemPackagingItemPackageItemPackageIdentification
    
    '''<remarks/>
    Public Property ItemPackageInfo() As OrderOrderItemItemInfoItemPackagingItemPackageItemPackageInfo
        Get
            Return Me.itemPackageInfoField
        End Get
        Set
            Me.itemPackageInfoField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ItemPackageIdentification")>  _
    Public Property ItemPackageIdentification() As OrderOrderItemItemInfoItemPackagingItemPackageItemPackageIdentification()
        Get
            Return Me.itemPackageIdentificationField
        End Get
        Set
            Me.itemPackageIdentificationField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemPackagingItemPackageItemPackageInfo
    
    ''' <summary>
    ''' PackageLevel and PackageType are free-text attributes, and no set of allowed values is
    ''' enforced here.
    ''' </summary>
    Private packageLevelField As String
    
    Private packageTypeField As String
    
    ''' <summary>
    ''' The package count or measure is a Decimal. The element text must parse as an XML decimal on
    ''' reading, so 24 or 2.5 work but 24 pcs makes the read fail. An unset value is still written
    ''' as 0.
    ''' </summary>
    Private valueField As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PackageLevel() As String
        Get
            Return Me.packageLevelField
        End Get
        Set
            Me.packageLevelField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PackageType() As String
        Get
            Return Me.packageTypeField
        End Get
        Set
            Me.packageTypeField = value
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
Public Class OrderOrderItemItemInfoItemPackagingItemPackageItemPackageIdentification
    
    ''' <summary>
    ''' Holds the package identifier, together with the PckIDCode attribute that describes it.
    ''' </summary>
    Private itemPackageIDField As OrderOrderItemItemInfoItemPackagingItemPackageItemPackageIdentificationItemPackageID
    
    ''' <summary>
    ''' Holds a separate reference to another identifier, with its own version, code and line-number
    ''' attributes.
    ''' </summary>
    Private itemPackageIDReferenceField As OrderOrderItemItemInfoItemPackagingItemPackageItemPackageIdentificationItemPackageIDReference
    
    ''' <summary>
    ''' The package date is a plain child element kept as a String, so no date parsing or format
    ''' check happens on reading or writing.
    ''' </summary>
    Private itemPackageDateField As String
    
    ''' <summary>
    ''' A wrapper object around the goods ID. Callers must first check this property for Nothing,
    ''' then check ItemPackageGoodsID inside it.
    ''' </summary>
    Private itemPackageAdditionalIDsField As OrderOrderItemItemInfoItemPackagingItemPackageItemPackageIdentificationItemPackageAdditionalIDs
    
    '''<remarks/>
    Public Property ItemPackageID() As OrderOrderItemItemInfoItemPackagingItemPackageItemPackageIdentificationItemPackageID
        Get
            Return Me.itemPackageIDField
        End Get
        Set
            Me.itemPackageIDField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemPackageIDReference() As OrderOrderItemItemInfoItemPackagingItemPackageItemPackageIdentificationItemPackageIDReference
        Get
            Return Me.itemPackageIDReferenceField
        End Get
        Set
            Me.itemPackageIDReferenceField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemPackageDate() As String
        Get
            Return Me.itemPackageDateField
        End Get
        Set
            Me.itemPackageDateField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemPackageAdditionalIDs() As OrderOrderItemItemInfoItemPackagingItemPackageItemPackageIdentificationItemPackageAdditionalIDs
        Get
            Return Me.itemPackageAdditionalIDsField
        End Get
        Set
            Me.itemPackageAdditionalIDsField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemPackagingItemPackageItemPackageIdentificationItemPackageID
    
    ''' <summary>
    ''' PckIDCode is written as an attribute and labels the identifier text held in Value.
    ''' </summary>
    Private pckIDCodeField As String
    
    ''' <summary>
    ''' Holds the package identifier text.
    ''' </summary>
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PckIDCode() As String
        Get
            Return Me.pckIDCodeField
        End Get
        Set
            Me.pckIDCodeField = value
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
Public Class OrderOrderItemItemInfoItemPackagingItemPackageItemPackageIdentificationItemPackageIDReference
    
    ''' <summary>
    ''' All three reference properties are attributes. PckIDRefLineNbr is a String, so leading zeros
    ''' survive and non-numeric text is accepted.
    ''' </summary>
    Private pckIDRefVersionField As String
    
    Private pckIDRefCodeField As String
    
    Private pckIDRefLineNbrField As String
    
    ''' <summary>
    ''' Holds the text content of the reference element.
    ''' </summary>
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PckIDRefVersion() As String
        Get
            Return Me.pckIDRefVersionField
        End Get
        Set
            Me.pckIDRefVersionField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PckIDRefCode() As String
        Get
            Return Me.pckIDRefCodeField
        End Get
        Set
            Me.pckIDRefCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PckIDRefLineNbr() As String
        Get
            Return Me.pckIDRefLineNbrField
        End Get
        Set
            Me.pckIDRefLineNbrField = value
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
Public Class OrderOrderItemItemInfoItemPackagingItemPackageItemPackageIdentificationItemPackageAdditionalIDs
    
    ''' <summary>
    ''' The only member of this wrapper; it holds one goods ID, not a list.
    ''' </summary>
    Private itemPackageGoodsIDField As OrderOrderItemItemInfoItemPackagingItemPackageItemPackageIdentificationItemPackageAdditionalIDsItemPackageGoodsID
    
    '''<remarks/>
    Public Property ItemPackageGoodsID() As OrderOrderItemItemInfoItemPackagingItemPackageItemPackageIdentificationItemPackageAdditionalIDsItemPackageGoodsID
        Get
            Return Me.itemPackageGoodsIDField
        End Get
        Set
            Me.itemPackageGoodsIDField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemPackagingItemPackageItemPackageIdentificationItemPackageAdditionalIDsItemPackageGoodsID
    
    ''' <summary>
    ''' PckGoodIDCodeType is written as an attribute and says which coding scheme the goods ID in
    ''' Value follows. Nothing checks that Value fits that scheme.
    ''' </summary>
    Private pckGoodIDCodeTypeField As String
    
    ''' <summary>
    ''' Holds the goods identifier text.
    ''' </summary>
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PckGoodIDCodeType() As String
        Get
            Return Me.pckGoodIDCodeTypeField
        End Get
        Set
            Me.pckGoodIDCodeTypeField = value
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
