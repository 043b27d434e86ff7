' Holds one ledger account's identifier, description and opening debit and credit balances as an
' XML-serializable record in the namespace named in the attributes. Each property only reads or
' writes its backing field, with no validation and no derived values, so the serializer maps the
' four public properties to child elements in declaration order.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01"), _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="urn:OECD:StandardAuditFile-Tax:PT_1.01_01", IsNullable:=False), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute()> _
Partial Public Class GeneralLedger

    ''' <summary>
    ''' Nothing checks that the ID is non-empty; a Nothing string is left out of the output.
    ''' </summary>
    Private accountIDField As String

    Private accountDescriptionField As String

    ''' <summary>
    ''' Decimal is a value type, so an opening balance that was never set is 0 and is still written,
    ''' because there is no Specified flag to leave it out.
    ''' </summary>
    Private openingDebitBalanceField As Decimal

    Private openingCreditBalanceField As Decimal

    Public Property AccountID() As String
        Get
            Return Me.accountIDField
        End Get
        Set(ByVal value As String)
            Me.accountIDField = value
        End Set
    End Property

    Public Property AccountDescription() As String
        Get
            Return Me.accountDescriptionField
        End Get
        Set(ByVal value As String)
            Me.accountDescriptionField = value
        End Set
    End Property

    Public Property OpeningDebitBalance() As Decimal
        Get
            Return Me.openingDebitBalanceField
        End Get
        Set(ByVal value As Decimal)
            Me.openingDebitBalanceField = value
        End Set
    End Property

    Public Property OpeningCreditBalance() As Decimal
        Get
            Return Me.openingCreditBalanceField
        End Get
        Set(ByVal value As Decimal)
            Me.openingCreditBalanceField = value
        End Set
    End Property
End Class
