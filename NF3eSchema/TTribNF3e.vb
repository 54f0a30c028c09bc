' NF3e.Schema: the IBS/CBS groups (tax reform) of an item, and their invoice totals.
Imports System.Xml.Serialization

Namespace NF3e.Schema

    ''' <summary>
    ''' Order fixes the sequence, and every serialized member needs one; indDoacaoSpecified is
    ''' excluded only because it is ignored. CST here is a string, unlike the enum-typed ICMS codes,
    ''' so any text goes out unchecked.
    ''' </summary>
    <XmlType([Namespace]:=NS)>
    Public Class TTribNF3e
        <XmlElement(Order:=1)> Public Property CST As String
        <XmlElement(Order:=2)> Public Property cClassTrib As String
        ''' <summary>
        ''' This is Nullable with a Specified companion, so Nothing omits indDoacao. _1, written as
        ''' 1, is its only value.
        ''' </summary>
        <XmlElement(Order:=3)> Public Property indDoacao As TIndDoacao?
        <XmlElement(Order:=4)> Public Property gIBSCBS As TCIBS
        <XmlElement(Order:=5)> Public Property gEstornoCred As TEstornoCred

        ''' <summary>
        ''' XmlSerializer reads this before writing indDoacao and skips the element when it is
        ''' False. It is ReadOnly and ignored, so it only follows the value.
        ''' </summary>
        <XmlIgnore()> Public ReadOnly Property indDoacaoSpecified As Boolean
            Get
                Return indDoacao.HasValue
            End Get
        End Property
    End Class

    <XmlType([Namespace]:=NS)>
    Public Enum TIndDoacao
        <XmlEnum("1")> _1 = 1
    End Enum

    <XmlType([Namespace]:=NS)>
    Public Class TCIBS
        ''' <summary>
        ''' vIBS is written after both IBS subgroups and before gCBS. Nothing here derives it from
        ''' vIBSUF and vIBSMun, so the caller fills it.
        ''' </summary>
        <XmlElement(Order:=1)> Public Property vBC As String
        <XmlElement(Order:=2)> Public Property gIBSUF As TCIBSgIBSUF
        <XmlElement(Order:=3)> Public Property gIBSMun As TCIBSgIBSMun
        <XmlElement(Order:=4)> Public Property vIBS As String
        <XmlElement(Order:=5)> Public Property gCBS As TCIBSgCBS
        <XmlElement(Order:=6)> Public Property gTribRegular As TTribRegular
        <XmlElement(Order:=7)> Public Property gTribCompraGov As TTribCompraGov
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TCIBSgIBSUF
        <XmlElement(Order:=1)> Public Property pIBSUF As String
        ''' <summary>
        ''' gIBSUF, gIBSMun and gCBS all reuse TDif, TDevTrib and TRed, so changing one of those
        ''' types changes all three groups.
        ''' </summary>
        <XmlElement(Order:=2)> Public Property gDif As TDif
        <XmlElement(Order:=3)> Public Property gDevTrib As TDevTrib
        <XmlElement(Order:=4)> Public Property gRed As TRed
        <XmlElement(Order:=5)> Public Property vIBSUF As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TCIBSgIBSMun
        <XmlElement(Order:=1)> Public Property pIBSMun As String
        <XmlElement(Order:=2)> Public Property gDif As TDif
        <XmlElement(Order:=3)> Public Property gDevTrib As TDevTrib
        <XmlElement(Order:=4)> Public Property gRed As TRed
        <XmlElement(Order:=5)> Public Property vIBSMun As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TCIBSgCBS
        <XmlElement(Order:=1)> Public Property pCBS As String
        <XmlElement(Order:=2)> Public Property gDif As TDif
        <XmlElement(Order:=3)> Public Property gDevTrib As TDevTrib
        <XmlElement(Order:=4)> Public Property gRed As TRed
        ''' <summary>
        ''' gALCZFMCBS appears only in the CBS group, where it is written between gRed and vCBS.
        ''' </summary>
        <XmlElement(Order:=5)> Public Property gALCZFMCBS As TALCZFMCBS
        <XmlElement(Order:=6)> Public Property vCBS As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TDif
        <XmlElement(Order:=1)> Public Property pDif As String
        <XmlElement(Order:=2)> Public Property vDif As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TDevTrib
        <XmlElement(Order:=1)> Public Property pDevTrib As String
        <XmlElement(Order:=2)> Public Property vDevTrib As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TRed
        <XmlElement(Order:=1)> Public Property pRedAliq As String
        <XmlElement(Order:=2)> Public Property pAliqEfet As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TALCZFMCBS
        ''' <summary>
        ''' These two fields have the same names as two TTribRegular fields, but they are serialized
        ''' inside this separate type.
        ''' </summary>
        <XmlElement(Order:=1)> Public Property pAliqEfetRegCBS As String
        <XmlElement(Order:=2)> Public Property vTribRegCBS As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TTribRegular
        <XmlElement(Order:=1)> Public Property CSTReg As String
        <XmlElement(Order:=2)> Public Property cClassTribReg As String
        <XmlElement(Order:=3)> Public Property pAliqEfetRegIBSUF As String
        <XmlElement(Order:=4)> Public Property vTribRegIBSUF As String
        <XmlElement(Order:=5)> Public Property pAliqEfetRegIBSMun As String
        <XmlElement(Order:=6)> Public Property vTribRegIBSMun As String
        <XmlElement(Order:=7)> Public Property pAliqEfetRegCBS As String
        <XmlElement(Order:=8)> Public Property vTribRegCBS As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TTribCompraGov
        <XmlElement(Order:=1)> Public Property pAliqIBSUF As String
        <XmlElement(Order:=2)> Public Property vTribIBSUF As String
        <XmlElement(Order:=3)> Public Property pAliqIBSMun As String
        <XmlElement(Order:=4)> Public Property vTribIBSMun As String
        <XmlElement(Order:=5)> Public Property pAliqCBS As String
        <XmlElement(Order:=6)> Public Property vTribCBS As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TEstornoCred
        <XmlElement(Order:=1)> Public Property vIBSEstCred As String
        <XmlElement(Order:=2)> Public Property vCBSEstCred As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TIBSCBSTot
        ''' <summary>
        ''' The totals mirror the item groups but carry only amounts. State and municipal totals
        ''' nest under gIBS, while the CBS totals stand beside it.
        ''' </summary>
        <XmlElement(Order:=1)> Public Property vBCIBSCBS As String
        <XmlElement(Order:=2)> Public Property gIBS As TIBSCBSTotgIBS
        <XmlElement(Order:=3)> Public Property gCBS As TIBSCBSTotgCBS
        <XmlElement(Order:=4)> Public Property gEstornoCred As TIBSCBSTotgEstornoCred
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TIBSCBSTotgIBS
        <XmlElement(Order:=1)> Public Property gIBSUF As TIBSCBSTotgIBSgIBSUF
        <XmlElement(Order:=2)> Public Property gIBSMun As TIBSCBSTotgIBSgIBSMun
        <XmlElement(Order:=3)> Public Property vIBS As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TIBSCBSTotgIBSgIBSUF
        ''' <summary>
        ''' Each totals subgroup keeps only vDif, vDevTrib and its own tax amount, without the rates
        ''' found in TDif and TDevTrib.
        ''' </summary>
        <XmlElement(Order:=1)> Public Property vDif As String
        <XmlElement(Order:=2)> Public Property vDevTrib As String
        <XmlElement(Order:=3)> Public Property vIBSUF As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TIBSCBSTotgIBSgIBSMun
        <XmlElement(Order:=1)> Public Property vDif As String
        <XmlElement(Order:=2)> Public Property vDevTrib As String
        <XmlElement(Order:=3)> Public Property vIBSMun As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TIBSCBSTotgCBS
        <XmlElement(Order:=1)> Public Property vDif As String
        <XmlElement(Order:=2)> Public Property vDevTrib As String
        <XmlElement(Order:=3)> Public Property vCBS As String
    End Class

    <XmlType([Namespace]:=NS)>
    Public Class TIBSCBSTotgEstornoCred
        ''' <summary>
        ''' This has the same two fields as TEstornoCred, but it is a separate type used only in the
        ''' totals.
        ''' </summary>
        <XmlElement(Order:=1)> Public Property vIBSEstCred As String
        <XmlElement(Order:=2)> Public Property vCBSEstCred As String
    End Class

End Namespace
