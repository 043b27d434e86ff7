Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceItemInfoItemAmount

    ''' <summary>
    ''' A Nothing here makes XmlSerializer leave the ItemAmntType attribute out of the element
    ''' entirely.
    ''' </summary>
    Private itemAmntTypeField As String

    ''' <summary>
    ''' This is the currency attribute of the same element. It is a free string, so no currency code
    ''' is checked here.
    ''' </summary>
    Private itemAmntCurrencyField As String

    ''' <summary>
    ''' Decimal is a value type, so the text content is always written. An amount that is never set
    ''' is output as "0".
    ''' </summary>
    Private valueField As Decimal

    ''' <summary>
    ''' XmlAttribute puts this on the amount element itself rather than in a child element. An
    ''' example is ItemAmntType="x" beside the number.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ItemAmntType() As String
        Get
            Return Me.itemAmntTypeField
        End Get
        Set(value As String)
            Me.itemAmntTypeField = value
        End Set
    End Property

    ''' <summary>
    ''' This is written as a second attribute on the same element. It is independent of
    ''' ItemAmntType, so either one can be present alone.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ItemAmntCurrency() As String
        Get
            Return Me.itemAmntCurrencyField
        End Get
        Set(value As String)
            Me.itemAmntCurrencyField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlText makes the number the element's own text. XmlSerializer formats Decimal invariantly,
    ''' so 12.5 is written as "12.5" whatever the Windows locale is.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As Decimal
        Get
            Return Me.valueField
        End Get
        Set(value As Decimal)
            Me.valueField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceInvoiceTrailerInvoiceTotalTaxesInvoiceTotalTaxInvoiceTotalTaxType

    ''' <summary>
    ''' This is the backing store for the tax type code attribute. If it is Nothing, the attribute
    ''' is omitted.
    ''' </summary>
    Private invoiceTotalTaxTypeCodeField As String

    ''' <summary>
    ''' Unlike the item amount, the text content here is a String. It is written exactly as
    ''' assigned, with no numeric formatting.
    ''' </summary>
    Private valueField As String

    ''' <summary>
    ''' The code is serialized as an attribute of the tax type element. Value supplies that
    ''' element's text.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property InvoiceTotalTaxTypeCode() As String
        Get
            Return Me.invoiceTotalTaxTypeCodeField
        End Get
        Set(value As String)
            Me.invoiceTotalTaxTypeCodeField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlText makes this string the element's content. A Nothing value produces an empty element
    ''' that still carries its InvoiceTotalTaxTypeCode attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set(value As String)
            ' The setter only stores the string. No trimming or validation happens here.
            Me.valueField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceInvoiceTransportDetailsTransportMeansType
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceInvoiceTransportDetailsTransportReason
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceInvoiceDeliveryTermsDeliveryLocationsDeliveryLocation1ID
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceInvoiceBonusChargeBonusChargeQuantity
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceInvoiceBonusChargeBonusChargeBonusChargeID
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceItemInfoItemPayTermsItemPaymentTermAmount
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceItemInfoItemPayTermsItemPaymentTermItemPaymentTime
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceItemInfoItemQuantityDifferencesItemQuantityDifference
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceItemInfoItemTransportDetailsItemTransportDetail
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class InvoiceItemInfoItemTransportDetailsItemTransportReason
End Class
