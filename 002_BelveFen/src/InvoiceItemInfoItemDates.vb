' Holds up to six dates of an invoice item, each written as its own child element named after its
' property and omitted when Nothing.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Serializable()>  _
Partial Public Class InvoiceItemInfoItemDates
    
    ''' <summary>
    ''' The dates are Strings, not Date values, so their text is read and written unchanged with no
    ''' format or calendar check. Comparing two dates means parsing them first, which can fail on
    ''' unexpected text, but a date in any layout round-trips exactly.
    ''' </summary>
    Private itemProductionDateField As String
    
    Private itemCertificationDateField As String
    
    Private itemExpiryDateField As String
    
    Private itemPaymentDateField As String
    
    Private itemDeliveryDateField As String
    
    ''' <summary>
    ''' Nothing relates the delivery due date to the delivery date, so a due date earlier than the
    ''' delivery date is stored as given.
    ''' </summary>
    Private itemDeliveryDueDateField As String
    
    Public Property ItemProductionDate() As String
        Get
            Return Me.itemProductionDateField
        End Get
        Set
            Me.itemProductionDateField = value
        End Set
    End Property
    
    Public Property ItemCertificationDate() As String
        Get
            Return Me.itemCertificationDateField
        End Get
        Set
            Me.itemCertificationDateField = value
        End Set
    End Property
    
    Public Property ItemExpiryDate() As String
        Get
            Return Me.itemExpiryDateField
        End Get
        Set
            Me.itemExpiryDateField = value
        End Set
    End Property
    
    Public Property ItemPaymentDate() As String
        Get
            Return Me.itemPaymentDateField
        End Get
        Set
            Me.itemPaymentDateField = value
        End Set
    End Property
    
    Public Property ItemDeliveryDate() As String
        Get
            Return Me.itemDeliveryDateField
        End Get
        Set
            Me.itemDeliveryDateField = value
        End Set
    End Property
    
    Public Property ItemDeliveryDueDate() As String
        Get
            Return Me.itemDeliveryDueDateField
        End Get
        Set
            Me.itemDeliveryDueDateField = value
        End Set
    End Property
End Class
