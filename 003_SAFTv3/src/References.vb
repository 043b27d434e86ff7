' Models a document's references block, which here holds a single CreditNote, together with the
' CreditNote type that carries the referenced document and the reason. Both classes are anonymous
' types in the same namespace that can also serve as roots, and they expose plain field accessors.
' A References instance therefore serializes as a References element wrapping a CreditNote element
' with Reference and Reason children.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01", IsNullable:=false),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Partial Public Class References
    
    Private creditNoteField As CreditNote
    
    ''' <summary>
    ''' When CreditNote is Nothing the serializer leaves the element out, which produces an empty
    ''' References element.
    ''' </summary>
    Public Property CreditNote() As CreditNote
        Get
            Return Me.creditNoteField
        End Get
        Set
            Me.creditNoteField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"),  _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01", IsNullable:=false),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Partial Public Class CreditNote
    
    Private referenceField As String
    
    Private reasonField As String
    
    ''' <summary>
    ''' Neither string is checked; each is written as given and left out entirely when it is
    ''' Nothing.
    ''' </summary>
    Public Property Reference() As String
        Get
            Return Me.referenceField
        End Get
        Set
            Me.referenceField = value
        End Set
    End Property
    
    Public Property Reason() As String
        Get
            Return Me.reasonField
        End Get
        Set
            Me.reasonField = value
        End Set
    End Property
End Class
