' Builds the tax groups of an NF3e item and the invoice total and billing sections from DataRow
' columns. Each Preencher method reads named columns through GetString, GetDecimalNF3e, GetInteger
' and TemValor, then either assigns a schema object to det.detItem.imposto or returns one to its
' caller. An optional group stays Nothing when none of the columns that trigger it hold a value.
' PreencherTotalNF3e and PreencherFaturaNF3e load their own row through BuscaDados and map most of
' its columns with PreencherObjeto. The item-level methods need det.detItem.imposto to exist
' before they are called.
Imports System.Net.Http
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports dalmera.Facade
Imports Microsoft.Graph.Drives.Item.Charts.Item
Imports NF3e.Schema

Partial Public Class frmTeste_Funcoes
    Inherits Form

#Region "NF3eICMS"

    ''' <summary>
    ''' Only CST "40" and "41" are mapped. Any other value leaves icms.CST as the constructor set
    ''' it. vICMSDeson and cBenef are always cleared, so this group never carries them even when the
    ''' row has those columns. Like the other ICMS fillers, it sets only its own property and does
    ''' not clear the other ICMS groups.
    ''' </summary>
    Private Sub PreencherICMS40(ByRef det As NF3e.Schema.TNF3einfNF3eNFdetdet, row As DataRow)
        Dim icms As New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoICMS40

        Dim cst As String = GetString(row, "CST")
        Select Case cst
            Case "40"
                icms.CST = NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoICMS40CSTEnum._40
            Case "41"
                icms.CST = NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoICMS40CSTEnum._41
        End Select

        icms.vICMSDeson = Nothing
        icms.cBenef = Nothing

        det.detItem.imposto.ICMS40 = icms
    End Sub

    Private Sub PreencherICMS51(ByRef det As NF3e.Schema.TNF3einfNF3eNFdetdet, row As DataRow)
        Dim icms As New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoICMS51

        ' The CST is fixed to 51 and the row's CST column is not read, so the caller picks this
        ' filler by CST.
        icms.CST = NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoICMS51CSTEnum._51
        icms.vICMSDeson = GetDecimalNF3e(row, "vICMSDeson")
        icms.cBenef = GetString(row, "cBenef")

        det.detItem.imposto.ICMS51 = icms
    End Sub

    Private Sub PreencherICMS60(ByRef det As NF3e.Schema.TNF3einfNF3eNFdetdet, row As DataRow)
        Dim icms As New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoICMS60

        ' The CST is fixed to 60. Every retained ST, FCP and effective-value field is copied
        ' unconditionally, with no TemValor check, so empty columns pass through GetDecimalNF3e as
        ' they are.
        icms.CST = NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoICMS60CSTEnum._60
        icms.vBCSTRet = GetDecimalNF3e(row, "vBCSTRet")
        icms.pICMSSTRet = GetDecimalNF3e(row, "pICMSSTRet")
        icms.vICMSSubstituto = GetDecimalNF3e(row, "vICMSSubstituto")
        icms.vICMSSTRet = GetDecimalNF3e(row, "vICMSSTRet")
        icms.vBCFCPSTRet = GetDecimalNF3e(row, "vBCFCPSTRet")
        icms.pFCPSTRet = GetDecimalNF3e(row, "pFCPSTRet")
        icms.vFCPSTRet = GetDecimalNF3e(row, "vFCPSTRet")
        icms.pRedBCEfet = GetDecimalNF3e(row, "pRedBCEfet")
        icms.vBCEfet = GetDecimalNF3e(row, "vBCEfet")
        icms.pICMSEfet = GetDecimalNF3e(row, "pICMSEfet")
        icms.vICMSEfet = GetDecimalNF3e(row, "vICMSEfet")
        icms.vICMSDeson = GetDecimalNF3e(row, "vICMSDeson")
        icms.cBenef = GetString(row, "cBenef")

        det.detItem.imposto.ICMS60 = icms
    End Sub

    Private Sub PreencherICMS90(ByRef det As NF3e.Schema.TNF3einfNF3eNFdetdet, row As DataRow)
        Dim icms As New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoICMS90

        ' The CST is fixed to 90. Base, rate, FCP and relief fields are all copied straight from
        ' the row.
        icms.CST = NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoICMS90CSTEnum._90
        icms.vBC = GetDecimalNF3e(row, "vBC")
        icms.pICMS = GetDecimalNF3e(row, "pICMS")
        icms.vICMS = GetDecimalNF3e(row, "vICMS")
        icms.vICMSDeson = GetDecimalNF3e(row, "vICMSDeson")
        icms.cBenef = GetString(row, "cBenef")
        icms.pFCP = GetDecimalNF3e(row, "pFCP")
        icms.vFCP = GetDecimalNF3e(row, "vFCP")

        det.detItem.imposto.ICMS90 = icms
    End Sub

#End Region

#Region "NF3ePISCOFINS"

    Private Sub PreencherPIS(ByRef det As NF3e.Schema.TNF3einfNF3eNFdetdet, row As DataRow)
        ' Both PIS groups are cleared before the CST check, so a blank PISCST removes any PIS data
        ' from an earlier call on the same det.
        det.detItem.imposto.PIS = Nothing
        det.detItem.imposto.PISEfet = Nothing

        Dim cstPis As String = GetString(row, "PISCST")
        If String.IsNullOrWhiteSpace(cstPis) Then
            Exit Sub
        End If

        Dim pis As New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoPIS

        ' The codes must match exactly as two-digit strings. For example, "1" or " 01" falls into
        ' Case Else and throws, because GetString's result is compared without padding or trimming
        ' here.
        Select Case cstPis
            Case "01"
                pis.CST = NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoPISCSTEnum._01
            Case "02"
                pis.CST = NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoPISCSTEnum._02
            Case "06"
                pis.CST = NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoPISCSTEnum._06
            Case "07"
                pis.CST = NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoPISCSTEnum._07
            Case "08"
                pis.CST = NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoPISCSTEnum._08
            Case "09"
                pis.CST = NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoPISCSTEnum._09
            Case "49"
                pis.CST = NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoPISCSTEnum._49
            Case Else
                ' The exception carries det.nItem, so the bad row can be traced to its item
                ' number.
                Throw New Exception($"CST PIS inválido para NF3e: {cstPis}. Item: {det.nItem}")
        End Select

        pis.vBC = GetDecimalNF3e(row, "PISvBC")
        pis.pPIS = GetDecimalNF3e(row, "pPIS")
        pis.vPIS = GetDecimalNF3e(row, "vPIS")

        det.detItem.imposto.PIS = pis

        ' PISEfet is filled only after a valid PIS group, so an item never gets PISEfet without
        ' PIS.
        PreencherPISEfet(det, row)
    End Sub

    Private Sub PreencherPISEfet(ByRef det As NF3e.Schema.TNF3einfNF3eNFdetdet, row As DataRow)
        ' The effective group is created when at least one of its three columns has a value. All
        ' three are then copied, including the empty ones.
        If Not TemValor(row, "PISEfetvBC") AndAlso Not TemValor(row, "PISEfetpPIS") AndAlso Not TemValor(row, "PISEfetvPIS") Then
            det.detItem.imposto.PISEfet = Nothing
            Exit Sub
        End If

        Dim pisEfet As New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoPISEfet

        pisEfet.vBCPISEfet = GetDecimalNF3e(row, "PISEfetvBC")
        pisEfet.pPISEfet = GetDecimalNF3e(row, "PISEfetpPIS")
        pisEfet.vPISEfet = GetDecimalNF3e(row, "PISEfetvPIS")

        det.detItem.imposto.PISEfet = pisEfet
    End Sub

    Private Sub PreencherCOFINS(ByRef det As NF3e.Schema.TNF3einfNF3eNFdetdet, row As DataRow)
        ' This mirrors PreencherPIS: both COFINS groups are reset first, so a blank COFINSCST
        ' leaves neither group set.
        det.detItem.imposto.COFINS = Nothing
        det.detItem.imposto.COFINSEfet = Nothing

        Dim cstCofins As String = GetString(row, "COFINSCST")
        If String.IsNullOrWhiteSpace(cstCofins) Then
            Exit Sub
        End If

        Dim cofins As New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoCOFINS

        Select Case cstCofins
            Case "01"
                cofins.CST = NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoCOFINSCSTEnum._01
            Case "02"
                cofins.CST = NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoCOFINSCSTEnum._02
            Case "06"
                cofins.CST = NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoCOFINSCSTEnum._06
            Case "07"
                cofins.CST = NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoCOFINSCSTEnum._07
            Case "08"
                cofins.CST = NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoCOFINSCSTEnum._08
            Case "09"
                cofins.CST = NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoCOFINSCSTEnum._09
            Case "49"
                cofins.CST = NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoCOFINSCSTEnum._49
            Case Else
                ' Unknown codes abort the build with the item number, the same as for PIS.
                Throw New Exception($"CST COFINS inválido para NF3e: {cstCofins}. Item: {det.nItem}")
        End Select

        cofins.vBC = GetDecimalNF3e(row, "COFINSvBC")
        cofins.pCOFINS = GetDecimalNF3e(row, "pCOFINS")
        cofins.vCOFINS = GetDecimalNF3e(row, "vCOFINS")

        det.detItem.imposto.COFINS = cofins

        ' COFINSEfet depends on a valid COFINS group having been set just above.
        PreencherCOFINSEfet(det, row)
    End Sub

    Private Sub PreencherCOFINSEfet(ByRef det As NF3e.Schema.TNF3einfNF3eNFdetdet, row As DataRow)
        ' Any one of the three effective columns is enough to create COFINSEfet.
        If Not TemValor(row, "COFINSEfetvBC") AndAlso Not TemValor(row, "COFINSEfetpCOFINS") AndAlso Not TemValor(row, "COFINSEfetvCOFINS") Then
            det.detItem.imposto.COFINSEfet = Nothing
            Exit Sub
        End If

        Dim cofinsEfet As New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoCOFINSEfet

        cofinsEfet.vBCCOFINSEfet = GetDecimalNF3e(row, "COFINSEfetvBC")
        cofinsEfet.pCOFINSEfet = GetDecimalNF3e(row, "COFINSEfetpCOFINS")
        cofinsEfet.vCOFINSEfet = GetDecimalNF3e(row, "COFINSEfetvCOFINS")

        det.detItem.imposto.COFINSEfet = cofinsEfet
    End Sub

#End Region

#Region "NF3eRetTrib"

    Private Sub PreencherRetTrib(ByRef det As NF3e.Schema.TNF3einfNF3eNFdetdet, row As DataRow)
        ' This is cleared first, so a row with no retention columns removes any retTrib left from
        ' earlier.
        det.detItem.imposto.retTrib = Nothing

        ' The group is emitted if any one of the five retention values is present. Once it is
        ' emitted, all five fields are filled.
        If Not TemValor(row, "vRetPIS") AndAlso
           Not TemValor(row, "vRetCOFINS") AndAlso
           Not TemValor(row, "vRetCSLL") AndAlso
           Not TemValor(row, "vBCIRRF") AndAlso
           Not TemValor(row, "vIRRF") Then
            Exit Sub
        End If

        Dim ret As New NF3e.Schema.TNF3einfNF3eNFdetdetdetItemimpostoretTrib

        ret.vRetPIS = GetDecimalNF3e(row, "vRetPIS")
        ret.vRetCofins = GetDecimalNF3e(row, "vRetCOFINS")
        ret.vRetCSLL = GetDecimalNF3e(row, "vRetCSLL")
        ret.vBCIRRF = GetDecimalNF3e(row, "vBCIRRF")
        ret.vIRRF = GetDecimalNF3e(row, "vIRRF")

        det.detItem.imposto.retTrib = ret
    End Sub

#End Region

#Region "NF3eIBSCBS"

    Private Sub PreencherIBSCBS(ByRef det As NF3e.Schema.TNF3einfNF3eNFdetdet, row As DataRow)
        det.detItem.imposto.IBSCBS = Nothing

        Dim cstIbsCbs As String = GetString(row, "IBSCBSCST")
        If String.IsNullOrWhiteSpace(cstIbsCbs) Then
            Exit Sub
        End If

        ' Unlike PIS and COFINS, the CST here is copied as a string without checking it against a
        ' list.
        Dim ibsCbs As New NF3e.Schema.TTribNF3e
        ibsCbs.CST = cstIbsCbs
        ibsCbs.cClassTrib = GetString(row, "cClassTrib")

        ' Only the integer 1 sets the donation flag. For example, 0, 2 or an empty column all
        ' leave indDoacao Nothing.
        If GetInteger(row, "indDoacao") = 1 Then
            ibsCbs.indDoacao = NF3e.Schema.TIndDoacao._1
        Else
            ibsCbs.indDoacao = Nothing
        End If

        ' gIBSCBS is always built when a CST exists, while gEstornoCred may come back Nothing.
        ibsCbs.gIBSCBS = PreencherGIBSCBS(row)
        ibsCbs.gEstornoCred = PreencherEstornoCredito(row)

        det.detItem.imposto.IBSCBS = ibsCbs
    End Sub

    Private Function PreencherGIBSCBS(row As DataRow) As NF3e.Schema.TCIBS
        ' This always returns an object. Each subgroup decides for itself whether it is present,
        ' but the UF, municipal and CBS blocks are always created.
        Dim gIbsCbs As New NF3e.Schema.TCIBS

        gIbsCbs.vBC = GetDecimalNF3e(row, "IBSCBSvBC")
        ' The UF, municipal and CBS blocks share the deferral, refund and reduction helpers, each
        ' passing its own column-name prefix.
        gIbsCbs.gIBSUF = PreencherIBSUF(row)
        gIbsCbs.gIBSMun = PreencherIBSMun(row)
        gIbsCbs.vIBS = GetDecimalNF3e(row, "vIBS")
        gIbsCbs.gCBS = PreencherCBS(row)
        gIbsCbs.gTribRegular = PreencherTribRegular(row)
        gIbsCbs.gTribCompraGov = PreencherTribCompraGov(row)

        Return gIbsCbs
    End Function

    Private Function PreencherEstornoCredito(row As DataRow) As NF3e.Schema.TEstornoCred
        ' Credit reversal is emitted when either the IBS or the CBS reversal column has a value.
        If Not TemValor(row, "vIBSEstCred") AndAlso Not TemValor(row, "vCBSEstCred") Then
            Return Nothing
        End If

        Dim estorno As New NF3e.Schema.TEstornoCred
        estorno.vIBSEstCred = GetDecimalNF3e(row, "vIBSEstCred")
        estorno.vCBSEstCred = GetDecimalNF3e(row, "vCBSEstCred")

        Return estorno
    End Function

    Private Function PreencherIBSUF(row As DataRow) As NF3e.Schema.TCIBSgIBSUF
        Dim gIbsUf As New NF3e.Schema.TCIBSgIBSUF

        gIbsUf.pIBSUF = GetDecimalNF3e(row, "pIBSUF")
        ' The column pairs are prefixed with "IBSUF" so the shared helpers read the state-level
        ' values. The municipal block uses "IBSMun" and the CBS block uses "CBS".
        gIbsUf.gDif = PreencherDiferimento(row, "IBSUFpDif", "IBSUFvDif")
        gIbsUf.gDevTrib = PreencherDevolucaoTributo(row, "IBSUFpDevTrib", "IBSUFvDevTrib")
        gIbsUf.gRed = PreencherReducaoAliquota(row, "IBSUFpRedAliq", "IBSUFpAliqEfet")
        gIbsUf.vIBSUF = GetDecimalNF3e(row, "vIBSUF")

        Return gIbsUf
    End Function

    Private Function PreencherIBSMun(row As DataRow) As NF3e.Schema.TCIBSgIBSMun
        Dim gIbsMun As New NF3e.Schema.TCIBSgIBSMun

        gIbsMun.pIBSMun = GetDecimalNF3e(row, "pIBSMun")
        gIbsMun.gDif = PreencherDiferimento(row, "IBSMunpDif", "IBSMunvDif")
        gIbsMun.gDevTrib = PreencherDevolucaoTributo(row, "IBSMunpDevTrib", "IBSMunvDevTrib")
        gIbsMun.gRed = PreencherReducaoAliquota(row, "IBSMunpRedAliq", "IBSMunpAliqEfet")
        gIbsMun.vIBSMun = GetDecimalNF3e(row, "vIBSMun")

        Return gIbsMun
    End Function

    Private Function PreencherCBS(row As DataRow) As NF3e.Schema.TCIBSgCBS
        Dim gCbs As New NF3e.Schema.TCIBSgCBS

        gCbs.pCBS = GetDecimalNF3e(row, "pCBS")
        gCbs.gDif = PreencherDiferimento(row, "CBSpDif", "CBSvDif")
        gCbs.gDevTrib = PreencherDevolucaoTributo(row, "CBSpDevTrib", "CBSvDevTrib")
        gCbs.gRed = PreencherReducaoAliquota(row, "CBSpRedAliq", "CBSpAliqEfet")
        ' The ALCZFM group exists only under CBS, and it has its own presence check.
        gCbs.gALCZFMCBS = PreencherALCZFMCBS(row)
        gCbs.vCBS = GetDecimalNF3e(row, "vCBS")

        Return gCbs
    End Function

    ''' <summary>
    ''' The same check is shared by the three blocks through column-name pairs. For example, with
    ''' ("CBSpDif","CBSvDif"), if only CBSvDif has a value the group is still created and pDif is
    ''' read from the empty column.
    ''' </summary>
    Private Function PreencherDiferimento(row As DataRow, colunaPercentual As String, colunaValor As String) As NF3e.Schema.TDif
        If Not TemValor(row, colunaPercentual) AndAlso Not TemValor(row, colunaValor) Then
            Return Nothing
        End If

        Dim dif As New NF3e.Schema.TDif
        dif.pDif = GetDecimalNF3e(row, colunaPercentual)
        dif.vDif = GetDecimalNF3e(row, colunaValor)

        Return dif
    End Function

    ''' <summary>
    ''' This follows the same pattern as deferral: either column present means both fields are
    ''' filled.
    ''' </summary>
    Private Function PreencherDevolucaoTributo(row As DataRow, colunaPercentual As String, colunaValor As String) As NF3e.Schema.TDevTrib
        If Not TemValor(row, colunaPercentual) AndAlso Not TemValor(row, colunaValor) Then
            Return Nothing
        End If

        Dim devTrib As New NF3e.Schema.TDevTrib
        devTrib.pDevTrib = GetDecimalNF3e(row, colunaPercentual)
        devTrib.vDevTrib = GetDecimalNF3e(row, colunaValor)

        Return devTrib
    End Function

    ''' <summary>
    ''' The reduction group is triggered by the reduction percentage or the effective rate, and then
    ''' both are read.
    ''' </summary>
    Private Function PreencherReducaoAliquota(row As DataRow, colunaReducao As String, colunaAliquotaEfetiva As String) As NF3e.Schema.TRed
        If Not TemValor(row, colunaReducao) AndAlso Not TemValor(row, colunaAliquotaEfetiva) Then
            Return Nothing
        End If

        Dim red As New NF3e.Schema.TRed
        red.pRedAliq = GetDecimalNF3e(row, colunaReducao)
        red.pAliqEfet = GetDecimalNF3e(row, colunaAliquotaEfetiva)

        Return red
    End Function

    Private Function PreencherALCZFMCBS(row As DataRow) As NF3e.Schema.TALCZFMCBS
        ' The presence check looks at the two ALCZFMCBS-prefixed columns only.
        If Not TemValor(row, "ALCZFMCBSpAliqEfetRegCBS") AndAlso
           Not TemValor(row, "ALCZFMCBSvTribRegCBS") Then
            Return Nothing
        End If

        Dim alczfmCbs As New NF3e.Schema.TALCZFMCBS
        alczfmCbs.pAliqEfetRegCBS = GetDecimalNF3e(row, "ALCZFMCBSpAliqEfetRegCBS")
        alczfmCbs.vTribRegCBS = GetDecimalNF3e(row, "ALCZFMCBSvTribRegCBS")

        Return alczfmCbs
    End Function

    Private Function PreencherTribRegular(row As DataRow) As NF3e.Schema.TTribRegular
        ' Only the two code columns trigger this group. Rate and value columns filled while both
        ' codes are blank are dropped. Once the group is triggered, all six rate and value fields
        ' are read.
        If Not TemValor(row, "CSTReg") AndAlso
           Not TemValor(row, "cClassTribReg") Then
            Return Nothing
        End If

        Dim tribRegular As New NF3e.Schema.TTribRegular
        tribRegular.CSTReg = GetString(row, "CSTReg")
        tribRegular.cClassTribReg = GetString(row, "cClassTribReg")

        tribRegular.pAliqEfetRegIBSUF = GetDecimalNF3e(row, "pAliqEfetRegIBSUF")
        tribRegular.vTribRegIBSUF = GetDecimalNF3e(row, "vTribRegIBSUF")

        tribRegular.pAliqEfetRegIBSMun = GetDecimalNF3e(row, "pAliqEfetRegIBSMun")
        tribRegular.vTribRegIBSMun = GetDecimalNF3e(row, "vTribRegIBSMun")

        tribRegular.pAliqEfetRegCBS = GetDecimalNF3e(row, "pAliqEfetRegCBS")
        tribRegular.vTribRegCBS = GetDecimalNF3e(row, "vTribRegCBS")

        Return tribRegular
    End Function

    Private Function PreencherTribCompraGov(row As DataRow) As NF3e.Schema.TTribCompraGov
        ' Any of the six government-purchase columns is enough. The column names map to
        ' differently named schema fields, for example vIBSUFCompraGov goes to vTribIBSUF.
        If Not TemValor(row, "pAliqIBSUFCompraGov") AndAlso
           Not TemValor(row, "vIBSUFCompraGov") AndAlso
           Not TemValor(row, "pAliqIBSMunCompraGov") AndAlso
           Not TemValor(row, "vIBSMunCompraGov") AndAlso
           Not TemValor(row, "pAliqCBSCompraGov") AndAlso
           Not TemValor(row, "vCBSCompraGov") Then
            Return Nothing
        End If

        Dim tribCompraGov As New NF3e.Schema.TTribCompraGov
        tribCompraGov.pAliqIBSUF = GetDecimalNF3e(row, "pAliqIBSUFCompraGov")
        tribCompraGov.vTribIBSUF = GetDecimalNF3e(row, "vIBSUFCompraGov")
        tribCompraGov.pAliqIBSMun = GetDecimalNF3e(row, "pAliqIBSMunCompraGov")
        tribCompraGov.vTribIBSMun = GetDecimalNF3e(row, "vIBSMunCompraGov")
        tribCompraGov.pAliqCBS = GetDecimalNF3e(row, "pAliqCBSCompraGov")
        tribCompraGov.vTribCBS = GetDecimalNF3e(row, "vCBSCompraGov")

        Return tribCompraGov
    End Function

    Private Function PreencherTotalNF3e(numnf As String, anomes_fat As String) As NF3e.Schema.TNF3einfNF3etotal
        ' The "total" query returns one row per invoice, and only row 0 is used. With no rows the
        ' whole total section is Nothing.
        Dim dtTotal As DataTable = BuscaDados("total", numnf, anomes_fat, "")
        If dtTotal Is Nothing OrElse dtTotal.Rows.Count = 0 Then
            Return Nothing
        End If

        Dim rowTotal As DataRow = dtTotal.Rows(0)
        ' PreencherObjeto maps the same row with an empty prefix onto three different schema
        ' types, so the row's column names have to match each type's fields.
        Dim total As NF3e.Schema.TNF3einfNF3etotal = PreencherObjeto(Of NF3e.Schema.TNF3einfNF3etotal)(rowTotal, "")
        total.ICMSTot = PreencherObjeto(Of NF3e.Schema.TNF3einfNF3etotalICMSTot)(rowTotal, "")
        total.vRetTribTot = PreencherObjeto(Of NF3e.Schema.TNF3einfNF3etotalvRetTribTot)(rowTotal, "")
        ' The IBS/CBS totals are built by hand rather than through PreencherObjeto because of
        ' their nested subgroups.
        total.IBSCBSTot = PreencherIBSCBSTot(rowTotal)

        Return total
    End Function

    Private Function PreencherIBSCBSTot(row As DataRow) As NF3e.Schema.TIBSCBSTot
        Dim ibsCbsTot As New NF3e.Schema.TIBSCBSTot

        ' The total row reuses the item-level column names such as vIBSUF, IBSUFvDif and vCBS, so
        ' the total query must expose columns with those names.
        ibsCbsTot.vBCIBSCBS = GetDecimalNF3e(row, "vBCIBSCBS")
        ibsCbsTot.gIBS = PreencherIBSTot(row)
        ibsCbsTot.gCBS = PreencherCBSTot(row)
        ibsCbsTot.gEstornoCred = PreencherEstornoCredTot(row)

        Return ibsCbsTot
    End Function

    Private Function PreencherIBSTot(row As DataRow) As NF3e.Schema.TIBSCBSTotgIBS
        ' The flat fields come from PreencherObjeto. The UF and municipal subgroups are then
        ' overwritten with explicitly built objects.
        Dim gIbsTot As NF3e.Schema.TIBSCBSTotgIBS = PreencherObjeto(Of NF3e.Schema.TIBSCBSTotgIBS)(row, "")
        gIbsTot.gIBSUF = PreencherIBSUFTot(row)
        gIbsTot.gIBSMun = PreencherIBSMunTot(row)

        Return gIbsTot
    End Function

    Private Function PreencherIBSUFTot(row As DataRow) As NF3e.Schema.TIBSCBSTotgIBSgIBSUF
        ' Unlike the item-level helpers, the total subgroups are always created without a presence
        ' check.
        Dim ibsUfTot As New NF3e.Schema.TIBSCBSTotgIBSgIBSUF
        ibsUfTot.vDif = GetDecimalNF3e(row, "IBSUFvDif")
        ibsUfTot.vDevTrib = GetDecimalNF3e(row, "IBSUFvDevTrib")
        ibsUfTot.vIBSUF = GetDecimalNF3e(row, "vIBSUF")

        Return ibsUfTot
    End Function

    Private Function PreencherIBSMunTot(row As DataRow) As NF3e.Schema.TIBSCBSTotgIBSgIBSMun
        Dim ibsMunTot As New NF3e.Schema.TIBSCBSTotgIBSgIBSMun
        ibsMunTot.vDif = GetDecimalNF3e(row, "IBSMunvDif")
        ibsMunTot.vDevTrib = GetDecimalNF3e(row, "IBSMunvDevTrib")
        ibsMunTot.vIBSMun = GetDecimalNF3e(row, "vIBSMun")

        Return ibsMunTot
    End Function

    Private Function PreencherCBSTot(row As DataRow) As NF3e.Schema.TIBSCBSTotgCBS
        Dim cbsTot As New NF3e.Schema.TIBSCBSTotgCBS
        cbsTot.vDif = GetDecimalNF3e(row, "CBSvDif")
        cbsTot.vDevTrib = GetDecimalNF3e(row, "CBSvDevTrib")
        cbsTot.vCBS = GetDecimalNF3e(row, "vCBS")

        Return cbsTot
    End Function

    Private Function PreencherEstornoCredTot(row As DataRow) As NF3e.Schema.TIBSCBSTotgEstornoCred
        ' This is always returned as an object, unlike the item-level PreencherEstornoCredito,
        ' which returns Nothing when both reversal columns are empty.
        Return PreencherObjeto(Of NF3e.Schema.TIBSCBSTotgEstornoCred)(row, "")
    End Function

    Private Function PreencherFaturaNF3e(numnf As String, anomes_fat As String) As NF3e.Schema.TNF3einfNF3egFat
        ' This follows the same pattern as the totals: the "fat" query, first row only, and
        ' Nothing when nothing is found.
        Dim dtFat As DataTable = BuscaDados("fat", numnf, anomes_fat, "")
        If dtFat Is Nothing OrElse dtFat.Rows.Count = 0 Then
            Return Nothing
        End If

        Dim rowFat As DataRow = dtFat.Rows(0)
        Dim fat As NF3e.Schema.TNF3einfNF3egFat = PreencherObjeto(Of NF3e.Schema.TNF3einfNF3egFat)(rowFat, "")

        ' xLgr alone decides whether a mailing address is emitted. Other address columns filled
        ' while xLgr is empty are ignored.
        If TemValor(rowFat, "xLgr") Then
            fat.enderCorresp = PreencherObjeto(Of NF3e.Schema.TEndeEmi)(rowFat, "")
        Else
            fat.enderCorresp = Nothing
        End If

        ' The PIX group is mapped only when urlQRCodePIX has a value. Otherwise it is cleared,
        ' even if PreencherObjeto set something on fat.
        If TemValor(rowFat, "urlQRCodePIX") Then
            fat.gPIX = PreencherObjeto(Of NF3e.Schema.TNF3einfNF3egFatgPIX)(rowFat, "")
        Else
            fat.gPIX = Nothing
        End If

        Return fat
    End Function

#End Region

End Class
