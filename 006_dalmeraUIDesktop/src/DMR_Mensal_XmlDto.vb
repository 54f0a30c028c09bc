' Defines the XML shapes for a monthly report with two parallel sections: billed amounts and
' billed energy. Each section splits into five consumer groups, and each group holds one string
' per consumption band. XmlSerializer moves from a section to its groups and then to their
' properties. It names each element by its XmlElement attribute, not by the property name. These
' classes hold no shared state and need no call order.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

''' <summary>
''' Groups start as Nothing, and XmlSerializer leaves out the element of any group left unset, so a
''' caller must assign each group it wants written.
''' </summary>
<Serializable()> _
Public Class DMR_Mensal_Faturamento_Real
    ''' <summary>
    ''' The property name residencialtotal differs from its element name, so renaming the property
    ''' leaves the XML unchanged, while editing the attribute string changes the output.
    ''' </summary>
    <XmlElement("residencial_total")> Public Property residencialtotal() As DMR_Mensal_Faturamento_Real_Residencial_Total
    <XmlElement("baixa_renda")> Public Property baixarenda() As DMR_Mensal_Faturamento_Real_Baixa_Renda
    <XmlElement("indigena")> Public Property indigena() As DMR_Mensal_Faturamento_Real_Indigena
    <XmlElement("quilombola")> Public Property quilombola() As DMR_Mensal_Faturamento_Real_Quilombola
    <XmlElement("bpc")> Public Property bpc() As DMR_Mensal_Faturamento_Real_Bpc
End Class

<Serializable()> _
Public Class DMR_Mensal_Faturamento_Real_Residencial_Total
    ''' <summary>
    ''' Values are strings, so serialization does no number formatting or parsing, and the caller
    ''' fixes decimal separator and precision. The bands are contiguous: up to 30, 31 to 50, 51 to
    ''' 100, 101 to 220 and above 220, so a consumption of 50 goes in the 31_50 element.
    ''' </summary>
    <XmlElement("fat_rt_ate_30")> Public Property fat_rt_ate_30() As String
    <XmlElement("fat_rt_31_50")> Public Property fat_rt_31_50() As String
    <XmlElement("fat_rt_51_100")> Public Property fat_rt_51_100() As String
    <XmlElement("fat_rt_101_220")> Public Property fat_rt_101_220() As String
    <XmlElement("fat_rt_acima_220")> Public Property fat_rt_acima_220() As String
End Class

<Serializable()> _
Public Class DMR_Mensal_Faturamento_Real_Baixa_Renda
    ''' <summary>
    ''' Only the prefix differs from the residential group's elements, so a new band has to be added
    ''' to every group class to keep them aligned.
    ''' </summary>
    <XmlElement("fat_bxr_ate_30")> Public Property fat_bxr_ate_30() As String
    <XmlElement("fat_bxr_31_50")> Public Property fat_bxr_31_50() As String
    <XmlElement("fat_bxr_51_100")> Public Property fat_bxr_51_100() As String
    <XmlElement("fat_bxr_101_220")> Public Property fat_bxr_101_220() As String
    <XmlElement("fat_bxr_acima_220")> Public Property fat_bxr_acima_220() As String
End Class

<Serializable()> _
Public Class DMR_Mensal_Faturamento_Real_Indigena
    <XmlElement("fat_ind_ate_30")> Public Property fat_ind_ate_30() As String
    <XmlElement("fat_ind_31_50")> Public Property fat_ind_31_50() As String
    <XmlElement("fat_ind_51_100")> Public Property fat_ind_51_100() As String
    <XmlElement("fat_ind_101_220")> Public Property fat_ind_101_220() As String
    <XmlElement("fat_ind_acima_220")> Public Property fat_ind_acima_220() As String
End Class

''' <summary>
''' This section uses the same group element names as the billing section, so the two are told apart
''' only by their enclosing element, which the owning object defines.
''' </summary>
<Serializable()> _
Public Class DMR_Mensal_Energia_Faturada
    <XmlElement("residencial_total")> Public Property residencialtotal() As DMR_Mensal_Energ_Fat_Residencial_Total
    <XmlElement("baixa_renda")> Public Property baixarenda() As DMR_Mensal_Energ_Fat_Baixa_Renda
    <XmlElement("indigena")> Public Property indigena() As DMR_Mensal_Energ_Fat_Indigena
    <XmlElement("quilombola")> Public Property quilombola() As DMR_Mensal_Energ_Fat_Quilombola
    <XmlElement("bpc")> Public Property bpc() As DMR_Mensal_Energ_Fat_Bpc
End Class

<Serializable()> _
Public Class DMR_Mensal_Energ_Fat_Residencial_Total
    ''' <summary>
    ''' Band elements here use the mwh prefix where billing uses fat, which keeps band names
    ''' distinct across sections even though the group names repeat.
    ''' </summary>
    <XmlElement("mwh_rt_ate_30")> Public Property mwh_rt_ate_30() As String
    <XmlElement("mwh_rt_31_50")> Public Property mwh_rt_31_50() As String
    <XmlElement("mwh_rt_51_100")> Public Property mwh_rt_51_100() As String
    <XmlElement("mwh_rt_101_220")> Public Property mwh_rt_101_220() As String
    <XmlElement("mwh_rt_acima_220")> Public Property mwh_rt_acima_220() As String
End Class

<Serializable()> _
Public Class DMR_Mensal_Energ_Fat_Baixa_Renda
    <XmlElement("mwh_bxr_ate_30")> Public Property mwh_bxr_ate_30() As String
    <XmlElement("mwh_bxr_31_50")> Public Property mwh_bxr_31_50() As String
    <XmlElement("mwh_bxr_51_100")> Public Property mwh_bxr_51_100() As String
    <XmlElement("mwh_bxr_101_220")> Public Property mwh_bxr_101_220() As String
    <XmlElement("mwh_bxr_acima_220")> Public Property mwh_bxr_acima_220() As String
End Class

<Serializable()> _
Public Class DMR_Mensal_Energ_Fat_Indigena
    <XmlElement("mwh_ind_ate_30")> Public Property mwh_ind_ate_30() As String
    <XmlElement("mwh_ind_31_50")> Public Property mwh_ind_31_50() As String
    <XmlElement("mwh_ind_51_100")> Public Property mwh_ind_51_100() As String
    <XmlElement("mwh_ind_101_220")> Public Property mwh_ind_101_220() As String
    <XmlElement("mwh_ind_acima_220")> Public Property mwh_ind_acima_220() As String
End Class

<Serializable()> _
Public Class DMR_Mensal_Energ_Fat_Quilombola
    <XmlElement("mwh_qui_ate_30")> Public Property mwh_qui_ate_30() As String
    <XmlElement("mwh_qui_31_50")> Public Property mwh_qui_31_50() As String
    <XmlElement("mwh_qui_51_100")> Public Property mwh_qui_51_100() As String
    <XmlElement("mwh_qui_101_220")> Public Property mwh_qui_101_220() As String
    <XmlElement("mwh_qui_acima_220")> Public Property mwh_qui_acima_220() As String
End Class

<Serializable()> _
Public Class DMR_Mensal_Energ_Fat_Bpc
    ''' <summary>
    ''' An unset band string stays Nothing, and its element is omitted from the output rather than
    ''' written empty.
    ''' </summary>
    <XmlElement("mwh_bpc_ate_30")> Public Property mwh_bpc_ate_30() As String
    <XmlElement("mwh_bpc_31_50")> Public Property mwh_bpc_31_50() As String
    <XmlElement("mwh_bpc_51_100")> Public Property mwh_bpc_51_100() As String
    <XmlElement("mwh_bpc_101_220")> Public Property mwh_bpc_101_220() As String
    <XmlElement("mwh_bpc_acima_220")> Public Property mwh_bpc_acima_220() As String
End Class
