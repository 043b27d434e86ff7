''' <summary>
''' Models a purchase order message as a tree of classes that XmlSerializer reads from and writes to
''' an Order root element with no namespace. Order holds three single sections (header, dates and
''' payment instruction) and arrays for the repeatable sections. Each array is flattened into
''' repeated sibling elements with no wrapper element. Deeper classes mostly pair string attributes
''' with element text, and identities nest further into locations and ID references. Nearly every
''' value is a string passed through unparsed, so dates, codes and countries are neither checked nor
''' converted. The two message-number attributes are written only when the caller sets their
''' Specified flags to True.
''' </summary>
<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class Order

    ''' <summary>
    ''' Single header section; a null value drops the OrderHeader element from the output.
    ''' SerializableAttribute also lets binary formatters store these private fields, so renaming a
    ''' field changes that stored form.
    ''' </summary>
    Private orderHeaderField As OrderOrderHeader

    Private orderDatesField As OrderOrderDates

    Private orderPaymentInstructionField As OrderOrderPaymentInstruction

    ''' <summary>
    ''' Each array field from here down maps to zero or more same-named elements directly under
    ''' Order. A null array writes none of them.
    ''' </summary>
    Private orderGeneralInfoField() As OrderOrderGeneralInfo

    Private orderTextField() As OrderOrderText

    Private orderReferencesField() As OrderOrderReferences

    Private orderIdentitiesField() As OrderOrderIdentities

    Private orderTaxesField() As OrderOrderTaxes

    Private orderCurrenciesField() As OrderOrderCurrencies

    Private orderPaymentTermsField() As OrderOrderPaymentTerms

    Private orderTransportDetailsField() As OrderOrderTransportDetails

    Private orderDeliveryTermsField() As OrderOrderDeliveryTerms

    Private orderBonusChargeField() As OrderOrderBonusCharge

    Private orderItemField() As OrderOrderItem

    ''' <summary>
    ''' Declared last, so the totals elements are written after all the items, following the order
    ''' in which the properties are declared.
    ''' </summary>
    Private totalCurAmountField() As OrderTotalCurAmount

    ''' <summary>
    ''' There is no XmlElement attribute, so the element name comes from the property name. Renaming
    ''' the property renames the element in the XML.
    ''' </summary>
    Public Property OrderHeader() As OrderOrderHeader
        Get
            Return Me.orderHeaderField
        End Get
        Set(ByVal value As OrderOrderHeader)
            Me.orderHeaderField = value
        End Set
    End Property

    Public Property OrderDates() As OrderOrderDates
        Get
            Return Me.orderDatesField
        End Get
        Set(ByVal value As OrderOrderDates)
            Me.orderDatesField = value
        End Set
    End Property

    Public Property OrderPaymentInstruction() As OrderOrderPaymentInstruction
        Get
            Return Me.orderPaymentInstructionField
        End Get
        Set(ByVal value As OrderOrderPaymentInstruction)
            Me.orderPaymentInstructionField = value
        End Set
    End Property

    ''' <summary>
    ''' An XmlElement name on an array makes each entry a separate OrderGeneralInfo element under
    ''' Order, instead of items inside one wrapper element. For example, three entries produce three
    ''' sibling elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("OrderGeneralInfo")> _
    Public Property OrderGeneralInfo() As OrderOrderGeneralInfo()
        Get
            Return Me.orderGeneralInfoField
        End Get
        Set(ByVal value As OrderOrderGeneralInfo())
            Me.orderGeneralInfoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("OrderText")> _
    Public Property OrderText() As OrderOrderText()
        Get
            Return Me.orderTextField
        End Get
        Set(ByVal value As OrderOrderText())
            Me.orderTextField = value
        End Set
    End Property

    ''' <summary>
    ''' Each entry wraps exactly one OrderReference. Two references therefore appear as two
    ''' OrderReferences elements, each holding one OrderReference child.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("OrderReferences")> _
    Public Property OrderReferences() As OrderOrderReferences()
        Get
            Return Me.orderReferencesField
        End Get
        Set(ByVal value As OrderOrderReferences())
            Me.orderReferencesField = value
        End Set
    End Property

    ''' <summary>
    ''' Each entry is a complete identity block with its own locations and ID references. Nothing
    ''' here limits how many blocks may share the same identity type.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("OrderIdentities")> _
    Public Property OrderIdentities() As OrderOrderIdentities()
        Get
            Return Me.orderIdentitiesField
        End Get
        Set(ByVal value As OrderOrderIdentities())
            Me.orderIdentitiesField = value
        End Set
    End Property

    ''' <summary>
    ''' Order-level taxes are stored as given. No code here sums or checks them against the item or
    ''' total amounts.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("OrderTaxes")> _
    Public Property OrderTaxes() As OrderOrderTaxes()
        Get
            Return Me.orderTaxesField
        End Get
        Set(ByVal value As OrderOrderTaxes())
            Me.orderTaxesField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("OrderCurrencies")> _
    Public Property OrderCurrencies() As OrderOrderCurrencies()
        Get
            Return Me.orderCurrenciesField
        End Get
        Set(ByVal value As OrderOrderCurrencies())
            Me.orderCurrenciesField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("OrderPaymentTerms")> _
    Public Property OrderPaymentTerms() As OrderOrderPaymentTerms()
        Get
            Return Me.orderPaymentTermsField
        End Get
        Set(ByVal value As OrderOrderPaymentTerms())
            Me.orderPaymentTermsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("OrderTransportDetails")> _
    Public Property OrderTransportDetails() As OrderOrderTransportDetails()
        Get
            Return Me.orderTransportDetailsField
        End Get
        Set(ByVal value As OrderOrderTransportDetails())
            Me.orderTransportDetailsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("OrderDeliveryTerms")> _
    Public Property OrderDeliveryTerms() As OrderOrderDeliveryTerms()
        Get
            Return Me.orderDeliveryTermsField
        End Get
        Set(ByVal value As OrderOrderDeliveryTerms())
            Me.orderDeliveryTermsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("OrderBonusCharge")> _
    Public Property OrderBonusCharge() As OrderOrderBonusCharge()
        Get
            Return Me.orderBonusChargeField
        End Get
        Set(ByVal value As OrderOrderBonusCharge())
            Me.orderBonusChargeField = value
        End Set
    End Property

    ''' <summary>
    ''' Line items: each entry becomes one OrderItem element. Array order is kept in the XML, so the
    ''' item sequence survives a round trip.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("OrderItem")> _
    Public Property OrderItem() As OrderOrderItem()
        Get
            ' Returns the stored array itself. A caller that changes its entries changes this
            ' order's items directly.
            Return Me.orderItemField
        End Get
        Set(ByVal value As OrderOrderItem())
            ' Replaces the whole item list. Arrays have a fixed length, so adding an item means
            ' building a new, larger array and assigning it here.
            Me.orderItemField = value
        End Set
    End Property

    ''' <summary>
    ''' This element name has no Order prefix, so the XML element is TotalCurAmount. Its entries are
    ''' not derived from the items.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("TotalCurAmount")> _
    Public Property TotalCurAmount() As OrderTotalCurAmount()
        Get
            Return Me.totalCurAmountField
        End Get
        Set(ByVal value As OrderTotalCurAmount())
            Me.totalCurAmountField = value
        End Set
    End Property
End Class

''' <summary>
''' Header holding the message name and number, each as a child element that carries its own
''' attributes.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42")> _
Public Class OrderOrderHeader

    Private msgNameField As OrderOrderHeaderMsgName

    Private msgNumberField As OrderOrderHeaderMsgNumber

    Public Property MsgName() As OrderOrderHeaderMsgName
        Get
            Return Me.msgNameField
        End Get
        Set(ByVal value As OrderOrderHeaderMsgName)
            Me.msgNameField = value
        End Set
    End Property

    Public Property MsgNumber() As OrderOrderHeaderMsgNumber
        Get
            Return Me.msgNumberField
        End Get
        Set(ByVal value As OrderOrderHeaderMsgNumber)
            Me.msgNumberField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class OrderOrderHeaderMsgName

    ''' <summary>
    ''' The coded form of the name, written as an attribute beside the readable name text.
    ''' </summary>
    Private msgNameCodedField As String

    Private valueField As String

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property MsgNameCoded() As String
        Get
            Return Me.msgNameCodedField
        End Get
        Set(ByVal value As String)
            Me.msgNameCodedField = value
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

<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class OrderOrderHeaderMsgNumber

    ''' <summary>
    ''' Paired with msgResponseFieldSpecified below. XmlSerializer writes the attribute only when
    ''' that flag is True, and on read it sets the flag to True when the attribute is present.
    ''' </summary>
    Private msgResponseField As OrderOrderHeaderMsgNumberMsgResponse

    Private msgResponseFieldSpecified As Boolean

    Private msgTypeField As OrderOrderHeaderMsgNumberMsgType

    Private msgTypeFieldSpecified As Boolean

    Private valueField As String

    ''' <summary>
    ''' Setting MsgResponse alone does not write it; MsgResponseSpecified must also be True. After
    ''' reading, a False flag means the attribute was absent and this holds the type's default
    ''' value.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property MsgResponse() As OrderOrderHeaderMsgNumberMsgResponse
        Get
            Return Me.msgResponseField
        End Get
        Set(ByVal value As OrderOrderHeaderMsgNumberMsgResponse)
            Me.msgResponseField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML. The serializer finds the flag by the name
    ''' MsgResponse plus Specified, so renaming either property breaks the link.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property MsgResponseSpecified() As Boolean
        Get
            Return Me.msgResponseFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.msgResponseFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Follows the same Specified rule as MsgResponse, through MsgTypeSpecified. Setting one flag
    ''' has no effect on the other.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property MsgType() As OrderOrderHeaderMsgNumberMsgType
        Get
            Return Me.msgTypeField
        End Get
        Set(ByVal value As OrderOrderHeaderMsgNumberMsgType)
            Me.msgTypeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property MsgTypeSpecified() As Boolean
        Get
            Return Me.msgTypeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.msgTypeFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Message number text, kept as a string so that formatting such as leading zeros is preserved.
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

''' <summary>
''' Dates are held as plain strings. The serializer neither parses nor formats them, so whatever
''' date format the XML carries is passed through, and a malformed date is not caught here.
''' </summary>
<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class OrderOrderDates

    Private orderDateField As String

    Private messageDateField As String

    Private requestedDeliveryDateField As String

    ''' <summary>
    ''' This is a separate element from RequestedDeliveryDate. Nothing here compares the two values
    ''' or enforces an order between them.
    ''' </summary>
    Private requestedDeliveryDueDateField As String

    Public Property OrderDate() As String
        Get
            Return Me.orderDateField
        End Get
        Set(ByVal value As String)
            Me.orderDateField = value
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

    Public Property RequestedDeliveryDate() As String
        Get
            Return Me.requestedDeliveryDateField
        End Get
        Set(ByVal value As String)
            Me.requestedDeliveryDateField = value
        End Set
    End Property

    Public Property RequestedDeliveryDueDate() As String
        Get
            Return Me.requestedDeliveryDueDateField
        End Get
        Set(ByVal value As String)
            Me.requestedDeliveryDueDateField = value
        End Set
    End Property
End Class

''' <summary>
''' A payment instruction: two attributes plus free text. The guarantee and conditions values are
''' strings, with no allowed-value check.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class OrderOrderPaymentInstruction

    Private pIGuaranteeField As String

    Private pIConditionsField As String

    Private valueField As String

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PIGuarantee() As String
        Get
            Return Me.pIGuaranteeField
        End Get
        Set(ByVal value As String)
            Me.pIGuaranteeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PIConditions() As String
        Get
            Return Me.pIConditionsField
        End Get
        Set(ByVal value As String)
            Me.pIConditionsField = value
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

<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42")> _
Public Class OrderOrderGeneralInfo

    ''' <summary>
    ''' Country and type attributes qualify the info text. Each entry in Order.OrderGeneralInfo has
    ''' its own pair, so different entries may name different countries.
    ''' </summary>
    Private infoCountryField As String

    Private infoTypeField As String

    Private valueField As String

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property InfoCountry() As String
        Get
            Return Me.infoCountryField
        End Get
        Set(ByVal value As String)
            Me.infoCountryField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property InfoType() As String
        Get
            Return Me.infoTypeField
        End Get
        Set(ByVal value As String)
            Me.infoTypeField = value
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

''' <summary>
''' A text note with four descriptive attributes plus a body. Any attribute left null is omitted
''' when the note is written.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class OrderOrderText

    Private textSubjectField As String

    Private textFunctionField As String

    Private textLangField As String

    Private textCodeField As String

    Private valueField As String

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property TextSubject() As String
        Get
            Return Me.textSubjectField
        End Get
        Set(ByVal value As String)
            Me.textSubjectField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property TextFunction() As String
        Get
            Return Me.textFunctionField
        End Get
        Set(ByVal value As String)
            Me.textFunctionField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property TextLang() As String
        Get
            Return Me.textLangField
        End Get
        Set(ByVal value As String)
            Me.textLangField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property TextCode() As String
        Get
            Return Me.textCodeField
        End Get
        Set(ByVal value As String)
            Me.textCodeField = value
        End Set
    End Property

    ''' <summary>
    ''' The free text of the note, written as the element's content rather than as a child element.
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

''' <summary>
''' Wrapper holding a single reference. Order keeps an array of these wrappers, which is why each
''' repeated OrderReferences element contains exactly one reference.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class OrderOrderReferences

    Private orderReferenceField As OrderOrderReferencesOrderReference

    Public Property OrderReference() As OrderOrderReferencesOrderReference
        Get
            Return Me.orderReferenceField
        End Get
        Set(ByVal value As OrderOrderReferencesOrderReference)
            Me.orderReferenceField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class OrderOrderReferencesOrderReference

    Private refVerField As String

    Private refTypeField As String

    Private refNameField As String

    ''' <summary>
    ''' Kept as a string. A line number that points at an item is not checked against the order's
    ''' items.
    ''' </summary>
    Private refLineNbrField As String

    Private valueField As String

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RefVer() As String
        Get
            Return Me.refVerField
        End Get
        Set(ByVal value As String)
            Me.refVerField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RefType() As String
        Get
            Return Me.refTypeField
        End Get
        Set(ByVal value As String)
            Me.refTypeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RefName() As String
        Get
            Return Me.refNameField
        End Get
        Set(ByVal value As String)
            Me.refNameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RefLineNbr() As String
        Get
            Return Me.refLineNbrField
        End Get
        Set(ByVal value As String)
            Me.refLineNbrField = value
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

''' <summary>
''' Party identity block: one identity plus arrays of locations and ID references. Each array is
''' written as repeated elements inside this OrderIdentities element.
''' </summary>
<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class OrderOrderIdentities

    Private orderIdentityField As OrderOrderIdentitiesOrderIdentity

    ''' <summary>
    ''' Each entry becomes one OrderLocations element. A null array writes none, and the identity is
    ''' still written.
    ''' </summary>
    Private orderLocationsField() As OrderOrderIdentitiesOrderLocations

    Private idReferenceField() As OrderOrderIdentitiesIdReference

    Public Property OrderIdentity() As OrderOrderIdentitiesOrderIdentity
        Get
            Return Me.orderIdentityField
        End Get
        Set(ByVal value As OrderOrderIdentitiesOrderIdentity)
            Me.orderIdentityField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("OrderLocations")> _
    Public Property OrderLocations() As OrderOrderIdentitiesOrderLocations()
        Get
            Return Me.orderLocationsField
        End Get
        Set(ByVal value As OrderOrderIdentitiesOrderLocations())
            Me.orderLocationsField = value
        End Set
    End Property

    ''' <summary>
    ''' Entries become repeated IdReference elements inside this block. A null array writes none.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("IdReference")> _
    Public Property IdReference() As OrderOrderIdentitiesIdReference()
        Get
            Return Me.idReferenceField
        End Get
        Set(ByVal value As OrderOrderIdentitiesIdReference())
            Me.idReferenceField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class OrderOrderIdentitiesOrderIdentity

    ''' <summary>
    ''' The ID is a child element with a type attribute. The name and address parts below are
    ''' plain-text child elements.
    ''' </summary>
    Private orderIdentityIDField As OrderOrderIdentitiesOrderIdentityOrderIdentityID

    Private orderIdNameField As String

    Private orderIdAddressField As String

    Private orderIdCityField As String

    Private orderIdPostalCodeField As String

    ''' <summary>
    ''' Country is free text here, independent of any country attribute used in OrderGeneralInfo.
    ''' </summary>
    Private orderIdCountryField As String

    Public Property OrderIdentityID() As OrderOrderIdentitiesOrderIdentityOrderIdentityID
        Get
            Return Me.orderIdentityIDField
        End Get
        Set(ByVal value As OrderOrderIdentitiesOrderIdentityOrderIdentityID)
            Me.orderIdentityIDField = value
        End Set
    End Property

    Public Property OrderIdName() As String
        Get
            Return Me.orderIdNameField
        End Get
        Set(ByVal value As String)
            Me.orderIdNameField = value
        End Set
    End Property

    Public Property OrderIdAddress() As String
        Get
            Return Me.orderIdAddressField
        End Get
        Set(ByVal value As String)
            Me.orderIdAddressField = value
        End Set
    End Property

    Public Property OrderIdCity() As String
        Get
            Return Me.orderIdCityField
        End Get
        Set(ByVal value As String)
            Me.orderIdCityField = value
        End Set
    End Property

    Public Property OrderIdPostalCode() As String
        Get
            Return Me.orderIdPostalCodeField
        End Get
        Set(ByVal value As String)
            Me.orderIdPostalCodeField = value
        End Set
    End Property

    Public Property OrderIdCountry() As String
        Get
            Return Me.orderIdCountryField
        End Get
        Set(ByVal value As String)
            Me.orderIdCountryField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class OrderOrderIdentitiesOrderIdentityOrderIdentityID

    ''' <summary>
    ''' An IdType attribute qualifies the ID text. No mapping from the type to an expected format is
    ''' applied here.
    ''' </summary>
    Private idTypeField As String

    Private valueField As String

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property IdType() As String
        Get
            Return Me.idTypeField
        End Get
        Set(ByVal value As String)
            Me.idTypeField = value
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

''' <summary>
''' A location carries up to three ID child elements, each with its own description attribute, plus
''' a type attribute on the location element itself.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class OrderOrderIdentitiesOrderLocations

    Private globalLocIDField As OrderOrderIdentitiesOrderLocationsGlobalLocID

    Private globalLoc1IDField As OrderOrderIdentitiesOrderLocationsGlobalLoc1ID

    Private globalLoc2IDField As OrderOrderIdentitiesOrderLocationsGlobalLoc2ID

    ''' <summary>
    ''' GlobalLocType is an attribute of OrderLocations. The three ID children below carry separate
    ''' description attributes of their own.
    ''' </summary>
    Private globalLocTypeField As String

    Public Property GlobalLocID() As OrderOrderIdentitiesOrderLocationsGlobalLocID
        Get
            Return Me.globalLocIDField
        End Get
        Set(ByVal value As OrderOrderIdentitiesOrderLocationsGlobalLocID)
            Me.globalLocIDField = value
        End Set
    End Property

    Public Property GlobalLoc1ID() As OrderOrderIdentitiesOrderLocationsGlobalLoc1ID
        Get
            Return Me.globalLoc1IDField
        End Get
        Set(ByVal value As OrderOrderIdentitiesOrderLocationsGlobalLoc1ID)
            Me.globalLoc1IDField = value
        End Set
    End Property

    Public Property GlobalLoc2ID() As OrderOrderIdentitiesOrderLocationsGlobalLoc2ID
        Get
            Return Me.globalLoc2IDField
        End Get
        Set(ByVal value As OrderOrderIdentitiesOrderLocationsGlobalLoc2ID)
            Me.globalLoc2IDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property GlobalLocType() As String
        Get
            Return Me.globalLocTypeField
        End Get
        Set(ByVal value As String)
            Me.globalLocTypeField = value
        End Set
    End Property
End Class

''' <summary>
''' The three location ID classes share one shape but stay separate types because their description
''' attributes have different names, and those names come from the property names.
''' </summary>
<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class OrderOrderIdentitiesOrderLocationsGlobalLocID

    Private globalLocIDDescField As String

    Private valueField As String

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property GlobalLocIDDesc() As String
        Get
            Return Me.globalLocIDDescField
        End Get
        Set(ByVal value As String)
            Me.globalLocIDDescField = value
        End Set
    End Property

    ''' <summary>
    ''' The ID value as element text. It is a string, so no length or check-digit rule is applied.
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

''' <summary>
''' The second location ID uses the description attribute name GlobalLoc1IDDesc. The numbering
''' starts at 1 after the unnumbered GlobalLocID.
''' </summary>
<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class OrderOrderIdentitiesOrderLocationsGlobalLoc1ID

    Private globalLoc1IDDescField As String

    Private valueField As String

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property GlobalLoc1IDDesc() As String
        Get
            Return Me.globalLoc1IDDescField
        End Get
        Set(ByVal value As String)
            Me.globalLoc1IDDescField = value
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

''' <summary>
''' The third location ID uses the description attribute name GlobalLoc2IDDesc. It is independent of
''' the other two, and any of them may be null.
''' </summary>
<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class OrderOrderIdentitiesOrderLocationsGlobalLoc2ID

    Private globalLoc2IDDescField As String

    Private valueField As String

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property GlobalLoc2IDDesc() As String
        Get
            Return Me.globalLoc2IDDescField
        End Get
        Set(ByVal value As String)
            Me.globalLoc2IDDescField = value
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
