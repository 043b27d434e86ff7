' Lists delivery date kinds for XML serialization; with no XmlEnum attributes, each member's name
' is its written XML text.
Imports System.Xml.Serialization
Imports System.Xml

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),
 Serializable(), System.Xml.Serialization.XmlType(AnonymousType:=True)>
Public Enum OrderOrderItemItemInfoItemDeliveryLocationsItemDelDateDelDateType
    NotBefore
    NotAfter
    Expected
    Initial
    [Final]
End Enum
