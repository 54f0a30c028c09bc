' Describes one entry of DMR_Mensal_QuadroII's list as six string elements.
Imports System
Imports System.Xml.Serialization

''' <summary>
''' XmlRoot names the element only when this class is serialized on its own; inside QuadroII's list,
''' the item name comes from the list mapping.
''' </summary>
<Serializable()>
<XmlRoot("unidademultifamiliar")>
Public Class Unidadade_Multi_Familiar
    <XmlElement("codigo_uc")>
    Public Property codigo_uc As String

    <XmlElement("mwh_faturado")>
    Public Property mwh_faturado As String

    <XmlElement("fat_real")>
    Public Property fat_real As String

    <XmlElement("qtde_fam_benef")>
    Public Property qtde_fam_benef As String

    <XmlElement("qtde_fam_ind")>
    Public Property qtde_fam_ind As String

    <XmlElement("qtde_fam_qui")>
    Public Property qtde_fam_qui As String

End Class
