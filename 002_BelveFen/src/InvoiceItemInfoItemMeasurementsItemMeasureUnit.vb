' Describes a measure unit for an invoice item as a nested value element plus an optional minimum
' and maximum range.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Serializable()>  _
Partial Public Class InvoiceItemInfoItemMeasurementsItemMeasureUnit
    
    Private itemMeasureUnitValueField As InvoiceItemInfoItemMeasurementsItemMeasureUnitItemMeasureUnitValue
    
    ''' <summary>
    ''' A Decimal cannot be Nothing, so the serializer's Specified convention marks presence
    ''' instead. ItemUMRangeMin is written only when ItemUMRangeMinSpecified is True, and reading
    ''' XML that contains the element sets the flag to True. Setting ItemUMRangeMin alone therefore
    ''' writes nothing until the flag is set as well.
    ''' </summary>
    Private itemUMRangeMinField As Decimal
    
    Private itemUMRangeMinFieldSpecified As Boolean
    
    Private itemUMRangeMaxField As Decimal
    
    ''' <summary>
    ''' The maximum uses the same pairing. For example, a min of 1.5 with its flag True and a max of
    ''' 3 with its flag False writes only the minimum. No check ensures the minimum does not exceed
    ''' the maximum.
    ''' </summary>
    Private itemUMRangeMaxFieldSpecified As Boolean
    
    Public Property ItemMeasureUnitValue() As InvoiceItemInfoItemMeasurementsItemMeasureUnitItemMeasureUnitValue
        Get
            Return Me.itemMeasureUnitValueField
        End Get
        Set
            Me.itemMeasureUnitValueField = value
        End Set
    End Property
    
    Public Property ItemUMRangeMin() As Decimal
        Get
            Return Me.itemUMRangeMinField
        End Get
        Set
            Me.itemUMRangeMinField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemUMRangeMinSpecified() As Boolean
        Get
            Return Me.itemUMRangeMinFieldSpecified
        End Get
        Set
            Me.itemUMRangeMinFieldSpecified = value
        End Set
    End Property
    
    Public Property ItemUMRangeMax() As Decimal
        Get
            Return Me.itemUMRangeMaxField
        End Get
        Set
            Me.itemUMRangeMaxField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemUMRangeMaxSpecified() As Boolean
        Get
            Return Me.itemUMRangeMaxFieldSpecified
        End Get
        Set
            Me.itemUMRangeMaxFieldSpecified = value
        End Set
    End Property
End Class
