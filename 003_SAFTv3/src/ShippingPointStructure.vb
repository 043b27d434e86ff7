' Describes a shipping point: a delivery identifier, an optional delivery date and an address.
' Unlike the anonymous types beside it, it is a named XML type, and when serialized as the root it
' takes the element name ShipFrom. The date follows the same Specified pattern as the other
' optional value-type fields.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"),  _
 System.Xml.Serialization.XmlRootAttribute("ShipFrom", Namespace:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01", IsNullable:=false),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Partial Public Class ShippingPointStructure
    
    Private deliveryIDField As String
    
    Private deliveryDateField As Date
    
    Private deliveryDateFieldSpecified As Boolean
    
    Private addressField As AddressStructure
    
    Public Property DeliveryID() As String
        Get
            Return Me.deliveryIDField
        End Get
        Set
            Me.deliveryIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property DeliveryDate() As Date
        Get
            Return Me.deliveryDateField
        End Get
        Set
            Me.deliveryDateField = value
        End Set
    End Property
    
    ''' <summary>
    ''' This flag must be True for DeliveryDate to be written; while it is False the date element is
    ''' skipped even if a value was assigned, and deserializing sets it when the element appears.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property DeliveryDateSpecified() As Boolean
        Get
            Return Me.deliveryDateFieldSpecified
        End Get
        Set
            Me.deliveryDateFieldSpecified = value
        End Set
    End Property
    
    Public Property Address() As AddressStructure
        Get
            Return Me.addressField
        End Get
        Set
            Me.addressField = value
        End Set
    End Property
End Class
