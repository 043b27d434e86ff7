' Models one invoice line item for XmlSerializer, gathering its number, descriptions, quantities,
' price, amounts, taxes, bonus charges, references and other item data under a single element.
' Each single-valued member maps to one child element. Each array member carries
' XmlElementAttribute, so every array entry becomes a repeated sibling element with the given name
' and no wrapper element around the group. On reading, the serializer fills each array from those
' repeated elements, and a group absent from the XML leaves its array Nothing rather than empty.
' Callers iterating these arrays therefore need to handle Nothing.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Serializable()>  _
Partial Public Class InvoiceItemInfo
    
    ''' <summary>
    ''' Unsigned, so a line number element with a negative or non-numeric value fails
    ''' deserialization. As a value type with no Specified flag it is always written, as 0 if never
    ''' set.
    ''' </summary>
    Private lineNumberField As UInteger
    
    Private itemNumberField As InvoiceItemInfoItemNumber
    
    ''' <summary>
    ''' Each array field holds the entries of one repeatable element group. Assigning through the
    ''' property replaces the whole group, and there is no append method, so adding an entry means
    ''' building a larger array (for example with ReDim Preserve on a local copy) and assigning it
    ''' back.
    ''' </summary>
    Private itemAdditionalInfoField() As InvoiceItemInfoItemAdditionalInfo
    
    Private itemDescriptionField() As InvoiceItemInfoItemDescription
    
    Private itemMeasurementsField() As InvoiceItemInfoItemMeasurements
    
    Private itemQuantityField() As InvoiceItemInfoItemQuantity
    
    Private itemSpecialConditionsField() As InvoiceItemInfoItemSpecialConditions
    
    ''' <summary>
    ''' ItemDates and ItemQuantityDifferences hold at most one element each, unlike the array fields
    ''' around them.
    ''' </summary>
    Private itemDatesField As InvoiceItemInfoItemDates
    
    Private itemQuantityDifferencesField As InvoiceItemInfoItemQuantityDifferences
    
    Private itemTextField() As InvoiceItemInfoItemText
    
    Private itemAmountField() As InvoiceItemInfoItemAmount
    
    Private itemPayTermsField() As InvoiceItemInfoItemPayTerms
    
    ''' <summary>
    ''' Only one price element is allowed per item, while amounts, pay terms and taxes are arrays
    ''' that may hold several entries.
    ''' </summary>
    Private itemPriceField As InvoiceItemInfoItemPrice
    
    Private itemReferencesField() As InvoiceItemInfoItemReferences
    
    Private itemPackagingField() As InvoiceItemInfoItemPackaging
    
    Private itemLocationsField() As InvoiceItemInfoItemLocations
    
    Private itemTaxesField() As InvoiceItemInfoItemTaxes
    
    Private itemIdentitiesField() As InvoiceItemInfoItemIdentities
    
    Private itemBonusChargesField() As InvoiceItemInfoItemBonusCharges
    
    Private itemTransportDetailsField() As InvoiceItemInfoItemTransportDetails
    
    ''' <summary>
    ''' This property has no XmlElementAttribute, so it is written as a child element named after
    ''' the property, LineNumber.
    ''' </summary>
    Public Property LineNumber() As UInteger
        Get
            Return Me.lineNumberField
        End Get
        Set
            Me.lineNumberField = value
        End Set
    End Property
    
    Public Property ItemNumber() As InvoiceItemInfoItemNumber
        Get
            Return Me.itemNumberField
        End Get
        Set
            Me.itemNumberField = value
        End Set
    End Property
    
    ''' <summary>
    ''' For example, an array of two entries serializes as two consecutive ItemAdditionalInfo
    ''' elements. A zero-length array writes none, which is the same output as Nothing, so reading
    ''' that output back gives Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("ItemAdditionalInfo")>  _
    Public Property ItemAdditionalInfo() As InvoiceItemInfoItemAdditionalInfo()
        Get
            ' Returns the stored array itself rather than a copy, so changing an entry through the
            ' returned reference changes this item directly.
            Return Me.itemAdditionalInfoField
        End Get
        Set
            Me.itemAdditionalInfoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("ItemDescription")>  _
    Public Property ItemDescription() As InvoiceItemInfoItemDescription()
        Get
            Return Me.itemDescriptionField
        End Get
        Set
            Me.itemDescriptionField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("ItemMeasurements")>  _
    Public Property ItemMeasurements() As InvoiceItemInfoItemMeasurements()
        Get
            Return Me.itemMeasurementsField
        End Get
        Set
            Me.itemMeasurementsField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Several ItemQuantity elements may appear, and nothing here rejects two entries with the same
    ''' quantity type or combines them.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("ItemQuantity")>  _
    Public Property ItemQuantity() As InvoiceItemInfoItemQuantity()
        Get
            Return Me.itemQuantityField
        End Get
        Set
            Me.itemQuantityField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("ItemSpecialConditions")>  _
    Public Property ItemSpecialConditions() As InvoiceItemInfoItemSpecialConditions()
        Get
            Return Me.itemSpecialConditionsField
        End Get
        Set
            Me.itemSpecialConditionsField = value
        End Set
    End Property
    
    Public Property ItemDates() As InvoiceItemInfoItemDates
        Get
            Return Me.itemDatesField
        End Get
        Set
            Me.itemDatesField = value
        End Set
    End Property
    
    Public Property ItemQuantityDifferences() As InvoiceItemInfoItemQuantityDifferences
        Get
            Return Me.itemQuantityDifferencesField
        End Get
        Set
            Me.itemQuantityDifferencesField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("ItemText")>  _
    Public Property ItemText() As InvoiceItemInfoItemText()
        Get
            Return Me.itemTextField
        End Get
        Set
            Me.itemTextField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Amounts are not derived from quantity and price here, and whatever array is assigned is
    ''' written as it stands.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("ItemAmount")>  _
    Public Property ItemAmount() As InvoiceItemInfoItemAmount()
        Get
            Return Me.itemAmountField
        End Get
        Set
            Me.itemAmountField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("ItemPayTerms")>  _
    Public Property ItemPayTerms() As InvoiceItemInfoItemPayTerms()
        Get
            Return Me.itemPayTermsField
        End Get
        Set
            Me.itemPayTermsField = value
        End Set
    End Property
    
    Public Property ItemPrice() As InvoiceItemInfoItemPrice
        Get
            Return Me.itemPriceField
        End Get
        Set
            Me.itemPriceField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("ItemReferences")>  _
    Public Property ItemReferences() As InvoiceItemInfoItemReferences()
        Get
            Return Me.itemReferencesField
        End Get
        Set
            Me.itemReferencesField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("ItemPackaging")>  _
    Public Property ItemPackaging() As InvoiceItemInfoItemPackaging()
        Get
            Return Me.itemPackagingField
        End Get
        Set
            Me.itemPackagingField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("ItemLocations")>  _
    Public Property ItemLocations() As InvoiceItemInfoItemLocations()
        Get
            Return Me.itemLocationsField
        End Get
        Set
            Me.itemLocationsField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Item-level tax entries are stored as given, and their totals are not checked against
    ''' ItemAmount or ItemPrice.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("ItemTaxes")>  _
    Public Property ItemTaxes() As InvoiceItemInfoItemTaxes()
        Get
            Return Me.itemTaxesField
        End Get
        Set
            Me.itemTaxesField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("ItemIdentities")>  _
    Public Property ItemIdentities() As InvoiceItemInfoItemIdentities()
        Get
            Return Me.itemIdentitiesField
        End Get
        Set
            Me.itemIdentitiesField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Bonus and charge entries for this item are written as repeated ItemBonusCharges elements in
    ''' array order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("ItemBonusCharges")>  _
    Public Property ItemBonusCharges() As InvoiceItemInfoItemBonusCharges()
        Get
            Return Me.itemBonusChargesField
        End Get
        Set
            Me.itemBonusChargesField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The last repeatable group. Its Nothing versus empty behaviour is the same as that of the
    ''' other arrays in this type.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("ItemTransportDetails")>  _
    Public Property ItemTransportDetails() As InvoiceItemInfoItemTransportDetails()
        Get
            Return Me.itemTransportDetailsField
        End Get
        Set
            Me.itemTransportDetailsField = value
        End Set
    End Property
End Class
