' Fills the tax, totals and invoice sections of an NF3e document object from DataRow columns. Each
' item-level filler takes the item's det ByRef, reads named columns and attaches one group to
' det.detItem.imposto. Optional groups are built only when TemValor finds at least one of their
' columns filled; otherwise they are set to Nothing, so the group is absent. PreencherPIS and
' PreencherCOFINS reset their groups and then call their effective-tax fillers themselves. The
' totals and invoice fillers query BuscaDadosNF3e with "total" or "fat", use only the first row,
' and map it through PreencherObjeto, building some nested groups field by field.
Imports System.Data
Imports System.Data.SqlClient

Imports dalmera.BLL
Imports dalmera.Domain
Imports dalmera.ENTIDADE
Imports dalmera.Facade

Imports MetroFramework
Imports Microsoft.VisualBasic.CompilerServices
Imports NF3e.Schema
Imports System.Security.Cryptography

Partial Public Class frmExportaNF3E
    Inherits System.Windows.Forms.Form


#Region "IBSCBS"


#Region "ICMS"

    ''' <summary>
    ''' Writes the CST 10 group by copying the ST base, rate and value and the FCP-ST pair from
    ''' same-named columns. It sets only ICMS10 and touches no sibling group, so calling two of
    ''' these fillers for one item leaves both groups populated.
    ''' </summary>
    Private Sub PreencherICMS10(ByRef det As TNF3einfNF3eNFdetdet, row As DataRow)
        Dim icms10 As New TNF3einfNF3eNFdetdetdetItemimpostoICMS10()

        ' CST is a constant here, not read from the row's CST column; the group type alone decides
        ' it.
        icms10.CST = 10 ' valor fixo
        icms10.vBCST = GetDecimalNF3e(row, "vBCST")
        icms10.pICMSST = GetDecimalNF3e(row, "pICMSST")
        icms10.vICMSST = GetDecimalNF3e(row, "vICMSST")
        icms10.pFCPST = GetDecimalNF3e(row, "pFCPST")
        icms10.vFCPST = GetDecimalNF3e(row, "vFCPST")

        det.detItem.imposto.ICMS10 = icms10
    End Sub

    ''' <summary>
    ''' CST 20 group: the reduced-base case, reading pRedBC with the base, rate and value, the
    ''' desoneration value with its cBenef code, and the FCP pair.
    ''' </summary>
    Private Sub PreencherICMS20(ByRef det As TNF3einfNF3eNFdetdet, row As DataRow)
        Dim icms20 As New TNF3einfNF3eNFdetdetdetItemimpostoICMS20()

        icms20.CST = 20 ' valor fixo
        icms20.pRedBC = GetDecimalNF3e(row, "pRedBC")
        icms20.vBC = GetDecimalNF3e(row, "vBC")
        icms20.pICMS = GetDecimalNF3e(row, "pICMS")
        icms20.vICMS = GetDecimalNF3e(row, "vICMS")
        icms20.vICMSDeson = GetDecimalNF3e(row, "vICMSDeson")
        icms20.cBenef = GetString(row, "cBenef")
        icms20.pFCP = GetDecimalNF3e(row, "pFCP")
        icms20.vFCP = GetDecimalNF3e(row, "vFCP")

        det.detItem.imposto.ICMS20 = icms20
    End Sub

    ''' <summary>
    ''' Unlike the other ICMS fillers, this one takes CST from the row and maps the text "40" or
    ''' "41" to the matching enum member.
    ''' </summary>
    Private Sub PreencherICMS40(ByRef det As TNF3einfNF3eNFdetdet, row As DataRow)
        Dim icms40 As New TNF3einfNF3eNFdetdetdetItemimpostoICMS40()

        ' Matching is on exact text, so a value such as "041" or " 40" matches neither case and no
        ' CST is assigned here.
        Select Case GetString(row, "CST")
            Case "40"
                icms40.CST = TNF3einfNF3eNFdetdetdetItemimpostoICMS40CSTEnum._40
            Case "41"
                icms40.CST = TNF3einfNF3eNFdetdetdetItemimpostoICMS40CSTEnum._41
        End Select

        ' The desoneration value and benefit code are cleared explicitly instead of read from the
        ' row, so this group never carries them.
        icms40.vICMSDeson = Nothing
        icms40.cBenef = Nothing

        det.detItem.imposto.ICMS40 = icms40
    End Sub

    ''' <summary>
    ''' CST 51 group: only the desoneration value and benefit code are copied.
    ''' </summary>
    Private Sub PreencherICMS51(ByRef det As TNF3einfNF3eNFdetdet, row As DataRow)
        Dim icms51 As New TNF3einfNF3eNFdetdetdetItemimpostoICMS51()

        icms51.CST = 51 ' valor fixo
        icms51.vICMSDeson = GetDecimalNF3e(row, "vICMSDeson")
        icms51.cBenef = GetString(row, "cBenef")

        det.detItem.imposto.ICMS51 = icms51
    End Sub

    ''' <summary>
    ''' CST 60 group: copies the values previously retained by substitution (ST base, rate,
    ''' substitute ICMS, retained ICMS, FCP-ST) and the effective-taxation quartet, plus
    ''' desoneration and cBenef.
    ''' </summary>
    Private Sub PreencherICMS60(ByRef det As TNF3einfNF3eNFdetdet, row As DataRow)
        Dim icms60 As New TNF3einfNF3eNFdetdetdetItemimpostoICMS60()

        icms60.CST = 60 ' valor fixo
        icms60.vBCSTRet = GetDecimalNF3e(row, "vBCSTRet")
        icms60.pICMSSTRet = GetDecimalNF3e(row, "pICMSSTRet")
        icms60.vICMSSubstituto = GetDecimalNF3e(row, "vICMSSubstituto")
        icms60.vICMSSTRet = GetDecimalNF3e(row, "vICMSSTRet")
        icms60.vBCFCPSTRet = GetDecimalNF3e(row, "vBCFCPSTRet")
        icms60.pFCPSTRet = GetDecimalNF3e(row, "pFCPSTRet")
        icms60.vFCPSTRet = GetDecimalNF3e(row, "vFCPSTRet")
        icms60.pRedBCEfet = GetDecimalNF3e(row, "pRedBCEfet")
        icms60.vBCEfet = GetDecimalNF3e(row, "vBCEfet")
        icms60.pICMSEfet = GetDecimalNF3e(row, "pICMSEfet")
        icms60.vICMSEfet = GetDecimalNF3e(row, "vICMSEfet")
        icms60.vICMSDeson = GetDecimalNF3e(row, "vICMSDeson")
        icms60.cBenef = GetString(row, "cBenef")

        det.detItem.imposto.ICMS60 = icms60
    End Sub

    ''' <summary>
    ''' CST 90 group: reads the same base, rate, value, desoneration, cBenef and FCP columns as CST
    ''' 20, without the base-reduction percentage.
    ''' </summary>
    Private Sub PreencherICMS90(ByRef det As TNF3einfNF3eNFdetdet, row As DataRow)
        Dim icms90 As New TNF3einfNF3eNFdetdetdetItemimpostoICMS90()

        icms90.CST = 90 ' valor fixo
        icms90.vBC = GetDecimalNF3e(row, "vBC")
        icms90.pICMS = GetDecimalNF3e(row, "pICMS")
        icms90.vICMS = GetDecimalNF3e(row, "vICMS")
        icms90.vICMSDeson = GetDecimalNF3e(row, "vICMSDeson")
        icms90.cBenef = GetString(row, "cBenef")
        icms90.pFCP = GetDecimalNF3e(row, "pFCP")
        icms90.vFCP = GetDecimalNF3e(row, "vFCP")

        det.detItem.imposto.ICMS90 = icms90
    End Sub

#End Region

#Region "PIS"

    ''' <summary>
    ''' Builds the PIS group and, through PreencherPISEfet, the effective PIS group. Both are reset
    ''' to Nothing first, so a det that already held these groups does not keep stale ones when this
    ''' row has no PIS.
    ''' </summary>
    Private Sub PreencherPIS(ByRef det As TNF3einfNF3eNFdetdet, row As DataRow)

        det.detItem.imposto.PIS = Nothing
        det.detItem.imposto.PISEfet = Nothing

        Dim pisCST = GetString(row, "PISCST")
        ' A blank PISCST means the item has no PIS. Returning here also skips PreencherPISEfet, so
        ' any PISEfet columns in the row are ignored in that case.
        If String.IsNullOrWhiteSpace(pisCST) Then Exit Sub

        Dim pis As New TNF3einfNF3eNFdetdetdetItemimpostoPIS()

        ' Only the two-digit codes 01, 02, 06, 07, 08, 09 and 49 are accepted, converted to their
        ' numeric value; for example "06" becomes 6. Any other text, including "6" without the
        ' leading zero, throws with the item number in the message.
        Select Case pisCST
            Case "01"
                pis.CST = 1
            Case "02"
                pis.CST = 2
            Case "06"
                pis.CST = 6
            Case "07"
                pis.CST = 7
            Case "08"
                pis.CST = 8
            Case "09"
                pis.CST = 9
            Case "49"
                pis.CST = 49
            Case Else
                Throw New Exception($"CST PIS inválido para NF3e: {pisCST}. Item: {det.nItem}")
        End Select

        ' The base column is PISvBC rather than vBC, which keeps it apart from the ICMS base read
        ' from the same row.
        pis.vBC = GetDecimalNF3e(row, "PISvBC")
        pis.pPIS = GetDecimalNF3e(row, "pPIS")
        pis.vPIS = GetDecimalNF3e(row, "vPIS")

        det.detItem.imposto.PIS = pis

        PreencherPISEfet(det, row)
    End Sub

    ''' <summary>
    ''' The effective PIS group is optional. It is built when at least one of its three columns has
    ''' a value, and then all three are read through GetDecimalNF3e.
    ''' </summary>
    Private Sub PreencherPISEfet(ByRef det As TNF3einfNF3eNFdetdet, row As DataRow)

        If Not TemValor(row, "PISEfetvBC") AndAlso
       Not TemValor(row, "PISEfetpPIS") AndAlso
       Not TemValor(row, "PISEfetvPIS") Then
            det.detItem.imposto.PISEfet = Nothing
            Exit Sub
        End If

        Dim pisEfet As New TNF3einfNF3eNFdetdetdetItemimpostoPISEfet()

        pisEfet.vBCPISEfet = GetDecimalNF3e(row, "PISEfetvBC")
        pisEfet.pPISEfet = GetDecimalNF3e(row, "PISEfetpPIS")
        pisEfet.vPISEfet = GetDecimalNF3e(row, "PISEfetvPIS")

        det.detItem.imposto.PISEfet = pisEfet
    End Sub

#End Region

#Region "Cofins"

    ''' <summary>
    ''' Mirrors PreencherPIS for COFINS: it resets both groups, skips a blank COFINSCST, accepts the
    ''' same seven codes, then delegates to PreencherCOFINSEfet.
    ''' </summary>
    Private Sub PreencherCOFINS(ByRef det As TNF3einfNF3eNFdetdet, row As DataRow)
        det.detItem.imposto.COFINS = Nothing
        det.detItem.imposto.COFINSEfet = Nothing

        Dim cofinsCST = GetString(row, "COFINSCST")
        If String.IsNullOrWhiteSpace(cofinsCST) Then Exit Sub

        Dim cofins As New TNF3einfNF3eNFdetdetdetItemimpostoCOFINS()

        ' Uses the same mapping as PIS: "01" becomes 1 and "49" becomes 49; any other text throws
        ' with the item number.
        Select Case cofinsCST
            Case "01"
                cofins.CST = 1
            Case "02"
                cofins.CST = 2
            Case "06"
                cofins.CST = 6
            Case "07"
                cofins.CST = 7
            Case "08"
                cofins.CST = 8
            Case "09"
                cofins.CST = 9
            Case "49"
                cofins.CST = 49
            Case Else
                Throw New Exception($"CST COFINS inválido para NF3e: {cofinsCST}. Item: {det.nItem}")
        End Select

        cofins.vBC = GetDecimalNF3e(row, "COFINSvBC")
        cofins.pCOFINS = GetDecimalNF3e(row, "pCOFINS")
        cofins.vCOFINS = GetDecimalNF3e(row, "vCOFINS")

        det.detItem.imposto.COFINS = cofins

        PreencherCOFINSEfet(det, row)
    End Sub

    ''' <summary>
    ''' Follows the same optional rule as PISEfet: the group is absent when all three COFINSEfet
    ''' columns lack a value.
    ''' </summary>
    Private Sub PreencherCOFINSEfet(ByRef det As TNF3einfNF3eNFdetdet, row As DataRow)
        If Not TemValor(row, "COFINSEfetvBC") AndAlso
               Not TemValor(row, "COFINSEfetpCOFINS") AndAlso
               Not TemValor(row, "COFINSEfetvCOFINS") Then
            det.detItem.imposto.COFINSEfet = Nothing
            Exit Sub
        End If

        Dim cofinsEfet As New TNF3einfNF3eNFdetdetdetItemimpostoCOFINSEfet()

        cofinsEfet.vBCCOFINSEfet = GetDecimalNF3e(row, "COFINSEfetvBC")
        cofinsEfet.pCOFINSEfet = GetDecimalNF3e(row, "COFINSEfetpCOFINS")
        cofinsEfet.vCOFINSEfet = GetDecimalNF3e(row, "COFINSEfetvCOFINS")

        det.detItem.imposto.COFINSEfet = cofinsEfet
    End Sub

#End Region

#Region "RetTib"

    ''' <summary>
    ''' The withholding group covers PIS, COFINS, CSLL and the IRRF base and value. It is cleared
    ''' first, then built only if at least one of the five columns has a value.
    ''' </summary>
    Private Sub PreencherRetTrib(ByRef det As TNF3einfNF3eNFdetdet, row As DataRow)
        det.detItem.imposto.retTrib = Nothing

        ' Se não vier nada da procedure, ignora o bloco
        If Not TemValor(row, "vRetPIS") AndAlso
       Not TemValor(row, "vRetCOFINS") AndAlso
       Not TemValor(row, "vRetCSLL") AndAlso
       Not TemValor(row, "vBCIRRF") AndAlso
       Not TemValor(row, "vIRRF") Then
            Exit Sub
        End If

        Dim retTrib As New TNF3einfNF3eNFdetdetdetItemimpostoretTrib()

        retTrib.vRetPIS = GetDecimalNF3e(row, "vRetPIS")
        ' The row column is vRetCOFINS while the property is vRetCofins; the casing differs
        ' between the row and the schema type.
        retTrib.vRetCofins = GetDecimalNF3e(row, "vRetCOFINS")
        retTrib.vRetCSLL = GetDecimalNF3e(row, "vRetCSLL")
        retTrib.vBCIRRF = GetDecimalNF3e(row, "vBCIRRF")
        retTrib.vIRRF = GetDecimalNF3e(row, "vIRRF")

        det.detItem.imposto.retTrib = retTrib
    End Sub

#End Region

#Region "IBSCBS"

    ''' <summary>
    ''' Builds the item's IBS/CBS group. A blank IBSCBSCST leaves it Nothing; otherwise CST and
    ''' cClassTrib are copied as plain strings.
    ''' </summary>
    Private Sub PreencherIBSCBS(ByRef det As TNF3einfNF3eNFdetdet, row As DataRow)
        det.detItem.imposto.IBSCBS = Nothing

        Dim cst = GetString(row, "IBSCBSCST")
        If String.IsNullOrWhiteSpace(cst) Then Exit Sub

        Dim trib As New TTribNF3e()
        trib.CST = cst
        trib.cClassTrib = GetString(row, "cClassTrib")

        ' The donation indicator is set only when the column's integer value is 1; any other value
        ' leaves it Nothing, so it is omitted.
        If GetInteger(row, "indDoacao") = 1 Then
            trib.indDoacao = TIndDoacao._1
        Else
            trib.indDoacao = Nothing
        End If

        ' não preenche gIBSCBS quando CST = 410
        If cst = "410" Then
            trib.gIBSCBS = Nothing
        Else
            trib.gIBSCBS = PreencherGIBSCBS(row)
        End If

        ' The credit reversal group is evaluated for every CST, 410 included, independently of
        ' gIBSCBS.
        trib.gEstornoCred = PreencherEstornoCredito(row)

        det.detItem.imposto.IBSCBS = trib
    End Sub

    ''' <summary>
    ''' Assembles the IBS/CBS values block from one row: the shared base, the state and municipal
    ''' IBS subgroups, the vIBS total, the CBS subgroup, and the optional regular-taxation and
    ''' government-purchase groups.
    ''' </summary>
    Private Function PreencherGIBSCBS(row As DataRow) As TCIBS
        Dim ibs As New TCIBS()

        ibs.vBC = GetDecimalNF3e(row, "IBSCBSvBC")
        ibs.gIBSUF = PreencherIBSUF(row)
        ibs.gIBSMun = PreencherIBSMun(row)
        ' vIBS is read from its own column, not summed from vIBSUF and vIBSMun here, so the row
        ' must already hold a consistent total.
        ibs.vIBS = GetDecimalNF3e(row, "vIBS")
        ibs.gCBS = PreencherCBS(row)
        ibs.gTribRegular = PreencherTribRegular(row)
        ibs.gTribCompraGov = PreencherTribCompraGov(row)

        Return ibs
    End Function

    ''' <summary>
    ''' Returns Nothing when neither reversal column has a value, which leaves the caller's
    ''' gEstornoCred absent.
    ''' </summary>
    Private Function PreencherEstornoCredito(row As DataRow) As TEstornoCred
        If Not TemValor(row, "vIBSEstCred") AndAlso
       Not TemValor(row, "vCBSEstCred") Then
            Return Nothing
        End If

        Dim estorno As New TEstornoCred()
        estorno.vIBSEstCred = GetDecimalNF3e(row, "vIBSEstCred")
        estorno.vCBSEstCred = GetDecimalNF3e(row, "vCBSEstCred")

        Return estorno
    End Function

    ''' <summary>
    ''' State IBS: the rate and value come from fixed columns, while the three optional subgroups
    ''' reuse the generic helpers with IBSUF-prefixed column names.
    ''' </summary>
    Private Function PreencherIBSUF(row As DataRow) As TCIBSgIBSUF
        Dim ibsUF As New TCIBSgIBSUF()

        ibsUF.pIBSUF = GetDecimalNF3e(row, "pIBSUF")
        ibsUF.gDif = PreencherDiferimento(row, "IBSUFpDif", "IBSUFvDif")
        ibsUF.gDevTrib = PreencherDevolucaoTributo(row, "IBSUFpDevTrib", "IBSUFvDevTrib")
        ibsUF.gRed = PreencherReducaoAliquota(row, "IBSUFpRedAliq", "IBSUFpAliqEfet")
        ibsUF.vIBSUF = GetDecimalNF3e(row, "vIBSUF")

        Return ibsUF
    End Function

    ''' <summary>
    ''' The municipal counterpart of PreencherIBSUF, with the IBSMun prefix on every column.
    ''' </summary>
    Private Function PreencherIBSMun(row As DataRow) As TCIBSgIBSMun
        Dim ibsMun As New TCIBSgIBSMun()

        ibsMun.pIBSMun = GetDecimalNF3e(row, "pIBSMun")
        ibsMun.gDif = PreencherDiferimento(row, "IBSMunpDif", "IBSMunvDif")
        ibsMun.gDevTrib = PreencherDevolucaoTributo(row, "IBSMunpDevTrib", "IBSMunvDevTrib")
        ibsMun.gRed = PreencherReducaoAliquota(row, "IBSMunpRedAliq", "IBSMunpAliqEfet")
        ibsMun.vIBSMun = GetDecimalNF3e(row, "vIBSMun")

        Return ibsMun
    End Function

    ''' <summary>
    ''' The CBS subgroup has the same layout as the IBS ones with CBS-prefixed columns, plus the
    ''' optional ALCZFM group.
    ''' </summary>
    Private Function PreencherCBS(row As DataRow) As TCIBSgCBS
        Dim cbs As New TCIBSgCBS()

        cbs.pCBS = GetDecimalNF3e(row, "pCBS")
        cbs.gDif = PreencherDiferimento(row, "CBSpDif", "CBSvDif")
        cbs.gDevTrib = PreencherDevolucaoTributo(row, "CBSpDevTrib", "CBSvDevTrib")
        cbs.gRed = PreencherReducaoAliquota(row, "CBSpRedAliq", "CBSpAliqEfet")
        cbs.gALCZFMCBS = PreencherALCZFMCBS(row)
        cbs.vCBS = GetDecimalNF3e(row, "vCBS")

        Return cbs
    End Function

#Region "Outros IBSCBS"

    ''' <summary>
    ''' Shared by the IBS state, IBS municipal and CBS fillers, which differ only in the column
    ''' names they pass. It returns Nothing unless at least one column of the pair has a value. For
    ''' example, with IBSUFpDif empty and IBSUFvDif filled, a TDif is still created and both
    ''' properties are read.
    ''' </summary>
    Private Function PreencherDiferimento(row As DataRow, colunaPercentual As String, colunaValor As String) As TDif
        If Not TemValor(row, colunaPercentual) AndAlso
                Not TemValor(row, colunaValor) Then Return Nothing

        Dim dif As New TDif()
        dif.pDif = GetDecimalNF3e(row, colunaPercentual)
        dif.vDif = GetDecimalNF3e(row, colunaValor)

        Return dif
    End Function

    ''' <summary>
    ''' Applies the same rule as PreencherDiferimento (present if either column has a value) to the
    ''' tax-return pair.
    ''' </summary>
    Private Function PreencherDevolucaoTributo(row As DataRow, colunaPercentual As String, colunaValor As String) As TDevTrib
        If Not TemValor(row, colunaPercentual) AndAlso
               Not TemValor(row, colunaValor) Then Return Nothing

        Dim devTrib As New TDevTrib()
        devTrib.pDevTrib = GetDecimalNF3e(row, colunaPercentual)
        devTrib.vDevTrib = GetDecimalNF3e(row, colunaValor)

        Return devTrib
    End Function

    ''' <summary>
    ''' Applies the same rule to the rate-reduction pair: the reduction percentage and the resulting
    ''' effective rate.
    ''' </summary>
    Private Function PreencherReducaoAliquota(row As DataRow, colunaReducao As String, colunaAliquotaEfetiva As String) As TRed
        If Not TemValor(row, colunaReducao) AndAlso
                   Not TemValor(row, colunaAliquotaEfetiva) Then Return Nothing

        Dim red As New TRed()
        red.pRedAliq = GetDecimalNF3e(row, colunaReducao)
        red.pAliqEfet = GetDecimalNF3e(row, colunaAliquotaEfetiva)

        Return red
    End Function

    ''' <summary>
    ''' Optional CBS group read from fixed ALCZFMCBS-prefixed columns, built when either column has
    ''' a value.
    ''' </summary>
    Private Function PreencherALCZFMCBS(row As DataRow) As TALCZFMCBS
        If Not TemValor(row, "ALCZFMCBSpAliqEfetRegCBS") AndAlso
               Not TemValor(row, "ALCZFMCBSvTribRegCBS") Then Return Nothing

        Dim obj As New TALCZFMCBS()
        obj.pAliqEfetRegCBS = GetDecimalNF3e(row, "ALCZFMCBSpAliqEfetRegCBS")
        obj.vTribRegCBS = GetDecimalNF3e(row, "ALCZFMCBSvTribRegCBS")

        Return obj
    End Function

    ''' <summary>
    ''' Presence depends on the two classification columns only. The six rate and value columns are
    ''' copied when CSTReg or cClassTribReg is set, but never create the group on their own.
    ''' </summary>
    Private Function PreencherTribRegular(row As DataRow) As TTribRegular
        If Not TemValor(row, "CSTReg") AndAlso
           Not TemValor(row, "cClassTribReg") Then Return Nothing

        Dim tribRegular As New TTribRegular()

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

    ''' <summary>
    ''' Built when any of the six government-purchase columns has a value. The row's value columns
    ''' are named v...CompraGov, while the properties are vTribIBSUF, vTribIBSMun and vTribCBS.
    ''' </summary>
    Private Function PreencherTribCompraGov(row As DataRow) As TTribCompraGov
        If Not TemValor(row, "pAliqIBSUFCompraGov") AndAlso
           Not TemValor(row, "vIBSUFCompraGov") AndAlso
           Not TemValor(row, "pAliqIBSMunCompraGov") AndAlso
           Not TemValor(row, "vIBSMunCompraGov") AndAlso
           Not TemValor(row, "pAliqCBSCompraGov") AndAlso
           Not TemValor(row, "vCBSCompraGov") Then Return Nothing

        Dim tribCompraGov As New TTribCompraGov()

        tribCompraGov.pAliqIBSUF = GetDecimalNF3e(row, "pAliqIBSUFCompraGov")
        tribCompraGov.vTribIBSUF = GetDecimalNF3e(row, "vIBSUFCompraGov")
        tribCompraGov.pAliqIBSMun = GetDecimalNF3e(row, "pAliqIBSMunCompraGov")
        tribCompraGov.vTribIBSMun = GetDecimalNF3e(row, "vIBSMunCompraGov")
        tribCompraGov.pAliqCBS = GetDecimalNF3e(row, "pAliqCBSCompraGov")
        tribCompraGov.vTribCBS = GetDecimalNF3e(row, "vCBSCompraGov")

        Return tribCompraGov
    End Function

#End Region

#End Region

#End Region

#Region "Total"

    ''' <summary>
    ''' Loads the "total" dataset for the invoice and fills the total block from its first row only.
    ''' Extra rows are ignored, and a Nothing or empty result returns Nothing.
    ''' </summary>
    Private Function PreencherTotalNF3e(numnf As String, anomes_fat As String, tabela As String) As TNF3einfNF3etotal
        Dim dt = BuscaDadosNF3e("total", numnf, anomes_fat, tabela, "")
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return Nothing

        Dim row = dt.Rows(0)

        ' The top-level total, ICMSTot and retention totals are all mapped from the same flat row
        ' with an empty prefix.
        Dim total = PreencherObjeto(Of TNF3einfNF3etotal)(row, "")
        total.ICMSTot = PreencherObjeto(Of TNF3einfNF3etotalICMSTot)(row, "")
        total.vRetTribTot = PreencherObjeto(Of TNF3einfNF3etotalvRetTribTot)(row, "")
        ' The IBS/CBS totals are assembled field by field below; only the gIBS and gEstornoCred
        ' levels go through PreencherObjeto.
        total.IBSCBSTot = PreencherIBSCBSTot(row)

        Return total
    End Function

    Private Function PreencherIBSCBSTot(row As DataRow) As TIBSCBSTot
        Dim ibsCbsTot As New TIBSCBSTot()

        ibsCbsTot.vBCIBSCBS = GetDecimalNF3e(row, "vBCIBSCBS")
        ibsCbsTot.gIBS = PreencherIBSTot(row)
        ibsCbsTot.gCBS = PreencherCBSTot(row)
        ibsCbsTot.gEstornoCred = PreencherEstornoCredTot(row)

        Return ibsCbsTot
    End Function

    ''' <summary>
    ''' The top-level gIBS fields come from PreencherObjeto, and then its two nested subgroups are
    ''' replaced with explicitly built ones.
    ''' </summary>
    Private Function PreencherIBSTot(row As DataRow) As TIBSCBSTotgIBS
        Dim ibsTot = PreencherObjeto(Of TIBSCBSTotgIBS)(row, "")

        ibsTot.gIBSUF = PreencherIBSUFTot(row)
        ibsTot.gIBSMun = PreencherIBSMunTot(row)

        Return ibsTot
    End Function

    ''' <summary>
    ''' Reads the same column names as the item-level fillers (IBSUFvDif, IBSUFvDevTrib, vIBSUF),
    ''' here taken from the total row.
    ''' </summary>
    Private Function PreencherIBSUFTot(row As DataRow) As TIBSCBSTotgIBSgIBSUF
        Dim ibsUF As New TIBSCBSTotgIBSgIBSUF()

        ibsUF.vDif = GetDecimalNF3e(row, "IBSUFvDif")
        ibsUF.vDevTrib = GetDecimalNF3e(row, "IBSUFvDevTrib")
        ibsUF.vIBSUF = GetDecimalNF3e(row, "vIBSUF")

        Return ibsUF
    End Function

    Private Function PreencherIBSMunTot(row As DataRow) As TIBSCBSTotgIBSgIBSMun
        Dim ibsMun As New TIBSCBSTotgIBSgIBSMun()

        ibsMun.vDif = GetDecimalNF3e(row, "IBSMunvDif")
        ibsMun.vDevTrib = GetDecimalNF3e(row, "IBSMunvDevTrib")
        ibsMun.vIBSMun = GetDecimalNF3e(row, "vIBSMun")

        Return ibsMun
    End Function

    ''' <summary>
    ''' All three CBS totals are always created, even when their columns are empty, unlike the
    ''' optional item-level groups.
    ''' </summary>
    Private Function PreencherCBSTot(row As DataRow) As TIBSCBSTotgCBS
        Dim cbsTot As New TIBSCBSTotgCBS()

        cbsTot.vDif = GetDecimalNF3e(row, "CBSvDif")
        cbsTot.vDevTrib = GetDecimalNF3e(row, "CBSvDevTrib")
        cbsTot.vCBS = GetDecimalNF3e(row, "vCBS")

        Return cbsTot
    End Function

    ''' <summary>
    ''' Unlike the item-level PreencherEstornoCredito, this always returns whatever PreencherObjeto
    ''' produces, with no presence check here.
    ''' </summary>
    Private Function PreencherEstornoCredTot(row As DataRow) As TIBSCBSTotgEstornoCred
        Return PreencherObjeto(Of TIBSCBSTotgEstornoCred)(row, "")
    End Function

#End Region


#Region "Fatura"

    ''' <summary>
    ''' Loads the "fat" dataset and maps its first row into the invoice group; a Nothing or empty
    ''' result returns Nothing, leaving no invoice block.
    ''' </summary>
    Private Function PreencherFaturaNF3e(numnf As String, anomes_fat As String, tabela As String) As TNF3einfNF3egFat
        Dim dt = BuscaDadosNF3e("fat", numnf, anomes_fat, tabela, "")
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return Nothing

        Dim row = dt.Rows(0)
        Dim fat = PreencherObjeto(Of TNF3einfNF3egFat)(row, "")

        ' The correspondence address is mapped only when xLgr has a value; other address columns
        ' alone do not create it.
        If TemValor(row, "xLgr") Then
            fat.enderCorresp = PreencherObjeto(Of TEndeEmi)(row, "")
        Else
            fat.enderCorresp = Nothing
        End If

        ' Likewise, the PIX group is created only when urlQRCodePIX has a value.
        If TemValor(row, "urlQRCodePIX") Then
            fat.gPIX = PreencherObjeto(Of TNF3einfNF3egFatgPIX)(row, "")
        Else
            fat.gPIX = Nothing
        End If

        Return fat
    End Function

#End Region



End Class
