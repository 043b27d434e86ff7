' Records one order reference: the originating order number and an optional order date. OrderDate
' is paired with OrderDateSpecified, and the serializer writes the date only when that flag is
' True.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"),  _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01", IsNullable:=false),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Partial Public Class OrderReferences
    
    Private originatingONField As String
    
    Private orderDateField As Date
    
    Private orderDateFieldSpecified As Boolean
    
    Public Property OriginatingON() As String
        Get
            Return Me.originatingONField
        End Get
        Set
            Me.originatingONField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The date data type writes only the calendar part, so any time of day held in the Date value
    ''' is not written.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property OrderDate() As Date
        Get
            Return Me.orderDateField
        End Get
        Set
            Me.orderDateField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Setting OrderDate alone does not put it in the output; callers must also set this flag to
    ''' True, and on reading the serializer sets it when the element is present.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property OrderDateSpecified() As Boolean
        Get
            Return Me.orderDateFieldSpecified
        End Get
        Set
            Me.orderDateFieldSpecified = value
        End Set
    End Property
End Class
