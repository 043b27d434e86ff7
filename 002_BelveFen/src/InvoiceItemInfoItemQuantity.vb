' Holds one quantity of an invoice item, with the decimal amount as element text and the quantity
' type and unit as attributes. Example: type "Q", unit "U" and value 2.5 write one ItemQuantity
' element with those two attributes and the text 2.5.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Serializable()>  _
Partial Public Class InvoiceItemInfoItemQuantity
    
    Private itemQtyTypeField As String
    
    Private itemQtyUMField As String
    
    ''' <summary>
    ''' As a Decimal, this always writes a number, and unparseable text fails deserialization. No
    ''' unit conversion between entries happens here.
    ''' </summary>
    Private valueField As Decimal
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemQtyType() As String
        Get
            Return Me.itemQtyTypeField
        End Get
        Set
            Me.itemQtyTypeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemQtyUM() As String
        Get
            Return Me.itemQtyUMField
        End Get
        Set
            Me.itemQtyUMField = value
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
