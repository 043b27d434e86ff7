' Groups the descriptive side of a bonus-or-charge tax. Three child objects for type, account and
' rate are each serialized as a nested element carrying its own attributes and text, and three
' further strings are written as attributes on the details element itself. Reading fills these
' from XML, and writing emits only the parts that are not Nothing. No property validates or refers
' to another, so keeping the category code, rate and type consistent is left to callers.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Serializable()>  _
Partial Public Class InvoiceInvoiceBonusChargeBonusChargeTaxesBonusChargeTaxDetails
    
    ''' <summary>
    ''' The three object fields are written as child elements under their property names, and a
    ''' field left Nothing produces no element.
    ''' </summary>
    Private bonusChargeTaxTypeField As InvoiceInvoiceBonusChargeBonusChargeTaxesBonusChargeTaxDetailsBonusChargeTaxType
    
    Private bonusChargeTaxAccountIDField As InvoiceInvoiceBonusChargeBonusChargeTaxesBonusChargeTaxDetailsBonusChargeTaxAccountID
    
    Private bonusChargeTaxRateField As InvoiceInvoiceBonusChargeBonusChargeTaxesBonusChargeTaxDetailsBonusChargeTaxRate
    
    ''' <summary>
    ''' This string field and the two below become attributes of the details element rather than
    ''' children, because of XmlAttributeAttribute on their properties. A Nothing value produces no
    ''' attribute.
    ''' </summary>
    Private bCTaxFunctionField As String
    
    Private bCTaxCategoryCodeField As String
    
    Private bCPartyTaxIDNumberField As String
    
    Public Property BonusChargeTaxType() As InvoiceInvoiceBonusChargeBonusChargeTaxesBonusChargeTaxDetailsBonusChargeTaxType
        Get
            Return Me.bonusChargeTaxTypeField
        End Get
        Set
            Me.bonusChargeTaxTypeField = value
        End Set
    End Property
    
    Public Property BonusChargeTaxAccountID() As InvoiceInvoiceBonusChargeBonusChargeTaxesBonusChargeTaxDetailsBonusChargeTaxAccountID
        Get
            Return Me.bonusChargeTaxAccountIDField
        End Get
        Set
            Me.bonusChargeTaxAccountIDField = value
        End Set
    End Property
    
    Public Property BonusChargeTaxRate() As InvoiceInvoiceBonusChargeBonusChargeTaxesBonusChargeTaxDetailsBonusChargeTaxRate
        Get
            Return Me.bonusChargeTaxRateField
        End Get
        Set
            Me.bonusChargeTaxRateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BCTaxFunction() As String
        Get
            Return Me.bCTaxFunctionField
        End Get
        Set
            Me.bCTaxFunctionField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BCTaxCategoryCode() As String
        Get
            Return Me.bCTaxCategoryCodeField
        End Get
        Set
            Me.bCTaxCategoryCodeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The tax ID number is stored as free text, and no format is checked on set or on
    ''' deserialization.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BCPartyTaxIDNumber() As String
        Get
            Return Me.bCPartyTaxIDNumberField
        End Get
        Set
            Me.bCPartyTaxIDNumberField = value
        End Set
    End Property
End Class
