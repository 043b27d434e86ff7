' Defines the object model that XmlSerializer maps to and from the bonus-or-charge block of an
' order item, the order's currency totals, and four enumerations of message and invoice response
' and type codes. The root class OrderOrderItemItemInfoItemBonusCharge holds one optional info,
' quantity and percent block, plus repeated additional, amount and tax blocks. Each block nests
' further classes down to leaves whose text content is a String or Decimal and whose qualifiers
' are XML attributes. Data moves only through property getters and setters over private backing
' fields, and no member validates, converts or computes anything, so every rule about allowed
' values belongs to the calling code. The range classes pair each Decimal bound with a Boolean
' Specified flag, which the serializer reads to decide whether that bound's element exists.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

''' <summary>
''' With AnonymousType set, this class has no schema type name of its own and only describes the
''' content of the element that names it. XmlSerializer writes the three single-valued properties as
''' child elements named after the property, writes the three array properties as runs of repeated
''' sibling elements, and leaves out any member that is Nothing.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemBonusCharge
    
    ''' <summary>
    ''' Holds the single optional info element. It stays Nothing until it is assigned or read, and
    ''' when it is Nothing no element is written.
    ''' </summary>
    Private itemBonusChargeInfoField As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeInfo
    
    ''' <summary>
    ''' Backing array for the repeated ItemBonusChargeAdditional elements. It starts as Nothing, so
    ''' code that builds an instance by hand must assign an array before indexing it, and readers
    ''' should test for Nothing before looping.
    ''' </summary>
    Private itemBonusChargeAdditionalField() As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeAdditional
    
    ''' <summary>
    ''' Single quantity block. When it is Nothing, the whole ItemBonusChargeQuantity element is
    ''' dropped from the output.
    ''' </summary>
    Private itemBonusChargeQuantityField As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeQuantity
    
    Private itemBonusChargePercentField As OrderOrderItemItemInfoItemBonusChargeItemBonusChargePercent
    
    ''' <summary>
    ''' Backing array for the repeated amount blocks. It follows the same Nothing rules as the
    ''' additional array.
    ''' </summary>
    Private itemBonusChargeAmountField() As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeAmount
    
    ''' <summary>
    ''' Backing array for the repeated tax blocks. Each entry carries one tax detail and one tax
    ''' amount.
    ''' </summary>
    Private itemBonusChargeTaxesField() As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeTaxes
    
    ''' <summary>
    ''' The getter returns the stored reference itself, so a caller that edits the returned object
    ''' changes this bonus-or-charge block in place without calling the setter.
    ''' </summary>
    Public Property ItemBonusChargeInfo() As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeInfo
        Get
            Return Me.itemBonusChargeInfoField
        End Get
        Set
            Me.itemBonusChargeInfoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlElementAttribute with no wrapper element makes each array entry its own
    ''' ItemBonusChargeAdditional element directly inside the parent. For example, an array of three
    ''' entries writes three sibling elements, and reading gathers every such sibling back into one
    ''' array.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("ItemBonusChargeAdditional")>  _
    Public Property ItemBonusChargeAdditional() As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeAdditional()
        Get
            Return Me.itemBonusChargeAdditionalField
        End Get
        Set
            Me.itemBonusChargeAdditionalField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Maps to one child element holding a quantity and an optional range. Assigning Nothing
    ''' removes both of them from the output together.
    ''' </summary>
    Public Property ItemBonusChargeQuantity() As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeQuantity
        Get
            Return Me.itemBonusChargeQuantityField
        End Get
        Set
            Me.itemBonusChargeQuantityField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Maps to one child element holding percentage details and an optional percentage range, with
    ''' the same Nothing rule as the quantity block.
    ''' </summary>
    Public Property ItemBonusChargePercent() As OrderOrderItemItemInfoItemBonusChargeItemBonusChargePercent
        Get
            Return Me.itemBonusChargePercentField
        End Get
        Set
            Me.itemBonusChargePercentField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Uses the same repeated-element mapping as ItemBonusChargeAdditional, so one bonus-or-charge
    ''' block can carry several amount blocks, each with its own details and range.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("ItemBonusChargeAmount")>  _
    Public Property ItemBonusChargeAmount() As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeAmount()
        Get
            Return Me.itemBonusChargeAmountField
        End Get
        Set
            Me.itemBonusChargeAmountField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Also repeated without a wrapper. Several taxes need several array entries, because each
    ''' entry holds only one detail block and one amount.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("ItemBonusChargeTaxes")>  _
    Public Property ItemBonusChargeTaxes() As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeTaxes()
        Get
            Return Me.itemBonusChargeTaxesField
        End Get
        Set
            Me.itemBonusChargeTaxesField = value
        End Set
    End Property
End Class

''' <summary>
''' Leaf element with free text and one qualifying attribute. For example, TypeOfMovement "A" with
''' Value "x" is written as the text x inside the element, with TypeOfMovement="A" as its attribute.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemBonusChargeItemBonusChargeInfo
    
    ''' <summary>
    ''' Serialized as an attribute of the element rather than as a child element. When it is
    ''' Nothing, the attribute is left out entirely.
    ''' </summary>
    Private typeOfMovementField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TypeOfMovement() As String
        Get
            Return Me.typeOfMovementField
        End Get
        Set
            Me.typeOfMovementField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlTextAttribute maps this property to the element's character content instead of to a child
    ''' element. When it is Nothing, the element is written with no text.
    ''' </summary>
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

''' <summary>
''' Each entry of the ItemBonusChargeAdditional array becomes one element whose two attributes
''' qualify its text. The attributes are independent, so either one may be present without the
''' other.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemBonusChargeItemBonusChargeAdditional
    
    ''' <summary>
    ''' Written as an attribute. Its value is stored as given, and nothing here checks its format or
    ''' length.
    ''' </summary>
    Private additionalInfoCountryField As String
    
    ''' <summary>
    ''' Second attribute of the same element. It is independent of AdditionalInfoCountry and
    ''' likewise unchecked.
    ''' </summary>
    Private additionalInfoTypeField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property AdditionalInfoCountry() As String
        Get
            Return Me.additionalInfoCountryField
        End Get
        Set
            Me.additionalInfoCountryField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property AdditionalInfoType() As String
        Get
            Return Me.additionalInfoTypeField
        End Get
        Set
            Me.additionalInfoTypeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Character content of the additional element, stored as a String exactly as read.
    ''' </summary>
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

''' <summary>
''' Groups a measured quantity with an optional range. Both are single child elements and either may
''' be Nothing, in which case only the other one is written.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemBonusChargeItemBonusChargeQuantity
    
    ''' <summary>
    ''' Holds the quantity leaf. Its Decimal text is always present whenever the leaf object exists.
    ''' </summary>
    Private itemBonusChargeQtyField As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeQuantityItemBonusChargeQty
    
    ''' <summary>
    ''' Holds the optional range. Its bounds carry their own Specified flags, unlike the quantity
    ''' value.
    ''' </summary>
    Private itemBonusChargeRangeField As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeQuantityItemBonusChargeRange
    
    Public Property ItemBonusChargeQty() As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeQuantityItemBonusChargeQty
        Get
            Return Me.itemBonusChargeQtyField
        End Get
        Set
            Me.itemBonusChargeQtyField = value
        End Set
    End Property
    
    Public Property ItemBonusChargeRange() As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeQuantityItemBonusChargeRange
        Get
            Return Me.itemBonusChargeRangeField
        End Get
        Set
            Me.itemBonusChargeRangeField = value
        End Set
    End Property
End Class

''' <summary>
''' The quantity is a Decimal stored as element text. On reading, that text must parse as an
''' invariant-culture decimal such as 12.5; text such as 12,5 or an empty element makes
''' deserialization throw.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemBonusChargeItemBonusChargeQuantityItemBonusChargeQty
    
    ''' <summary>
    ''' Unit attribute for the quantity. It is a plain String, so nothing compares it with the
    ''' range's own ItemBonusChargeRangeUM.
    ''' </summary>
    Private itemBonusChargeQtyUMField As String
    
    ''' <summary>
    ''' Defaults to 0 and has no Specified flag, so a quantity that was never set is written as 0
    ''' and cannot be told apart from a real zero.
    ''' </summary>
    Private valueField As Decimal
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBonusChargeQtyUM() As String
        Get
            Return Me.itemBonusChargeQtyUMField
        End Get
        Set
            Me.itemBonusChargeQtyUMField = value
        End Set
    End Property
    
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

''' <summary>
''' The range bounds follow the Specified pattern. XmlSerializer writes ItemBonusChargeRangeMin only
''' while ItemBonusChargeRangeMinSpecified is True, and it sets that flag to True when it reads the
''' element. For example, setting Min to 5 without setting the flag writes no Min element. A range
''' read from XML that has only Max leaves Min at 0 with its flag False, so readers must check the
''' flag, not the value.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemBonusChargeItemBonusChargeQuantityItemBonusChargeRange
    
    ''' <summary>
    ''' Decimal bound where 0 is both the default and a legitimate value. This is why the companion
    ''' flag exists.
    ''' </summary>
    Private itemBonusChargeRangeMinField As Decimal
    
    ''' <summary>
    ''' Backing flag for ItemBonusChargeRangeMinSpecified. It is never serialized itself.
    ''' </summary>
    Private itemBonusChargeRangeMinFieldSpecified As Boolean
    
    Private itemBonusChargeRangeMaxField As Decimal
    
    Private itemBonusChargeRangeMaxFieldSpecified As Boolean
    
    Private itemBonusChargeRangeUMField As String
    
    Private itemBonusChargeRangeTypeField As String
    
    ''' <summary>
    ''' Setting this property does not touch the Specified flag. Callers must set both, in either
    ''' order, before serializing.
    ''' </summary>
    Public Property ItemBonusChargeRangeMin() As Decimal
        Get
            Return Me.itemBonusChargeRangeMinField
        End Get
        Set
            Me.itemBonusChargeRangeMinField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps this flag out of the XML. Its name, the bound's property name plus
    ''' Specified, is what ties it to ItemBonusChargeRangeMin, so renaming either property silently
    ''' breaks the link.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemBonusChargeRangeMinSpecified() As Boolean
        Get
            Return Me.itemBonusChargeRangeMinFieldSpecified
        End Get
        Set
            Me.itemBonusChargeRangeMinFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same rules as the minimum: the value and its flag are set independently, and nothing checks
    ''' that the maximum is not below the minimum.
    ''' </summary>
    Public Property ItemBonusChargeRangeMax() As Decimal
        Get
            Return Me.itemBonusChargeRangeMaxField
        End Get
        Set
            Me.itemBonusChargeRangeMaxField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Tied by name to ItemBonusChargeRangeMax in the same way. It must be True for the maximum to
    ''' appear in the output.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemBonusChargeRangeMaxSpecified() As Boolean
        Get
            Return Me.itemBonusChargeRangeMaxFieldSpecified
        End Get
        Set
            Me.itemBonusChargeRangeMaxFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written as an attribute of the range element, and only when it is not Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBonusChargeRangeUM() As String
        Get
            Return Me.itemBonusChargeRangeUMField
        End Get
        Set
            Me.itemBonusChargeRangeUMField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Second attribute of the range element, stored unchecked as a String.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBonusChargeRangeType() As String
        Get
            Return Me.itemBonusChargeRangeTypeField
        End Get
        Set
            Me.itemBonusChargeRangeTypeField = value
        End Set
    End Property
End Class

''' <summary>
''' Percentage block. It pairs one details leaf with one optional range, both written as single
''' child elements.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemBonusChargeItemBonusChargePercent
    
    ''' <summary>
    ''' Holds the percentage value and its type attribute.
    ''' </summary>
    Private itemBonusChargePercentDetailsField As OrderOrderItemItemInfoItemBonusChargeItemBonusChargePercentItemBonusChargePercentDetails
    
    ''' <summary>
    ''' Holds the optional percentage range, whose bounds use Specified flags.
    ''' </summary>
    Private itemBonusChargePctRangeField As OrderOrderItemItemInfoItemBonusChargeItemBonusChargePercentItemBonusChargePctRange
    
    Public Property ItemBonusChargePercentDetails() As OrderOrderItemItemInfoItemBonusChargeItemBonusChargePercentItemBonusChargePercentDetails
        Get
            Return Me.itemBonusChargePercentDetailsField
        End Get
        Set
            Me.itemBonusChargePercentDetailsField = value
        End Set
    End Property
    
    Public Property ItemBonusChargePctRange() As OrderOrderItemItemInfoItemBonusChargeItemBonusChargePercentItemBonusChargePctRange
        Get
            Return Me.itemBonusChargePctRangeField
        End Get
        Set
            Me.itemBonusChargePctRangeField = value
        End Set
    End Property
End Class

''' <summary>
''' Percentage stored as Decimal text with a type attribute. The number is kept exactly as given; no
''' code here scales it or checks whether it lies between 0 and 100.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemBonusChargeItemBonusChargePercentItemBonusChargePercentDetails
    
    Private itemBonusChargePercentageDetailsTypeField As String
    
    Private valueField As Decimal
    
    ''' <summary>
    ''' Type attribute for the percentage value, omitted when it is Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBonusChargePercentageDetailsType() As String
        Get
            Return Me.itemBonusChargePercentageDetailsTypeField
        End Get
        Set
            Me.itemBonusChargePercentageDetailsTypeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Decimal text with no Specified flag, so it is always written, as 0 when unset, and it must
    ''' parse as an invariant decimal when read.
    ''' </summary>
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

''' <summary>
''' Follows the quantity range class under its own member names. The same Specified rules apply to
''' ItemBonusChargePctRangeMin and ItemBonusChargePctRangeMax.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemBonusChargeItemBonusChargePercentItemBonusChargePctRange
    
    Private itemBonusChargePctRangeMinField As Decimal
    
    ''' <summary>
    ''' Controls whether the percentage minimum is written at all, and is set to True when that
    ''' element is read.
    ''' </summary>
    Private itemBonusChargePctRangeMinFieldSpecified As Boolean
    
    Private itemBonusChargePctRangeMaxField As Decimal
    
    Private itemBonusChargePctRangeMaxFieldSpecified As Boolean
    
    Private itemBonusChargePctRangeUMField As String
    
    Private itemBonusChargePctRangeTypeField As String
    
    ''' <summary>
    ''' Assigning a minimum leaves ItemBonusChargePctRangeMinSpecified unchanged. Set the flag as
    ''' well, or the value is lost on output.
    ''' </summary>
    Public Property ItemBonusChargePctRangeMin() As Decimal
        Get
            Return Me.itemBonusChargePctRangeMinField
        End Get
        Set
            Me.itemBonusChargePctRangeMinField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Linked to ItemBonusChargePctRangeMin only by its name suffix. XmlIgnore keeps the flag
    ''' itself out of the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemBonusChargePctRangeMinSpecified() As Boolean
        Get
            Return Me.itemBonusChargePctRangeMinFieldSpecified
        End Get
        Set
            Me.itemBonusChargePctRangeMinFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Independent of the minimum. No ordering between the two bounds is enforced.
    ''' </summary>
    Public Property ItemBonusChargePctRangeMax() As Decimal
        Get
            Return Me.itemBonusChargePctRangeMaxField
        End Get
        Set
            Me.itemBonusChargePctRangeMaxField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Must be True for ItemBonusChargePctRangeMax to be written. A document without that element
    ''' leaves the flag False and the value at 0.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemBonusChargePctRangeMaxSpecified() As Boolean
        Get
            Return Me.itemBonusChargePctRangeMaxFieldSpecified
        End Get
        Set
            Me.itemBonusChargePctRangeMaxFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Attribute of the percentage range element, written only when it is not Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBonusChargePctRangeUM() As String
        Get
            Return Me.itemBonusChargePctRangeUMField
        End Get
        Set
            Me.itemBonusChargePctRangeUMField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBonusChargePctRangeType() As String
        Get
            Return Me.itemBonusChargePctRangeTypeField
        End Get
        Set
            Me.itemBonusChargePctRangeTypeField = value
        End Set
    End Property
End Class

''' <summary>
''' Amount block. Each entry of the ItemBonusChargeAmount array holds one details leaf and one
''' optional range.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemBonusChargeItemBonusChargeAmount
    
    ''' <summary>
    ''' Holds the amount value with its two attributes.
    ''' </summary>
    Private itemBonusChargeAmountDetailsField As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeAmountItemBonusChargeAmountDetails
    
    ''' <summary>
    ''' Holds the optional amount range, whose bounds follow the Specified pattern.
    ''' </summary>
    Private itemBonusChargeAmntRangeField As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeAmountItemBonusChargeAmntRange
    
    Public Property ItemBonusChargeAmountDetails() As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeAmountItemBonusChargeAmountDetails
        Get
            Return Me.itemBonusChargeAmountDetailsField
        End Get
        Set
            Me.itemBonusChargeAmountDetailsField = value
        End Set
    End Property
    
    Public Property ItemBonusChargeAmntRange() As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeAmountItemBonusChargeAmntRange
        Get
            Return Me.itemBonusChargeAmntRangeField
        End Get
        Set
            Me.itemBonusChargeAmntRangeField = value
        End Set
    End Property
End Class

''' <summary>
''' Amount leaf with Decimal text and two String attributes. Nothing here links
''' ItemBonusChargeAmountCur to TotalCurAmtCur on the order totals.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemBonusChargeItemBonusChargeAmountItemBonusChargeAmountDetails
    
    ''' <summary>
    ''' Type attribute of the amount, stored unchecked.
    ''' </summary>
    Private itemBonusChargeAmountTypeField As String
    
    ''' <summary>
    ''' Second attribute of the amount, written only when it is not Nothing.
    ''' </summary>
    Private itemBonusChargeAmountCurField As String
    
    Private valueField As Decimal
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBonusChargeAmountType() As String
        Get
            Return Me.itemBonusChargeAmountTypeField
        End Get
        Set
            Me.itemBonusChargeAmountTypeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBonusChargeAmountCur() As String
        Get
            Return Me.itemBonusChargeAmountCurField
        End Get
        Set
            Me.itemBonusChargeAmountCurField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Decimal text with no Specified flag, so an unset amount is written as 0 and non-numeric text
    ''' fails on reading.
    ''' </summary>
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

''' <summary>
''' Amount range with its own Specified flags. For example, with Min 10, MinSpecified True, Max 50
''' and MaxSpecified False, only the Min element is written.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemBonusChargeItemBonusChargeAmountItemBonusChargeAmntRange
    
    Private itemBonusChargeAmntRangeMinField As Decimal
    
    ''' <summary>
    ''' Governs whether ItemBonusChargeAmntRangeMin reaches the XML.
    ''' </summary>
    Private itemBonusChargeAmntRangeMinFieldSpecified As Boolean
    
    Private itemBonusChargeAmntRangeMaxField As Decimal
    
    ''' <summary>
    ''' Governs whether ItemBonusChargeAmntRangeMax reaches the XML.
    ''' </summary>
    Private itemBonusChargeAmntRangeMaxFieldSpecified As Boolean
    
    Private itemBonusChargeAmntRangeUMField As String
    
    Private itemBonusChargeAmntRangeTypeField As String
    
    ''' <summary>
    ''' Setting this property alone does not make the bound appear in output; the matching Specified
    ''' flag must also be True.
    ''' </summary>
    Public Property ItemBonusChargeAmntRangeMin() As Decimal
        Get
            Return Me.itemBonusChargeAmntRangeMinField
        End Get
        Set
            Me.itemBonusChargeAmntRangeMinField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore hides the flag from the XML, and the Specified suffix binds it to the minimum.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemBonusChargeAmntRangeMinSpecified() As Boolean
        Get
            Return Me.itemBonusChargeAmntRangeMinFieldSpecified
        End Get
        Set
            Me.itemBonusChargeAmntRangeMinFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Stored without comparison to the minimum, so an inverted range passes through unchanged.
    ''' </summary>
    Public Property ItemBonusChargeAmntRangeMax() As Decimal
        Get
            Return Me.itemBonusChargeAmntRangeMaxField
        End Get
        Set
            Me.itemBonusChargeAmntRangeMaxField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Tied by name to ItemBonusChargeAmntRangeMax.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemBonusChargeAmntRangeMaxSpecified() As Boolean
        Get
            Return Me.itemBonusChargeAmntRangeMaxFieldSpecified
        End Get
        Set
            Me.itemBonusChargeAmntRangeMaxFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Attribute of the amount range, omitted when it is Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBonusChargeAmntRangeUM() As String
        Get
            Return Me.itemBonusChargeAmntRangeUMField
        End Get
        Set
            Me.itemBonusChargeAmntRangeUMField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemBonusChargeAmntRangeType() As String
        Get
            Return Me.itemBonusChargeAmntRangeTypeField
        End Get
        Set
            Me.itemBonusChargeAmntRangeTypeField = value
        End Set
    End Property
End Class

''' <summary>
''' Each entry of the ItemBonusChargeTaxes array pairs one tax detail block with one tax amount.
''' Both are single elements, and either may be Nothing independently.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemBonusChargeItemBonusChargeTaxes
    
    ''' <summary>
    ''' Holds the tax type, account and rate leaves, together with three attributes.
    ''' </summary>
    Private itemBonusChargeTaxDetailsField As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeTaxesItemBonusChargeTaxDetails
    
    ''' <summary>
    ''' Holds the tax amount as a Decimal with type and currency attributes.
    ''' </summary>
    Private itemBonusChargeTaxAmountField As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeTaxesItemBonusChargeTaxAmount
    
    Public Property ItemBonusChargeTaxDetails() As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeTaxesItemBonusChargeTaxDetails
        Get
            Return Me.itemBonusChargeTaxDetailsField
        End Get
        Set
            Me.itemBonusChargeTaxDetailsField = value
        End Set
    End Property
    
    Public Property ItemBonusChargeTaxAmount() As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeTaxesItemBonusChargeTaxAmount
        Get
            Return Me.itemBonusChargeTaxAmountField
        End Get
        Set
            Me.itemBonusChargeTaxAmountField = value
        End Set
    End Property
End Class

''' <summary>
''' Combines three child elements, each a leaf with text and an attribute code, with three String
''' attributes placed on the details element itself.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemBonusChargeItemBonusChargeTaxesItemBonusChargeTaxDetails
    
    ''' <summary>
    ''' Holds the tax type leaf. When it is Nothing, the element is omitted.
    ''' </summary>
    Private itemBonusChargeTaxTypeField As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeTaxesItemBonusChargeTaxDetailsItemBonusChargeTaxType
    
    ''' <summary>
    ''' Holds the tax account leaf. It is optional in the same way.
    ''' </summary>
    Private itemBonusChargeTaxAccountIDField As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeTaxesItemBonusChargeTaxDetailsItemBonusChargeTaxAccountID
    
    ''' <summary>
    ''' Holds the tax rate leaf, whose text is a String rather than a Decimal.
    ''' </summary>
    Private itemBonusChargeTaxRateField As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeTaxesItemBonusChargeTaxDetailsItemBonusChargeTaxRate
    
    ''' <summary>
    ''' The three BC-prefixed fields below map to attributes of the details element, not to child
    ''' elements.
    ''' </summary>
    Private bCTaxFunctionField As String
    
    Private bCTaxCategoryCodeField As String
    
    Private bCPartyTaxIDNumberField As String
    
    Public Property ItemBonusChargeTaxType() As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeTaxesItemBonusChargeTaxDetailsItemBonusChargeTaxType
        Get
            Return Me.itemBonusChargeTaxTypeField
        End Get
        Set
            Me.itemBonusChargeTaxTypeField = value
        End Set
    End Property
    
    Public Property ItemBonusChargeTaxAccountID() As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeTaxesItemBonusChargeTaxDetailsItemBonusChargeTaxAccountID
        Get
            Return Me.itemBonusChargeTaxAccountIDField
        End Get
        Set
            Me.itemBonusChargeTaxAccountIDField = value
        End Set
    End Property
    
    Public Property ItemBonusChargeTaxRate() As OrderOrderItemItemInfoItemBonusChargeItemBonusChargeTaxesItemBonusChargeTaxDetailsItemBonusChargeTaxRate
        Get
            Return Me.itemBonusChargeTaxRateField
        End Get
        Set
            Me.itemBonusChargeTaxRateField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written as an attribute of the details element, only when it is not Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BCTaxFunction() As String
        Get
            Return Me.bCTaxFunctionField
        End Get
        Set
            Me.bCTaxFunctionField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Another attribute of the details element, kept separately from the code held in
    ''' BCTaxTypeCode.
    ''' </summary>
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
    ''' Attribute of the details element. It is stored and written exactly as assigned.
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

''' <summary>
''' Tax type leaf: the BCTaxTypeCode attribute plus free text, both Strings with no validation.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemBonusChargeItemBonusChargeTaxesItemBonusChargeTaxDetailsItemBonusChargeTaxType
    
    Private bCTaxTypeCodeField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BCTaxTypeCode() As String
        Get
            Return Me.bCTaxTypeCodeField
        End Get
        Set
            Me.bCTaxTypeCodeField = value
        End Set
    End Property
    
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

''' <summary>
''' Account leaf: one attribute plus text. The two values are kept separately and are not compared
''' with each other.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemBonusChargeItemBonusChargeTaxesItemBonusChargeTaxDetailsItemBonusChargeTaxAccountID
    
    Private bCTaxAccountIDField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BCTaxAccountID() As String
        Get
            Return Me.bCTaxAccountIDField
        End Get
        Set
            Me.bCTaxAccountIDField = value
        End Set
    End Property
    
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

''' <summary>
''' Unlike the amount leaves, the rate's text is a String. Any text is accepted on reading, so any
''' code that calculates with the rate must parse it and handle failure itself.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemBonusChargeItemBonusChargeTaxesItemBonusChargeTaxDetailsItemBonusChargeTaxRate
    
    ''' <summary>
    ''' Attribute of the rate element, independent of BCTaxRateBasisID.
    ''' </summary>
    Private bCTaxRateIDField As String
    
    ''' <summary>
    ''' Second attribute of the rate element, omitted when it is Nothing.
    ''' </summary>
    Private bCTaxRateBasisIDField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BCTaxRateID() As String
        Get
            Return Me.bCTaxRateIDField
        End Get
        Set
            Me.bCTaxRateIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BCTaxRateBasisID() As String
        Get
            Return Me.bCTaxRateBasisIDField
        End Get
        Set
            Me.bCTaxRateBasisIDField = value
        End Set
    End Property
    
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

''' <summary>
''' Tax amount leaf with Decimal text. The text must parse as an invariant decimal, and an unset
''' value is written as 0.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderOrderItemItemInfoItemBonusChargeItemBonusChargeTaxesItemBonusChargeTaxAmount
    
    ''' <summary>
    ''' Type attribute of the tax amount, omitted when it is Nothing.
    ''' </summary>
    Private bCTaxAmountTypeField As String
    
    ''' <summary>
    ''' Second attribute, separate from ItemBonusChargeAmountCur on the amount details; nothing
    ''' keeps the two consistent.
    ''' </summary>
    Private bCTaxAmountCurrencyField As String
    
    Private valueField As Decimal
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BCTaxAmountType() As String
        Get
            Return Me.bCTaxAmountTypeField
        End Get
        Set
            Me.bCTaxAmountTypeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BCTaxAmountCurrency() As String
        Get
            Return Me.bCTaxAmountCurrencyField
        End Get
        Set
            Me.bCTaxAmountCurrencyField = value
        End Set
    End Property
    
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

''' <summary>
''' Order totals. The two amounts are child elements with no Specified flags, so both are always
''' written, as 0 when unset, while TotalCurAmtCur is an attribute omitted when it is Nothing.
''' Nothing here sums item or tax amounts, so the caller must fill in the totals and keep them
''' consistent with the item data.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class OrderTotalCurAmount
    
    ''' <summary>
    ''' Written as its own element in declaration order, before TotalTaxAmount. A document missing
    ''' it reads as 0.
    ''' </summary>
    Private totalItemAmountField As Decimal
    
    ''' <summary>
    ''' Also a plain Decimal element. A missing element and a zero tax total both read as 0.
    ''' </summary>
    Private totalTaxAmountField As Decimal
    
    Private totalCurAmtCurField As String
    
    Public Property TotalItemAmount() As Decimal
        Get
            Return Me.totalItemAmountField
        End Get
        Set
            Me.totalItemAmountField = value
        End Set
    End Property
    
    Public Property TotalTaxAmount() As Decimal
        Get
            Return Me.totalTaxAmountField
        End Get
        Set
            Me.totalTaxAmountField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Attribute on the totals element, stored as a String with no check against any amount's own
    ''' attributes.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TotalCurAmtCur() As String
        Get
            Return Me.totalCurAmtCurField
        End Get
        Set
            Me.totalCurAmtCurField = value
        End Set
    End Property
End Class

''' <summary>
''' XmlSerializer writes and reads enum members by name, so the XML text is exactly the member name,
''' such as Accepted. Any other text, including a different letter case, fails deserialization.
''' Members take Integer values in declaration order, from DebitAdvice = 0 to None = 5, so an
''' unassigned field of this type holds DebitAdvice.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Enum InvoiceInvoiceHeaderInvoiceNumberInvoiceResponse
    
    DebitAdvice
    
    MessageAck
    
    Pending
    
    Accepted
    
    Rejected
    
    ''' <summary>
    ''' None is last, with value 5, so it is not the default. Code that means no response must
    ''' assign it explicitly.
    ''' </summary>
    None
End Enum

''' <summary>
''' Values run from Addition = 0 to Proposal = 6, so a field of this type left unset serializes as
''' Addition. Inserting a member shifts the Integer values of every member after it, though not
''' their XML text.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Enum InvoiceInvoiceHeaderInvoiceNumberInvoiceType
    
    Addition
    
    Deletion
    
    Cancel
    
    Change
    
    Replace
    
    Original
    
    Proposal
End Enum

''' <summary>
''' Same names in the same order as InvoiceInvoiceHeaderInvoiceNumberInvoiceResponse, but a distinct
''' type. Converting between the two by Integer gives the matching name only while both lists keep
''' that order, so add or reorder members in both together.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Enum OrderOrderHeaderMsgNumberMsgResponse
    
    DebitAdvice
    
    MessageAck
    
    Pending
    
    Accepted
    
    Rejected
    
    None
End Enum

''' <summary>
''' Mirrors InvoiceInvoiceHeaderInvoiceNumberInvoiceType member for member, with Addition = 0
''' through Proposal = 6. Converting by name works regardless of order, while converting by Integer
''' relies on both lists staying aligned.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Enum OrderOrderHeaderMsgNumberMsgType
    
    Addition
    
    Deletion
    
    Cancel
    
    Change
    
    Replace
    
    Original
    
    Proposal
End Enum
