' Carries a bonus-or-charge tax amount as one XML element. The Decimal value is the element's
' text, and the two string properties become attributes on that same element. For example, type
' "T", currency "C" and value 12.50 serialize as one element with attributes BCTaxAmountType and
' BCTaxAmountCurrency and the text 12.50.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Serializable()>  _
Partial Public Class InvoiceInvoiceBonusChargeBonusChargeTaxesBonusChargeTaxAmount
    
    Private bCTaxAmountTypeField As String
    
    Private bCTaxAmountCurrencyField As String
    
    ''' <summary>
    ''' Because this is a Decimal it is never Nothing, so an unset instance writes 0. Element text
    ''' that does not parse as a decimal makes deserialization fail.
    ''' </summary>
    Private valueField As Decimal
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BCTaxAmountType() As String
        Get
            Return Me.bCTaxAmountTypeField
        End Get
        Set
            Me.bCTaxAmountTypeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BCTaxAmountCurrency() As String
        Get
            Return Me.bCTaxAmountCurrencyField
        End Get
        Set
            Me.bCTaxAmountCurrencyField = value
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
