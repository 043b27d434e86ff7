' Maps the tax part of an order item onto objects for XmlSerializer. ItemTaxes holds one
' tax-details element and one tax-amount element. The details hold tax type, account
' identification and rate as child elements, each an attribute plus text, and carry function,
' category code and party tax ID as attributes of the details element itself. The amount holds
' type and currency attributes around a decimal. The rate text and the amount are stored
' independently: nothing here computes one from the other or checks that they agree.
Imports System.ComponentModel
Imports System.Xml.Serialization

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemTaxes
    
    ''' <summary>
    ''' Holds the descriptive tax information; the actual amount is kept separately in
    ''' ItemTaxAmount.
    ''' </summary>
    Private itemTaxDetailsField As OrderOrderItemItemInfoItemTaxesItemTaxDetails
    
    ''' <summary>
    ''' Holds the amount element, with its currency attribute and decimal value.
    ''' </summary>
    Private itemTaxAmountField As OrderOrderItemItemInfoItemTaxesItemTaxAmount
    
    '''<remarks/>
    Public Property ItemTaxDetails() As OrderOrderItemItemInfoItemTaxesItemTaxDetails
        Get
            Return Me.itemTaxDetailsField
        End Get
        Set
            Me.itemTaxDetailsField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemTaxAmount() As OrderOrderItemItemInfoItemTaxesItemTaxAmount
        Get
            Return Me.itemTaxAmountField
        End Get
        Set
            Me.itemTaxAmountField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemTaxesItemTaxDetails
    
    ''' <summary>
    ''' Tax type, account identification and rate are child objects because each pairs an attribute
    ''' with element text.
    ''' </summary>
    Private itemTaxTypeField As OrderOrderItemItemInfoItemTaxesItemTaxDetailsItemTaxType
    
    Private itemTaxAccountIdentificationField As OrderOrderItemItemInfoItemTaxesItemTaxDetailsItemTaxAccountIdentification
    
    Private itemTaxRateField As OrderOrderItemItemInfoItemTaxesItemTaxDetailsItemTaxRate
    
    ''' <summary>
    ''' These three strings have XmlAttribute, so they are written as attributes of the
    ''' ItemTaxDetails element rather than as child elements. Each is left out when it is Nothing.
    ''' </summary>
    Private itemTaxFunctionField As String
    
    Private itemTaxCategoryCodeField As String
    
    ''' <summary>
    ''' The party tax number is kept as text, so formatting characters and leading zeros are
    ''' preserved exactly as read.
    ''' </summary>
    Private itemPartyTaxIDNumberField As String
    
    '''<remarks/>
    Public Property ItemTaxType() As OrderOrderItemItemInfoItemTaxesItemTaxDetailsItemTaxType
        Get
            Return Me.itemTaxTypeField
        End Get
        Set
            Me.itemTaxTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemTaxAccountIdentification() As OrderOrderItemItemInfoItemTaxesItemTaxDetailsItemTaxAccountIdentification
        Get
            Return Me.itemTaxAccountIdentificationField
        End Get
        Set
            Me.itemTaxAccountIdentificationField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ItemTaxRate() As OrderOrderItemItemInfoItemTaxesItemTaxDetailsItemTaxRate
        Get
            Return Me.itemTaxRateField
        End Get
        Set
            Me.itemTaxRateField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemTaxFunction() As String
        Get
            Return Me.itemTaxFunctionField
        End Get
        Set
            Me.itemTaxFunctionField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemTaxCategoryCode() As String
        Get
            Return Me.itemTaxCategoryCodeField
        End Get
        Set
            Me.itemTaxCategoryCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemPartyTaxIDNumber() As String
        Get
            Return Me.itemPartyTaxIDNumberField
        End Get
        Set
            Me.itemPartyTaxIDNumberField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemTaxesItemTaxDetailsItemTaxType
    
    ''' <summary>
    ''' ItemTaxTypeCode is written as an attribute and labels the tax-type text held in Value.
    ''' </summary>
    Private itemTaxTypeCodeField As String
    
    ''' <summary>
    ''' Holds the text content of the ItemTaxType element.
    ''' </summary>
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemTaxTypeCode() As String
        Get
            Return Me.itemTaxTypeCodeField
        End Get
        Set
            Me.itemTaxTypeCodeField = value
        End Set
    End Property
    
    '''<remarks/>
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemTaxesItemTaxDetailsItemTaxAccountIdentification
    
    ''' <summary>
    ''' ItemTaxAccountID is written as an attribute next to the account text held in Value.
    ''' </summary>
    Private itemTaxAccountIDField As String
    
    ''' <summary>
    ''' Holds the text content of the account identification element.
    ''' </summary>
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemTaxAccountID() As String
        Get
            Return Me.itemTaxAccountIDField
        End Get
        Set
            Me.itemTaxAccountIDField = value
        End Set
    End Property
    
    '''<remarks/>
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemTaxesItemTaxDetailsItemTaxRate
    
    ''' <summary>
    ''' Both rate properties are attributes. ItemTaxRateBasisID identifies what the rate applies to,
    ''' and no check relates it to the rate text.
    ''' </summary>
    Private itemTaxRateIDField As String
    
    Private itemTaxRateBasisIDField As String
    
    ''' <summary>
    ''' The rate is a String, unlike the Decimal tax amount. Text such as 20 or 20% is accepted on
    ''' reading, and the rate must be parsed before any calculation.
    ''' </summary>
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemTaxRateID() As String
        Get
            Return Me.itemTaxRateIDField
        End Get
        Set
            Me.itemTaxRateIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemTaxRateBasisID() As String
        Get
            Return Me.itemTaxRateBasisIDField
        End Get
        Set
            Me.itemTaxRateBasisIDField = value
        End Set
    End Property
    
    '''<remarks/>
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemTaxesItemTaxAmount
    
    ''' <summary>
    ''' ItemTaxAmountType is a free-text attribute describing the amount.
    ''' </summary>
    Private itemTaxAmountTypeField As String
    
    ''' <summary>
    ''' The currency is stored as a separate attribute from the number. Adding amounts from several
    ''' items is only meaningful when this attribute matches.
    ''' </summary>
    Private itemTaxAmountCurrencyField As String
    
    ''' <summary>
    ''' Value is a Decimal, so the element text must be an XML decimal: 19.99 reads as 19.99D, while
    ''' 19,99 or a currency sign makes the read fail. An unset amount is written as 0, not left out.
    ''' </summary>
    Private valueField As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemTaxAmountType() As String
        Get
            Return Me.itemTaxAmountTypeField
        End Get
        Set
            Me.itemTaxAmountTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemTaxAmountCurrency() As String
        Get
            Return Me.itemTaxAmountCurrencyField
        End Get
        Set
            Me.itemTaxAmountCurrencyField = value
        End Set
    End Property
    
    '''<remarks/>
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
