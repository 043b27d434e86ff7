' Carries the ledger-entries section: an entry count, debit and credit totals, and the journals
' that hold the transactions. The count and totals are stored as given and nothing here adds up
' the journals, so whoever fills the object must keep them consistent before serializing.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01", IsNullable:=False), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute()> _
Partial Public Class GeneralLedgerEntries

    Private numberOfEntriesField As String

    Private totalDebitField As Decimal

    Private totalCreditField As Decimal

    Private journalField() As GeneralLedgerEntriesJournal

    ''' <summary>
    ''' The count is kept as a String but marked as the XML integer type, so it is written as text
    ''' and must be parsed before any arithmetic.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property NumberOfEntries() As String
        Get
            Return Me.numberOfEntriesField
        End Get
        Set(ByVal value As String)
            Me.numberOfEntriesField = value
        End Set
    End Property

    Public Property TotalDebit() As Decimal
        Get
            Return Me.totalDebitField
        End Get
        Set(ByVal value As Decimal)
            Me.totalDebitField = value
        End Set
    End Property

    Public Property TotalCredit() As Decimal
        Get
            Return Me.totalCreditField
        End Get
        Set(ByVal value As Decimal)
            Me.totalCreditField = value
        End Set
    End Property

    ''' <summary>
    ''' Each array item becomes its own sibling Journal element with no wrapper element; a Nothing
    ''' array writes none.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Journal")> _
    Public Property Journal() As GeneralLedgerEntriesJournal()
        Get
            Return Me.journalField
        End Get
        Set(ByVal value As GeneralLedgerEntriesJournal())
            Me.journalField = value
        End Set
    End Property
End Class
