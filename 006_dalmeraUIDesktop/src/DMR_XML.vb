' Classes that XmlSerializer turns into XML and back, with every value kept as a String.
' DMR_Anual_Beneficiarios is the root "beneficiario" element for one beneficiary record.
' DMR_Mensal_XML is the root "tsee" document for the monthly report. Its Quadro_I branch nests
' down through DMR_Mensal_QuadroI and DMR_Mensal_Unidades_Consumidoras into five classes of
' consumer-unit counts.
Imports System.Xml.Serialization

' ==================== DMR ANUAL XML ====================
<Serializable()>
<XmlRoot("beneficiario")>
Public Class DMR_Anual_Beneficiarios

    ''' <summary>
    ''' No value here is parsed or validated, so codes, CPF and flags are written exactly as the
    ''' caller set them. A property left Nothing is left out of the output rather than written as an
    ''' empty element.
    ''' </summary>
    <XmlElement("nome")>
    Public Property nome As String

    <XmlElement("codfam")>
    Public Property codfam As String

    <XmlElement("bpc")>
    Public Property bpc As String

    <XmlElement("cpf")>
    Public Property cpf As String

    <XmlElement("rani")>
    Public Property rani As String

    <XmlElement("usa_aparelho")>
    Public Property usa_aparelho As String

    ''' <summary>
    ''' Both date fields are plain strings, so the serializer never reformats them; the caller
    ''' chooses the date format.
    ''' </summary>
    <XmlElement("data_concessao")>
    Public Property data_concessao As String

    <XmlElement("tipo_mf")>
    Public Property tipo_mf As String

    <XmlElement("data_atual_mf")>
    Public Property data_atual_mf As String

End Class


' ==================== DMR MENSAL XML ====================
<Serializable()>
<XmlRoot("tsee")>
Public Class DMR_Mensal_XML

    ''' <summary>
    ''' Children are written in the order declared here. On reading, element names must match
    ''' exactly, including case, so renaming an XmlElement stops existing files from loading into
    ''' that property.
    ''' </summary>
    <XmlElement("distribuidora")>
    Public Property distribuidora As DMR_Mensal_Distribuidora

    <XmlElement("Quadro_I")>
    Public Property quadro_i As DMR_Mensal_QuadroI

    <XmlElement("Quadro_II_Multifamiliar")>
    Public Property quadro_ii As DMR_Mensal_QuadroII

    ''' <summary>
    ''' This writes a wrapper element with one "dmr" child per list entry, so a list of two gives
    ''' two dmr children. Nothing omits the wrapper, while an empty list writes the wrapper with no
    ''' children.
    ''' </summary>
    <XmlArray("Quadro_III_Outras_Faturas")>
    <XmlArrayItem("dmr")>
    Public Property quadro_iii As List(Of QuadroIII_DMR)

End Class


' ==================== DMR MENSAL ENTIDADES DO XML ====================
' DMR Mensal Objetos auxiliares do XML
<Serializable()>
Public Class DMR_Mensal_Distribuidora

    ''' <summary>
    ''' There is no XmlRoot here, so this class is normally written only as the nested
    ''' "distribuidora" element. Serialized on its own, its root would take the class name.
    ''' </summary>
    <XmlElement("nomearq")>
    Public Property nomearq As String

    <XmlElement("idagente")>
    Public Property idagente As String

    <XmlElement("sigla")>
    Public Property sigla As String

    <XmlElement("competencia")>
    Public Property competencia As String

    <XmlElement("parte")>
    Public Property parte As String

End Class

''' <summary>
''' Each of the four parts is a nested object; any part left Nothing is dropped from the output.
''' </summary>
<Serializable()>
Public Class DMR_Mensal_QuadroI

    <XmlElement("unidades_consumidoras")>
    Public Property unidades_consumidoras As DMR_Mensal_Unidades_Consumidoras

    <XmlElement("energia_faturada")>
    Public Property energia_faturada As DMR_Mensal_Energia_Faturada

    <XmlElement("faturamento_real")>
    Public Property faturamento_real As DMR_Mensal_Faturamento_Real

    <XmlElement("dmr")>
    Public Property dmr As DMR_Mensal_DMR

End Class

''' <summary>
''' Five categories share one layout of five buckets each, and only the element-name prefix tells
''' them apart.
''' </summary>
<Serializable()>
Public Class DMR_Mensal_Unidades_Consumidoras

    <XmlElement("residencialtotal")>
    Public Property residencialtotal As DMR_Mensal_UC_Residencial_Total

    <XmlElement("baixarenda")>
    Public Property baixarenda As DMR_Mensal_UC_Baixa_Renda

    <XmlElement("indigena")>
    Public Property indigena As DMR_Mensal_UC_Indigena

    <XmlElement("quilombola")>
    Public Property quilombola As DMR_Mensal_UC_Quilombola

    <XmlElement("bpc")>
    Public Property bpc As DMR_Mensal_UC_Bpc

End Class

<Serializable()>
Public Class DMR_Mensal_UC_Residencial_Total

    ''' <summary>
    ''' Each bucket is a separate string element named with the "uc_rt_" prefix. The classes that
    ''' follow repeat the same five suffixes with bxr, ind, qui and bpc.
    ''' </summary>
    <XmlElement("uc_rt_ate_30")>
    Public Property uc_rt_ate_30 As String
    <XmlElement("uc_rt_31_50")>
    Public Property uc_rt_31_50 As String
    <XmlElement("uc_rt_51_100")>
    Public Property uc_rt_51_100 As String
    <XmlElement("uc_rt_101_220")>
    Public Property uc_rt_101_220 As String
    <XmlElement("uc_rt_acima_220")>
    Public Property uc_rt_acima_220 As String

End Class

<Serializable()>
Public Class DMR_Mensal_UC_Baixa_Renda

    <XmlElement("uc_bxr_ate_30")>
    Public Property uc_bxr_ate_30 As String
    <XmlElement("uc_bxr_31_50")>
    Public Property uc_bxr_31_50 As String
    <XmlElement("uc_bxr_51_100")>
    Public Property uc_bxr_51_100 As String
    <XmlElement("uc_bxr_101_220")>
    Public Property uc_bxr_101_220 As String
    <XmlElement("uc_bxr_acima_220")>
    Public Property uc_bxr_acima_220 As String

End Class

<Serializable()>
Public Class DMR_Mensal_UC_Indigena

    <XmlElement("uc_ind_ate_30")>
    Public Property uc_ind_ate_30 As String
    <XmlElement("uc_ind_31_50")>
    Public Property uc_ind_31_50 As String
    <XmlElement("uc_ind_51_100")>
    Public Property uc_ind_51_100 As String
    <XmlElement("uc_ind_101_220")>
    Public Property uc_ind_101_220 As String
    <XmlElement("uc_ind_acima_220")>
    Public Property uc_ind_acima_220 As String

End Class

<Serializable()>
Public Class DMR_Mensal_UC_Quilombola

    <XmlElement("uc_qui_ate_30")>
    Public Property uc_qui_ate_30 As String
    <XmlElement("uc_qui_31_50")>
    Public Property uc_qui_31_50 As String
    <XmlElement("uc_qui_51_100")>
    Public Property uc_qui_51_100 As String
    <XmlElement("uc_qui_101_220")>
    Public Property uc_qui_101_220 As String
    <XmlElement("uc_qui_acima_220")>
    Public Property uc_qui_acima_220 As String

End Class

<Serializable()>
Public Class DMR_Mensal_UC_Bpc

    ''' <summary>
    ''' This is the last of the five parallel classes, so a new bucket suffix has to be added to
    ''' each of them to keep the categories matching.
    ''' </summary>
    <XmlElement("uc_bpc_ate_30")>
    Public Property uc_bpc_ate_30 As String
    <XmlElement("uc_bpc_31_50")>
    Public Property uc_bpc_31_50 As String
    <XmlElement("uc_bpc_51_100")>
    Public Property uc_bpc_51_100 As String
    <XmlElement("uc_bpc_101_220")>
    Public Property uc_bpc_101_220 As String
    <XmlElement("uc_bpc_acima_220")>
    Public Property uc_bpc_acima_220 As String

End Class
