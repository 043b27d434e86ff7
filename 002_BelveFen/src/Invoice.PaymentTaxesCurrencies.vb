'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Partial Public Class InvoiceInvoicePayment
    
    ''' <summary>
    ''' Holds the PaymentConditionsCode attribute exactly as read, with no check against any code
    ''' list. A value of Nothing makes XmlSerializer leave the attribute out on write, and it stays
    ''' Nothing when the attribute is missing on read.
    ''' </summary>
    Private paymentConditionsCodeField As String
    
    Private paymentGuaranteeCodeField As String
    
    ''' <summary>
    ''' Because Value carries XmlText, this field holds the character content of the element itself,
    ''' next to its two attributes. For example, PaymentConditionsCode "A" with Value "B" is written
    ''' as an element with attribute PaymentConditionsCode="A" and text B.
    ''' </summary>
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PaymentConditionsCode() As String
        Get
            Return Me.paymentConditionsCodeField
        End Get
        Set
            ' Any string is stored as given. An empty string still writes the attribute with an
            ' empty value, while Nothing drops the attribute completely, so callers that want the
            ' attribute absent must assign Nothing rather than "".
            Me.paymentConditionsCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PaymentGuaranteeCode() As String
        Get
            Return Me.paymentGuaranteeCodeField
        End Get
        Set
            Me.paymentGuaranteeCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set
            ' Text set here is escaped by the XML writer on output, so characters such as
            ' less-than or ampersand round-trip without the caller encoding them.
            Me.valueField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Partial Public Class InvoiceSpecialConditions
    
    ''' <summary>
    ''' SpecialConditionsCountry is a plain string attribute; no country-code format or length is
    ''' enforced here, so whatever the input carries is kept unchanged.
    ''' </summary>
    Private specialConditionsCountryField As String
    
    Private specialConditionsTypeField As String
    
    ''' <summary>
    ''' Element text of the special-conditions element. It sits beside the two attributes in the
    ''' same way the InvoicePayment text does.
    ''' </summary>
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SpecialConditionsCountry() As String
        Get
            Return Me.specialConditionsCountryField
        End Get
        Set
            Me.specialConditionsCountryField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SpecialConditionsType() As String
        Get
            Return Me.specialConditionsTypeField
        End Get
        Set
            Me.specialConditionsTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set
            ' Setting Nothing here writes the element with its attributes but no text content.
            Me.valueField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Partial Public Class InvoiceInvoiceText
    
    ''' <summary>
    ''' The invoice-text element has four string attributes plus its own text. None of them depends
    ''' on another, so any subset may be set, and each unset attribute is left out of the written
    ''' XML.
    ''' </summary>
    Private textSubjectField As String
    
    Private textFunctionField As String
    
    ''' <summary>
    ''' TextLang is kept as a raw string; no language-tag parsing or validation happens on set or on
    ''' deserialization.
    ''' </summary>
    Private textLangField As String
    
    Private textCodeField As String
    
    ''' <summary>
    ''' Free text body of the invoice text element, held as a single string. Line breaks inside it
    ''' survive the round trip as character data.
    ''' </summary>
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TextSubject() As String
        Get
            Return Me.textSubjectField
        End Get
        Set
            Me.textSubjectField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TextFunction() As String
        Get
            Return Me.textFunctionField
        End Get
        Set
            Me.textFunctionField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TextLang() As String
        Get
            Return Me.textLangField
        End Get
        Set
            Me.textLangField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TextCode() As String
        Get
            Return Me.textCodeField
        End Get
        Set
            Me.textCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            ' Returns the stored text unchanged, with no trimming or normalisation applied.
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
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Partial Public Class InvoiceInvoiceReferences
    
    ''' <summary>
    ''' This wrapper holds one InvoiceReference object, not an array, so it can only represent a
    ''' single reference. Compare InvoiceInvoiceIdentities, which uses arrays for its repeated
    ''' children.
    ''' </summary>
    Private invoiceReferenceField As InvoiceInvoiceReferencesInvoiceReference
    
    '''<remarks/>
    Public Property InvoiceReference() As InvoiceInvoiceReferencesInvoiceReference
        Get
            ' Returns the stored object reference itself, so changes made through the returned
            ' object are seen by this wrapper and by anything that serializes it later.
            Return Me.invoiceReferenceField
        End Get
        Set
            ' Assigning stores the reference without copying. Sharing one reference object between
            ' two wrappers means an edit through either one shows in both.
            Me.invoiceReferenceField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Partial Public Class InvoiceInvoiceReferencesInvoiceReference
    
    Private refVerField As String
    
    Private refTypeField As String
    
    Private refNameField As String
    
    ''' <summary>
    ''' RefLineNbr is a string, not a number, so a value such as "0012" keeps its leading zeros.
    ''' Nothing here checks that it is numeric; any comparison or sorting must convert it first.
    ''' </summary>
    Private refLineNbrField As String
    
    ''' <summary>
    ''' Text content of the InvoiceReference element; the four attributes above qualify this
    ''' reference value.
    ''' </summary>
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RefVer() As String
        Get
            Return Me.refVerField
        End Get
        Set
            Me.refVerField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RefType() As String
        Get
            Return Me.refTypeField
        End Get
        Set
            Me.refTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RefName() As String
        Get
            Return Me.refNameField
        End Get
        Set
            Me.refNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RefLineNbr() As String
        Get
            Return Me.refLineNbrField
        End Get
        Set
            Me.refLineNbrField = value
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
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Partial Public Class InvoiceInvoiceIdentities
    
    ''' <summary>
    ''' Single identity block for the invoice. It is written as one InvoiceIdentity child element
    ''' that contains its own nested elements.
    ''' </summary>
    Private invoiceIdentityField As InvoiceInvoiceIdentitiesInvoiceIdentity
    
    ''' <summary>
    ''' With XmlElement on an array property, XmlSerializer writes each entry as a sibling
    ''' FinancialEntity element directly under this parent, with no wrapping list element. For
    ''' example, two entries produce two consecutive FinancialEntity elements.
    ''' </summary>
    Private financialEntityField() As InvoiceInvoiceIdentitiesFinancialEntity
    
    ''' <summary>
    ''' InvoiceIDReference uses the same flat repeated-element layout as FinancialEntity, so any
    ''' number of InvoiceIDReference elements may appear one after another in the input.
    ''' </summary>
    Private invoiceIDReferenceField() As InvoiceInvoiceIdentitiesInvoiceIDReference
    
    '''<remarks/>
    Public Property InvoiceIdentity() As InvoiceInvoiceIdentitiesInvoiceIdentity
        Get
            Return Me.invoiceIdentityField
        End Get
        Set
            Me.invoiceIdentityField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("FinancialEntity")>  _
    Public Property FinancialEntity() As InvoiceInvoiceIdentitiesFinancialEntity()
        Get
            Return Me.financialEntityField
        End Get
        Set
            ' Arrays have a fixed size, so adding an entity means building a new, larger array and
            ' assigning it here. Changing an element of the returned array in place edits the same
            ' array this object holds.
            Me.financialEntityField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("InvoiceIDReference")>  _
    Public Property InvoiceIDReference() As InvoiceInvoiceIdentitiesInvoiceIDReference()
        Get
            Return Me.invoiceIDReferenceField
        End Get
        Set
            ' Replaces the whole reference list at once; entries from the previous array are not
            ' merged in.
            Me.invoiceIDReferenceField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Partial Public Class InvoiceInvoiceIdentitiesInvoiceIdentity
    
    ''' <summary>
    ''' The identity ID is a nested object rather than a string, because it carries a type attribute
    ''' alongside its text value.
    ''' </summary>
    Private invoiceIdentityIDField As InvoiceInvoiceIdentitiesInvoiceIdentityInvoiceIdentityID
    
    ''' <summary>
    ''' This property and the ones after it have no XmlAttribute marker, so each is written as its
    ''' own child element whose text is the string. For example, InvoiceIdName "X" becomes an
    ''' InvoiceIdName element containing X.
    ''' </summary>
    Private invoiceIdNameField As String
    
    Private invoiceIdAddressField As String
    
    Private invoiceIdCityField As String
    
    ''' <summary>
    ''' Postal codes are held as text, so leading zeros and letters are preserved. No format check
    ''' is made for any country.
    ''' </summary>
    Private invoicePostalCodeField As String
    
    ''' <summary>
    ''' InvoiceCountry is stored as given; no country code list is consulted.
    ''' </summary>
    Private invoiceCountryField As String
    
    '''<remarks/>
    Public Property InvoiceIdentityID() As InvoiceInvoiceIdentitiesInvoiceIdentityInvoiceIdentityID
        Get
            Return Me.invoiceIdentityIDField
        End Get
        Set
            Me.invoiceIdentityIDField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property InvoiceIdName() As String
        Get
            Return Me.invoiceIdNameField
        End Get
        Set
            Me.invoiceIdNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property InvoiceIdAddress() As String
        Get
            Return Me.invoiceIdAddressField
        End Get
        Set
            Me.invoiceIdAddressField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property InvoiceIdCity() As String
        Get
            Return Me.invoiceIdCityField
        End Get
        Set
            Me.invoiceIdCityField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property InvoicePostalCode() As String
        Get
            Return Me.invoicePostalCodeField
        End Get
        Set
            Me.invoicePostalCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property InvoiceCountry() As String
        Get
            Return Me.invoiceCountryField
        End Get
        Set
            Me.invoiceCountryField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Partial Public Class InvoiceInvoiceIdentitiesInvoiceIdentityInvoiceIdentityID
    
    ''' <summary>
    ''' Type attribute qualifying the identity ID text. For example, type "T" with Value "123"
    ''' becomes an InvoiceIdentityID element carrying attribute InvoiceIdentityIDType="T" and text
    ''' 123.
    ''' </summary>
    Private invoiceIdentityIDTypeField As String
    
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property InvoiceIdentityIDType() As String
        Get
            Return Me.invoiceIdentityIDTypeField
        End Get
        Set
            Me.invoiceIdentityIDTypeField = value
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
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Partial Public Class InvoiceInvoiceIdentitiesFinancialEntity
    
    ''' <summary>
    ''' A financial entity combines two nested elements, the account and the ID, with two attributes
    ''' on the entity element itself. Either nested object may be Nothing, and then its element is
    ''' simply omitted.
    ''' </summary>
    Private financialEntityAccountField As InvoiceInvoiceIdentitiesFinancialEntityFinancialEntityAccount
    
    Private financialEntityIDField As InvoiceInvoiceIdentitiesFinancialEntityFinancialEntityID
    
    ''' <summary>
    ''' FinancialEntityType is an attribute on the FinancialEntity element, not on the nested
    ''' account or ID elements.
    ''' </summary>
    Private financialEntityTypeField As String
    
    Private financialEntityCountryCodeField As String
    
    '''<remarks/>
    Public Property FinancialEntityAccount() As InvoiceInvoiceIdentitiesFinancialEntityFinancialEntityAccount
        Get
            Return Me.financialEntityAccountField
        End Get
        Set
            Me.financialEntityAccountField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property FinancialEntityID() As InvoiceInvoiceIdentitiesFinancialEntityFinancialEntityID
        Get
            Return Me.financialEntityIDField
        End Get
        Set
            Me.financialEntityIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property FinancialEntityType() As String
        Get
            Return Me.financialEntityTypeField
        End Get
        Set
            Me.financialEntityTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property FinancialEntityCountryCode() As String
        Get
            Return Me.financialEntityCountryCodeField
        End Get
        Set
            Me.financialEntityCountryCodeField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Partial Public Class InvoiceInvoiceIdentitiesFinancialEntityFinancialEntityAccount
    
    ''' <summary>
    ''' Currency code of the account, written as an attribute on the account element. It is not
    ''' cross-checked against the currencies held in InvoiceInvoiceCurrencies.
    ''' </summary>
    Private financialEntityAccountCurrencyCodeField As String
    
    ''' <summary>
    ''' Holder number kept as a string, so leading zeros and separators are preserved exactly.
    ''' </summary>
    Private financialEntityAccountHolderNumberField As String
    
    ''' <summary>
    ''' Account number text of the account element, qualified by the two attributes above.
    ''' </summary>
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property FinancialEntityAccountCurrencyCode() As String
        Get
            Return Me.financialEntityAccountCurrencyCodeField
        End Get
        Set
            Me.financialEntityAccountCurrencyCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property FinancialEntityAccountHolderNumber() As String
        Get
            Return Me.financialEntityAccountHolderNumberField
        End Get
        Set
            Me.financialEntityAccountHolderNumberField = value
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
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Partial Public Class InvoiceInvoiceIdentitiesFinancialEntityFinancialEntityID
    
    ''' <summary>
    ''' Name code and branch number are attributes on the FinancialEntityID element; the entity
    ''' identifier itself is the element text in valueField.
    ''' </summary>
    Private financialEntityIDNameCodeField As String
    
    Private financialEntityIDBranchNumberField As String
    
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property FinancialEntityIDNameCode() As String
        Get
            Return Me.financialEntityIDNameCodeField
        End Get
        Set
            Me.financialEntityIDNameCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property FinancialEntityIDBranchNumber() As String
        Get
            Return Me.financialEntityIDBranchNumberField
        End Get
        Set
            Me.financialEntityIDBranchNumberField = value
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
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Partial Public Class InvoiceInvoiceIdentitiesInvoiceIDReference
    
    ''' <summary>
    ''' Four attribute strings plus text describe one identity reference. Each is optional in the
    ''' sense that Nothing simply omits it on write.
    ''' </summary>
    Private invoiceIDRefVersionField As String
    
    Private invoiceIDRefTypeField As String
    
    ''' <summary>
    ''' Attribute names come straight from the property names, and XML names are case-sensitive. So
    ''' InvoiceIdRefName is written with a lowercase d, while its neighbours use ID; renaming any of
    ''' these properties changes the attribute name that is read and written.
    ''' </summary>
    Private invoiceIdRefNameField As String
    
    ''' <summary>
    ''' Line number kept as text, like RefLineNbr in InvoiceReference, so no numeric range is
    ''' enforced.
    ''' </summary>
    Private invoiceIDRefLineNbrField As String
    
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property InvoiceIDRefVersion() As String
        Get
            Return Me.invoiceIDRefVersionField
        End Get
        Set
            Me.invoiceIDRefVersionField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property InvoiceIDRefType() As String
        Get
            Return Me.invoiceIDRefTypeField
        End Get
        Set
            Me.invoiceIDRefTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property InvoiceIdRefName() As String
        Get
            Return Me.invoiceIdRefNameField
        End Get
        Set
            Me.invoiceIdRefNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property InvoiceIDRefLineNbr() As String
        Get
            Return Me.invoiceIDRefLineNbrField
        End Get
        Set
            Me.invoiceIDRefLineNbrField = value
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
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Partial Public Class InvoiceInvoiceTaxes
    
    ''' <summary>
    ''' Taxes hold exactly one TaxDetails and one TaxAmount. A second tax line would need a
    ''' different structure, because neither property is an array.
    ''' </summary>
    Private taxDetailsField As InvoiceInvoiceTaxesTaxDetails
    
    Private taxAmountField As InvoiceInvoiceTaxesTaxAmount
    
    '''<remarks/>
    Public Property TaxDetails() As InvoiceInvoiceTaxesTaxDetails
        Get
            Return Me.taxDetailsField
        End Get
        Set
            Me.taxDetailsField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property TaxAmount() As InvoiceInvoiceTaxesTaxAmount
        Get
            Return Me.taxAmountField
        End Get
        Set
            Me.taxAmountField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Partial Public Class InvoiceInvoiceTaxesTaxDetails
    
    ''' <summary>
    ''' TaxType, TaxAccountIdentification and TaxRate are nested elements, each pairing a code
    ''' attribute with text. TaxFunction, TaxCategoryCode and PartyTaxIDNumber below are attributes
    ''' on the TaxDetails element itself.
    ''' </summary>
    Private taxTypeField As InvoiceInvoiceTaxesTaxDetailsTaxType
    
    Private taxAccountIdentificationField As InvoiceInvoiceTaxesTaxDetailsTaxAccountIdentification
    
    ''' <summary>
    ''' The tax rate is held in a nested object whose text is a string. The rate is therefore not
    ''' parsed as a number here, unlike TaxAmount, whose value is Decimal.
    ''' </summary>
    Private taxRateField As InvoiceInvoiceTaxesTaxDetailsTaxRate
    
    Private taxFunctionField As String
    
    Private taxCategoryCodeField As String
    
    ''' <summary>
    ''' Tax ID number is stored as a string attribute, so its punctuation and leading zeros are
    ''' preserved.
    ''' </summary>
    Private partyTaxIDNumberField As String
    
    '''<remarks/>
    Public Property TaxType() As InvoiceInvoiceTaxesTaxDetailsTaxType
        Get
            Return Me.taxTypeField
        End Get
        Set
            Me.taxTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property TaxAccountIdentification() As InvoiceInvoiceTaxesTaxDetailsTaxAccountIdentification
        Get
            Return Me.taxAccountIdentificationField
        End Get
        Set
            Me.taxAccountIdentificationField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property TaxRate() As InvoiceInvoiceTaxesTaxDetailsTaxRate
        Get
            Return Me.taxRateField
        End Get
        Set
            Me.taxRateField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TaxFunction() As String
        Get
            Return Me.taxFunctionField
        End Get
        Set
            Me.taxFunctionField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TaxCategoryCode() As String
        Get
            Return Me.taxCategoryCodeField
        End Get
        Set
            Me.taxCategoryCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PartyTaxIDNumber() As String
        Get
            Return Me.partyTaxIDNumberField
        End Get
        Set
            Me.partyTaxIDNumberField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Partial Public Class InvoiceInvoiceTaxesTaxDetailsTaxType
    
    ''' <summary>
    ''' Code attribute for the tax type; the element text in valueField carries the accompanying
    ''' value.
    ''' </summary>
    Private taxTypeCodeField As String
    
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TaxTypeCode() As String
        Get
            Return Me.taxTypeCodeField
        End Get
        Set
            Me.taxTypeCodeField = value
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
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Partial Public Class InvoiceInvoiceTaxesTaxDetailsTaxAccountIdentification
    
    ''' <summary>
    ''' The account ID attribute and the element text are independent strings; setting one does not
    ''' fill in the other.
    ''' </summary>
    Private taxAccountIDField As String
    
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TaxAccountID() As String
        Get
            Return Me.taxAccountIDField
        End Get
        Set
            Me.taxAccountIDField = value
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
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Partial Public Class InvoiceInvoiceTaxesTaxDetailsTaxRate
    
    ''' <summary>
    ''' Rate ID and basis ID qualify the rate text. A rate such as "21" or "21.00" is kept character
    ''' for character, because valueField is a string.
    ''' </summary>
    Private taxRateIDField As String
    
    Private taxRateBasisIDField As String
    
    ''' <summary>
    ''' Textual rate value; any arithmetic on it requires the caller to parse it first.
    ''' </summary>
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TaxRateID() As String
        Get
            Return Me.taxRateIDField
        End Get
        Set
            Me.taxRateIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TaxRateBasisID() As String
        Get
            Return Me.taxRateBasisIDField
        End Get
        Set
            Me.taxRateBasisIDField = value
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
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Partial Public Class InvoiceInvoiceTaxesTaxAmount
    
    Private taxAmountTypeField As String
    
    ''' <summary>
    ''' Currency of the tax amount as an attribute string; no conversion is applied to Value based
    ''' on it.
    ''' </summary>
    Private taxAmountCurrencyField As String
    
    ''' <summary>
    ''' Decimal element text is parsed and formatted by the serializer with the invariant XML number
    ''' format. For example, "12.50" reads as 12.50, but "12,50" or empty text makes Deserialize
    ''' throw. Because there is no matching Specified flag, the value is always written, as 0 when
    ''' never set.
    ''' </summary>
    Private valueField As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TaxAmountType() As String
        Get
            Return Me.taxAmountTypeField
        End Get
        Set
            Me.taxAmountTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TaxAmountCurrency() As String
        Get
            Return Me.taxAmountCurrencyField
        End Get
        Set
            Me.taxAmountCurrencyField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As Decimal
        Get
            Return Me.valueField
        End Get
        Set
            ' Storing a Decimal keeps its scale, so 12.50 is written back as 12.50, not 12.5.
            Me.valueField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Partial Public Class InvoiceInvoiceCurrencies
    
    ''' <summary>
    ''' Single currency block; only one Currency element is modelled under this wrapper.
    ''' </summary>
    Private currencyField As InvoiceInvoiceCurrenciesCurrency
    
    '''<remarks/>
    Public Property Currency() As InvoiceInvoiceCurrenciesCurrency
        Get
            Return Me.currencyField
        End Get
        Set
            Me.currencyField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Partial Public Class InvoiceInvoiceCurrenciesCurrency
    
    ''' <summary>
    ''' Two currency slots, each a nested element with code and type attributes and a Decimal amount
    ''' as text. This class does not relate the two amounts to each other or to
    ''' CurrencyExchangeRate.
    ''' </summary>
    Private currency1Field As InvoiceInvoiceCurrenciesCurrencyCurrency1
    
    Private currency2Field As InvoiceInvoiceCurrenciesCurrencyCurrency2
    
    ''' <summary>
    ''' Exchange rate written as a child element only when CurrencyExchangeRateSpecified is True.
    ''' XmlSerializer pairs the two by the "Specified" suffix on the property name.
    ''' </summary>
    Private currencyExchangeRateField As Decimal
    
    ''' <summary>
    ''' Backing flag for the Specified pattern. It starts False, so a freshly created object omits
    ''' the exchange rate even when the rate has been set.
    ''' </summary>
    Private currencyExchangeRateFieldSpecified As Boolean
    
    '''<remarks/>
    Public Property Currency1() As InvoiceInvoiceCurrenciesCurrencyCurrency1
        Get
            Return Me.currency1Field
        End Get
        Set
            Me.currency1Field = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property Currency2() As InvoiceInvoiceCurrenciesCurrencyCurrency2
        Get
            Return Me.currency2Field
        End Get
        Set
            Me.currency2Field = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property CurrencyExchangeRate() As Decimal
        Get
            Return Me.currencyExchangeRateField
        End Get
        Set
            ' Setting the rate does not set the flag. For example, assigning 1.1 while
            ' CurrencyExchangeRateSpecified stays False writes no CurrencyExchangeRate element;
            ' callers must set both.
            Me.currencyExchangeRateField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property CurrencyExchangeRateSpecified() As Boolean
        Get
            ' Because of XmlIgnore this property never appears in the XML. On read the serializer
            ' sets it True when the element is present, so False after deserialization means the
            ' rate was absent and the 0 in CurrencyExchangeRate is only the default.
            Return Me.currencyExchangeRateFieldSpecified
        End Get
        Set
            ' Setting this to True without assigning a rate writes the default 0 as the exchange
            ' rate.
            Me.currencyExchangeRateFieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Partial Public Class InvoiceInvoiceCurrenciesCurrencyCurrency1
    
    ''' <summary>
    ''' Code and type attributes for the first currency; the amount is the Decimal text in
    ''' valueField.
    ''' </summary>
    Private currency1CodeField As String
    
    Private currency1TypeField As String
    
    ''' <summary>
    ''' The Decimal text follows the same rules as TaxAmount: invariant format on read and always
    ''' written, as 0 if unset, since this class has no Specified flag for it.
    ''' </summary>
    Private valueField As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Currency1Code() As String
        Get
            Return Me.currency1CodeField
        End Get
        Set
            Me.currency1CodeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Currency1Type() As String
        Get
            Return Me.currency1TypeField
        End Get
        Set
            Me.currency1TypeField = value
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
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Partial Public Class InvoiceInvoiceCurrenciesCurrencyCurrency2
    
    Private currency2CodeField As String
    
    Private currency2TypeField As String
    
    ''' <summary>
    ''' Second-currency amount. It behaves the same as Currency1's Value, including throwing on
    ''' non-numeric or empty text during deserialization.
    ''' </summary>
    Private valueField As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Currency2Code() As String
        Get
            Return Me.currency2CodeField
        End Get
        Set
            Me.currency2CodeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Currency2Type() As String
        Get
            Return Me.currency2TypeField
        End Get
        Set
            Me.currency2TypeField = value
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
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Partial Public Class InvoiceInvoicePayTerms
    
    ''' <summary>
    ''' Payment terms combine one nested PaymentTerm, a list of dates, and one percentage and one
    ''' amount element.
    ''' </summary>
    Private paymentTermField As InvoiceInvoicePayTermsPaymentTerm
    
    ''' <summary>
    ''' Dates are held as plain strings, so no date parsing or time-zone handling happens here and
    ''' any text is accepted. Each entry becomes its own PaymentTermDate element, repeated directly
    ''' under the parent.
    ''' </summary>
    Private paymentTermDateField() As String
    
    Private paymentTermPercentageField As InvoiceInvoicePayTermsPaymentTermPercentage
    
    Private paymentTermAmountField As InvoiceInvoicePayTermsPaymentTermAmount
    
    '''<remarks/>
    Public Property PaymentTerm() As InvoiceInvoicePayTermsPaymentTerm
        Get
            Return Me.paymentTermField
        End Get
        Set
            Me.paymentTermField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("PaymentTermDate")>  _
    Public Property PaymentTermDate() As String()
        Get
            Return Me.paymentTermDateField
        End Get
        Set
            ' Replacing the array replaces every date at once; to add a date, build a new array
            ' that includes the existing entries.
            Me.paymentTermDateField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property PaymentTermPercentage() As InvoiceInvoicePayTermsPaymentTermPercentage
        Get
            Return Me.paymentTermPercentageField
        End Get
        Set
            Me.paymentTermPercentageField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property PaymentTermAmount() As InvoiceInvoicePayTermsPaymentTermAmount
        Get
            Return Me.paymentTermAmountField
        End Get
        Set
            Me.paymentTermAmountField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Partial Public Class InvoiceInvoicePayTermsPaymentTerm
    
    ''' <summary>
    ''' The term ID and payment time are nested child elements, and PaymentTermType is an attribute
    ''' on the PaymentTerm element itself.
    ''' </summary>
    Private paymentTermIDField As InvoiceInvoicePayTermsPaymentTermPaymentTermID
    
    Private paymentTimeField As InvoiceInvoicePayTermsPaymentTermPaymentTime
    
    ''' <summary>
    ''' Term type string attribute; no set of allowed values is enforced here.
    ''' </summary>
    Private paymentTermTypeField As String
    
    '''<remarks/>
    Public Property PaymentTermID() As InvoiceInvoicePayTermsPaymentTermPaymentTermID
        Get
            Return Me.paymentTermIDField
        End Get
        Set
            Me.paymentTermIDField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property PaymentTime() As InvoiceInvoicePayTermsPaymentTermPaymentTime
        Get
            Return Me.paymentTimeField
        End Get
        Set
            Me.paymentTimeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PaymentTermType() As String
        Get
            Return Me.paymentTermTypeField
        End Get
        Set
            Me.paymentTermTypeField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Partial Public Class InvoiceInvoicePayTermsPaymentTermPaymentTermID
    
    ''' <summary>
    ''' Code attribute paired with the ID text. For example, code "C" with Value "30" becomes a
    ''' PaymentTermID element with PaymentTermIDCode="C" and text 30.
    ''' </summary>
    Private paymentTermIDCodeField As String
    
    ''' <summary>
    ''' Term ID text is a string, so a value like "30" is not treated as a number of days or any
    ''' other quantity by this class.
    ''' </summary>
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PaymentTermIDCode() As String
        Get
            Return Me.paymentTermIDCodeField
        End Get
        Set
            Me.paymentTermIDCodeField = value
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
