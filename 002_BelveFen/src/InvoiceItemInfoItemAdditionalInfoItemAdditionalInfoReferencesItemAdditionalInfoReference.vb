' Represents a single additional-info reference as one element. Its text is the reference value,
' and its version, type and name are attributes on that element.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Serializable()>  _
Partial Public Class InvoiceItemInfoItemAdditionalInfoItemAdditionalInfoReferencesItemAdditionalInfoReference
    
    ''' <summary>
    ''' All three attribute strings are kept verbatim, no combination of them is required, and any
    ''' one left Nothing is simply not written.
    ''' </summary>
    Private refVerField As String
    
    Private refTypeField As String
    
    Private refNameField As String
    
    Private valueField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RefVer() As String
        Get
            Return Me.refVerField
        End Get
        Set
            Me.refVerField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RefType() As String
        Get
            Return Me.refTypeField
        End Get
        Set
            Me.refTypeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RefName() As String
        Get
            Return Me.refNameField
        End Get
        Set
            Me.refNameField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Example: RefType "T", RefName "N" and Value "123" produce one element with attributes
    ''' RefType and RefName and the text 123. RefVer is omitted while Nothing.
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
