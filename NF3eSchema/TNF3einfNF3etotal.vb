' NF3e.Schema: the invoice totals, the bill (gFat) and the ANEEL billing history (gANEEL).
Imports System.Xml.Serialization

Namespace NF3e.Schema

    ''' <summary>
    ''' No totals are computed here. vNF and every other member hold whatever the caller sets, and
    ''' each is omitted when Nothing, in the Order shown.
    ''' </summary>
    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3etotal
        <XmlElement(Order:=1)> Public Property vProd As String
        <XmlElement(Order:=2)> Public Property ICMSTot As TNF3einfNF3etotalICMSTot
        <XmlElement(Order:=3)> Public Property vRetTribTot As TNF3einfNF3etotalvRetTribTot
        <XmlElement(Order:=4)> Public Property vCOFINS As String
        <XmlElement(Order:=5)> Public Property vCOFINSEfet As String
        <XmlElement(Order:=6)> Public Property vPIS As String
        <XmlElement(Order:=7)> Public Property vPISEfet As String
        <XmlElement(Order:=8)> Public Property vNF As String
        <XmlElement(Order:=9)> Public Property IBSCBSTot As TIBSCBSTot
        <XmlElement(Order:=10)> Public Property vTotDFe As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3etotalICMSTot
        <XmlElement(Order:=1)> Public Property vBC As String
        <XmlElement(Order:=2)> Public Property vICMS As String
        <XmlElement(Order:=3)> Public Property vICMSDeson As String
        <XmlElement(Order:=4)> Public Property vFCP As String
        <XmlElement(Order:=5)> Public Property vBCST As String
        <XmlElement(Order:=6)> Public Property vST As String
        <XmlElement(Order:=7)> Public Property vFCPST As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3etotalvRetTribTot
        <XmlElement(Order:=1)> Public Property vRetPIS As String
        <XmlElement(Order:=2)> Public Property vRetCofins As String
        <XmlElement(Order:=3)> Public Property vRetCSLL As String
        <XmlElement(Order:=4)> Public Property vIRRF As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3egFat
        ''' <summary>
        ''' CompetFat and the dates are strings, so their format is set by the caller, not by this
        ''' class.
        ''' </summary>
        <XmlElement(Order:=1)> Public Property CompetFat As String
        <XmlElement(Order:=2)> Public Property dVencFat As String
        <XmlElement(Order:=3)> Public Property dApresFat As String
        <XmlElement(Order:=4)> Public Property dProxLeitura As String
        <XmlElement(Order:=5)> Public Property nFat As String
        <XmlElement(Order:=6)> Public Property codBarras As String
        ' codDebAuto, or codBanco with codAgencia.
        <XmlElement(Order:=7)> Public Property codDebAuto As String
        <XmlElement(Order:=8)> Public Property codBanco As String
        <XmlElement(Order:=9)> Public Property codAgencia As String
        <XmlElement(Order:=10)> Public Property enderCorresp As TEndeEmi
        <XmlElement(Order:=11)> Public Property gPIX As TNF3einfNF3egFatgPIX
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3egFatgPIX
        <XmlElement(Order:=1)> Public Property urlQRCodePIX As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TANEEL
        ''' <summary>
        ''' XmlElement on a List writes each entry as its own gHistFat element with no wrapper. A
        ''' Nothing or empty list writes none, and deserialization creates the list.
        ''' </summary>
        <XmlElement("gHistFat", Order:=1)> Public Property gHistFat As List(Of TANEELgHistFat)
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TANEELgHistFat
        <XmlElement(Order:=1)> Public Property xGrandFat As String
        ''' <summary>
        ''' This has the same repeated-element form as gHistFat, one level down: each history block
        ''' holds its own gGrandFat entries.
        ''' </summary>
        <XmlElement("gGrandFat", Order:=2)> Public Property gGrandFat As List(Of TANEELgHistFatgGrandFat)
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TANEELgHistFatgGrandFat
        <XmlElement(Order:=1)> Public Property CompetFat As String
        <XmlElement(Order:=2)> Public Property vFat As String
        <XmlElement(Order:=3)> Public Property uMed As TUMed
        ''' <summary>
        ''' qtdDias is a string like the amounts, so the count goes out exactly as given.
        ''' </summary>
        <XmlElement(Order:=4)> Public Property qtdDias As String
    End Class

End Namespace
