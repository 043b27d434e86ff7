' Represents the tax type element of bonus-or-charge tax details. BCTaxTypeCode becomes an
' attribute and Value becomes the element's text, and both are plain strings passed through
' without checks.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Serializable()>  _
Partial Public Class InvoiceInvoiceBonusChargeBonusChargeTaxesBonusChargeTaxDetailsBonusChargeTaxType
    
    Private bCTaxTypeCodeField As String
    
    ''' <summary>
    ''' The serializer writes this as text between the element's tags, so the type code attribute
    ''' and this text always travel in one element.
    ''' </summary>
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BCTaxTypeCode() As String
        Get
            Return Me.bCTaxTypeCodeField
        End Get
        Set
            Me.bCTaxTypeCodeField = value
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
