' Groups five billing values for XML output as string elements named after their properties, so
' the text is written exactly as assigned, with no numeric formatting.
Imports System
Imports System.Xml.Serialization

<System.Serializable()>
Public Class DMR_Mensal_Faturamento_Real_Bpc
    <System.Xml.Serialization.XmlElement("fat_bpc_ate_30")>
    Public Property fat_bpc_ate_30 As String
    <System.Xml.Serialization.XmlElement("fat_bpc_31_50")>
    Public Property fat_bpc_31_50 As String

    <System.Xml.Serialization.XmlElement("fat_bpc_51_100")>
    Public Property fat_bpc_51_100 As String
    <System.Xml.Serialization.XmlElement("fat_bpc_101_220")>
    Public Property fat_bpc_101_220 As String

    ''' <summary>
    ''' A property that is never assigned is omitted from the output.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("fat_bpc_acima_220")>
    Public Property fat_bpc_acima_220 As String
End Class
