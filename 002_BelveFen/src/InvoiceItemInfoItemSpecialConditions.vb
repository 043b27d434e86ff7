' Represents one special condition on an invoice item as an element whose text is the condition
' and whose country and type are attributes.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Serializable()>  _
Partial Public Class InvoiceItemInfoItemSpecialConditions
    
    ''' <summary>
    ''' The country is a free string, and no code list is checked against it.
    ''' </summary>
    Private itemSpecialConditionsCountryField As String
    
    Private itemSpecialConditionsTypeField As String
    
    ''' <summary>
    ''' The parent keeps these in an array written as repeated ItemSpecialConditions elements, so
    ''' several conditions can share a country or type. None is merged or deduplicated.
    ''' </summary>
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemSpecialConditionsCountry() As String
        Get
            Return Me.itemSpecialConditionsCountryField
        End Get
        Set
            Me.itemSpecialConditionsCountryField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ItemSpecialConditionsType() As String
        Get
            Return Me.itemSpecialConditionsTypeField
        End Get
        Set
            Me.itemSpecialConditionsTypeField = value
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
