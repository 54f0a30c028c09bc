' Object model that XmlSerializer maps to and from an annual DMR XML document rooted at <tsee>,
' holding one distributor header and a set of consumer units. Each unit carries address data plus
' lists of invoices and beneficiaries, and every value is kept as a string, so formatting is left
' to whoever fills the objects. Each class has a public parameterless constructor, which
' XmlSerializer needs to create instances when reading.
Imports System.Xml.Serialization

<Serializable>
<XmlRoot("tsee")>
Public Class DMR_Anual_XML
    Public Sub New()
    End Sub

    <XmlElement("distribuidora")>
    Public Property distribuidora() As DMR_Anual_Distribuidora

    <XmlElement("unidadesconsumidoras")>
    Public Property unidadesconsumidoras() As DMR_Anual_Unidades_Consumidoras

End Class

<Serializable>
Public Class DMR_Anual_Distribuidora
    Public Sub New()
    End Sub

    <XmlElement("nomearq")> Public Property nomearq() As String
    <XmlElement("idagente")> Public Property idagente() As String
    <XmlElement("sigla")> Public Property sigla() As String
    <XmlElement("competencia")> Public Property competencia() As String
    <XmlElement("parte")> Public Property parte() As String
End Class

<Serializable>
Public Class DMR_Anual_Unidades_Consumidoras
    Public Sub New()
    End Sub

    ''' <summary>
    ''' XmlElement on a list writes each unit as a repeated &lt;unidadeconsumidora&gt; element
    ''' directly under &lt;unidadesconsumidoras&gt;, with no extra wrapper.
    ''' </summary>
    <XmlElement("unidadeconsumidora")> Public Property unidadeconsumidora() As List(Of DMR_Anual_Unidade_Consumidora)

End Class

<Serializable>
Public Class DMR_Anual_Unidade_Consumidora
    Public Sub New()
        ' Starting with empty lists lets callers add invoices and beneficiaries without a null
        ' check, and empty lists still write their <faturas> and <beneficiarios> wrappers.
        faturas = New List(Of DMR_Anual_Faturas)
        beneficiarios = New List(Of DMR_Anual_Beneficiarios)
    End Sub

    <XmlElement("cod_uc")> Public Property cod_uc() As String
    <XmlElement("cod_ibge_mun")> Public Property cod_ibge_mun() As String
    <XmlElement("CEP")> Public Property CEP() As String
    <XmlElement("logradouro")> Public Property logradouro() As String
    <XmlElement("bairro")> Public Property bairro() As String
    <XmlElement("subclasse")> Public Property subclasse() As String
    ''' <summary>
    ''' Unlike the unit list, these entries sit inside a &lt;faturas&gt; or &lt;beneficiarios&gt;
    ''' wrapper, one &lt;fatura&gt; or &lt;beneficiario&gt; child per entry.
    ''' </summary>
    <XmlArray("faturas")> <XmlArrayItem("fatura")> Public Property faturas() As List(Of DMR_Anual_Faturas)
    <XmlArray("beneficiarios")> <XmlArrayItem("beneficiario")> Public Property beneficiarios() As List(Of DMR_Anual_Beneficiarios)
End Class

<Serializable>
<XmlRoot("fatura")>
Public Class DMR_Anual_Faturas
    Public Sub New()
    End Sub

    <XmlElement("tipo_fat")> Public Property tipo_fat() As String
    ''' <summary>
    ''' Excluded from the XML, so it is neither written nor read back and exists only in memory.
    ''' </summary>
    <XmlIgnore> Public Property numnf() As String
    <XmlElement("ref_fatura")> Public Property ref_fatura() As String
    <XmlElement("ref_anterior")> Public Property ref_anterior() As String
    <XmlElement("consumo_fat")> Public Property consumo_fat() As String
    <XmlElement("valor_fat")> Public Property valor_fat() As String
    <XmlElement("vdmr")> Public Property vdmr() As String
End Class
