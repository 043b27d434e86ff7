' Represents a dimension element with two string attributes and the dimension value as its text.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Serializable()>  _
Partial Public Class InvoiceItemInfoItemMeasurementsItemDimension
    
    ''' <summary>
    ''' DimensionCode and DimensionAttribute are written as attributes and dropped when Nothing.
    ''' </summary>
    Private dimensionCodeField As String
    
    Private dimensionAttributeField As String
    
    ''' <summary>
    ''' The value is a String, unlike the Decimal value in the unit-of-measure types, so non-numeric
    ''' text is accepted and any arithmetic requires parsing it first.
    ''' </summary>
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DimensionCode() As String
        Get
            Return Me.dimensionCodeField
        End Get
        Set
            Me.dimensionCodeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DimensionAttribute() As String
        Get
            Return Me.dimensionAttributeField
        End Get
        Set
            Me.dimensionAttributeField = value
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
