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
Partial Public Class SourceDocuments
    
    ''' <summary>
    ''' Only sales invoices are carried here. A null SalesInvoices writes an empty
    ''' SourceDocuments element.
    ''' </summary>
    Private salesInvoicesField As SourceDocumentsSalesInvoices
    
    ''' <summary>
    ''' XmlSerializer reads and writes this public property rather than the private field, so it
    ''' maps to a child element of SourceDocuments; with no XmlElement attribute, the element takes
    ''' the property's name, SalesInvoices.
    ''' </summary>
    Public Property SalesInvoices() As SourceDocumentsSalesInvoices
        Get
            Return Me.salesInvoicesField
        End Get
        Set
            ' The value is stored without any check, Nothing included, and XmlSerializer calls
            ' this setter when it reads a SalesInvoices element back in.
            Me.salesInvoicesField = value
        End Set
    End Property
End Class
