' Wraps the tax table as a list of TaxTableEntry items, each serialized as a repeated
' TaxTableEntry element directly under the TaxTable root with no extra wrapper.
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
Partial Public Class TaxTable

    Private taxTableEntryField() As TaxTableEntry

    ''' <summary>
    ''' The getter returns the stored array itself, so callers replace or change it directly; a
    ''' Nothing array produces an empty TaxTable element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("TaxTableEntry")> _
    Public Property TaxTableEntry() As TaxTableEntry()
        Get
            Return Me.taxTableEntryField
        End Get
        Set(ByVal value As TaxTableEntry())
            Me.taxTableEntryField = value
        End Set
    End Property
End Class
