' NF3e.Schema: the invoice detail (NFdet/det/detItem), its product, measurement, tariff flag and tax groups.
Imports System.Xml.Serialization

Namespace NF3e.Schema

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3eNFdet
        ''' <summary>
        ''' Each det in the list becomes its own det element inside NFdet, in list order, with no
        ''' wrapper.
        ''' </summary>
        <XmlElement("det", Order:=1)> Public Property det As List(Of TNF3einfNF3eNFdetdet)
        ''' <summary>
        ''' Both attributes are omitted when left Nothing.
        ''' </summary>
        <XmlAttribute()> Public Property chNF3eAnt As String
        <XmlAttribute()> Public Property mod6HashAnt As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3eNFdetdet
        ' gAjusteNF3eAnt with detItemAnt, or detItem.
        <XmlElement(Order:=1)> Public Property gAjusteNF3eAnt As TNF3einfNF3eNFdetdetgAjusteNF3eAnt
        <XmlElement(Order:=2)> Public Property detItemAnt As TNF3einfNF3eNFdetdetdetItemAnt
        <XmlElement(Order:=3)> Public Property detItem As TNF3einfNF3eNFdetdetdetItem
        ''' <summary>
        ''' nItem is an attribute of det, written as the text the caller gives.
        ''' </summary>
        <XmlAttribute()> Public Property nItem As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3eNFdetdetgAjusteNF3eAnt
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3eNFdetdetdetItemAnt
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3eNFdetdetdetItem
        ''' <summary>
        ''' gTarif's type has no members, so each entry in this list writes an empty gTarif element,
        ''' and all of them come before the gAdBand elements and prod.
        ''' </summary>
        <XmlElement("gTarif", Order:=1)> Public Property gTarif As List(Of TNF3einfNF3eNFdetdetdetItemgTarif)
        <XmlElement("gAdBand", Order:=2)> Public Property gAdBand As List(Of TNF3einfNF3eNFdetdetdetItemgAdBand)
        <XmlElement(Order:=3)> Public Property prod As TNF3einfNF3eNFdetdetdetItemprod
        <XmlElement(Order:=4)> Public Property imposto As TNF3einfNF3eNFdetdetdetItemimposto
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3eNFdetdetdetItemgTarif
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3eNFdetdetdetItemgAdBand
        ''' <summary>
        ''' DataType "date" writes only the yyyy-MM-dd part and drops the time. As a value type it
        ''' is always written, so an unset field writes the date of Date.MinValue.
        ''' </summary>
        <XmlElement(DataType:="date", Order:=1)> Public Property dIniAdBand As Date
        <XmlElement(DataType:="date", Order:=2)> Public Property dFimAdBand As Date
        ''' <summary>
        ''' The enum is written as its XmlEnum code. An unset 0 matches none of the codes, and
        ''' serialization fails.
        ''' </summary>
        <XmlElement(Order:=3)> Public Property tpBand As TBand
        ''' <summary>
        ''' The band values are Strings, so their decimal form is whatever the caller wrote.
        ''' </summary>
        <XmlElement(Order:=4)> Public Property vAdBand As String
        <XmlElement(Order:=5)> Public Property vAdBandAplic As String
        <XmlElement(Order:=6)> Public Property motDifBand As String
    End Class

    ' Bandeira tarifária: 1 verde, 2 amarela, 3 vermelha patamar 1, 4 vermelha patamar 2, 5 escassez hídrica.
    <XmlType([Namespace]:=NS)>
    Public Enum TBand
        <XmlEnum("1")> Item1 = 1
        <XmlEnum("2")> Item2 = 2
        <XmlEnum("3")> Item3 = 3
        <XmlEnum("4")> Item4 = 4
        <XmlEnum("5")> Item5 = 5
    End Enum

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3eNFdetdetdetItemprod
        <XmlElement(Order:=1)> Public Property indOrigemQtd As String
        ''' <summary>
        ''' When gMedicao is Nothing, the element is left out and the product goes straight from
        ''' indOrigemQtd to cProd.
        ''' </summary>
        <XmlElement(Order:=2)> Public Property gMedicao As TNF3einfNF3eNFdetdetdetItemprodgMedicao
        <XmlElement(Order:=3)> Public Property cProd As String
        <XmlElement(Order:=4)> Public Property xProd As String
        <XmlElement(Order:=5)> Public Property cClass As String
        <XmlElement(Order:=6)> Public Property CFOP As String
        <XmlElement(Order:=7)> Public Property uMed As String
        ''' <summary>
        ''' qFaturada, vItem and vProd are text, so the caller formats the quantity and the amounts.
        ''' </summary>
        <XmlElement(Order:=8)> Public Property qFaturada As String
        <XmlElement(Order:=9)> Public Property vItem As String
        <XmlElement(Order:=10)> Public Property vProd As String
        <XmlElement(Order:=11)> Public Property indDevolucao As String
        <XmlElement(Order:=12)> Public Property indPrecoACL As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3eNFdetdetdetItemprodgMedicao
        <XmlElement(Order:=1)> Public Property nMed As String
        ' gMedida, or tpMotNaoLeitura when there was no reading.
        <XmlElement(Order:=2)> Public Property gMedida As TMedida
        <XmlElement(Order:=3)> Public Property tpMotNaoLeitura As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TMedida
        <XmlElement(Order:=1)> Public Property tpGrMed As String
        <XmlElement(Order:=2)> Public Property cPosTarif As String
        ''' <summary>
        ''' Unlike prod's uMed, which is a String, this uMed is the enum TUMed. It is therefore
        ''' always written when gMedida is set, and it must hold a value from 1 to 4, because 0
        ''' makes serialization fail.
        ''' </summary>
        <XmlElement(Order:=3)> Public Property uMed As TUMed
        <XmlElement(Order:=4)> Public Property vMedAnt As String
        <XmlElement(Order:=5)> Public Property vMedAtu As String
        <XmlElement(Order:=6)> Public Property vConst As String
        ''' <summary>
        ''' vMed and the loss values are text written as given; nothing here computes them from
        ''' vMedAnt, vMedAtu or vConst.
        ''' </summary>
        <XmlElement(Order:=7)> Public Property vMed As String
        <XmlElement(Order:=8)> Public Property pPerdaTran As String
        <XmlElement(Order:=9)> Public Property vMedPerdaTran As String
        <XmlElement(Order:=10)> Public Property vMedPerdaTec As String
    End Class

    ' Unidade de medida: 1 kW, 2 kWh, 3 kVAr, 4 kVArh.
    <XmlType([Namespace]:=NS)>
    Public Enum TUMed
        <XmlEnum("1")> Item1 = 1
        <XmlEnum("2")> Item2 = 2
        <XmlEnum("3")> Item3 = 3
        <XmlEnum("4")> Item4 = 4
    End Enum

End Namespace
