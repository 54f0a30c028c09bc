' NF3e.Schema: the NF3e (electronic energy invoice) layout, namespace http://www.portalfiscal.inf.br/nf3e, as classes
' that XmlSerializer writes in the layout's element order. Only the types and members that 006 uses are here
' (set by its code or filled by PreencherObjeto from the columns of BuscaDadosNF3e). Elements left Nothing are
' not written; optional value members carry a *Specified flag that follows whether they hold a value.
Imports System.Xml.Serialization

Namespace NF3e.Schema

    ''' <summary>
    ''' Every XmlType and the XmlRoot below name NS, so each element and type comes out qualified by
    ''' the NF3e namespace.
    ''' </summary>
    Friend Module NF3eLayout
        Public Const NS As String = "http://www.portalfiscal.inf.br/nf3e"
    End Module

    ''' <summary>
    ''' XmlRoot makes TNF3e the document element NF3e. With IsNullable False, a Nothing root is not
    ''' written as an xsi:nil element.
    ''' </summary>
    <XmlType([Namespace]:=NS), XmlRoot("NF3e", [Namespace]:=NS, IsNullable:=False)>
    Public Class TNF3e
        <XmlElement(Order:=1)> Public Property infNF3e As TNF3einfNF3e
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3e
        ''' <summary>
        ''' The Order numbers fix the element sequence. Once one element of a class carries Order,
        ''' XmlSerializer requires it on every element of that class, so a new element needs its own
        ''' number in the right place.
        ''' </summary>
        <XmlElement(Order:=1)> Public Property ide As TNF3einfNF3eide
        <XmlElement(Order:=2)> Public Property emit As TNF3einfNF3eemit
        <XmlElement(Order:=3)> Public Property dest As TNF3einfNF3edest
        <XmlElement(Order:=4)> Public Property acessante As TNF3einfNF3eacessante
        <XmlElement(Order:=5)> Public Property gSub As TNF3einfNF3egSub
        <XmlElement(Order:=6)> Public Property gJudic As TNF3einfNF3egJudic
        ''' <summary>
        ''' A named XmlElement on a List writes each item as its own gGrContrat element directly
        ''' inside infNF3e, with no wrapping element. An empty or Nothing list writes none. gMed and
        ''' NFdet work the same way.
        ''' </summary>
        <XmlElement("gGrContrat", Order:=7)> Public Property gGrContrat As List(Of TNF3einfNF3egGrContrat)
        <XmlElement("gMed", Order:=8)> Public Property gMed As List(Of TNF3einfNF3egMed)
        <XmlElement(Order:=9)> Public Property gSCEE As TNF3einfNF3egSCEE
        <XmlElement("NFdet", Order:=10)> Public Property NFdet As List(Of TNF3einfNF3eNFdet)
        <XmlElement(Order:=11)> Public Property total As TNF3einfNF3etotal
        <XmlElement(Order:=12)> Public Property gFat As TNF3einfNF3egFat
        <XmlElement(Order:=13)> Public Property gANEEL As TANEEL
        <XmlElement(Order:=14)> Public Property infAdic As TNF3einfNF3einfAdic
        <XmlElement(Order:=15)> Public Property gRespTec As TRespTec
        ''' <summary>
        ''' versao and Id are attributes of infNF3e and take no part in the element order.
        ''' </summary>
        <XmlAttribute()> Public Property versao As String
        ' "NF3e" followed by the 44-digit access key.
        <XmlAttribute(DataType:="ID")> Public Property Id As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3eide
        ''' <summary>
        ''' All these values are Strings and are written exactly as given, so leading zeros and
        ''' number or date formatting depend on the caller.
        ''' </summary>
        <XmlElement(Order:=1)> Public Property cUF As String
        <XmlElement(Order:=2)> Public Property tpAmb As String
        ''' <summary>
        ''' mod is a VB keyword, hence the brackets, but the element is still written as mod.
        ''' </summary>
        <XmlElement(Order:=3)> Public Property [mod] As String
        <XmlElement(Order:=4)> Public Property serie As String
        <XmlElement(Order:=5)> Public Property nNF As String
        <XmlElement(Order:=6)> Public Property cNF As String
        <XmlElement(Order:=7)> Public Property cDV As String
        <XmlElement(Order:=8)> Public Property dhEmi As String
        <XmlElement(Order:=9)> Public Property tpEmis As String
        <XmlElement(Order:=10)> Public Property nSiteAutoriz As String
        <XmlElement(Order:=11)> Public Property cMunFG As String
        ''' <summary>
        ''' Being an enum, finNF3e is written by its XmlEnum text "1", "2" or "3", not by the member
        ''' name. A value type is always written, so it must be set: an unset 0 has no XmlEnum and
        ''' makes serialization fail.
        ''' </summary>
        <XmlElement(Order:=12)> Public Property finNF3e As TFinNF3e
        <XmlElement(Order:=13)> Public Property verProc As String
        <XmlElement(Order:=14)> Public Property dhCont As String
        <XmlElement(Order:=15)> Public Property xJust As String
    End Class

    ' Finalidade: 1 normal, 2 substituta, 3 ajuste. The numeric value is the code, so "2" read from a column
    ' (Enum.Parse) gives Item2.
    <XmlType([Namespace]:=NS)>
    Public Enum TFinNF3e
        <XmlEnum("1")> Item1 = 1
        <XmlEnum("2")> Item2 = 2
        <XmlEnum("3")> Item3 = 3
    End Enum

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3eemit
        <XmlElement(Order:=1)> Public Property CNPJ As String
        <XmlElement(Order:=2)> Public Property IE As String
        <XmlElement(Order:=3)> Public Property xNome As String
        <XmlElement(Order:=4)> Public Property xFant As String
        <XmlElement(Order:=5)> Public Property enderEmit As TEndeEmi
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TEndeEmi
        <XmlElement(Order:=1)> Public Property xLgr As String
        <XmlElement(Order:=2)> Public Property nro As String
        <XmlElement(Order:=3)> Public Property xCpl As String
        <XmlElement(Order:=4)> Public Property xBairro As String
        <XmlElement(Order:=5)> Public Property cMun As String
        <XmlElement(Order:=6)> Public Property xMun As String
        <XmlElement(Order:=7)> Public Property CEP As String
        <XmlElement(Order:=8)> Public Property UF As String
        <XmlElement(Order:=9)> Public Property fone As String
        <XmlElement(Order:=10)> Public Property email As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3edest
        <XmlElement(Order:=1)> Public Property xNome As String
        ' CNPJ, CPF and idOutros are a choice: only the one that holds a value is written.
        <XmlElement(Order:=2)> Public Property CNPJ As String
        <XmlElement(Order:=3)> Public Property CPF As String
        <XmlElement(Order:=4)> Public Property idOutros As String
        <XmlElement(Order:=5)> Public Property indIEDest As String
        <XmlElement(Order:=6)> Public Property IE As String
        <XmlElement(Order:=7)> Public Property IM As String
        <XmlElement(Order:=8)> Public Property cNIS As String
        <XmlElement(Order:=9)> Public Property NB As String
        <XmlElement(Order:=10)> Public Property xNomeAdicional As String
        ''' <summary>
        ''' The recipient's address reuses the issuer's address type, so both are written with the
        ''' same child elements in the same order.
        ''' </summary>
        <XmlElement(Order:=11)> Public Property enderDest As TEndeEmi
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3eacessante
        <XmlElement(Order:=1)> Public Property idAcesso As String
        <XmlElement(Order:=2)> Public Property idCodCliente As String
        <XmlElement(Order:=3)> Public Property tpAcesso As String
        <XmlElement(Order:=4)> Public Property xNomeUC As String
        <XmlElement(Order:=5)> Public Property tpClasse As String
        <XmlElement(Order:=6)> Public Property tpSubClasse As String
        <XmlElement(Order:=7)> Public Property tpFase As String
        <XmlElement(Order:=8)> Public Property tpGrpTensao As String
        <XmlElement(Order:=9)> Public Property tpModTar As String
        <XmlElement(Order:=10)> Public Property latGPS As String
        <XmlElement(Order:=11)> Public Property longGPS As String
        <XmlElement(Order:=12)> Public Property codRoteiroLeitura As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3egSub
        <XmlElement(Order:=1)> Public Property chNF3e As String
        ''' <summary>
        ''' gNF's type has no members, so setting it to a new instance writes an empty gNF element,
        ''' while Nothing writes nothing.
        ''' </summary>
        <XmlElement(Order:=2)> Public Property gNF As TNF3einfNF3egSubgNF
    End Class

    ' Groups that 006 only ever leaves empty (Nothing): their types stand without members.
    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3egSubgNF
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3egJudic
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3egSCEE
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3einfAdic
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3egGrContrat
        <XmlElement(Order:=1)> Public Property tpGrContrat As String
        <XmlElement(Order:=2)> Public Property tpPosTar As String
        <XmlElement(Order:=3)> Public Property qUnidContrat As String
        ''' <summary>
        ''' nContrat is written as an attribute on its own gGrContrat element, not as a child
        ''' element.
        ''' </summary>
        <XmlAttribute()> Public Property nContrat As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3egMed
        <XmlElement(Order:=1)> Public Property idMedidor As String
        <XmlElement(Order:=2)> Public Property dMedAnt As String
        <XmlElement(Order:=3)> Public Property dMedAtu As String
        ''' <summary>
        ''' nMed here is an attribute of each gMed element, while gMedicao in the item detail
        ''' carries an nMed element of its own.
        ''' </summary>
        <XmlAttribute()> Public Property nMed As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TRespTec
        ''' <summary>
        ''' CNPJ and fone are Strings, so leading zeros survive exactly as the caller sets them.
        ''' </summary>
        <XmlElement(Order:=1)> Public Property CNPJ As String
        <XmlElement(Order:=2)> Public Property xContato As String
        <XmlElement(Order:=3)> Public Property email As String
        <XmlElement(Order:=4)> Public Property fone As String
    End Class

End Namespace
