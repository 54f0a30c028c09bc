' NF3e.Schema: the taxes of an invoice item (ICMS by CST, PIS, COFINS, withholdings, IBS/CBS). CST enums keep
' the code as their numeric value, so both the named member and a plain number (icms10.CST = 10) give the code.
Imports System.Xml.Serialization

Namespace NF3e.Schema

    ''' <summary>
    ''' Elements are written in Order sequence. Once Order is used, XmlSerializer requires it on
    ''' every serialized member, so a new property needs the next number or building the serializer
    ''' fails. Every group that is not Nothing is written, so the caller leaves all but the chosen
    ''' one Nothing.
    ''' </summary>
    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3eNFdetdetdetItemimposto
        ' One ICMS group, or indSemCST.
        <XmlElement(Order:=1)> Public Property ICMS00 As TNF3einfNF3eNFdetdetdetItemimpostoICMS00
        <XmlElement(Order:=2)> Public Property ICMS10 As TNF3einfNF3eNFdetdetdetItemimpostoICMS10
        <XmlElement(Order:=3)> Public Property ICMS20 As TNF3einfNF3eNFdetdetdetItemimpostoICMS20
        <XmlElement(Order:=4)> Public Property ICMS40 As TNF3einfNF3eNFdetdetdetItemimpostoICMS40
        <XmlElement(Order:=5)> Public Property ICMS51 As TNF3einfNF3eNFdetdetdetItemimpostoICMS51
        <XmlElement(Order:=6)> Public Property ICMS60 As TNF3einfNF3eNFdetdetdetItemimpostoICMS60
        <XmlElement(Order:=7)> Public Property ICMS90 As TNF3einfNF3eNFdetdetdetItemimpostoICMS90
        ''' <summary>
        ''' This is a Nullable paired with indSemCSTSpecified. Nothing omits the element instead of
        ''' writing it as nil. Item1, written as 1, is the only value it can hold.
        ''' </summary>
        <XmlElement(Order:=8)> Public Property indSemCST As TNF3einfNF3eNFdetdetdetItemimpostoindSemCSTEnum?
        <XmlElement(Order:=9)> Public Property PIS As TNF3einfNF3eNFdetdetdetItemimpostoPIS
        ''' <summary>
        ''' PISEfet and COFINSEfet carry no CST. Each is written only when set, whether or not PIS
        ''' or COFINS is set.
        ''' </summary>
        <XmlElement(Order:=10)> Public Property PISEfet As TNF3einfNF3eNFdetdetdetItemimpostoPISEfet
        <XmlElement(Order:=11)> Public Property COFINS As TNF3einfNF3eNFdetdetdetItemimpostoCOFINS
        <XmlElement(Order:=12)> Public Property COFINSEfet As TNF3einfNF3eNFdetdetdetItemimpostoCOFINSEfet
        <XmlElement(Order:=13)> Public Property retTrib As TNF3einfNF3eNFdetdetdetItemimpostoretTrib
        ''' <summary>
        ''' IBSCBS uses the shared TTribNF3e group, whose CST is a plain string rather than an enum,
        ''' so its code is not checked on serialization.
        ''' </summary>
        <XmlElement(Order:=14)> Public Property IBSCBS As TTribNF3e

        ''' <summary>
        ''' XmlSerializer reads this before writing indSemCST and skips the element when it is
        ''' False. Being ReadOnly and ignored, it is never written itself and always follows
        ''' indSemCST.
        ''' </summary>
        <XmlIgnore()> Public ReadOnly Property indSemCSTSpecified As Boolean
            Get
                Return indSemCST.HasValue
            End Get
        End Property
    End Class

    <XmlType([Namespace]:=NS)>
    Public Enum TNF3einfNF3eNFdetdetdetItemimpostoindSemCSTEnum
        ''' <summary>
        ''' A bare 0 is not a member and would fail to serialize, so absence is marked by Nothing,
        ''' never by 0.
        ''' </summary>
        <XmlEnum("1")> Item1 = 1
    End Enum

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3eNFdetdetdetItemimpostoICMS00
        ''' <summary>
        ''' CST is not Nullable, so it is always written. Its default 0 is Item00, so a new ICMS00
        ''' writes 00 even if CST is never set.
        ''' </summary>
        <XmlElement(Order:=1)> Public Property CST As TNF3einfNF3eNFdetdetdetItemimpostoICMS00CSTEnum
        ''' <summary>
        ''' Amounts and rates are strings and go out exactly as given, so number format and decimal
        ''' places are up to the caller. A Nothing string leaves its element out.
        ''' </summary>
        <XmlElement(Order:=2)> Public Property vBC As String
        <XmlElement(Order:=3)> Public Property pICMS As String
        <XmlElement(Order:=4)> Public Property vICMS As String
        <XmlElement(Order:=5)> Public Property pFCP As String
        <XmlElement(Order:=6)> Public Property vFCP As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Enum TNF3einfNF3eNFdetdetdetItemimpostoICMS00CSTEnum
        <XmlEnum("00")> Item00 = 0
    End Enum

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3eNFdetdetdetItemimpostoICMS10
        ''' <summary>
        ''' The enum default 0 is not a member here, so CST must be set to Item10 before
        ''' serializing, or XmlSerializer rejects the value.
        ''' </summary>
        <XmlElement(Order:=1)> Public Property CST As TNF3einfNF3eNFdetdetdetItemimpostoICMS10CSTEnum
        <XmlElement(Order:=2)> Public Property vBCST As String
        <XmlElement(Order:=3)> Public Property pICMSST As String
        <XmlElement(Order:=4)> Public Property vICMSST As String
        <XmlElement(Order:=5)> Public Property pFCPST As String
        <XmlElement(Order:=6)> Public Property vFCPST As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Enum TNF3einfNF3eNFdetdetdetItemimpostoICMS10CSTEnum
        <XmlEnum("10")> Item10 = 10
    End Enum

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3eNFdetdetdetItemimpostoICMS20
        ''' <summary>
        ''' As in ICMS10, the enum has no member at 0, so CST must be assigned.
        ''' </summary>
        <XmlElement(Order:=1)> Public Property CST As TNF3einfNF3eNFdetdetdetItemimpostoICMS20CSTEnum
        <XmlElement(Order:=2)> Public Property pRedBC As String
        <XmlElement(Order:=3)> Public Property vBC As String
        <XmlElement(Order:=4)> Public Property pICMS As String
        <XmlElement(Order:=5)> Public Property vICMS As String
        <XmlElement(Order:=6)> Public Property vICMSDeson As String
        <XmlElement(Order:=7)> Public Property cBenef As String
        <XmlElement(Order:=8)> Public Property pFCP As String
        <XmlElement(Order:=9)> Public Property vFCP As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Enum TNF3einfNF3eNFdetdetdetItemimpostoICMS20CSTEnum
        <XmlEnum("20")> Item20 = 20
    End Enum

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3eNFdetdetdetItemimpostoICMS40
        ''' <summary>
        ''' Two CSTs share this group, so set _40 or _41. Left at its default 0 the value is not a
        ''' member and serialization fails.
        ''' </summary>
        <XmlElement(Order:=1)> Public Property CST As TNF3einfNF3eNFdetdetdetItemimpostoICMS40CSTEnum
        <XmlElement(Order:=2)> Public Property vICMSDeson As String
        <XmlElement(Order:=3)> Public Property cBenef As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Enum TNF3einfNF3eNFdetdetdetItemimpostoICMS40CSTEnum
        <XmlEnum("40")> _40 = 40
        <XmlEnum("41")> _41 = 41
    End Enum

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3eNFdetdetdetItemimpostoICMS51
        ''' <summary>
        ''' As in every ICMS group except ICMS00, CST has no member at 0 and must be set before the
        ''' group is written.
        ''' </summary>
        <XmlElement(Order:=1)> Public Property CST As TNF3einfNF3eNFdetdetdetItemimpostoICMS51CSTEnum
        <XmlElement(Order:=2)> Public Property vICMSDeson As String
        <XmlElement(Order:=3)> Public Property cBenef As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Enum TNF3einfNF3eNFdetdetdetItemimpostoICMS51CSTEnum
        <XmlEnum("51")> _51 = 51
    End Enum

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3eNFdetdetdetItemimpostoICMS60
        ''' <summary>
        ''' CST must be set to _60. The thirteen amount and rate strings after it are each written
        ''' only when not Nothing, so a partly filled group goes out as given.
        ''' </summary>
        <XmlElement(Order:=1)> Public Property CST As TNF3einfNF3eNFdetdetdetItemimpostoICMS60CSTEnum
        <XmlElement(Order:=2)> Public Property vBCSTRet As String
        <XmlElement(Order:=3)> Public Property pICMSSTRet As String
        <XmlElement(Order:=4)> Public Property vICMSSubstituto As String
        <XmlElement(Order:=5)> Public Property vICMSSTRet As String
        <XmlElement(Order:=6)> Public Property vBCFCPSTRet As String
        <XmlElement(Order:=7)> Public Property pFCPSTRet As String
        <XmlElement(Order:=8)> Public Property vFCPSTRet As String
        <XmlElement(Order:=9)> Public Property pRedBCEfet As String
        <XmlElement(Order:=10)> Public Property vBCEfet As String
        <XmlElement(Order:=11)> Public Property pICMSEfet As String
        <XmlElement(Order:=12)> Public Property vICMSEfet As String
        <XmlElement(Order:=13)> Public Property vICMSDeson As String
        <XmlElement(Order:=14)> Public Property cBenef As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Enum TNF3einfNF3eNFdetdetdetItemimpostoICMS60CSTEnum
        <XmlEnum("60")> _60 = 60
    End Enum

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3eNFdetdetdetItemimpostoICMS90
        ''' <summary>
        ''' CST must be set to _90, since 0 is not a member of its enum.
        ''' </summary>
        <XmlElement(Order:=1)> Public Property CST As TNF3einfNF3eNFdetdetdetItemimpostoICMS90CSTEnum
        <XmlElement(Order:=2)> Public Property vBC As String
        <XmlElement(Order:=3)> Public Property pICMS As String
        <XmlElement(Order:=4)> Public Property vICMS As String
        <XmlElement(Order:=5)> Public Property vICMSDeson As String
        <XmlElement(Order:=6)> Public Property cBenef As String
        <XmlElement(Order:=7)> Public Property pFCP As String
        <XmlElement(Order:=8)> Public Property vFCP As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Enum TNF3einfNF3eNFdetdetdetItemimpostoICMS90CSTEnum
        <XmlEnum("90")> _90 = 90
    End Enum

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3eNFdetdetdetItemimpostoPIS
        ''' <summary>
        ''' XmlEnum writes the code with two digits: _06 holds 6 and writes 06. A number outside 1,
        ''' 2, 6, 7, 8, 9 and 49, such as 3, fails at serialization.
        ''' </summary>
        <XmlElement(Order:=1)> Public Property CST As TNF3einfNF3eNFdetdetdetItemimpostoPISCSTEnum
        <XmlElement(Order:=2)> Public Property vBC As String
        <XmlElement(Order:=3)> Public Property pPIS As String
        <XmlElement(Order:=4)> Public Property vPIS As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Enum TNF3einfNF3eNFdetdetdetItemimpostoPISCSTEnum
        <XmlEnum("01")> _01 = 1
        <XmlEnum("02")> _02 = 2
        <XmlEnum("06")> _06 = 6
        <XmlEnum("07")> _07 = 7
        <XmlEnum("08")> _08 = 8
        <XmlEnum("09")> _09 = 9
        <XmlEnum("49")> _49 = 49
    End Enum

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3eNFdetdetdetItemimpostoPISEfet
        <XmlElement(Order:=1)> Public Property vBCPISEfet As String
        <XmlElement(Order:=2)> Public Property pPISEfet As String
        <XmlElement(Order:=3)> Public Property vPISEfet As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3eNFdetdetdetItemimpostoCOFINS
        ''' <summary>
        ''' This enum has the same members as the PIS one but is a separate type. Values move
        ''' between the two by number: _49 in one is 49 in the other.
        ''' </summary>
        <XmlElement(Order:=1)> Public Property CST As TNF3einfNF3eNFdetdetdetItemimpostoCOFINSCSTEnum
        <XmlElement(Order:=2)> Public Property vBC As String
        <XmlElement(Order:=3)> Public Property pCOFINS As String
        <XmlElement(Order:=4)> Public Property vCOFINS As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Enum TNF3einfNF3eNFdetdetdetItemimpostoCOFINSCSTEnum
        <XmlEnum("01")> _01 = 1
        <XmlEnum("02")> _02 = 2
        <XmlEnum("06")> _06 = 6
        <XmlEnum("07")> _07 = 7
        <XmlEnum("08")> _08 = 8
        <XmlEnum("09")> _09 = 9
        <XmlEnum("49")> _49 = 49
    End Enum

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3eNFdetdetdetItemimpostoCOFINSEfet
        <XmlElement(Order:=1)> Public Property vBCCOFINSEfet As String
        <XmlElement(Order:=2)> Public Property pCOFINSEfet As String
        <XmlElement(Order:=3)> Public Property vCOFINSEfet As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TNF3einfNF3eNFdetdetdetItemimpostoretTrib
        ''' <summary>
        ''' Each withheld amount is optional and is omitted when Nothing. Only IRRF has a base,
        ''' vBCIRRF, beside its value.
        ''' </summary>
        <XmlElement(Order:=1)> Public Property vRetPIS As String
        <XmlElement(Order:=2)> Public Property vRetCofins As String
        <XmlElement(Order:=3)> Public Property vRetCSLL As String
        <XmlElement(Order:=4)> Public Property vBCIRRF As String
        <XmlElement(Order:=5)> Public Property vIRRF As String
    End Class

End Namespace
