' Holds one tax block for a bonus or charge when an invoice is read from or written to XML with
' XmlSerializer, pairing a details object with an amount object. Each property maps to a child
' element named after it. A property left Nothing is omitted on output, and it stays Nothing after
' reading XML that lacks that element.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Serializable()>  _
Partial Public Class InvoiceInvoiceBonusChargeBonusChargeTaxes
    
    Private bonusChargeTaxDetailsField As InvoiceInvoiceBonusChargeBonusChargeTaxesBonusChargeTaxDetails
    
    Private bonusChargeTaxAmountField As InvoiceInvoiceBonusChargeBonusChargeTaxesBonusChargeTaxAmount
    
    ''' <summary>
    ''' Nothing links the details to the amount, so a caller may set either one alone and both are
    ''' written independently.
    ''' </summary>
    Public Property BonusChargeTaxDetails() As InvoiceInvoiceBonusChargeBonusChargeTaxesBonusChargeTaxDetails
        Get
            Return Me.bonusChargeTaxDetailsField
        End Get
        Set
            Me.bonusChargeTaxDetailsField = value
        End Set
    End Property
    
    Public Property BonusChargeTaxAmount() As InvoiceInvoiceBonusChargeBonusChargeTaxesBonusChargeTaxAmount
        Get
            Return Me.bonusChargeTaxAmountField
        End Get
        Set
            Me.bonusChargeTaxAmountField = value
        End Set
    End Property
End Class
