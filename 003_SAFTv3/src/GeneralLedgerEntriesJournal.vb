' Represents one journal: its ID, a description and the transactions posted to it, as an anonymous
' XML type nested under the ledger-entries section. The properties are plain field accessors, so
' the serializer reads and writes them in declaration order.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Partial Public Class GeneralLedgerEntriesJournal
    
    Private journalIDField As String
    
    Private descriptionField As String
    
    Private transactionField() As GeneralLedgerEntriesJournalTransaction
    
    Public Property JournalID() As String
        Get
            Return Me.journalIDField
        End Get
        Set
            Me.journalIDField = value
        End Set
    End Property
    
    Public Property Description() As String
        Get
            Return Me.descriptionField
        End Get
        Set
            Me.descriptionField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Transactions are written as repeated Transaction elements directly inside the journal, one
    ''' per array item and in array order; an empty or Nothing array yields none.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Transaction")>  _
    Public Property Transaction() As GeneralLedgerEntriesJournalTransaction()
        Get
            Return Me.transactionField
        End Get
        Set
            Me.transactionField = value
        End Set
    End Property
End Class
