' Pairs one dimension object with one unit-of-measure object for an invoice item, each serialized
' as a nested child element. Either may be Nothing, in which case that element is left out. No
' check ties the unit to the dimension, so a caller can set a unit with no dimension or the
' reverse.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Serializable()>  _
Partial Public Class InvoiceItemInfoItemMeasurements
    
    Private itemDimensionField As InvoiceItemInfoItemMeasurementsItemDimension
    
    Private itemMeasureUnitField As InvoiceItemInfoItemMeasurementsItemMeasureUnit
    
    Public Property ItemDimension() As InvoiceItemInfoItemMeasurementsItemDimension
        Get
            Return Me.itemDimensionField
        End Get
        Set
            Me.itemDimensionField = value
        End Set
    End Property
    
    Public Property ItemMeasureUnit() As InvoiceItemInfoItemMeasurementsItemMeasureUnit
        Get
            Return Me.itemMeasureUnitField
        End Get
        Set
            Me.itemMeasureUnitField = value
        End Set
    End Property
End Class
