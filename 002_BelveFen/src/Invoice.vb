' Root XML shape of an invoice for XmlSerializer: Invoice maps to an <Invoice> element with no
' namespace. It holds the header, dates, payment, the repeating sections, the item lines and the
' trailer as child elements named after its properties. InvoiceInvoiceHeader and
' InvoiceInvoiceDates nest one level further, and the header uses the name and number classes from
' Invoice.HeaderNameNumber.vb. Reference-typed properties left as Nothing are omitted when
' writing, and they stay Nothing after reading a document that lacks them.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="", IsNullable:=False)> _
Public Class Invoice

    ''' <summary>
    ''' Single-valued sections are each written as one child element when set.
    ''' </summary>
    Private invoiceHeaderField As InvoiceInvoiceHeader

    Private invoiceDatesField As InvoiceInvoiceDates

    Private invoicePaymentField As InvoiceInvoicePayment

    ''' <summary>
    ''' Repeating sections are arrays, and both Nothing and an empty array produce no elements.
    ''' </summary>
    Private specialConditionsField() As InvoiceSpecialConditions

    Private invoiceTextField() As InvoiceInvoiceText

    Private invoiceReferencesField() As InvoiceInvoiceReferences

    Private invoiceIdentitiesField() As InvoiceInvoiceIdentities

    Private invoiceTaxesField() As InvoiceInvoiceTaxes

    Private invoiceCurrenciesField() As InvoiceInvoiceCurrencies

    Private invoicePayTermsField() As InvoiceInvoicePayTerms

    Private invoiceTransportDetailsField() As InvoiceInvoiceTransportDetails

    Private invoiceDeliveryTermsField() As InvoiceInvoiceDeliveryTerms

    Private invoicePackagesField() As InvoiceInvoicePackages

    Private invoiceBonusChargeField() As InvoiceInvoiceBonusCharge

    ''' <summary>
    ''' Item lines are written inside a wrapper element, unlike the flat repeating sections (see
    ''' InvoiceItem).
    ''' </summary>
    Private invoiceItemField() As InvoiceItemInfo

    Private invoiceTrailerField As InvoiceInvoiceTrailer

    Public Property InvoiceHeader() As InvoiceInvoiceHeader
        Get
            Return Me.invoiceHeaderField
        End Get
        Set(ByVal value As InvoiceInvoiceHeader)
            Me.invoiceHeaderField = value
        End Set
    End Property

    ''' <summary>
    ''' Dates are a nested object of plain strings, so the serializer neither checks nor reformats
    ''' them.
    ''' </summary>
    Public Property InvoiceDates() As InvoiceInvoiceDates
        Get
            Return Me.invoiceDatesField
        End Get
        Set(ByVal value As InvoiceInvoiceDates)
            Me.invoiceDatesField = value
        End Set
    End Property

    Public Property InvoicePayment() As InvoiceInvoicePayment
        Get
            Return Me.invoicePaymentField
        End Get
        Set(ByVal value As InvoiceInvoicePayment)
            Me.invoicePaymentField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlElement on an array writes one &lt;SpecialConditions&gt; element per entry directly under
    ''' &lt;Invoice&gt;, with no wrapping list element. On reading, every such element is gathered
    ''' back into the array.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("SpecialConditions")> _
    Public Property SpecialConditions() As InvoiceSpecialConditions()
        Get
            Return Me.specialConditionsField
        End Get
        Set(ByVal value As InvoiceSpecialConditions())
            Me.specialConditionsField = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same flat pattern: one &lt;InvoiceText&gt; element per entry.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("InvoiceText")> _
    Public Property InvoiceText() As InvoiceInvoiceText()
        Get
            Return Me.invoiceTextField
        End Get
        Set(ByVal value As InvoiceInvoiceText())
            Me.invoiceTextField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("InvoiceReferences")> _
    Public Property InvoiceReferences() As InvoiceInvoiceReferences()
        Get
            Return Me.invoiceReferencesField
        End Get
        Set(ByVal value As InvoiceInvoiceReferences())
            Me.invoiceReferencesField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("InvoiceIdentities")> _
    Public Property InvoiceIdentities() As InvoiceInvoiceIdentities()
        Get
            Return Me.invoiceIdentitiesField
        End Get
        Set(ByVal value As InvoiceInvoiceIdentities())
            Me.invoiceIdentitiesField = value
        End Set
    End Property

    ''' <summary>
    ''' Also flat: each tax entry becomes its own &lt;InvoiceTaxes&gt; element beside the other
    ''' sections.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("InvoiceTaxes")> _
    Public Property InvoiceTaxes() As InvoiceInvoiceTaxes()
        Get
            Return Me.invoiceTaxesField
        End Get
        Set(ByVal value As InvoiceInvoiceTaxes())
            Me.invoiceTaxesField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("InvoiceCurrencies")> _
    Public Property InvoiceCurrencies() As InvoiceInvoiceCurrencies()
        Get
            Return Me.invoiceCurrenciesField
        End Get
        Set(ByVal value As InvoiceInvoiceCurrencies())
            Me.invoiceCurrenciesField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("InvoicePayTerms")> _
    Public Property InvoicePayTerms() As InvoiceInvoicePayTerms()
        Get
            Return Me.invoicePayTermsField
        End Get
        Set(ByVal value As InvoiceInvoicePayTerms())
            Me.invoicePayTermsField = value
        End Set
    End Property

    ''' <summary>
    ''' One &lt;InvoiceTransportDetails&gt; element per entry, and none when the array is Nothing or
    ''' empty.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("InvoiceTransportDetails")> _
    Public Property InvoiceTransportDetails() As InvoiceInvoiceTransportDetails()
        Get
            Return Me.invoiceTransportDetailsField
        End Get
        Set(ByVal value As InvoiceInvoiceTransportDetails())
            Me.invoiceTransportDetailsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("InvoiceDeliveryTerms")> _
    Public Property InvoiceDeliveryTerms() As InvoiceInvoiceDeliveryTerms()
        Get
            Return Me.invoiceDeliveryTermsField
        End Get
        Set(ByVal value As InvoiceInvoiceDeliveryTerms())
            Me.invoiceDeliveryTermsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("InvoicePackages")> _
    Public Property InvoicePackages() As InvoiceInvoicePackages()
        Get
            Return Me.invoicePackagesField
        End Get
        Set(ByVal value As InvoiceInvoicePackages())
            Me.invoicePackagesField = value
        End Set
    End Property

    ''' <summary>
    ''' One &lt;InvoiceBonusCharge&gt; element per entry, using the same flat repetition as the
    ''' sections above.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("InvoiceBonusCharge")> _
    Public Property InvoiceBonusCharge() As InvoiceInvoiceBonusCharge()
        Get
            Return Me.invoiceBonusChargeField
        End Get
        Set(ByVal value As InvoiceInvoiceBonusCharge())
            Me.invoiceBonusChargeField = value
        End Set
    End Property

    ''' <summary>
    ''' This array has no XmlElement, so it is written as one &lt;InvoiceItem&gt; wrapper with an
    ''' &lt;ItemInfo&gt; child for each entry. IsNullable:=False makes Nothing entries be skipped
    ''' rather than written as nil elements.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("ItemInfo", IsNullable:=False)> _
    Public Property InvoiceItem() As InvoiceItemInfo()
        Get
            Return Me.invoiceItemField
        End Get
        Set(ByVal value As InvoiceItemInfo())
            Me.invoiceItemField = value
        End Set
    End Property

    ''' <summary>
    ''' Written as a single &lt;InvoiceTrailer&gt; element and omitted when Nothing.
    ''' </summary>
    Public Property InvoiceTrailer() As InvoiceInvoiceTrailer
        Get
            Return Me.invoiceTrailerField
        End Get
        Set(ByVal value As InvoiceInvoiceTrailer)
            Me.invoiceTrailerField = value
        End Set
    End Property
End Class

''' <summary>
''' Content of &lt;InvoiceHeader&gt;: an InvoiceName element and an InvoiceNumber element, each with
''' the attribute-plus-text shape of its class.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class InvoiceInvoiceHeader

    Private invoiceNameField As InvoiceInvoiceHeaderInvoiceName

    Private invoiceNumberField As InvoiceInvoiceHeaderInvoiceNumber

    Public Property InvoiceName() As InvoiceInvoiceHeaderInvoiceName
        Get
            Return Me.invoiceNameField
        End Get
        Set(ByVal value As InvoiceInvoiceHeaderInvoiceName)
            Me.invoiceNameField = value
        End Set
    End Property

    Public Property InvoiceNumber() As InvoiceInvoiceHeaderInvoiceNumber
        Get
            Return Me.invoiceNumberField
        End Get
        Set(ByVal value As InvoiceInvoiceHeaderInvoiceNumber)
            Me.invoiceNumberField = value
        End Set
    End Property
End Class

''' <summary>
''' Content of &lt;InvoiceDates&gt;: six optional child elements, all strings. A value in yyyy-MM-dd
''' or dd-MM-yyyy form can be turned into a Date with CVTextoData from Rotinas.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class InvoiceInvoiceDates

    Private invoiceDateField As String

    Private messageDateField As String

    Private paymentDateField As String

    Private paymentDueDateField As String

    Private deliveryDateField As String

    Private deliveryDueDateField As String

    ''' <summary>
    ''' Written as &lt;InvoiceDate&gt; text exactly as stored, and omitted when Nothing; the other
    ''' five date properties behave the same way.
    ''' </summary>
    Public Property InvoiceDate() As String
        Get
            Return Me.invoiceDateField
        End Get
        Set(ByVal value As String)
            Me.invoiceDateField = value
        End Set
    End Property

    Public Property MessageDate() As String
        Get
            Return Me.messageDateField
        End Get
        Set(ByVal value As String)
            Me.messageDateField = value
        End Set
    End Property

    Public Property PaymentDate() As String
        Get
            Return Me.paymentDateField
        End Get
        Set(ByVal value As String)
            Me.paymentDateField = value
        End Set
    End Property

    ''' <summary>
    ''' Kept apart from PaymentDate as its own &lt;PaymentDueDate&gt; element, so one can be set
    ''' without the other.
    ''' </summary>
    Public Property PaymentDueDate() As String
        Get
            Return Me.paymentDueDateField
        End Get
        Set(ByVal value As String)
            Me.paymentDueDateField = value
        End Set
    End Property

    Public Property DeliveryDate() As String
        Get
            Return Me.deliveryDateField
        End Get
        Set(ByVal value As String)
            Me.deliveryDateField = value
        End Set
    End Property

    Public Property DeliveryDueDate() As String
        Get
            Return Me.deliveryDueDateField
        End Get
        Set(ByVal value As String)
            Me.deliveryDueDateField = value
        End Set
    End Property
End Class
