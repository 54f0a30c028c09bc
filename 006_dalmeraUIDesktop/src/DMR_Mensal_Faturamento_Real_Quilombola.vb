' Groups five billing values with fat_qui_ prefixes, following the same layout as the Bpc class,
' as string XML elements that keep each value exactly as assigned.
Imports System
Imports System.Xml.Serialization

<System.Serializable()>
Public Class DMR_Mensal_Faturamento_Real_Quilombola
    <System.Xml.Serialization.XmlElement("fat_qui_ate_30")>
    Public Property fat_qui_ate_30 As String
    <System.Xml.Serialization.XmlElement("fat_qui_31_50")>
    Public Property fat_qui_31_50 As String

    <System.Xml.Serialization.XmlElement("fat_qui_51_100")>
    Public Property fat_qui_51_100 As String
    <System.Xml.Serialization.XmlElement("fat_qui_101_220")>
    Public Property fat_qui_101_220 As String

    ''' <summary>
    ''' An element left Nothing is simply absent from the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("fat_qui_acima_220")>
    Public Property fat_qui_acima_220 As String
End Class
