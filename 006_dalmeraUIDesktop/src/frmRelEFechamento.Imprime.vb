' Builds one line of an electricity billing closing report from a single aggregated DataRow.
' Imprime reads about a hundred numeric columns, replacing DBNull with zero, and derives period
' totals, company revenue and a 1102.1 total from them. It writes label/value text pairs into the
' form's shared strCol grid, then appends those pairs, the header texts, the company details and a
' logo as one row of dt_Relatorio_1. The month combo boxes, lstrTotGeral, llngNconsFimAno and the
' gstrEmpresa_* fields belong to the rest of the form and must be set before Imprime runs. Any
' exception is caught inside Imprime and reported only through a message box.
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports GemBox.Spreadsheet
Imports Microsoft.VisualBasic.Compatibility
Imports System.IO.Path

Partial Public Class frmRelEFechamento
    Inherits Form

    ''' <summary>
    ''' Receives one totals row plus the texts for its header. tit, astrGrupo, astrCabecTitulo and
    ''' astrCabecGrupo are copied into the output row, and the two header texts default to empty
    ''' strings when omitted. On success the method adds exactly one row to dt_Relatorio_1. The row
    ''' must contain every column name read below, because a missing column makes row.Item throw and
    ''' the Catch then drops the whole output row.
    ''' </summary>
    Private Sub Imprime(ByRef row As DataRow, ByVal tit As String, ByVal astrGrupo As String, Optional ByVal astrFase As String = "", Optional ByVal astrTipo As String = "", Optional ByVal astrGrpImp As String = "", Optional ByVal astrCabecTitulo As String = "", Optional ByVal astrCabecGrupo As String = "")
        ' Locals prefixed adouQ hold quantities (kWh or kW) and locals prefixed adouV hold money
        ' values, matching the q/v prefixes of the source columns. The suffixes Ponta, Inter and
        ' FPonta follow the _p, _i and _fp column suffixes; the reverse locals further down are
        ' the exception to this naming.
        Dim adouQuant As Double
        Dim adouConsumo As Double
        ' Unsuffixed billed kWh from qkwh_fat; the code below counts it as part of the off-peak
        ' figures, not as a separate period.
        Dim adouQkwhFat As Double
        Dim adouQkwhFatBan As Double
        Dim adouQkwFat As Double
        Dim adouVkwhConsumo As Double
        Dim adouVkwhFat As Double
        Dim adouVkwhFatBan As Double
        Dim adouVkwFat As Double
        Dim adouVconReat As Double
        Dim adouVdemReat As Double
        ' The Ban, Liv, Dev and Utr groups read the _ban, _liv, _dev and _utr columns for each
        ' period. Dev quantities are subtracted from the billed kWh cells, while Utr quantities
        ' are added.
        Dim adouQkwhFatPonta As Double
        Dim adouQkwhFatInter As Double
        Dim adouQkwhFatFPonta As Double
        Dim adouQkwhBanPonta As Double
        Dim adouQkwhBanInter As Double
        Dim adouQkwhBanFPonta As Double
        Dim adouQkwhLivPonta As Double
        Dim adouQkwhLivFPonta As Double
        Dim adouQkwhDevPonta As Double
        Dim adouQkwhDevFPonta As Double
        Dim adouQkwhUtrPonta As Double
        Dim adouQkwhUtrFPonta As Double
        Dim adouQkwFatPonta As Double
        Dim adouQkwFatFPonta As Double
        Dim adouQkwDifPonta As Double
        Dim adouQkwDifFPonta As Double
        Dim adouQkwUltPonta As Double
        Dim adouQkwUltFPonta As Double
        Dim adouVkwhFatPonta As Double
        Dim adouVkwhFatInter As Double
        Dim adouVkwhFatFPonta As Double
        Dim adouVkwhBanPonta As Double
        Dim adouVkwhBanInter As Double
        Dim adouVkwhBanFPonta As Double
        Dim adouVkwhLivPonta As Double
        Dim adouVkwhLivFPonta As Double
        Dim adouVkwhDevPonta As Double
        Dim adouVkwhDevFPonta As Double
        Dim adouVkwhUtrPonta As Double
        Dim adouVkwhUtrFPonta As Double
        Dim adouVkwFatPonta As Double
        Dim adouVkwFatFPonta As Double
        Dim adouVkwDifPonta As Double
        Dim adouVkwDifFPonta As Double
        Dim adouVkwUltPonta As Double
        Dim adouVkwUltFPonta As Double
        ' Discount and charge amounts tied to kW and kWh. DscProv, DscReal and DevCCEE are shown
        ' negated in row 3 and subtracted in the 1102.1 total, while the CobCCEE amounts keep
        ' their sign in both places.
        Dim adouVkwDscProv As Double
        Dim adouVkwDscReal As Double
        Dim adouVkwDevCCEE As Double
        Dim adouVkwCobCCEE As Double
        Dim adouVkwhDscProv As Double
        Dim adouVkwhDscReal As Double
        Dim adouVkwhDevCCEE As Double
        Dim adouVkwhCobCCEE As Double
        Dim adouVConReatPonta As Double
        Dim adouVConReatFPonta As Double
        Dim adouVDemReatPonta As Double
        Dim adouVDemReatFPonta As Double
        ' Despite the Vkwh prefix, these three hold reverse quantities read from the qkwh_reverso*
        ' columns. The money values for the same periods are held in adouVlrReverso*.
        Dim adouVkwhReversoP As Double
        Dim adouVkwhReversoI As Double
        Dim adouVkwhReversoFP As Double
        ' Sum of the three reverse quantities, with each part passed through Arredondar with 2
        ' decimals before adding.
        Dim dblTotReverso As Double
        Dim adouVlrReversoP As Double
        Dim adouVlrReversoI As Double
        Dim adouVlrReversoFP As Double
        Dim dblTotVlrReverso As Double
        ' Sefaz counterparts of the reverse quantities and values. They follow the same column
        ' pattern with a _sefaz suffix.
        Dim adouVkwhReversoSefazP As Double
        Dim adouVkwhReversoSefazI As Double
        Dim adouVkwhReversoSefazFP As Double
        Dim dblTotReversoSefaz As Double
        Dim adouVlrReversoSefazP As Double
        Dim adouVlrReversoSefazI As Double
        Dim adouVlrReversoSefazFP As Double
        Dim dblTotVlrReversoSefaz As Double
        Dim adouVkwhReversoImporte As Double
        ' Filled from the tip column and shown under the CIP label in row 3.
        Dim adouTipo As Double
        Dim adouSldArred As Double
        Dim adouEncFinan As Double
        Dim adouIcms As Double
        Dim adouPis As Double
        Dim adouCofins As Double
        Dim adouIcmsST As Double
        Dim adouPisST As Double
        Dim adouCofinsST As Double
        Dim adouBaseIcms As Double
        Dim adouBasePis As Double
        Dim adouBaseCofins As Double
        Dim adouIcmsPisCof As Double
        Dim adouIsentoIcms As Double
        Dim adouDiferido As Double
        Dim adouEltdif As Double
        Dim adouJuros As Double
        Dim adouEncargo As Double
        Dim adouEusd As Double
        ' Total exactly as stored in the row. It is shown as is and never recomputed, unlike
        ' adouTotal_1102.
        Dim adouTotal As Double
        Dim adouTaxados As Double
        Dim adouDiversos As Double
        Dim adouConvFin As Double
        Dim adouDescontos As Double
        Dim adouDescontos_1 As Double
        Dim adouRetencao As Double
        ' Company revenue, built in three steps from energy, demand and reactive values. It is
        ' shown in row 4 and is the first term of adouTotal_1102.
        Dim adouRecComp As Double
        Dim adouTotal_1102 As Double

        ' E is created here and passed to R.Select without any field being set. E and R are
        ' constructed before the Try, so an exception from either constructor is not handled by
        ' the Catch below.
        Dim E As New entidadeEmpresa
        Dim R As New BLL.Repositorio.repositorioEmpresa
        ' Holds the logo bytes that become the last value of the output row. It stays Nothing when
        ' R.Select yields no items.
        Dim V() As Byte

        Try
            ' Called before strCol is filled. Every strCol cell later passed to Rows.Add is
            ' assigned below in both branches, so the cells listed there always carry this row's
            ' values.
            Call LimpaCols()

            ' Atribui Variáveis
            adouQuant = IIf(IsDBNull(row.Item("ncons")), 0, row.Item("ncons"))
            ' Each field uses the IIf(IsDBNull(...), 0, value) pattern: DBNull becomes 0 and any
            ' other value converts implicitly to Double. IIf evaluates both branches, so row.Item
            ' runs twice per column. Non-numeric content fails the conversion and lands in the
            ' Catch.
            adouConsumo = IIf(IsDBNull(row.Item("qkwh_cons")), 0, row.Item("qkwh_cons"))
            adouQkwhFat = IIf(IsDBNull(row.Item("qkwh_fat")), 0, row.Item("qkwh_fat"))
            adouQkwhFatBan = IIf(IsDBNull(row.Item("qkwh_fat_ban")), 0, row.Item("qkwh_fat_ban"))
            adouQkwFat = IIf(IsDBNull(row.Item("qkw_fat")), 0, row.Item("qkw_fat"))
            adouVkwhConsumo = IIf(IsDBNull(row.Item("vkwh_cons")), 0, row.Item("vkwh_cons"))
            adouVkwhFat = IIf(IsDBNull(row.Item("vkwh_fat")), 0, row.Item("vkwh_fat"))
            adouVkwhFatBan = IIf(IsDBNull(row.Item("vkwh_fat_ban")), 0, row.Item("vkwh_fat_ban"))
            adouVkwFat = IIf(IsDBNull(row.Item("vkw_fat")), 0, row.Item("vkw_fat"))
            adouVconReat = IIf(IsDBNull(row.Item("vconreat")), 0, row.Item("vconreat"))
            adouVdemReat = IIf(IsDBNull(row.Item("vdemreat")), 0, row.Item("vdemreat"))
            adouQkwhFatPonta = IIf(IsDBNull(row.Item("qkwh_fat_p")), 0, row.Item("qkwh_fat_p"))
            adouQkwhFatInter = IIf(IsDBNull(row.Item("qkwh_fat_i")), 0, row.Item("qkwh_fat_i"))
            adouQkwhFatFPonta = IIf(IsDBNull(row.Item("qkwh_fat_fp")), 0, row.Item("qkwh_fat_fp"))
            adouQkwhBanPonta = IIf(IsDBNull(row.Item("qkwh_fat_p_ban")), 0, row.Item("qkwh_fat_p_ban"))
            adouQkwhBanInter = IIf(IsDBNull(row.Item("qkwh_fat_i_ban")), 0, row.Item("qkwh_fat_i_ban"))
            adouQkwhBanFPonta = IIf(IsDBNull(row.Item("qkwh_fat_fp_ban")), 0, row.Item("qkwh_fat_fp_ban"))
            adouQkwhLivPonta = IIf(IsDBNull(row.Item("qkwh_fat_p_liv")), 0, row.Item("qkwh_fat_p_liv"))
            adouQkwhLivFPonta = IIf(IsDBNull(row.Item("qkwh_fat_fp_liv")), 0, row.Item("qkwh_fat_fp_liv"))
            adouQkwhDevPonta = IIf(IsDBNull(row.Item("qkwh_dev_p")), 0, row.Item("qkwh_dev_p"))
            adouQkwhDevFPonta = IIf(IsDBNull(row.Item("qkwh_dev_fp")), 0, row.Item("qkwh_dev_fp"))
            adouQkwhUtrPonta = IIf(IsDBNull(row.Item("qkwh_utr_p")), 0, row.Item("qkwh_utr_p"))
            adouQkwhUtrFPonta = IIf(IsDBNull(row.Item("qkwh_utr_fp")), 0, row.Item("qkwh_utr_fp"))
            adouQkwFatPonta = IIf(IsDBNull(row.Item("qkw_fat_p")), 0, row.Item("qkw_fat_p"))
            adouQkwFatFPonta = IIf(IsDBNull(row.Item("qkw_fat_fp")), 0, row.Item("qkw_fat_fp"))
            adouQkwDifPonta = IIf(IsDBNull(row.Item("qkw_dif_fat_p")), 0, row.Item("qkw_dif_fat_p"))
            adouQkwDifFPonta = IIf(IsDBNull(row.Item("qkw_dif_fat_fp")), 0, row.Item("qkw_dif_fat_fp"))
            adouQkwUltPonta = IIf(IsDBNull(row.Item("qkw_fatu_p")), 0, row.Item("qkw_fatu_p"))
            adouQkwUltFPonta = IIf(IsDBNull(row.Item("qkw_fatu_fp")), 0, row.Item("qkw_fatu_fp"))
            adouVkwhFatPonta = IIf(IsDBNull(row.Item("vkwh_fat_p")), 0, row.Item("vkwh_fat_p"))
            adouVkwhFatInter = IIf(IsDBNull(row.Item("vkwh_fat_i")), 0, row.Item("vkwh_fat_i"))
            adouVkwhFatFPonta = IIf(IsDBNull(row.Item("vkwh_fat_fp")), 0, row.Item("vkwh_fat_fp"))
            adouVkwhBanPonta = IIf(IsDBNull(row.Item("vkwh_fat_p_ban")), 0, row.Item("vkwh_fat_p_ban"))
            adouVkwhBanInter = IIf(IsDBNull(row.Item("vkwh_fat_i_ban")), 0, row.Item("vkwh_fat_i_ban"))
            adouVkwhBanFPonta = IIf(IsDBNull(row.Item("vkwh_fat_fp_ban")), 0, row.Item("vkwh_fat_fp_ban"))
            adouVkwhLivPonta = IIf(IsDBNull(row.Item("vkwh_fat_p_liv")), 0, row.Item("vkwh_fat_p_liv"))
            adouVkwhLivFPonta = IIf(IsDBNull(row.Item("vkwh_fat_fp_liv")), 0, row.Item("vkwh_fat_fp_liv"))
            adouVkwhDevPonta = IIf(IsDBNull(row.Item("vkwh_dev_p")), 0, row.Item("vkwh_dev_p"))
            adouVkwhDevFPonta = IIf(IsDBNull(row.Item("vkwh_dev_fp")), 0, row.Item("vkwh_dev_fp"))
            adouVkwhUtrPonta = IIf(IsDBNull(row.Item("vkwh_utr_p")), 0, row.Item("vkwh_utr_p"))
            adouVkwhUtrFPonta = IIf(IsDBNull(row.Item("vkwh_utr_fp")), 0, row.Item("vkwh_utr_fp"))
            adouVkwFatPonta = IIf(IsDBNull(row.Item("vkw_fat_p")), 0, row.Item("vkw_fat_p"))
            adouVkwFatFPonta = IIf(IsDBNull(row.Item("vkw_fat_fp")), 0, row.Item("vkw_fat_fp"))
            adouVkwDifPonta = IIf(IsDBNull(row.Item("vkw_dif_fat_p")), 0, row.Item("vkw_dif_fat_p"))
            adouVkwDifFPonta = IIf(IsDBNull(row.Item("vkw_dif_fat_fp")), 0, row.Item("vkw_dif_fat_fp"))
            adouVkwUltPonta = IIf(IsDBNull(row.Item("vkw_fatu_p")), 0, row.Item("vkw_fatu_p"))
            adouVkwUltFPonta = IIf(IsDBNull(row.Item("vkw_fatu_fp")), 0, row.Item("vkw_fatu_fp"))
            adouVkwDscProv = IIf(IsDBNull(row.Item("vkw_dsc_prov")), 0, row.Item("vkw_dsc_prov"))
            adouVkwDscReal = IIf(IsDBNull(row.Item("vkw_dsc_real")), 0, row.Item("vkw_dsc_real"))
            adouVkwDevCCEE = IIf(IsDBNull(row.Item("vkw_dev_ccee")), 0, row.Item("vkw_dev_ccee"))
            adouVkwCobCCEE = IIf(IsDBNull(row.Item("vkw_cob_ccee")), 0, row.Item("vkw_cob_ccee"))
            adouVkwhDscProv = IIf(IsDBNull(row.Item("vkwh_dsc_prov")), 0, row.Item("vkwh_dsc_prov"))
            adouVkwhDscReal = IIf(IsDBNull(row.Item("vkwh_dsc_real")), 0, row.Item("vkwh_dsc_real"))
            adouVkwhDevCCEE = IIf(IsDBNull(row.Item("vkwh_dev_ccee")), 0, row.Item("vkwh_dev_ccee"))
            adouVkwhCobCCEE = IIf(IsDBNull(row.Item("vkwh_cob_ccee")), 0, row.Item("vkwh_cob_ccee"))
            adouVConReatPonta = IIf(IsDBNull(row.Item("vconreat_p")), 0, row.Item("vconreat_p"))
            adouVConReatFPonta = IIf(IsDBNull(row.Item("vconreat_fp")), 0, row.Item("vconreat_fp"))
            adouVDemReatPonta = IIf(IsDBNull(row.Item("vdemreat_p")), 0, row.Item("vdemreat_p"))
            adouVDemReatFPonta = IIf(IsDBNull(row.Item("vdemreat_fp")), 0, row.Item("vdemreat_fp"))
            ' The quantity columns qkwh_reverso* are read into adouVkwhReverso*, and the next
            ' three lines read the money columns vkwh_reverso* into adouVlrReverso*.
            adouVkwhReversoP = IIf(IsDBNull(row.Item("qkwh_reversop")), 0, row.Item("qkwh_reversop"))
            adouVkwhReversoI = IIf(IsDBNull(row.Item("qkwh_reversoi")), 0, row.Item("qkwh_reversoi"))
            adouVkwhReversoFP = IIf(IsDBNull(row.Item("qkwh_reversofp")), 0, row.Item("qkwh_reversofp"))
            adouVlrReversoP = IIf(IsDBNull(row.Item("vkwh_reversop")), 0, row.Item("vkwh_reversop"))
            adouVlrReversoI = IIf(IsDBNull(row.Item("vkwh_reversoi")), 0, row.Item("vkwh_reversoi"))
            adouVlrReversoFP = IIf(IsDBNull(row.Item("vkwh_reversofp")), 0, row.Item("vkwh_reversofp"))
            adouVkwhReversoSefazP = IIf(IsDBNull(row.Item("qkwh_reversop_sefaz")), 0, row.Item("qkwh_reversop_sefaz"))
            adouVkwhReversoSefazI = IIf(IsDBNull(row.Item("qkwh_reversoi_sefaz")), 0, row.Item("qkwh_reversoi_sefaz"))
            adouVkwhReversoSefazFP = IIf(IsDBNull(row.Item("qkwh_reversofp_sefaz")), 0, row.Item("qkwh_reversofp_sefaz"))
            adouVlrReversoSefazP = IIf(IsDBNull(row.Item("vkwh_reversop_sefaz")), 0, row.Item("vkwh_reversop_sefaz"))
            adouVlrReversoSefazI = IIf(IsDBNull(row.Item("vkwh_reversoi_sefaz")), 0, row.Item("vkwh_reversoi_sefaz"))
            adouVlrReversoSefazFP = IIf(IsDBNull(row.Item("vkwh_reversofp_sefaz")), 0, row.Item("vkwh_reversofp_sefaz"))
            adouTipo = IIf(IsDBNull(row.Item("tip")), 0, row.Item("tip"))
            adouSldArred = IIf(IsDBNull(row.Item("sld_arred")), 0, row.Item("sld_arred"))
            adouEncFinan = IIf(IsDBNull(row.Item("enc_finan")), 0, row.Item("enc_finan"))
            adouIcms = IIf(IsDBNull(row.Item("icms")), 0, row.Item("icms"))
            adouPis = IIf(IsDBNull(row.Item("pis")), 0, row.Item("pis"))
            adouCofins = IIf(IsDBNull(row.Item("cofins")), 0, row.Item("cofins"))
            adouIcmsST = IIf(IsDBNull(row.Item("icms_st")), 0, row.Item("icms_st"))
            adouPisST = IIf(IsDBNull(row.Item("pis_st")), 0, row.Item("pis_st"))
            adouCofinsST = IIf(IsDBNull(row.Item("cofins_st")), 0, row.Item("cofins_st"))
            adouBaseIcms = IIf(IsDBNull(row.Item("baseicms")), 0, row.Item("baseicms"))
            adouBasePis = IIf(IsDBNull(row.Item("basepis")), 0, row.Item("basepis"))
            adouBaseCofins = IIf(IsDBNull(row.Item("basecofins")), 0, row.Item("basecofins"))
            adouIcmsPisCof = IIf(IsDBNull(row.Item("icmspiscof")), 0, row.Item("icmspiscof"))
            adouIsentoIcms = IIf(IsDBNull(row.Item("isentoicms")), 0, row.Item("isentoicms"))
            adouDiferido = IIf(IsDBNull(row.Item("diferido")), 0, row.Item("diferido"))
            adouEltdif = IIf(IsDBNull(row.Item("dif_eltrbr")), 0, row.Item("dif_eltrbr"))
            adouJuros = IIf(IsDBNull(row.Item("juros")), 0, row.Item("juros"))
            adouEncargo = IIf(IsDBNull(row.Item("encargo")), 0, row.Item("encargo"))
            ' The must column feeds the value shown under the EUSD label.
            adouEusd = IIf(IsDBNull(row.Item("must")), 0, row.Item("must"))
            adouTotal = IIf(IsDBNull(row.Item("total")), 0, row.Item("total"))
            adouTaxados = IIf(IsDBNull(row.Item("taxados")), 0, row.Item("taxados"))
            adouDiversos = IIf(IsDBNull(row.Item("diversos")), 0, row.Item("diversos"))
            adouConvFin = IIf(IsDBNull(row.Item("convenios")), 0, row.Item("convenios"))
            adouDescontos = IIf(IsDBNull(row.Item("descontos")), 0, row.Item("descontos"))
            adouDescontos_1 = IIf(IsDBNull(row.Item("descontos_1")), 0, row.Item("descontos_1"))
            adouRetencao = IIf(IsDBNull(row.Item("retencao")), 0, row.Item("retencao"))
            adouVkwhReversoImporte = IIf(IsDBNull(row.Item("vkwh_reverso_importe")), 0, row.Item("vkwh_reverso_importe"))

            ' Apura Valores
            dblTotReverso = Arredondar(adouVkwhReversoP, 2) + Arredondar(adouVkwhReversoI, 2) + Arredondar(adouVkwhReversoFP, 2)
            ' Each term is passed through Arredondar with 2 decimals before adding. For example,
            ' parts of 10, 20 and 30 give 60. That total is shown negated as -60.00 in row 2 but
            ' added as +60 in adouTotal_1102.
            dblTotVlrReverso = Arredondar(adouVlrReversoP, 2) + Arredondar(adouVlrReversoI, 2) + Arredondar(adouVlrReversoFP, 2)
            dblTotReversoSefaz = Arredondar(adouVkwhReversoSefazP, 2) + Arredondar(adouVkwhReversoSefazI, 2) + Arredondar(adouVkwhReversoSefazFP, 2)
            ' The Sefaz reverse values use the same pattern. dblTotVlrReversoSefaz is likewise
            ' shown negated and added positively to adouTotal_1102.
            dblTotVlrReversoSefaz = Arredondar(adouVlrReversoSefazP, 2) + Arredondar(adouVlrReversoSefazI, 2) + Arredondar(adouVlrReversoSefazFP, 2)

            ' Year-end consumer count. The count comes from llngNconsFimAno instead of the row's
            ' ncons only when all of these hold: the selected months run from 01 to 12, the
            ' trimmed group starts with AB, and lstrTotGeral reads TOTAL GERAL. VB's And evaluates
            ' every operand, so both combo boxes are read even when an earlier test fails. Any
            ' other case, such as months 01 to 06, uses adouQuant.
            If VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex) = "01" And VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex) = "12" And Strings.Left(Trim(astrGrupo), 2) = "AB" And lstrTotGeral = "TOTAL GERAL" Then
                ' strCol holds label/value pairs: each odd index carries the caption and the next
                ' even index the formatted number. Row 1 holds quantities (60 cells), row 2 money
                ' values (58), row 3 other charges and discounts (38), and row 4 taxes and totals
                ' (34). Rows.Add passes them in exactly this order, so adding or moving a pair
                ' means changing dt_Relatorio_1's columns to match.
                strCol(1, 1) = "Nº CONSUMIDORES:"
                strCol(1, 2) = VB6.Format(llngNconsFimAno, "#,##0")
            Else
                strCol(1, 1) = "Nº CONSUMIDORES:"
                strCol(1, 2) = VB6.Format(adouQuant, "#,##0")
            End If

            strCol(1, 3) = "Kwh CONSUMIDO:"
            ' Consumption goes through Arredondar with 3 decimals but is displayed with the
            ' two-decimal mask used everywhere else.
            strCol(1, 4) = VB6.Format(Arredondar(adouConsumo, 3), "#,##0.00")
            strCol(1, 5) = "Kwh FATURADO:"
            ' Billed kWh adds the peak, intermediate and off-peak quantities and the unsuffixed
            ' qkwh_fat. It then subtracts both Dev quantities and adds both Utr quantities.
            ' Example: P 100, I 50, FP 200, fat 10, Dev 5 and 3, Utr 1 and 2 give 100 + 50 + 200 +
            ' 10 − 8 + 3 = 355, shown as 355.00.
            strCol(1, 6) = VB6.Format(Arredondar(adouQkwhFatPonta, 2) + Arredondar(adouQkwhFatInter, 2) + Arredondar(adouQkwhFatFPonta, 2) + Arredondar(adouQkwhFat, 2) - (Arredondar(adouQkwhDevPonta, 2) + Arredondar(adouQkwhDevFPonta, 2)) + (Arredondar(adouQkwhUtrPonta, 2) + Arredondar(adouQkwhUtrFPonta, 2)), "#,##0.00")
            strCol(1, 7) = "Kwh FAT. PONTA:"
            ' The peak cell is net of the peak Dev quantity. With the numbers above it is 100 − 5
            ' = 95.00.
            strCol(1, 8) = VB6.Format(Arredondar(adouQkwhFatPonta, 2) - Arredondar(adouQkwhDevPonta, 2), "#,##0.00")
            strCol(1, 9) = "Kwh FAT. INTER:"
            strCol(1, 10) = VB6.Format(Arredondar(adouQkwhFatInter, 2), "#,##0.00")
            strCol(1, 11) = "Kwh FAT. F.PONTA:"
            ' The unsuffixed qkwh_fat is counted as off-peak, giving 200 + 10 − 3 = 207.00 above.
            ' Peak 95, intermediate 50 and off-peak 207 add up to 352, which falls short of the
            ' 355 total by exactly the Utr terms.
            strCol(1, 12) = VB6.Format(Arredondar(adouQkwhFatFPonta, 2) + Arredondar(adouQkwhFat, 2) - Arredondar(adouQkwhDevFPonta, 2), "#,##0.00")
            strCol(1, 13) = "Kw FATURADO:"
            ' kW totals follow the same pattern: qkw_fat joins the off-peak part, so KW FATURADO
            ' always equals the peak cell plus the off-peak cell.
            strCol(1, 14) = VB6.Format(Arredondar(adouQkwFatPonta, 2) + Arredondar(adouQkwFatFPonta, 2) + Arredondar(adouQkwFat, 2), "#,##0.00")
            strCol(1, 15) = "Kw FAT. PONTA:"
            strCol(1, 16) = VB6.Format(Arredondar(adouQkwFatPonta, 2), "#,##0.00")
            strCol(1, 17) = "Kw FAT. F.PONTA:"
            strCol(1, 18) = VB6.Format(Arredondar(adouQkwFatFPonta, 2) + Arredondar(adouQkwFat, 2), "#,##0.00")
            strCol(1, 19) = "Kw DIF. FATURADO:"
            ' The difference and ULT totals are plain sums of their peak and off-peak parts, with
            ' no unsuffixed term.
            strCol(1, 20) = VB6.Format(Arredondar(adouQkwDifPonta, 2) + Arredondar(adouQkwDifFPonta, 2), "#,##0.00")
            strCol(1, 21) = "Kw DIF. PONTA:"
            strCol(1, 22) = VB6.Format(Arredondar(adouQkwDifPonta, 2), "#,##0.00")
            strCol(1, 23) = "Kw DIF. F.PONTA:"
            strCol(1, 24) = VB6.Format(Arredondar(adouQkwDifFPonta, 2), "#,##0.00")
            strCol(1, 25) = "Kw ULT. TOTAL:"
            strCol(1, 26) = VB6.Format(Arredondar(adouQkwUltPonta, 2) + Arredondar(adouQkwUltFPonta, 2), "#,##0.00")
            strCol(1, 27) = "Kw ULT. PONTA:"
            strCol(1, 28) = VB6.Format(Arredondar(adouQkwUltPonta, 2), "#,##0.00")
            strCol(1, 29) = "Kw ULT. F.PONTA:"
            strCol(1, 30) = VB6.Format(Arredondar(adouQkwUltFPonta, 2), "#,##0.00")
            strCol(1, 31) = "ENC. FATURADO:"
            ' The ENC. cells are computed from the _liv quantities.
            strCol(1, 32) = VB6.Format(Arredondar(adouQkwhLivPonta, 2) + Arredondar(adouQkwhLivFPonta, 2), "#,##0.00")
            strCol(1, 33) = "ENCARGO PONTA:"
            strCol(1, 34) = VB6.Format(Arredondar(adouQkwhLivPonta, 2), "#,##0.00")
            strCol(1, 35) = "ENCARGO F.PONTA:"
            strCol(1, 36) = VB6.Format(Arredondar(adouQkwhLivFPonta, 2), "#,##0.00")
            strCol(1, 37) = "RECEITA BAN TOTAL:"
            ' The Ban total adds qkwh_fat_ban to the three periods, and the FP cell includes it
            ' too, so P + I + FP equals the total.
            strCol(1, 38) = VB6.Format(Arredondar(adouQkwhBanPonta, 2) + Arredondar(adouQkwhBanInter, 2) + Arredondar(adouQkwhBanFPonta, 2) + Arredondar(adouQkwhFatBan, 2), "#,##0.00")
            strCol(1, 39) = "RECEITA BAN P:"
            strCol(1, 40) = VB6.Format(Arredondar(adouQkwhBanPonta, 2), "#,##0.00")
            strCol(1, 41) = "RECEITA BAN I:"
            strCol(1, 42) = VB6.Format(Arredondar(adouQkwhBanInter, 2), "#,##0.00")
            strCol(1, 43) = "RECEITA BAN FP:"
            strCol(1, 44) = VB6.Format(Arredondar(adouQkwhBanFPonta, 2) + Arredondar(adouQkwhFatBan, 2), "#,##0.00")
            strCol(1, 45) = "REVERSO TOTAL:"
            ' Reverse quantities keep their stored sign here, unlike the reverse money values in
            ' row 2.
            strCol(1, 46) = VB6.Format(Arredondar(dblTotReverso, 2), "#,##0.00")
            strCol(1, 47) = "REVERSO PONTA:"
            strCol(1, 48) = VB6.Format(Arredondar(adouVkwhReversoP, 2), "#,##0.00")
            strCol(1, 49) = "REVERSO INTER.:"
            strCol(1, 50) = VB6.Format(Arredondar(adouVkwhReversoI, 2), "#,##0.00")
            strCol(1, 51) = "REVERSO F.PONTA:"
            strCol(1, 52) = VB6.Format(Arredondar(adouVkwhReversoFP, 2), "#,##0.00")
            strCol(1, 53) = "REV.SEFAZ TOTAL:"
            strCol(1, 54) = VB6.Format(Arredondar(dblTotReversoSefaz, 2), "#,##0.00")
            strCol(1, 55) = "REV.SEFAZ PONTA:"
            strCol(1, 56) = VB6.Format(Arredondar(adouVkwhReversoSefazP, 2), "#,##0.00")
            strCol(1, 57) = "REV.SEFAZ INTER.:"
            strCol(1, 58) = VB6.Format(Arredondar(adouVkwhReversoSefazI, 2), "#,##0.00")
            strCol(1, 59) = "REV.SEFAZ F.PONTA:"
            strCol(1, 60) = VB6.Format(Arredondar(adouVkwhReversoSefazFP, 2), "#,##0.00")

            ' Row 2 starts with the reactive total and then gives the R$ value for each row-1 pair
            ' from Kwh FATURADO onward. Pair k of row 2 (k ≥ 2) matches pair k + 1 of row 1; for
            ' example, cells 2,43-44 go with REVERSO TOTAL in cells 1,45-46. The consumer count
            ' and kWh consumed have no money counterpart.
            strCol(2, 1) = "CONS.REATIVO R$: "
            ' The reactive total adds the four period values for consumption and demand reactive,
            ' plus the two unsuffixed ones.
            strCol(2, 2) = VB6.Format(Arredondar(adouVConReatPonta, 2) + Arredondar(adouVConReatFPonta, 2) + Arredondar(adouVDemReatPonta, 2) + Arredondar(adouVDemReatFPonta, 2) + Arredondar(adouVconReat, 2) + Arredondar(adouVdemReat, 2), "#,##0.00")
            strCol(2, 3) = "R$:"
            ' The money total for billed kWh adds the Dev and Utr values with whatever sign they
            ' are stored with. Example: P 80, I 40, FP 160, fat 8, Dev −4 and −2, Utr 1 and 1 give
            ' 284.00.
            strCol(2, 4) = VB6.Format(Arredondar(adouVkwhFatPonta, 2) + Arredondar(adouVkwhFatInter, 2) + Arredondar(adouVkwhFatFPonta, 2) + Arredondar(adouVkwhFat, 2) + (Arredondar(adouVkwhDevPonta, 2) + Arredondar(adouVkwhDevFPonta, 2)) + (Arredondar(adouVkwhUtrPonta, 2) + Arredondar(adouVkwhUtrFPonta, 2)), "#,##0.00")
            strCol(2, 5) = "R$:"
            ' The peak value likewise adds the peak Dev value as stored.
            strCol(2, 6) = VB6.Format(Arredondar(adouVkwhFatPonta, 2) + Arredondar(adouVkwhDevPonta, 2), "#,##0.00")
            strCol(2, 7) = "R$:"
            strCol(2, 8) = VB6.Format(Arredondar(adouVkwhFatInter, 2), "#,##0.00")
            strCol(2, 9) = "R$:"
            ' The off-peak value includes the unsuffixed vkwh_fat and the off-peak Dev value,
            ' mirroring the off-peak quantity cell.
            strCol(2, 10) = VB6.Format(Arredondar(adouVkwhFatFPonta, 2) + Arredondar(adouVkwhFat, 2) + Arredondar(adouVkwhDevFPonta, 2), "#,##0.00")
            strCol(2, 11) = "R$:"
            strCol(2, 12) = VB6.Format(Arredondar(adouVkwFatPonta, 2) + Arredondar(adouVkwFatFPonta, 2) + Arredondar(adouVkwFat, 2), "#,##0.00")
            strCol(2, 13) = "R$:"
            strCol(2, 14) = VB6.Format(Arredondar(adouVkwFatPonta, 2), "#,##0.00")
            strCol(2, 15) = "R$:"
            strCol(2, 16) = VB6.Format(Arredondar(adouVkwFatFPonta, 2) + Arredondar(adouVkwFat, 2), "#,##0.00")
            strCol(2, 17) = "R$:"
            strCol(2, 18) = VB6.Format(Arredondar(adouVkwDifPonta, 2) + Arredondar(adouVkwDifFPonta, 2), "#,##0.00")
            strCol(2, 19) = "R$:"
            strCol(2, 20) = VB6.Format(Arredondar(adouVkwDifPonta, 2), "#,##0.00")
            strCol(2, 21) = "R$:"
            strCol(2, 22) = VB6.Format(Arredondar(adouVkwDifFPonta, 2), "#,##0.00")
            strCol(2, 23) = "R$:"
            strCol(2, 24) = VB6.Format(Arredondar(adouVkwUltPonta, 2) + Arredondar(adouVkwUltFPonta, 2), "#,##0.00")
            strCol(2, 25) = "R$:"
            strCol(2, 26) = VB6.Format(Arredondar(adouVkwUltPonta, 2), "#,##0.00")
            strCol(2, 27) = "R$:"
            strCol(2, 28) = VB6.Format(Arredondar(adouVkwUltFPonta, 2), "#,##0.00")
            strCol(2, 29) = "R$:"
            strCol(2, 30) = VB6.Format(Arredondar(adouVkwhLivPonta, 2) + Arredondar(adouVkwhLivFPonta, 2), "#,##0.00")
            strCol(2, 31) = "R$:"
            strCol(2, 32) = VB6.Format(Arredondar(adouVkwhLivPonta, 2), "#,##0.00")
            strCol(2, 33) = "R$:"
            strCol(2, 34) = VB6.Format(Arredondar(adouVkwhLivFPonta, 2), "#,##0.00")
            strCol(2, 35) = "R$:"
            ' As in row 1, the unsuffixed Ban value is counted in both the total and the FP cell.
            strCol(2, 36) = VB6.Format(Arredondar(adouVkwhBanPonta, 2) + Arredondar(adouVkwhBanInter, 2) + Arredondar(adouVkwhBanFPonta, 2) + Arredondar(adouVkwhFatBan, 2), "#,##0.00")
            strCol(2, 37) = "R$:"
            strCol(2, 38) = VB6.Format(Arredondar(adouVkwhBanPonta, 2), "#,##0.00")
            strCol(2, 39) = "R$:"
            strCol(2, 40) = VB6.Format(Arredondar(adouVkwhBanInter, 2), "#,##0.00")
            strCol(2, 41) = "R$:"
            strCol(2, 42) = VB6.Format(Arredondar(adouVkwhBanFPonta, 2) + Arredondar(adouVkwhFatBan, 2), "#,##0.00")
            strCol(2, 43) = "R$:"
            ' Reverse money values are displayed negated: a stored 60 appears here as -60.00,
            ' while adouTotal_1102 adds +60.
            strCol(2, 44) = VB6.Format(Arredondar(-dblTotVlrReverso, 2), "#,##0.00")
            strCol(2, 45) = "R$:"
            strCol(2, 46) = VB6.Format(Arredondar(-adouVlrReversoP, 2), "#,##0.00")
            strCol(2, 47) = "R$:"
            strCol(2, 48) = VB6.Format(Arredondar(-adouVlrReversoI, 2), "#,##0.00")
            strCol(2, 49) = "R$:"
            strCol(2, 50) = VB6.Format(Arredondar(-adouVlrReversoFP, 2), "#,##0.00")
            strCol(2, 51) = "R$:"
            strCol(2, 52) = VB6.Format(Arredondar(-dblTotVlrReversoSefaz, 2), "#,##0.00")
            strCol(2, 53) = "R$:"
            strCol(2, 54) = VB6.Format(Arredondar(-adouVlrReversoSefazP, 2), "#,##0.00")
            strCol(2, 55) = "R$:"
            strCol(2, 56) = VB6.Format(Arredondar(-adouVlrReversoSefazI, 2), "#,##0.00")
            strCol(2, 57) = "R$:"
            strCol(2, 58) = VB6.Format(Arredondar(-adouVlrReversoSefazFP, 2), "#,##0.00")

            ' Row 3 holds other charges and adjustments. Devolution, subsidies and the kW/kWh
            ' DES.PROV, DES.REAL and DEV.DIF amounts are multiplied by -1 for display, so a stored
            ' 12.5 prints as -12.50. The COB.DIF amounts keep their sign.
            strCol(3, 1) = "CONVENIOS R$:"
            strCol(3, 2) = VB6.Format(Arredondar(adouConvFin, 2), "#,##0.00")
            strCol(3, 3) = "DIVERSOS R$:"
            strCol(3, 4) = VB6.Format(Arredondar(adouDiversos, 2), "#,##0.00")
            strCol(3, 5) = "TAXADOS R$:"
            strCol(3, 6) = VB6.Format(Arredondar(adouTaxados, 2), "#,##0.00")
            strCol(3, 7) = "DEVOLUÇÃO R$:"
            strCol(3, 8) = VB6.Format(Arredondar(adouDescontos, 2) * -1, "#,##0.00")
            strCol(3, 9) = "SUBSÍDIOS R$:"
            strCol(3, 10) = VB6.Format(Arredondar(adouDescontos_1, 2) * -1, "#,##0.00")
            strCol(3, 11) = "CIP R$:"
            ' The CIP cell shows the tip column.
            strCol(3, 12) = VB6.Format(Arredondar(adouTipo, 2), "#,##0.00")
            strCol(3, 13) = "ENC.FINANC. R$:"
            strCol(3, 14) = VB6.Format(Arredondar(adouEncFinan, 2), "#,##0.00")
            strCol(3, 15) = "JUROS R$:"
            strCol(3, 16) = VB6.Format(Arredondar(adouJuros, 2), "#,##0.00")
            strCol(3, 17) = "DIF.ELETR. R$:"
            strCol(3, 18) = VB6.Format(Arredondar(adouEltdif, 2), "#,##0.00")
            strCol(3, 19) = "ENCARGO R$:"
            strCol(3, 20) = VB6.Format(Arredondar(adouEncargo, 2), "#,##0.00")
            strCol(3, 21) = "EUSD R$:"
            strCol(3, 22) = VB6.Format(Arredondar(adouEusd, 2), "#,##0.00")
            strCol(3, 23) = "kW DES.PROV. R$:"
            strCol(3, 24) = VB6.Format(Arredondar(adouVkwDscProv, 2) * -1, "#,##0.00")
            strCol(3, 25) = "kW DES.REAL R$:"
            strCol(3, 26) = VB6.Format(Arredondar(adouVkwDscReal, 2) * -1, "#,##0.00")
            strCol(3, 27) = "kW DEV.DIF. R$:"
            strCol(3, 28) = VB6.Format(Arredondar(adouVkwDevCCEE, 2) * -1, "#,##0.00")
            strCol(3, 29) = "kW COB.DIF. R$:"
            strCol(3, 30) = VB6.Format(Arredondar(adouVkwCobCCEE, 2), "#,##0.00")
            strCol(3, 31) = "kWh DES.PROV. R$:"
            strCol(3, 32) = VB6.Format(Arredondar(adouVkwhDscProv, 2) * -1, "#,##0.00")
            strCol(3, 33) = "kWh DES.REAL R$:"
            strCol(3, 34) = VB6.Format(Arredondar(adouVkwhDscReal, 2) * -1, "#,##0.00")
            strCol(3, 35) = "kWh DEV.DIF. R$:"
            strCol(3, 36) = VB6.Format(Arredondar(adouVkwhDevCCEE, 2) * -1, "#,##0.00")
            strCol(3, 37) = "kWh COB.DIF. R$:"
            strCol(3, 38) = VB6.Format(Arredondar(adouVkwhCobCCEE, 2), "#,##0.00")

            ' Company revenue, stage 1: energy values for all three periods plus the Ban, Liv, Dev
            ' and Utr values.
            adouRecComp = Arredondar(adouVkwhFatPonta, 2) + Arredondar(adouVkwhFatInter, 2) + Arredondar(adouVkwhFatFPonta, 2) + Arredondar(adouVkwhBanPonta, 2) + Arredondar(adouVkwhBanInter, 2) + Arredondar(adouVkwhBanFPonta, 2) + Arredondar(adouVkwhLivPonta, 2) + Arredondar(adouVkwhLivFPonta, 2) + Arredondar(adouVkwhDevPonta, 2) + Arredondar(adouVkwhDevFPonta, 2) + Arredondar(adouVkwhUtrPonta, 2) + Arredondar(adouVkwhUtrFPonta, 2)
            ' Stage 2 passes the running sum through Arredondar again. It then adds the unsuffixed
            ' kWh and Ban values and every kW value (billed, difference and ULT).
            adouRecComp = Arredondar(adouRecComp, 2) + Arredondar(adouVkwhFat, 2) + Arredondar(adouVkwhFatBan, 2) + Arredondar(adouVkwFatPonta, 2) + Arredondar(adouVkwFatFPonta, 2) + Arredondar(adouVkwFat, 2) + Arredondar(adouVkwDifPonta, 2) + Arredondar(adouVkwDifFPonta, 2) + Arredondar(adouVkwUltPonta, 2) + Arredondar(adouVkwUltFPonta, 2)
            ' Stage 3 adds the same six reactive values as CONS.REATIVO. Taxes, discounts and
            ' reverse values are not part of adouRecComp.
            adouRecComp = Arredondar(adouRecComp, 2) + (Arredondar(adouVConReatPonta, 2) + Arredondar(adouVConReatFPonta, 2) + Arredondar(adouVDemReatPonta, 2) + Arredondar(adouVDemReatFPonta, 2) + Arredondar(adouVconReat, 2) + Arredondar(adouVdemReat, 2))

            ' TOTAL 1102.1 is company revenue plus ICMS, PIS, COFINS and their ST counterparts,
            ' minus the kW/kWh DES.PROV, DES.REAL and DEV.DIF amounts, plus both COB.DIF amounts,
            ' minus descontos_1, plus both reverse value totals. Example: revenue 1000, ICMS 250,
            ' PIS 10, COFINS 40, no ST, discounts 15, COB 5, descontos_1 5 and no reverse give
            ' 1285. descontos, retencao, juros, encargo and the other row-3 charges do not enter
            ' it.
            adouTotal_1102 = Arredondar(adouRecComp, 2) + Arredondar(adouIcms, 2) + Arredondar(adouPis, 2) + Arredondar(adouCofins, 2) + Arredondar(adouIcmsST, 2) + Arredondar(adouPisST, 2) + Arredondar(adouCofinsST, 2) - (Arredondar(adouVkwDscProv, 2) + Arredondar(adouVkwDscReal, 2) + Arredondar(adouVkwDevCCEE, 2) + Arredondar(adouVkwhDscProv, 2) + Arredondar(adouVkwhDscReal, 2) + Arredondar(adouVkwhDevCCEE, 2)) + Arredondar(adouVkwCobCCEE, 2) + Arredondar(adouVkwhCobCCEE, 2) - Arredondar(adouDescontos_1, 2) + Arredondar(dblTotVlrReverso, 2) + Arredondar(dblTotVlrReversoSefaz, 2)

            ' Row 4 holds taxes and totals. ICMS/PIS/COF and TRIB.ST are the sums of the three
            ' cells shown just before each.
            strCol(4, 1) = "ICMS R$:"
            strCol(4, 2) = VB6.Format(Arredondar(adouIcms, 2), "#,##0.00")
            strCol(4, 3) = "PIS R$:"
            strCol(4, 4) = VB6.Format(Arredondar(adouPis, 2), "#,##0.00")
            strCol(4, 5) = "COFINS R$:"
            strCol(4, 6) = VB6.Format(Arredondar(adouCofins, 2), "#,##0.00")
            strCol(4, 7) = "ICMS/PIS/COF R$:"
            strCol(4, 8) = VB6.Format(Arredondar(adouIcms, 2) + Arredondar(adouPis, 2) + Arredondar(adouCofins, 2), "#,##0.00")
            strCol(4, 9) = "ICMS-ST R$:"
            strCol(4, 10) = VB6.Format(Arredondar(adouIcmsST, 2), "#,##0.00")
            strCol(4, 11) = "PIS-ST R$:"
            strCol(4, 12) = VB6.Format(Arredondar(adouPisST, 2), "#,##0.00")
            strCol(4, 13) = "COFINS-ST R$:"
            strCol(4, 14) = VB6.Format(Arredondar(adouCofinsST, 2), "#,##0.00")
            strCol(4, 15) = "TRIB.ST R$:"
            strCol(4, 16) = VB6.Format(Arredondar(adouIcmsST, 2) + Arredondar(adouPisST, 2) + Arredondar(adouCofinsST, 2), "#,##0.00")
            strCol(4, 17) = "REC.COMPANH. R$:"
            strCol(4, 18) = VB6.Format(Arredondar(adouRecComp, 2), "#,##0.00")
            strCol(4, 19) = "TOTAL 1102.1 R$:"
            strCol(4, 20) = VB6.Format(Arredondar(adouTotal_1102, 2), "#,##0.00")
            ' TOTAL R$ comes straight from the row's total column and is not compared with TOTAL
            ' 1102.1.
            strCol(4, 21) = "TOTAL R$:"
            strCol(4, 22) = VB6.Format(Arredondar(adouTotal, 2), "#,##0.00")
            strCol(4, 23) = "BASE ICMS R$:"
            strCol(4, 24) = VB6.Format(Arredondar(adouBaseIcms, 2), "#,##0.00")
            strCol(4, 25) = "BASE PIS R$:"
            strCol(4, 26) = VB6.Format(Arredondar(adouBasePis, 2), "#,##0.00")
            strCol(4, 27) = "BASE COFINS R$:"
            strCol(4, 28) = VB6.Format(Arredondar(adouBaseCofins, 2), "#,##0.00")
            strCol(4, 29) = "DIFERIDO R$:"
            strCol(4, 30) = VB6.Format(Arredondar(adouDiferido, 2), "#,##0.00")
            strCol(4, 31) = "ISENTO R$:"
            strCol(4, 32) = VB6.Format(Arredondar(adouIsentoIcms, 2), "#,##0.00")
            strCol(4, 33) = "RETENÇÃO R$:"
            ' Retention is displayed negated, like the discounts in row 3.
            strCol(4, 34) = VB6.Format(Arredondar(adouRetencao, 2) * -1, "#,##0.00")

            ' R.Select returns a late-bound Object, so Count and the For Each are resolved at run
            ' time. A Nothing result, or one without those members, throws into the Catch. The
            ' fetched logo is the last of the 198 values given to Rows.Add, after the 190 strCol
            ' cells, the four header texts, the company name, the address and the phone joined to
            ' the site with " - ".
            Dim Teste As Object = R.Select(E)
            If Teste.Count <> 0 Then
                For Each T As entidadeEmpresa In Teste
                    ' When several entities come back, each LOGOTIPO overwrites V, so only the
                    ' last one's logo reaches the row.
                    V = T.LOGOTIPO
                Next
            End If

            ' Apresenta Resultado
            dt_Relatorio_1.Rows.Add(strCol(1, 1), strCol(1, 2), strCol(1, 3), strCol(1, 4), strCol(1, 5), strCol(1, 6), strCol(1, 7), strCol(1, 8), strCol(1, 9), strCol(1, 10), strCol(1, 11), _
                                    strCol(1, 12), strCol(1, 13), strCol(1, 14), strCol(1, 15), strCol(1, 16), strCol(1, 17), strCol(1, 18), strCol(1, 19), strCol(1, 20), strCol(1, 21), _
                                    strCol(1, 22), strCol(1, 23), strCol(1, 24), strCol(1, 25), strCol(1, 26), strCol(1, 27), strCol(1, 28), strCol(1, 29), strCol(1, 30), strCol(1, 31), _
                                    strCol(1, 32), strCol(1, 33), strCol(1, 34), strCol(1, 35), strCol(1, 36), strCol(1, 37), strCol(1, 38), strCol(1, 39), strCol(1, 40), strCol(1, 41), _
                                    strCol(1, 42), strCol(1, 43), strCol(1, 44), strCol(1, 45), strCol(1, 46), strCol(1, 47), strCol(1, 48), strCol(1, 49), strCol(1, 50), strCol(1, 51), _
                                    strCol(1, 52), strCol(1, 53), strCol(1, 54), strCol(1, 55), strCol(1, 56), strCol(1, 57), strCol(1, 58), strCol(1, 59), strCol(1, 60), _
                                    strCol(2, 1), strCol(2, 2), strCol(2, 3), strCol(2, 4), strCol(2, 5), strCol(2, 6), strCol(2, 7), strCol(2, 8), strCol(2, 9), strCol(2, 10), _
                                    strCol(2, 11), strCol(2, 12), strCol(2, 13), strCol(2, 14), strCol(2, 15), strCol(2, 16), strCol(2, 17), strCol(2, 18), strCol(2, 19), strCol(2, 20), _
                                    strCol(2, 21), strCol(2, 22), strCol(2, 23), strCol(2, 24), strCol(2, 25), strCol(2, 26), strCol(2, 27), strCol(2, 28), strCol(2, 29), strCol(2, 30), _
                                    strCol(2, 31), strCol(2, 32), strCol(2, 33), strCol(2, 34), strCol(2, 35), strCol(2, 36), strCol(2, 37), strCol(2, 38), strCol(2, 39), strCol(2, 40), _
                                    strCol(2, 41), strCol(2, 42), strCol(2, 43), strCol(2, 44), strCol(2, 45), strCol(2, 46), strCol(2, 47), strCol(2, 48), strCol(2, 49), strCol(2, 50), _
                                    strCol(2, 51), strCol(2, 52), strCol(2, 53), strCol(2, 54), strCol(2, 55), strCol(2, 56), strCol(2, 57), strCol(2, 58), _
                                    strCol(3, 1), strCol(3, 2), strCol(3, 3), strCol(3, 4), strCol(3, 5), strCol(3, 6), strCol(3, 7), strCol(3, 8), strCol(3, 9), strCol(3, 10), _
                                    strCol(3, 11), strCol(3, 12), strCol(3, 13), strCol(3, 14), strCol(3, 15), strCol(3, 16), strCol(3, 17), strCol(3, 18), strCol(3, 19), strCol(3, 20), _
                                    strCol(3, 21), strCol(3, 22), strCol(3, 23), strCol(3, 24), strCol(3, 25), strCol(3, 26), strCol(3, 27), strCol(3, 28), strCol(3, 29), strCol(3, 30), _
                                    strCol(3, 31), strCol(3, 32), strCol(3, 33), strCol(3, 34), strCol(3, 35), strCol(3, 36), strCol(3, 37), strCol(3, 38), _
                                    strCol(4, 1), strCol(4, 2), strCol(4, 3), strCol(4, 4), strCol(4, 5), strCol(4, 6), strCol(4, 7), strCol(4, 8), strCol(4, 9), strCol(4, 10), _
                                    strCol(4, 11), strCol(4, 12), strCol(4, 13), strCol(4, 14), strCol(4, 15), strCol(4, 16), strCol(4, 17), strCol(4, 18), strCol(4, 19), strCol(4, 20), _
                                    strCol(4, 21), strCol(4, 22), strCol(4, 23), strCol(4, 24), strCol(4, 25), strCol(4, 26), strCol(4, 27), strCol(4, 28), strCol(4, 29), strCol(4, 30), _
                                    strCol(4, 31), strCol(4, 32), strCol(4, 33), strCol(4, 34), astrCabecTitulo, astrCabecGrupo, astrGrupo, tit, gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, V)

        Catch ex As Exception
            ' Err.Description carries the caught exception's message. The exception is not
            ' rethrown, so control returns to the caller normally and dt_Relatorio_1 gets no row
            ' from this call.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Imprime" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
