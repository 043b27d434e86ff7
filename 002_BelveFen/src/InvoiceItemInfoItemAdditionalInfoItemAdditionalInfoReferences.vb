' Wraps one additional-info reference for an invoice item. Each instance is a single
' ItemAdditionalInfoReferences element containing at most one ItemAdditionalInfoReference child.
' Several references are expressed through several instances in the parent's array rather than
' through a list here.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Serializable()>  _
Partial Public Class InvoiceItemInfoItemAdditionalInfoItemAdditionalInfoReferences
    
    Private itemAdditionalInfoReferenceField As InvoiceItemInfoItemAdditionalInfoItemAdditionalInfoReferencesItemAdditionalInfoReference
    
    Public Property ItemAdditionalInfoReference() As InvoiceItemInfoItemAdditionalInfoItemAdditionalInfoReferencesItemAdditionalInfoReference
        Get
            Return Me.itemAdditionalInfoReferenceField
        End Get
        Set
            Me.itemAdditionalInfoReferenceField = value
        End Set
    End Property
End Class
