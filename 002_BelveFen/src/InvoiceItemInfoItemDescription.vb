' Represents one text description of an invoice item. The description is the element's text, and
' ItemDescriptionType is an attribute on the same element.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Serializable()>  _
Partial Public Class InvoiceItemInfoItemDescription
    
    Private itemDescriptionTypeField As String
    
    ''' <summary>
    ''' The parent keeps an array of these, so several descriptions may sit side by side, and
    ''' nothing here prevents two with the same type.
    ''' </summary>
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemDescriptionType() As String
        Get
            Return Me.itemDescriptionTypeField
        End Get
        Set
            Me.itemDescriptionTypeField = value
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
