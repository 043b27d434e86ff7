' Represents the tax account element of bonus-or-charge tax details. The account text is the
' element content, and BCTaxAccountID is written as an attribute on the same element, so the two
' strings are independent and may differ.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Serializable()>  _
Partial Public Class InvoiceInvoiceBonusChargeBonusChargeTaxesBonusChargeTaxDetailsBonusChargeTaxAccountID
    
    Private bCTaxAccountIDField As String
    
    ''' <summary>
    ''' If the text is Nothing but the object exists, the element is written with no content, and
    ''' the attribute still appears when it is set.
    ''' </summary>
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BCTaxAccountID() As String
        Get
            Return Me.bCTaxAccountIDField
        End Get
        Set
            Me.bCTaxAccountIDField = value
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
