'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class OrderOrderItemItemInfo
    
    '''<remarks/>
    Public Property ItemLineNumber() As UInteger
    
    '''<remarks/>
    Public Property ItemNumber() As OrderOrderItemItemInfoItemNumber
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ItemAdditionalInfo")> _
    Public Property ItemAdditionalInfo() As OrderOrderItemItemInfoItemAdditionalInfo()
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ItemDescriptions")> _
    Public Property ItemDescriptions() As OrderOrderItemItemInfoItemDescriptions()
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ItemAdditionalText")> _
    Public Property ItemAdditionalText() As OrderOrderItemItemInfoItemAdditionalText()
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ItemMeasurements")> _
    Public Property ItemMeasurements() As OrderOrderItemItemInfoItemMeasurements()
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ItemQuantity")> _
    Public Property ItemQuantity() As OrderOrderItemItemInfoItemQuantity()
    
    '''<remarks/>
    Public Property ItemDates() As OrderOrderItemItemInfoItemDates
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ItemMonAmount")> _
    Public Property ItemMonAmount() As OrderOrderItemItemInfoItemMonAmount()
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ItemPrice")> _
    Public Property ItemPrice() As OrderOrderItemItemInfoItemPrice()
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ItemReferences")> _
    Public Property ItemReferences() As OrderOrderItemItemInfoItemReferences()
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ItemPackaging")> _
    Public Property ItemPackaging() As OrderOrderItemItemInfoItemPackaging()
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ItemDeliveryLocations")> _
    Public Property ItemDeliveryLocations() As OrderOrderItemItemInfoItemDeliveryLocations()
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ItemTaxes")> _
    Public Property ItemTaxes() As OrderOrderItemItemInfoItemTaxes()
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ItemIdenties")> _
    Public Property ItemIdenties() As OrderOrderItemItemInfoItemIdenties()
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ItemBonusCharge")> _
    Public Property ItemBonusCharge() As OrderOrderItemItemInfoItemBonusCharge()
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class OrderOrderItemItemInfoItemNumber
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ItemType() As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ItemLevel() As Byte
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ItemLevelSpecified() As Boolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As String
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class OrderOrderItemItemInfoItemAdditionalInfo
    
    '''<remarks/>
    Public Property VendorPN() As String
    
    '''<remarks/>
    Public Property BuyerPN() As String
    
    '''<remarks/>
    Public Property InternalPN() As String
    
    '''<remarks/>
    Public Property ThirdPartyPN() As String
    
    '''<remarks/>
    Public Property ItemAdditionalInfoReferences() As OrderOrderItemItemInfoItemAdditionalInfoItemAdditionalInfoReferences
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("SerialNumber")> _
    Public Property SerialNumber() As String()
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class OrderOrderItemItemInfoItemAdditionalInfoItemAdditionalInfoReferences
    
    '''<remarks/>
    Public Property ItemAdditionalInfoReference() As OrderOrderItemItemInfoItemAdditionalInfoItemAdditionalInfoReferencesItemAdditionalInfoReference
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class OrderOrderItemItemInfoItemAdditionalInfoItemAdditionalInfoReferencesItemAdditionalInfoReference
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RefVer() As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RefType() As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RefName() As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As String
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class OrderOrderItemItemInfoItemDescriptions
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DescriptionType() As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As String
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class OrderOrderItemItemInfoItemAdditionalText
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ItemAdditionalTextType() As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As String
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class OrderOrderItemItemInfoItemMeasurements
    
    '''<remarks/>
    Public Property ItemDimension() As OrderOrderItemItemInfoItemMeasurementsItemDimension
    
    '''<remarks/>
    Public Property ItemMeasureUnit() As OrderOrderItemItemInfoItemMeasurementsItemMeasureUnit
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class OrderOrderItemItemInfoItemMeasurementsItemDimension
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DimensionCode() As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DimAttribute() As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As String
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class OrderOrderItemItemInfoItemMeasurementsItemMeasureUnit
    
    '''<remarks/>
    Public Property ItemMeasureUnitValue() As OrderOrderItemItemInfoItemMeasurementsItemMeasureUnitItemMeasureUnitValue
    
    '''<remarks/>
    Public Property ItemUMRangeMin() As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ItemUMRangeMinSpecified() As Boolean
    
    '''<remarks/>
    Public Property ItemUMRangeMax() As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ItemUMRangeMaxSpecified() As Boolean
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class OrderOrderItemItemInfoItemMeasurementsItemMeasureUnitItemMeasureUnitValue
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property MeasurementUM() As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As Decimal
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class OrderOrderItemItemInfoItemQuantity
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property QtyType() As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property QtyUM() As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As Decimal
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class OrderOrderItemItemInfoItemDates
    
    '''<remarks/>
    Public Property ItemDeliveryDate() As String
    
    '''<remarks/>
    Public Property ItemDeliveryDueDate() As String
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class OrderOrderItemItemInfoItemMonAmount
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ItemMonAmntType() As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ItemMonAmntCur() As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As Decimal
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class OrderOrderItemItemInfoItemPrice
    
    '''<remarks/>
    Public Property ItemPriceDetails() As OrderOrderItemItemInfoItemPriceItemPriceDetails
    
    '''<remarks/>
    Public Property ItemPriceCurrencies() As OrderOrderItemItemInfoItemPriceItemPriceCurrencies
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class OrderOrderItemItemInfoItemPriceItemPriceDetails
    
    '''<remarks/>
    Public Property ItemNetPrice() As OrderOrderItemItemInfoItemPriceItemPriceDetailsItemNetPrice
    
    '''<remarks/>
    Public Property ItemGrossPrice() As OrderOrderItemItemInfoItemPriceItemPriceDetailsItemGrossPrice
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ItemPriceUM() As String
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class OrderOrderItemItemInfoItemPriceItemPriceDetailsItemNetPrice
    
    '''<remarks/>
    Public Property TotalPrice() As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property TotalPriceSpecified() As Boolean
    
    '''<remarks/>
    Public Property UnitPrice() As Decimal
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class OrderOrderItemItemInfoItemPriceItemPriceDetailsItemGrossPrice
    
    '''<remarks/>
    Public Property TotalPrice() As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property TotalPriceSpecified() As Boolean
    
    '''<remarks/>
    Public Property UnitPrice() As Decimal
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class OrderOrderItemItemInfoItemPriceItemPriceCurrencies
    
    '''<remarks/>
    Public Property ItemPriceCurrency() As OrderOrderItemItemInfoItemPriceItemPriceCurrenciesItemPriceCurrency
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class OrderOrderItemItemInfoItemPriceItemPriceCurrenciesItemPriceCurrency
    
    '''<remarks/>
    Public Property ItemPriceCurrency1() As OrderOrderItemItemInfoItemPriceItemPriceCurrenciesItemPriceCurrencyItemPriceCurrency1
    
    '''<remarks/>
    Public Property ItemPriceCurrency2() As OrderOrderItemItemInfoItemPriceItemPriceCurrenciesItemPriceCurrencyItemPriceCurrency2
    
    '''<remarks/>
    Public Property ItemPriceCurrencyExchangeRate() As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ItemPriceCurrencyExchangeRateSpecified() As Boolean
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class OrderOrderItemItemInfoItemPriceItemPriceCurrenciesItemPriceCurrencyItemPriceCurrency1
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ItemPriceCur1Code() As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As Decimal
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class OrderOrderItemItemInfoItemPriceItemPriceCurrenciesItemPriceCurrencyItemPriceCurrency2
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ItemPriceCur2Code() As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As Decimal
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class OrderOrderItemItemInfoItemReferences
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RefVer() As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RefType() As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RefName() As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RefLineNbr() As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As String
End Class
