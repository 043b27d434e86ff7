' XML shapes for the two parts of an invoice header, the invoice name and the invoice number.
' XmlSerializer reads and writes each one as an element whose character content is Value and whose
' other properties are attributes on that element. The element names come from the
' InvoiceInvoiceHeader properties that hold these objects, so these classes carry no element name
' of their own.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class InvoiceInvoiceHeaderInvoiceName

    Private invoiceCodeField As String

    Private valueField As String

    ''' <summary>
    ''' Written as an InvoiceCode attribute, as in &lt;InvoiceName
    ''' InvoiceCode="X"&gt;text&lt;/InvoiceName&gt;; Nothing leaves the attribute out.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property InvoiceCode() As String
        Get
            Return Me.invoiceCodeField
        End Get
        Set(ByVal value As String)
            Me.invoiceCodeField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlText makes this string the element's character content rather than a child element.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            Me.valueField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class InvoiceInvoiceHeaderInvoiceNumber

    Private invoiceTypeField As InvoiceInvoiceHeaderInvoiceNumberInvoiceType

    Private invoiceResponseField As InvoiceInvoiceHeaderInvoiceNumberInvoiceResponse

    Private valueField As String

    ''' <summary>
    ''' Both enum attributes are value types with no matching Specified member, so they are written
    ''' on every serialization, taking the enum's default value when never set.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property InvoiceType() As InvoiceInvoiceHeaderInvoiceNumberInvoiceType
        Get
            Return Me.invoiceTypeField
        End Get
        Set(ByVal value As InvoiceInvoiceHeaderInvoiceNumberInvoiceType)
            Me.invoiceTypeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property InvoiceResponse() As InvoiceInvoiceHeaderInvoiceNumberInvoiceResponse
        Get
            Return Me.invoiceResponseField
        End Get
        Set(ByVal value As InvoiceInvoiceHeaderInvoiceNumberInvoiceResponse)
            Me.invoiceResponseField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            Me.valueField = value
        End Set
    End Property
End Class
