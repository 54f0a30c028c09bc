' Carries one set of monthly values as strings, each written by XmlSerializer as an element named
' after its property; QuadroIII_DMR repeats these elements with an added vdmr_tipo.
Imports System
Imports System.Xml.Serialization

<System.Serializable()>
Public Class DMR_Mensal_DMR

    ''' <summary>
    ''' A property left Nothing is omitted from the XML rather than written as an empty element.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("vdmr_bxr")>
    Public Property vdmr_bxr As String

    <System.Xml.Serialization.XmlElement("vdmr_ind_ate_50")>
    Public Property vdmr_ind_ate_50 As String

    <System.Xml.Serialization.XmlElement("vdmr_ind_total")>
    Public Property vdmr_ind_total As String

    <System.Xml.Serialization.XmlElement("vdmr_qui_ate_50")>
    Public Property vdmr_qui_ate_50 As String

    <System.Xml.Serialization.XmlElement("vdmr_qui_total")>
    Public Property vdmr_qui_total As String

    <System.Xml.Serialization.XmlElement("vdmr_bpc")>
    Public Property vdmr_bpc As String

    <System.Xml.Serialization.XmlElement("vdmr_fam_ate_50")>
    Public Property vdmr_fam_ate_50 As String

    <System.Xml.Serialization.XmlElement("vdmr_fam_total")>
    Public Property vdmr_fam_total As String

End Class
