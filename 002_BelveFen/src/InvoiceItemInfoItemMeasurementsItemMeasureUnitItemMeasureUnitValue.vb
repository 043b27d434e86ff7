' Holds a measure-unit value as decimal element text, with the unit code MeasureUM as an attribute
' on the same element.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Serializable()>  _
Partial Public Class InvoiceItemInfoItemMeasurementsItemMeasureUnitItemMeasureUnitValue
    
    Private measureUMField As String
    
    ''' <summary>
    ''' This is never Nothing, so an instance always writes a number, 0 if unset. Text that is not a
    ''' valid decimal fails deserialization.
    ''' </summary>
    Private valueField As Decimal
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property MeasureUM() As String
        Get
            Return Me.measureUMField
        End Get
        Set
            Me.measureUMField = value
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
