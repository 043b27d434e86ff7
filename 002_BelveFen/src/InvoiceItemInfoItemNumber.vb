' Represents an invoice item's number as one element whose text is the number and whose ItemType
' and ItemLevel strings are attributes on it.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Serializable()>  _
Partial Public Class InvoiceItemInfoItemNumber
    
    Private itemTypeField As String
    
    ''' <summary>
    ''' ItemLevel is a String, so it is neither validated nor ordered numerically.
    ''' </summary>
    Private itemLevelField As String
    
    ''' <summary>
    ''' The number is kept as text, so leading zeros and letters survive a round trip unchanged.
    ''' </summary>
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemType() As String
        Get
            Return Me.itemTypeField
        End Get
        Set
            Me.itemTypeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemLevel() As String
        Get
            Return Me.itemLevelField
        End Get
        Set
            Me.itemLevelField = value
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
