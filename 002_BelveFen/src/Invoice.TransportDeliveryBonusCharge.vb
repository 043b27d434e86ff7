' Holds the data for parts of an invoice as classes that XmlSerializer maps to and from XML:
' payment time, percentage and amount for pay terms, transport details, delivery terms and
' locations, packages, and bonus or charge entries. Each class is a set of field-backed properties
' with no logic. The serializer creates each object, sets its properties while reading, and reads
' them back while writing. Properties marked XmlAttribute become attributes, the one marked
' XmlText becomes the element's own text, and the rest become child elements in declaration order.
' Container classes hold their children by reference, so a whole element tree is one graph of
' these objects. No method depends on another being called first.
Option Strict Off
Option Explicit On

Imports System
Imports System.Diagnostics
Imports System.Xml.Serialization


''' <summary>
''' Serializable also allows runtime serialization of these objects. DebuggerStepThrough makes the
''' debugger skip over the accessors. AnonymousType:=true maps the class to an unnamed schema type
''' nested in its parent element, so the serializer writes no xsi:type name for it.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceInvoicePayTermsPaymentTermPaymentTime
    
    ''' <summary>
    ''' Written as an attribute on the payment time element. When it is Nothing the attribute is
    ''' left out, and when the attribute is absent on read it stays Nothing.
    ''' </summary>
    Private paymentTimeCodeField As String
    
    Private paymentTimePeriodCodeField As String
    
    ''' <summary>
    ''' Element text read into a Byte, so only whole numbers from 0 to 255 fit. Text such as 300 or
    ''' 1.5 cannot be read into it and makes deserialization fail. It defaults to 0, and with no
    ''' Specified flag that 0 is written whenever the object is serialized.
    ''' </summary>
    Private valueField As Byte
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PaymentTimeCode() As String
        Get
            Return Me.paymentTimeCodeField
        End Get
        Set
            ' The setter stores the value as given, with no check against any code list, so any
            ' string, including one the receiving side does not accept, goes straight into the
            ' XML.
            Me.paymentTimeCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PaymentTimePeriodCode() As String
        Get
            Return Me.paymentTimePeriodCodeField
        End Get
        Set
            Me.paymentTimePeriodCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As Byte
        Get
            ' The getter returns the raw Byte. Callers needing a larger count must change the type
            ' here and accept wider text on read.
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
Public Class InvoiceInvoicePayTermsPaymentTermPercentage
    
    ''' <summary>
    ''' Pairs a percentage value in the element text with a type attribute that says how the value
    ''' is meant. Nothing here links the percentage to an amount or checks its range.
    ''' </summary>
    Private percentageTypeField As String
    
    ''' <summary>
    ''' Decimal text is read and written in invariant XML number form, so a dot is the separator
    ''' whatever the thread culture is. For example, 2.5 is written as 2.5, never as 2,5.
    ''' </summary>
    Private valueField As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PercentageType() As String
        Get
            Return Me.percentageTypeField
        End Get
        Set
            Me.percentageTypeField = value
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceInvoicePayTermsPaymentTermAmount
    
    ''' <summary>
    ''' Pairs an amount in the element text with attributes for its type and currency. The currency
    ''' is a plain string, so amounts in different currencies are not converted or compared anywhere
    ''' in this class.
    ''' </summary>
    Private paymentTermAmountTypeField As String
    
    Private paymentTermCurrencyCodeField As String
    
    ''' <summary>
    ''' With no Specified flag the amount is always written. An unset amount therefore appears as 0
    ''' rather than being left out, and an element read without text cannot be told apart from an
    ''' explicit 0.
    ''' </summary>
    Private valueField As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PaymentTermAmountType() As String
        Get
            Return Me.paymentTermAmountTypeField
        End Get
        Set
            Me.paymentTermAmountTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PaymentTermCurrencyCode() As String
        Get
            Return Me.paymentTermCurrencyCodeField
        End Get
        Set
            Me.paymentTermCurrencyCodeField = value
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceInvoiceTransportDetails
    
    ''' <summary>
    ''' Groups up to six transport child elements, each held by reference. A field left as Nothing
    ''' produces no element, and an element missing on read leaves its field Nothing. Readers must
    ''' check for Nothing before using any of them.
    ''' </summary>
    Private transportDetailsField As InvoiceInvoiceTransportDetailsTransportDetails
    
    Private transportModeField As InvoiceInvoiceTransportDetailsTransportMode
    
    Private transportMeansTypeField As InvoiceInvoiceTransportDetailsTransportMeansType
    
    Private transportMeansField As InvoiceInvoiceTransportDetailsTransportMeans
    
    Private transportCarrierField As InvoiceInvoiceTransportDetailsTransportCarrier
    
    Private transportReasonField As InvoiceInvoiceTransportDetailsTransportReason
    
    '''<remarks/>
    Public Property TransportDetails() As InvoiceInvoiceTransportDetailsTransportDetails
        Get
            ' The order of these properties fixes the order of the child elements the serializer
            ' writes: TransportDetails, TransportMode, TransportMeansType, TransportMeans,
            ' TransportCarrier, TransportReason. Reordering the properties changes the XML order,
            ' which a schema sequence may reject.
            Return Me.transportDetailsField
        End Get
        Set
            Me.transportDetailsField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property TransportMode() As InvoiceInvoiceTransportDetailsTransportMode
        Get
            Return Me.transportModeField
        End Get
        Set
            Me.transportModeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property TransportMeansType() As InvoiceInvoiceTransportDetailsTransportMeansType
        Get
            Return Me.transportMeansTypeField
        End Get
        Set
            Me.transportMeansTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property TransportMeans() As InvoiceInvoiceTransportDetailsTransportMeans
        Get
            Return Me.transportMeansField
        End Get
        Set
            Me.transportMeansField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property TransportCarrier() As InvoiceInvoiceTransportDetailsTransportCarrier
        Get
            Return Me.transportCarrierField
        End Get
        Set
            Me.transportCarrierField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property TransportReason() As InvoiceInvoiceTransportDetailsTransportReason
        Get
            Return Me.transportReasonField
        End Get
        Set
            Me.transportReasonField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceInvoiceTransportDetailsTransportDetails
    
    ''' <summary>
    ''' The inner element of the same name carries a stage attribute and free text. The outer
    ''' TransportDetails property refers to this class, so the XML nests a TransportDetails element
    ''' inside another TransportDetails element.
    ''' </summary>
    Private transportStageField As String
    
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TransportStage() As String
        Get
            Return Me.transportStageField
        End Get
        Set
            Me.transportStageField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            ' The whole text content of the element lands here as one string, untrimmed and
            ' unparsed.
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
Public Class InvoiceInvoiceTransportDetailsTransportMode
    
    ''' <summary>
    ''' The mode code attribute and the text value are independent strings. Nothing keeps them
    ''' consistent, so a code and a description that disagree are both written as given.
    ''' </summary>
    Private transportModeCodeField As String
    
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TransportModeCode() As String
        Get
            Return Me.transportModeCodeField
        End Get
        Set
            Me.transportModeCodeField = value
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
Public Class InvoiceInvoiceTransportDetailsTransportMeans
    
    ''' <summary>
    ''' Identifies the transport means by an ID attribute and a country attribute, with the
    ''' description as the element text. Each one left Nothing is omitted.
    ''' </summary>
    Private transportMeansIDField As String
    
    Private transportMeansCountryField As String
    
    ''' <summary>
    ''' The text value can be set without either attribute, giving a bare element with only text.
    ''' </summary>
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TransportMeansID() As String
        Get
            Return Me.transportMeansIDField
        End Get
        Set
            Me.transportMeansIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TransportMeansCountry() As String
        Get
            Return Me.transportMeansCountryField
        End Get
        Set
            Me.transportMeansCountryField = value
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
Public Class InvoiceInvoiceTransportDetailsTransportCarrier
    
    ''' <summary>
    ''' The carrier ID goes in an attribute and the carrier's text in the element body. Both are
    ''' optional strings.
    ''' </summary>
    Private transportCarrierIDField As String
    
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TransportCarrierID() As String
        Get
            Return Me.transportCarrierIDField
        End Get
        Set
            Me.transportCarrierIDField = value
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
Public Class InvoiceInvoiceDeliveryTerms
    
    ''' <summary>
    ''' Holds one optional terms element and three repeating lists. The three arrays have no wrapper
    ''' element: every array entry is written as its own sibling element.
    ''' </summary>
    Private deliveryTermsField As InvoiceInvoiceDeliveryTermsDeliveryTerms
    
    ''' <summary>
    ''' Dates are kept as strings, so no date format is enforced or parsed. For example, an array of
    ''' two strings produces two DeliveryDate elements in array order. A null or empty array
    ''' produces none.
    ''' </summary>
    Private deliveryDateField() As String
    
    ''' <summary>
    ''' Separate from DeliveryDate. The two arrays have no link in length or position, so the third
    ''' due date need not belong to the third delivery date.
    ''' </summary>
    Private deliveryDueDateField() As String
    
    ''' <summary>
    ''' Each entry is written as a DeliveryLocations element in array order. A Nothing entry inside
    ''' the array writes no element for that entry.
    ''' </summary>
    Private deliveryLocationsField() As InvoiceInvoiceDeliveryTermsDeliveryLocations
    
    '''<remarks/>
    Public Property DeliveryTerms() As InvoiceInvoiceDeliveryTermsDeliveryTerms
        Get
            Return Me.deliveryTermsField
        End Get
        Set
            Me.deliveryTermsField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("DeliveryDate")>  _
    Public Property DeliveryDate() As String()
        Get
            ' The getter returns the stored array itself, so a caller that changes an entry
            ' changes this object's data.
            Return Me.deliveryDateField
        End Get
        Set
            Me.deliveryDateField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("DeliveryDueDate")>  _
    Public Property DeliveryDueDate() As String()
        Get
            Return Me.deliveryDueDateField
        End Get
        Set
            Me.deliveryDueDateField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("DeliveryLocations")>  _
    Public Property DeliveryLocations() As InvoiceInvoiceDeliveryTermsDeliveryLocations()
        Get
            Return Me.deliveryLocationsField
        End Get
        Set
            Me.deliveryLocationsField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceInvoiceDeliveryTermsDeliveryTerms
    
    ''' <summary>
    ''' Holds a function attribute, a terms code attribute and free text in one element. All three
    ''' are optional and unchecked.
    ''' </summary>
    Private deliveryTermsFunctionField As String
    
    Private deliveryTermsCodeField As String
    
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DeliveryTermsFunction() As String
        Get
            Return Me.deliveryTermsFunctionField
        End Get
        Set
            Me.deliveryTermsFunctionField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DeliveryTermsCode() As String
        Get
            ' The code in this attribute and the text in Value are written side by side with no
            ' consistency check.
            Return Me.deliveryTermsCodeField
        End Get
        Set
            Me.deliveryTermsCodeField = value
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
Public Class InvoiceInvoiceDeliveryTermsDeliveryLocations
    
    ''' <summary>
    ''' One delivery location with up to three ID child elements and a type attribute. The
    ''' serializer writes the attribute first, whatever its place among the properties. The child
    ''' elements follow in the order DeliveryLocationID, DeliveryLocation1ID, DeliveryLocation2ID.
    ''' </summary>
    Private deliveryLocationIDField As InvoiceInvoiceDeliveryTermsDeliveryLocationsDeliveryLocationID
    
    Private deliveryLocation1IDField As InvoiceInvoiceDeliveryTermsDeliveryLocationsDeliveryLocation1ID
    
    Private deliveryLocation2IDField As InvoiceInvoiceDeliveryTermsDeliveryLocationsDeliveryLocation2ID
    
    ''' <summary>
    ''' The only attribute of the DeliveryLocations element. The three ID fields above are written
    ''' as child elements.
    ''' </summary>
    Private deliveryLocationTypeField As String
    
    '''<remarks/>
    Public Property DeliveryLocationID() As InvoiceInvoiceDeliveryTermsDeliveryLocationsDeliveryLocationID
        Get
            ' Each ID child is optional. A location read from XML may have any mix of the three
            ' present, so callers must test each for Nothing.
            Return Me.deliveryLocationIDField
        End Get
        Set
            Me.deliveryLocationIDField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property DeliveryLocation1ID() As InvoiceInvoiceDeliveryTermsDeliveryLocationsDeliveryLocation1ID
        Get
            Return Me.deliveryLocation1IDField
        End Get
        Set
            Me.deliveryLocation1IDField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property DeliveryLocation2ID() As InvoiceInvoiceDeliveryTermsDeliveryLocationsDeliveryLocation2ID
        Get
            Return Me.deliveryLocation2IDField
        End Get
        Set
            Me.deliveryLocation2IDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DeliveryLocationType() As String
        Get
            Return Me.deliveryLocationTypeField
        End Get
        Set
            Me.deliveryLocationTypeField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceInvoiceDeliveryTermsDeliveryLocationsDeliveryLocationID
    
    ''' <summary>
    ''' The ID is kept in an attribute and the text in the element body, the same pattern as the
    ''' other ID classes. The attribute name is DelLocationID, not DeliveryLocationID.
    ''' </summary>
    Private delLocationIDField As String
    
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DelLocationID() As String
        Get
            Return Me.delLocationIDField
        End Get
        Set
            Me.delLocationIDField = value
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
Public Class InvoiceInvoiceDeliveryTermsDeliveryLocationsDeliveryLocation2ID
    
    ''' <summary>
    ''' Follows the same attribute and text pattern as the first location ID class. The attribute is
    ''' named DelLocation2ID.
    ''' </summary>
    Private delLocation2IDField As String
    
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DelLocation2ID() As String
        Get
            Return Me.delLocation2IDField
        End Get
        Set
            Me.delLocation2IDField = value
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
Public Class InvoiceInvoicePackages
    
    ''' <summary>
    ''' The package count is a Decimal child element with no Specified flag, so it is always
    ''' written. A Packages object created but never set produces a Packages child holding 0.
    ''' Fractional counts such as 1.5 are accepted as is.
    ''' </summary>
    Private packagesField As Decimal
    
    ''' <summary>
    ''' The packaging type child is omitted when Nothing.
    ''' </summary>
    Private packagingTypeField As InvoiceInvoicePackagesPackagingType
    
    ''' <summary>
    ''' The level and terms codes are attributes on the outer Packages element, not on the
    ''' PackagingType child.
    ''' </summary>
    Private packagingLevelCodeField As String
    
    Private packagingTermsCodeField As String
    
    '''<remarks/>
    Public Property Packages() As Decimal
        Get
            Return Me.packagesField
        End Get
        Set
            Me.packagesField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property PackagingType() As InvoiceInvoicePackagesPackagingType
        Get
            ' The getter returns the shared PackagingTypeID and text object. Changing it through
            ' this reference changes what this package serializes.
            Return Me.packagingTypeField
        End Get
        Set
            Me.packagingTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PackagingLevelCode() As String
        Get
            Return Me.packagingLevelCodeField
        End Get
        Set
            Me.packagingLevelCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PackagingTermsCode() As String
        Get
            Return Me.packagingTermsCodeField
        End Get
        Set
            Me.packagingTermsCodeField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceInvoicePackagesPackagingType
    
    ''' <summary>
    ''' Holds the type ID in an attribute and the type description as the element text.
    ''' </summary>
    Private packagingTypeIDField As String
    
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PackagingTypeID() As String
        Get
            Return Me.packagingTypeIDField
        End Get
        Set
            Me.packagingTypeIDField = value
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
Public Class InvoiceInvoiceBonusCharge
    
    ''' <summary>
    ''' Describes one bonus or charge. It has single child elements for the identity, quantity,
    ''' percentage and rate, and two repeating lists for amounts and taxes. Each single child left
    ''' as Nothing is omitted, and each list writes one element per entry with no wrapper.
    ''' </summary>
    Private bonusChargeField As InvoiceInvoiceBonusChargeBonusCharge
    
    Private bonusChargeQuantityField As InvoiceInvoiceBonusChargeBonusChargeQuantity
    
    Private bonusChargePercentageField As InvoiceInvoiceBonusChargeBonusChargePercentage
    
    ''' <summary>
    ''' An array, so one bonus or charge can carry several amounts, for example one per amount type
    ''' or currency. Entries are written in array order, and a null or empty array writes no
    ''' BonusChargeAmount element.
    ''' </summary>
    Private bonusChargeAmountField() As InvoiceInvoiceBonusChargeBonusChargeAmount
    
    Private bonusChargeRateField As InvoiceInvoiceBonusChargeBonusChargeRate
    
    ''' <summary>
    ''' Taxes repeat the same way as amounts. The two arrays are independent, so their lengths and
    ''' positions need not match.
    ''' </summary>
    Private bonusChargeTaxesField() As InvoiceInvoiceBonusChargeBonusChargeTaxes
    
    '''<remarks/>
    Public Property BonusCharge() As InvoiceInvoiceBonusChargeBonusCharge
        Get
            ' Child elements are written in property order: BonusCharge, BonusChargeQuantity,
            ' BonusChargePercentage, BonusChargeAmount entries, BonusChargeRate, then
            ' BonusChargeTaxes entries.
            Return Me.bonusChargeField
        End Get
        Set
            Me.bonusChargeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property BonusChargeQuantity() As InvoiceInvoiceBonusChargeBonusChargeQuantity
        Get
            Return Me.bonusChargeQuantityField
        End Get
        Set
            Me.bonusChargeQuantityField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property BonusChargePercentage() As InvoiceInvoiceBonusChargeBonusChargePercentage
        Get
            Return Me.bonusChargePercentageField
        End Get
        Set
            Me.bonusChargePercentageField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("BonusChargeAmount")>  _
    Public Property BonusChargeAmount() As InvoiceInvoiceBonusChargeBonusChargeAmount()
        Get
            Return Me.bonusChargeAmountField
        End Get
        Set
            Me.bonusChargeAmountField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property BonusChargeRate() As InvoiceInvoiceBonusChargeBonusChargeRate
        Get
            Return Me.bonusChargeRateField
        End Get
        Set
            Me.bonusChargeRateField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("BonusChargeTaxes")>  _
    Public Property BonusChargeTaxes() As InvoiceInvoiceBonusChargeBonusChargeTaxes()
        Get
            Return Me.bonusChargeTaxesField
        End Get
        Set
            Me.bonusChargeTaxesField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceInvoiceBonusChargeBonusCharge
    
    ''' <summary>
    ''' Identifies the bonus or charge by an ID child, an Other child, or both, with a type
    ''' attribute. Nothing here requires exactly one of the two children, so both or neither may be
    ''' present.
    ''' </summary>
    Private bonusChargeIDField As InvoiceInvoiceBonusChargeBonusChargeBonusChargeID
    
    Private bonusChargeOtherField As InvoiceInvoiceBonusChargeBonusChargeBonusChargeOther
    
    ''' <summary>
    ''' This is the attribute of the inner BonusCharge element, not of the outer container.
    ''' </summary>
    Private bonusChargeTypeField As String
    
    '''<remarks/>
    Public Property BonusChargeID() As InvoiceInvoiceBonusChargeBonusChargeBonusChargeID
        Get
            Return Me.bonusChargeIDField
        End Get
        Set
            Me.bonusChargeIDField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property BonusChargeOther() As InvoiceInvoiceBonusChargeBonusChargeBonusChargeOther
        Get
            Return Me.bonusChargeOtherField
        End Get
        Set
            Me.bonusChargeOtherField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BonusChargeType() As String
        Get
            Return Me.bonusChargeTypeField
        End Get
        Set
            Me.bonusChargeTypeField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceInvoiceBonusChargeBonusChargeBonusChargeOther
    
    ''' <summary>
    ''' Holds a code attribute and the text for a bonus or charge that the ID child does not cover.
    ''' </summary>
    Private bonusChargeOtherCodeField As String
    
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BonusChargeOtherCode() As String
        Get
            Return Me.bonusChargeOtherCodeField
        End Get
        Set
            Me.bonusChargeOtherCodeField = value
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
Public Class InvoiceInvoiceBonusChargeBonusChargePercentage
    
    ''' <summary>
    ''' Holds the percentage value in the element text, with a type attribute and a basis code
    ''' attribute.
    ''' </summary>
    Private bCPctTypeField As String
    
    Private bCPctBasisCodeField As String
    
    ''' <summary>
    ''' The value is stored as given. For example, 5 and 0.05 are both accepted, and which scale is
    ''' meant is left to the type or basis attributes and to the code that reads them.
    ''' </summary>
    Private valueField As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BCPctType() As String
        Get
            Return Me.bCPctTypeField
        End Get
        Set
            Me.bCPctTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BCPctBasisCode() As String
        Get
            Return Me.bCPctBasisCodeField
        End Get
        Set
            Me.bCPctBasisCodeField = value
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceInvoiceBonusChargeBonusChargeAmount
    
    ''' <summary>
    ''' One amount entry of a bonus or charge, with type and currency attributes around a Decimal
    ''' text value that is always written.
    ''' </summary>
    Private bCAmntTypeField As String
    
    ''' <summary>
    ''' The currency is an unchecked string. Amounts in the array may carry different currencies.
    ''' </summary>
    Private bCAmntCurrencyField As String
    
    Private valueField As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BCAmntType() As String
        Get
            Return Me.bCAmntTypeField
        End Get
        Set
            Me.bCAmntTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BCAmntCurrency() As String
        Get
            Return Me.bCAmntCurrencyField
        End Get
        Set
            Me.bCAmntCurrencyField = value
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class InvoiceInvoiceBonusChargeBonusChargeRate
    
    ''' <summary>
    ''' The two Decimal child elements here are optional through the Specified pattern. Each has a
    ''' Boolean partner that XmlSerializer checks before writing and sets on read, while the two
    ''' string attributes are simply omitted when Nothing.
    ''' </summary>
    Private bonusChargeRatePerUnitField As Decimal
    
    ''' <summary>
    ''' When False, BonusChargeRatePerUnit is not written even if it holds a value. For example,
    ''' after setting the value to 2.5 without setting this flag, the XML has no
    ''' BonusChargeRatePerUnit element. On read the serializer sets it True only when the element is
    ''' present.
    ''' </summary>
    Private bonusChargeRatePerUnitFieldSpecified As Boolean
    
    Private bonusChargeRateUnitPriceField As Decimal
    
    Private bonusChargeRateUnitPriceFieldSpecified As Boolean
    
    Private bCRateTypeField As String
    
    Private bCRateUMField As String
    
    '''<remarks/>
    Public Property BonusChargeRatePerUnit() As Decimal
        Get
            ' Setting this value does not set the Specified flag. Both must be set for the element
            ' to appear.
            Return Me.bonusChargeRatePerUnitField
        End Get
        Set
            Me.bonusChargeRatePerUnitField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property BonusChargeRatePerUnitSpecified() As Boolean
        Get
            ' XmlIgnore keeps the flag itself out of the XML. The serializer uses it only through
            ' its name pairing with BonusChargeRatePerUnit.
            Return Me.bonusChargeRatePerUnitFieldSpecified
        End Get
        Set
            Me.bonusChargeRatePerUnitFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property BonusChargeRateUnitPrice() As Decimal
        Get
            ' When the element is absent on read this stays 0 and its flag stays False. Checking
            ' the flag tells a missing unit price from a real 0.
            Return Me.bonusChargeRateUnitPriceField
        End Get
        Set
            Me.bonusChargeRateUnitPriceField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property BonusChargeRateUnitPriceSpecified() As Boolean
        Get
            ' This flag controls BonusChargeRateUnitPrice in the same way: False suppresses the
            ' element, and reading sets it True when the element exists.
            Return Me.bonusChargeRateUnitPriceFieldSpecified
        End Get
        Set
            Me.bonusChargeRateUnitPriceFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BCRateType() As String
        Get
            ' The rate type attribute is independent of the two Specified flags. It is written
            ' whenever it is not Nothing, even when neither number is written.
            Return Me.bCRateTypeField
        End Get
        Set
            Me.bCRateTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BCRateUM() As String
        Get
            ' The unit of measure attribute is an unchecked string. It is written whenever it is
            ' not Nothing, with or without the numeric elements.
            Return Me.bCRateUMField
        End Get
        Set
            Me.bCRateUMField = value
        End Set
    End Property
End Class
