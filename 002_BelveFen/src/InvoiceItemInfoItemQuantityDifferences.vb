' Pairs a quantity difference with its reason for an invoice item, each as a nested child element.
' The parent holds at most one instance, so one item carries a single difference and reason.
' Either member may be Nothing and is then omitted, and nothing requires a reason when a
' difference is present.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Serializable()>  _
Partial Public Class InvoiceItemInfoItemQuantityDifferences
    
    Private itemQuantityDifferenceField As InvoiceItemInfoItemQuantityDifferencesItemQuantityDifference
    
    Private itemQuantityDifferenceReasonField As InvoiceItemInfoItemQuantityDifferencesItemQuantityDifferenceReason
    
    Public Property ItemQuantityDifference() As InvoiceItemInfoItemQuantityDifferencesItemQuantityDifference
        Get
            Return Me.itemQuantityDifferenceField
        End Get
        Set
            Me.itemQuantityDifferenceField = value
        End Set
    End Property
    
    Public Property ItemQuantityDifferenceReason() As InvoiceItemInfoItemQuantityDifferencesItemQuantityDifferenceReason
        Get
            Return Me.itemQuantityDifferenceReasonField
        End Get
        Set
            Me.itemQuantityDifferenceReasonField = value
        End Set
    End Property
End Class
