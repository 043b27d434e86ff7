' Holds the rate element of bonus-or-charge tax details, with two identifying attributes and the
' rate itself as element text.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Serializable()>  _
Partial Public Class InvoiceInvoiceBonusChargeBonusChargeTaxesBonusChargeTaxDetailsBonusChargeTaxRate
    
    ''' <summary>
    ''' Written as an attribute, and left out when Nothing, as is BCTaxRateBasisID.
    ''' </summary>
    Private bCTaxRateIDField As String
    
    Private bCTaxRateBasisIDField As String
    
    ''' <summary>
    ''' The rate is kept as a String, not a number, so its text is read and written exactly as
    ''' given. Any arithmetic on it needs a caller-side parse, which can fail on non-numeric
    ''' content.
    ''' </summary>
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BCTaxRateID() As String
        Get
            Return Me.bCTaxRateIDField
        End Get
        Set
            Me.bCTaxRateIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BCTaxRateBasisID() As String
        Get
            Return Me.bCTaxRateBasisIDField
        End Get
        Set
            Me.bCTaxRateBasisIDField = value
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
