' Defines a list of QuadroIII_DMR entries for XML output, each with the DMR_Mensal_DMR element set
' plus vdmr_tipo. The list is omitted when it is Nothing or empty, through the ShouldSerialize
' pattern that XmlSerializer recognises.
Imports System
Imports System.Collections.Generic
Imports System.Xml.Serialization

<System.Serializable()>
Public Class DMR_Mensal_QuadroIII
    ''' <summary>
    ''' With no XML attribute, XmlSerializer writes a dmr wrapper element holding one child per
    ''' entry, each named after the item type.
    ''' </summary>
    Public Property dmr As List(Of QuadroIII_DMR)

    Public Function ShouldSerializedmr() As Boolean
        Return dmr IsNot Nothing AndAlso dmr.Count > 0
    End Function

End Class

<System.Serializable()>
Public Class QuadroIII_DMR

    ''' <summary>
    ''' vdmr_tipo is the only element not shared with DMR_Mensal_DMR.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("vdmr_tipo")>
    Public Property vdmr_tipo As String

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
