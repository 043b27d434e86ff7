' Collects alternate identifiers for an invoice item. Four part-number strings are written as
' child elements, alongside a repeatable group of reference objects and a repeatable list of
' serial numbers. Both arrays carry XmlElementAttribute, so each entry becomes its own sibling
' element instead of being wrapped in a container element. The properties only store values, and
' none checks that the part numbers differ or are present.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Serializable()>  _
Partial Public Class InvoiceItemInfoItemAdditionalInfo
    
    ''' <summary>
    ''' Each part-number string is optional. Nothing omits the element, while an empty string still
    ''' writes an empty element.
    ''' </summary>
    Private vendorPNField As String
    
    Private buyerPNField As String
    
    Private internalPNField As String
    
    Private thirdPartyPNField As String
    
    Private itemAdditionalInfoReferencesField() As InvoiceItemInfoItemAdditionalInfoItemAdditionalInfoReferences
    
    ''' <summary>
    ''' For example, serial numbers {"A1","A2"} serialize as two SerialNumber elements in that
    ''' order. Reading XML without any SerialNumber element leaves this Nothing.
    ''' </summary>
    Private serialNumberField() As String
    
    Public Property VendorPN() As String
        Get
            Return Me.vendorPNField
        End Get
        Set
            Me.vendorPNField = value
        End Set
    End Property
    
    Public Property BuyerPN() As String
        Get
            Return Me.buyerPNField
        End Get
        Set
            Me.buyerPNField = value
        End Set
    End Property
    
    Public Property InternalPN() As String
        Get
            Return Me.internalPNField
        End Get
        Set
            Me.internalPNField = value
        End Set
    End Property
    
    Public Property ThirdPartyPN() As String
        Get
            Return Me.thirdPartyPNField
        End Get
        Set
            Me.thirdPartyPNField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Each entry is a wrapper object holding one reference, so three references mean three
    ''' ItemAdditionalInfoReferences elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("ItemAdditionalInfoReferences")>  _
    Public Property ItemAdditionalInfoReferences() As InvoiceItemInfoItemAdditionalInfoItemAdditionalInfoReferences()
        Get
            Return Me.itemAdditionalInfoReferencesField
        End Get
        Set
            Me.itemAdditionalInfoReferencesField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("SerialNumber")>  _
    Public Property SerialNumber() As String()
        Get
            Return Me.serialNumberField
        End Get
        Set
            Me.serialNumberField = value
        End Set
    End Property
End Class
