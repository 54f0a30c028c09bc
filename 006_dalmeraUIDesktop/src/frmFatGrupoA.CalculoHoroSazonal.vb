' Prices a time-of-use Group A bill for the account named in the zone, book and account boxes. It
' reads the consumer row, loads tariffs and previous readings, and then prices peak and off-peak
' consumption, flag, free-market, credit, demand, overrun and reactive items. Each priced item
' goes to grid_fatura and to the Item_Fatura code?value string, and each taxable item fills one
' index of the form-level tax arrays. A totals loop over those arrays then yields the PIS, COFINS
' and ICMS lines. After that, helper routines add surcharges, instalments, fees, lighting,
' withholdings, fines and interest, all threading the running dblTotal and the grid row counter
' intLinha.
Imports dalmera.Util
Imports dalmera.UI.Desktop.ModuloGlobal
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports dalmera.BLL
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmFatGrupoA
    Inherits System.Windows.Forms.Form


#Region "Calculos de Faturamento"


    ''' <summary>
    ''' The sub takes no arguments. Its inputs are the form's text boxes and fields set elsewhere in
    ''' the class, such as tariffs, tax rates and previous readings. Its outputs are side effects on
    ''' grid_fatura, Item_Fatura, BaseICMS, ICMS, the tax arrays and the two total labels. It also
    ''' calls SalvaGD and runs the multajuros update, so a second run for the same month calls them
    ''' again.
    ''' </summary>
    Private Sub Calc_HoroSazonal()

        Dim strIlum As String
        Dim strIsentoBcDem As String
        ' Chooses which pair of CobrarDescontoProvisorio calls runs for tariff 01AL00. False
        ' passes zeros in the read-demand positions. True passes read demand priced at each post's
        ' demand tariff.
        Dim blnIcmsDemandaLida As Boolean
        Dim blnFlgSazonal As Boolean
        Dim strZona As String
        Dim strLivro As String
        Dim strConta As String
        Dim intConsId As Integer
        Dim intId As Integer
        Dim strUf As String
        Dim intCodMunicipio As Integer
        Dim strCidade As String
        Dim strPagtoGoverno As String
        Dim dblDemContrP As Double
        Dim dblDemContrFp As Double
        Dim dblDemContrPAnt As Double
        Dim dblDemContrFpAnt As Double
        Dim dblDemContrPAtual As Double
        Dim dblDemContrFpAtual As Double
        Dim dblConstKwhP As Double
        Dim dblConstKwhFp As Double
        Dim dblConstKwP As Double
        Dim dblConstKwFp As Double
        Dim dblConstKvarhP As Double
        Dim dblConstKvarhFp As Double
        ' Holds the final column, a fraction applied on top of readings. Consumption and FP demand
        ' grow by it, peak reverse is left alone, and FP reverse shrinks by it. kvarh uses final
        ' divided by 100 in most reactive branches but final itself in one. A value of zero or
        ' less leaves every reading as read.
        Dim dblFinal As Double
        Dim strMesAnoAnterior As String
        Dim strTpCons As String
        Dim strTpFaixa As String
        ' True only when the user answers Yes to the reactive prompt. It gates the whole reactive
        ' section and the closing kvarh warning.
        Dim blnCobraReativo As Boolean
        ' Raised when any of the four reactive amounts comes out negative. It is reset to False
        ' just before those checks, so it reflects only the current run.
        Dim blnErroKvarh As Boolean
        Dim intLeitReativo As Short
        Dim dblMWhMedio As Double
        Dim dblHoras As Double
        Dim dblConsumoCativo As Double
        Dim dblCativoP As Double
        Dim dblCativoFp As Double
        Dim dblVlrLivreP As Double
        Dim dblVlrLivreFp As Double
        Dim dblPropP As Double
        Dim dblPropFp As Double
        ' Grid row counter, starting at 0. AdicionaGridItem receives it for every priced line, and
        ' the withholding and fine blocks advance it by one before writing each row directly. Any
        ' new row-writing step must therefore keep it in step with grid_fatura.Rows.
        Dim intLinha As Short
        Dim dtePeriodoAnterior As Date
        Dim dtePeriodo As Date
        Dim dblDemReferencia As Double
        Dim dblVlrDifDemContr As Double
        Dim dblConsumoP As Double
        Dim dblVlrConsumoP As Double
        Dim dblVlrTusdP As Double
        Dim dblVlrTeP As Double
        Dim dblVlrBandeiraP As Double
        Dim dblVlrConsumoPCheio As Double
        Dim dblVlrBandeiraPCheio As Double
        Dim dblConsumoFp As Double
        Dim dblVlrConsumoFp As Double
        Dim dblVlrTusdFp As Double
        Dim dblVlrTeFp As Double
        Dim dblVlrBandeiraFp As Double
        Dim dblVlrConsumoFpCheio As Double
        Dim dblVlrBandeiraFpCheio As Double
        Dim dblReversoP As Double
        Dim dblDifConsumoP As Double
        Dim dblVlrCompensadoP As Double
        Dim dblReversoFp As Double
        Dim dblDifConsumoFp As Double
        Dim dblVlrCompensadoFp As Double
        Dim dblResiduoP As Double
        Dim dblResiduoFp As Double
        Dim dblExcedenteP As Double
        Dim dblExcedenteFp As Double
        ' A value of 0 bills consumption as a single line per post. Any other value splits
        ' consumption into TUSD and TE lines. Only exactly 1 also prices the
        ' distributed-generation credit and calls SalvaGD, so a stored 2 gives split lines with no
        ' credit lines.
        Dim dblMicroGeracao As Double
        Dim intPerfilGD As Integer
        Dim strSubgrupo As String
        ' Running invoice total. Every priced line, tax line, lighting charge and fine is added to
        ' it, while class discounts, credits and the class 61/62 withholding are subtracted. It is
        ' passed to each helper routine before it becomes lblTotal.
        Dim dblTotal As Double
        Dim dblTotalTaxas As Double
        ' Holds the class 63 withholdings as a negative sum. It never enters dblTotal and only
        ' affects the net label.
        Dim dblRetencoes As Double
        Dim dblTotalPis As Double
        Dim dblTotalCofins As Double
        Dim dblDemandaLidaP As Double
        Dim dblDemandaLidaFp As Double
        Dim dblDemandaFatP As Double
        Dim dblVlrDemandaP As Double
        Dim dblDemandaFatFp As Double
        Dim dblVlrDemandaFp As Double
        Dim dblUltrapassagemP As Double
        Dim dblVlrUltrapassagemP As Double
        Dim dblUltrapassagemFp As Double
        Dim dblVlrUltrapassagemFp As Double
        Dim dblDifDemandaP As Double
        Dim dblVlrDifDemandaP As Double
        Dim dblDifDemandaFp As Double
        Dim dblVlrDifDemandaFp As Double
        Dim dblKwhReativo As Double
        Dim dblKvarhP As Double
        Dim dblVlrReativoP As Double
        Dim dblVlrConsumoReativo As Double
        Dim dblFatorReativo As Double
        Dim dblKvarhFp As Double
        Dim dblVlrReativoDemFp As Double
        Dim strDescReativoDemFp As String
        Dim dblVlrReativoFp As Double
        Dim dblVlrReativoDemP As Double
        Dim strDescReativoDemP As String
        Dim dblVlrDemandaReativo As Double
        Dim dblMaior As Double
        Dim dblVlrIlum As Double
        Dim dblKva As Double
        Dim dblOutrosItens As Double
        Dim dblFatorPotencia As Double
        Dim dblKvarhQualificado As Double
        Dim dblAliqPisCofins As Double
        Dim dblAliqPisCofins2 As Double
        Dim dblDemExcedente As Double
        Dim dblIcmsAux As Double
        Dim dblBaseIcmsAux As Double
        Dim dblTotalRetCon As Double
        Dim dblTotalRetDem As Double
        Dim dblPercPis As Double
        Dim dblPercCofins As Double
        Dim dblPercCsll As Double
        Dim dblPercIrpjConsumo As Double
        Dim dblPercIrpjDemanda As Double
        Dim dblRetPis As Double
        Dim dblRetCofins As Double
        Dim dblRetCsll As Double
        Dim dblRetIrpjConsumo As Double
        Dim dblRetIrpjDemanda As Double
        Dim dblKvarhTotal As Double
        Dim dblDemExcP As Double
        Dim dblDemExcFp As Double
        Dim strConfig As String
        Dim dblPercUltrapP As Double
        Dim dblPercUltrapFp As Double
        Dim dblTotalItens As Double
        Dim dblTotalItensPis As Double
        Dim dblTotalItensIcms As Double
        Dim strDescricao As String
        Dim dblQuantidade As Double
        Dim strDescItem As String
        Dim strDescTusd As String
        Dim strDescTe As String
        Dim dblFatorIcms As Double
        Dim intIndice As Short
        Dim blnDadosOk As Boolean
        Dim strMensagem As String
        ' Sum of the item values before the class 7 factor, added next to each tax slot; the FP
        ' contract difference adds 0. Only the sigla branch that derives BaseICMS from it reads it
        ' afterwards.
        Dim dblSomaBase As Double
        Dim dblVlrEscassez As Double
        Dim strSql As String
        Dim dtDados As DataTable
        Dim dtAux As DataTable
        ' One entity and one repository serve every query and update in this sub. QUERY_NAME is
        ' overwritten with the full SQL text before each Consultar call, which returns a
        ' DataTable.
        Dim entAtualiza As New entidadeAtualizaBancoDados
        Dim repAtualiza As New repositorioAtualizaBancoDados

        ' The Catch only turns grid redraw back on and shows the exception message. Anything done
        ' before the failure, such as the multajuros update or the SalvaGD call, is not undone
        ' here, and both total labels keep their previous text.
        Try

            'baixa a variavel de base de calculo uma a uma
            For intIndice = LBound(istr_Bas_Icm) To UBound(istr_Bas_Icm)

                ' Every tax slot is rebuilt on each run. The code strings come from
                ' Monta_Codigos_Inviduais_Tributacao and all amounts go back to 0, so a slot no
                ' item fills this time adds nothing in the totals loop at 1786. The slots used
                ' below are: 0 consumo P, 1 bandeira P, 2 consumo FP, 3 bandeira FP, 4 livre P, 5
                ' livre FP, 6 demanda P, 7 dif. demanda P, 8 ultrapassagem P, 9 demanda FP, 10
                ' dif. demanda FP, 11 ultrapassagem FP, 12 reativo P, 13 reativo FP, 14 reativo
                ' demanda P, 15 reativo demanda FP, 16 escassez.
                istr_Bas_Icm(intIndice) = Monta_Codigos_Inviduais_Tributacao(intIndice, "BASE", "ICMS")
                ' Each slot gets nine code strings: the BASE, TRIBUTO and VALOR codes for each of
                ' ICMS, PIS and COFINS. A slot index therefore maps to one fixed set of codes on
                ' every run.
                istr_Bas_Pis(intIndice) = Monta_Codigos_Inviduais_Tributacao(intIndice, "BASE", "PIS")
                istr_Bas_Cof(intIndice) = Monta_Codigos_Inviduais_Tributacao(intIndice, "BASE", "COFINS")

                istr_Vlr_Icm(intIndice) = Monta_Codigos_Inviduais_Tributacao(intIndice, "TRIBUTO", "ICMS")
                istr_Vlr_Pis(intIndice) = Monta_Codigos_Inviduais_Tributacao(intIndice, "TRIBUTO", "PIS")
                istr_Vlr_Cof(intIndice) = Monta_Codigos_Inviduais_Tributacao(intIndice, "TRIBUTO", "COFINS")

                istr_Ite_Icm(intIndice) = Monta_Codigos_Inviduais_Tributacao(intIndice, "VALOR", "ICMS")
                istr_Ite_Pis(intIndice) = Monta_Codigos_Inviduais_Tributacao(intIndice, "VALOR", "PIS")
                istr_Ite_Cof(intIndice) = Monta_Codigos_Inviduais_Tributacao(intIndice, "VALOR", "COFINS")

                ' These are the amount arrays for each slot. Ite_Pic and Ite_Icm hold the taxed
                ' item value, Bas_Pic and Bas_Icm the grossed-up bases, and Vlr_* the taxes.
                ' Ret_Con or Ret_Dem hold the base counted as consumption or as demand. The loop
                ' bounds come from istr_Bas_Icm, so every one of these arrays needs at least the
                ' same bounds.
                idbl_Ite_Pic(intIndice) = 0
                idbl_Ite_Icm(intIndice) = 0
                idbl_Bas_Icm(intIndice) = 0
                idbl_Bas_Pic(intIndice) = 0
                idbl_Vlr_Pis(intIndice) = 0
                idbl_Vlr_Cof(intIndice) = 0
                idbl_Vlr_Icm(intIndice) = 0
                idbl_Ret_Con(intIndice) = 0
                idbl_Ret_Dem(intIndice) = 0


            Next

            'baixa o valor da base de PIS e COFINS
            idblBasePisCofins = 0

            MontaPercentual_demanda()

            ' Overrun tolerance percentages fall back to 5 when the config value is not numeric.
            strConfig = Trim(GetConfig("grupoa.percentual.kw_ultra.p"))
            ' IIf evaluates both arms and returns an Object. The numeric text is converted to
            ' Double on assignment, so a config value of 10 gives a 10% tolerance band over the
            ' contracted demand.
            dblPercUltrapP = IIf(IsNumeric(strConfig), strConfig, 5)

            ' This key has a dot where the peak key has an underscore. Each must be configured
            ' under its own exact spelling for its tolerance to change.
            strConfig = Trim(GetConfig("grupoa.percentual.kw.ultra.fp"))
            dblPercUltrapFp = IIf(IsNumeric(strConfig), strConfig, 5)

            Inicializa_Campos_Text_Para_Evitar_Branco()

            'inicializando a fatura atual
            Item_Fatura = ""

            'limpar
            strMensagem = ""

            'pergunta se cobra reativo
            vResp = MessageBox.Show("Deseja cobrar consumo e demanda reativos?", "Informação", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            ' Cancel is treated the same as No.
            If vResp = vbYes Then blnCobraReativo = True Else blnCobraReativo = False

            ' Single quotes in the box values are doubled so they stay inside the SQL literals.
            ' The account is matched on the text boxes here, while the later queries and SalvaGD
            ' use the zona, livro and conta read back from this row.
            strSql = "SELECT * " &
                  "  FROM `uc_faturamento` " &
                  " WHERE zona  = '" & Replace(Me.txtZona.Text, "'", "''") & "' " &
                  "   AND livro = '" & Replace(Me.txtLivro.Text, "'", "''") & "' " &
                  "   AND conta = '" & Replace(Me.txtConta.Text, "'", "''") & "';"
            entAtualiza.QUERY_NAME = strSql
            ' The returned DataTable is walked in full. Every column is read behind an IsDBNull
            ' guard, so a null becomes a default instead of reaching a typed variable.
            dtDados = repAtualiza.Consultar(entAtualiza)
            ' If more than one row matches, the values of the last row are kept.
            If dtDados.Rows.Count <> 0 Then
                For Each drw As DataRow In dtDados.Rows
                    strZona = IIf(IsDBNull(drw("zona")), "", drw("zona"))
                    strLivro = IIf(IsDBNull(drw("livro")), "", drw("livro"))
                    strConta = IIf(IsDBNull(drw("conta")), "", drw("conta"))
                    ' intConsId is only passed to SalvaGD. The helper routines receive the form
                    ' fields idblConsId and idblUnidId instead.
                    intConsId = IIf(IsDBNull(drw("cons_id")), 0, drw("cons_id"))
                    intId = IIf(IsDBNull(drw("id")), 0, drw("id"))
                    istrInsEst = IIf(IsDBNull(drw("insc")), "", drw("insc"))
                    dblFinal = IIf(IsDBNull(drw("final")), 0, drw("final"))
                    strCidade = Trim(IIf(IsDBNull(drw("codcidade")), "", drw("codcidade")))
                    strUf = Trim(IIf(IsDBNull(drw("uf")), "", drw("uf")))
                    ' The flag is True only when the column holds exactly 1; null counts as 0.
                    iblnParCativo = CShort(IIf(IsDBNull(drw("parcialmente_cativo")), 0, drw("parcialmente_cativo"))) = 1
                    ' Same rule as the captive flag: only a stored 1 turns the test period on.
                    ' Only then do the period dates and previous contracts affect billing.
                    iblnPeriodoTeste = CShort(IIf(IsDBNull(drw("periodo_teste")), 0, drw("periodo_teste"))) = 1
                    ' A null end date becomes the fixed default, which places the end month before
                    ' any real billing month. With that default the test-period swaps and limits
                    ' never apply.
                    idteIniPeriodoTeste = IIf(IsDBNull(drw("ini_periodo_teste")), "01/01/1900", drw("ini_periodo_teste"))
                    idteFimPeriodoTeste = IIf(IsDBNull(drw("fim_periodo_teste")), "01/01/1900", drw("fim_periodo_teste"))
                    ' These three free-market options are form fields. iintLivreVerde is compared
                    ' with -1 in one CobrarDescontoProvisorio variant and with 1 in the others, so
                    ' the stored value decides which variant counts free-green consumption.
                    iintLivreEspecial = IIf(IsDBNull(drw("livreespecial")), 0, drw("livreespecial"))
                    iintLivreVerde = IIf(IsDBNull(drw("livre_verde")), 0, drw("livre_verde"))
                    iintLivreLeituraConsumo = IIf(IsDBNull(drw("livre_leitura_consumo")), 0, drw("livre_leitura_consumo"))
                    ' The class is padded to four digits. Its first digit drives the discounts (5,
                    ' 7) and the fines check (6), and its first two digits drive the withholdings
                    ' (61, 62, 63).
                    istrClasse = VB6.Format(Trim(IIf(IsDBNull(drw("clas")), "0000", drw("clas"))), "0000")
                    ' Contracted demand for each post. A null contract becomes 0, which later
                    ' bills the read demand with no difference and no overrun.
                    dblDemContrP = IIf(IsDBNull(drw("dem_contr_ponta")), 0, drw("dem_contr_ponta"))
                    dblDemContrFp = IIf(IsDBNull(drw("dem_contr_fp")), 0, drw("dem_contr_fp"))
                    ' The Atual copies keep the new contract even after the test-period swap below
                    ' puts the previous contract into dblDemContrP and dblDemContrFp. The overrun
                    ' limit and the reported contract read these copies.
                    dblDemContrPAtual = dblDemContrP
                    dblDemContrFpAtual = dblDemContrFp
                    ' The previous contracts feed Valida_Periodo_Teste, the test-period fallback
                    ' and the rule that bills the gap below the previous contract as a difference.
                    dblDemContrPAnt = IIf(IsDBNull(drw("dem_contr_ponta_anterior")), 0, drw("dem_contr_ponta_anterior"))
                    dblDemContrFpAnt = IIf(IsDBNull(drw("dem_contr_fp_anterior")), 0, drw("dem_contr_fp_anterior"))
                    blnDadosOk = True
                    ' Residual credit comes from the form, not from the database. Non-numeric text
                    ' counts as 0.
                    dblResiduoP = IIf(IsNumeric(Me.txtReverso_Residuo_p.Text), Me.txtReverso_Residuo_p.Text, 0)
                    dblResiduoFp = IIf(IsNumeric(Me.txtReverso_Residuo_fp.Text), Me.txtReverso_Residuo_fp.Text, 0)
                    If iblnPeriodoTeste = True Then
                        ' The validation receives the period dates and both the previous and
                        ' current contracts. A False result makes blnDadosOk False for this row,
                        ' so the message is shown after the loop and nothing is priced.
                        blnDadosOk = Valida_Periodo_Teste(idteIniPeriodoTeste, idteFimPeriodoTeste, dblDemContrPAnt, dblDemContrFpAnt, dblDemContrPAtual, dblDemContrFpAtual)
                        If blnDadosOk = False Then
                            strMensagem = "Este consumidor possui problema nos dados de demanda do período de teste!" & vbCrLf & "Revise o cadastro da unidade consumidora!"
                        End If
                    End If
                    ' This applies during the test period, when the contract changed and the
                    ' billing month lies between the start and end months. The billed contract
                    ' then falls back to the previous value, while dblDemContrPAtual keeps the new
                    ' one. The comparison is done on yyyyMM strings built from txtMesAno in
                    ' MM/yyyy form, so plain string order is date order.
                    If iblnPeriodoTeste = True And CStr(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) >= VB6.Format(idteIniPeriodoTeste, "yyyyMM") And CStr(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) <= VB6.Format(idteFimPeriodoTeste, "yyyyMM") And dblDemContrPAtual <> dblDemContrPAnt Then
                        dblDemContrP = dblDemContrPAnt
                    End If
                    ' The FP contract is swapped on its own test. In a test period, only the post
                    ' whose contract actually changed falls back to its previous value.
                    If iblnPeriodoTeste = True And CStr(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) >= VB6.Format(idteIniPeriodoTeste, "yyyyMM") And CStr(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) <= VB6.Format(idteFimPeriodoTeste, "yyyyMM") And dblDemContrFpAtual <> dblDemContrFpAnt Then
                        dblDemContrFp = dblDemContrFpAnt
                    End If
                    'inicia os calculos
                    dblConstKwhP = VB6.Format(IIf(IsDBNull(drw("const_kwh_p")), 0, drw("const_kwh_p")), "#,#####0.00000")
                    dblConstKwhFp = VB6.Format(IIf(IsDBNull(drw("const_kwh_fp")), 0, drw("const_kwh_fp")), "#,#####0.00000")
                    dblConstKwP = VB6.Format(IIf(IsDBNull(drw("const_kw_p")), 0, drw("const_kw_p")), "#,#####0.00000")
                    dblConstKwFp = VB6.Format(IIf(IsDBNull(drw("const_kw_fp")), 0, drw("const_kw_fp")), "#,#####0.00000")
                    dblConstKvarhP = VB6.Format(IIf(IsDBNull(drw("const_kvarh_p")), 0, drw("const_kvarh_p")), "#,#####0.00000")
                    dblConstKvarhFp = VB6.Format(IIf(IsDBNull(drw("const_kvarh_fp")), 0, drw("const_kvarh_fp")), "#,#####0.00000")
                    dblMaior = IIf(IsDBNull(drw("maior")), 0, drw("maior"))
                    blnFlgSazonal = IIf(IsDBNull(drw("flg_sazonal")), "N", drw("flg_sazonal")) = "S"
                    ' A null contract date becomes a fixed early default. The value goes to
                    ' Carr_Leit_Anterior together with the billed contracts, which may already be
                    ' the swapped previous ones.
                    idteContratoDemanda = IIf(IsDBNull(drw("data_contrato_demanda")), "1951-01-01", drw("data_contrato_demanda"))
                    strIsentoBcDem = UCase(Trim(IIf(IsDBNull(drw("icms_isento_demanda")), "N", drw("icms_isento_demanda"))))
                    ' Only an exact upper-case "S" enables this. Unlike icms_isento_demanda, the
                    ' field is not trimmed or upper-cased.
                    blnIcmsDemandaLida = IIf(IsDBNull(drw("icms_demanda_lida")), "N", drw("icms_demanda_lida")) = "S"
                    ' The value is upper-cased but not trimmed. Only a value that is exactly S
                    ' after upper-casing turns on the public-lighting charge, so a padded value
                    ' does not.
                    strIlum = UCase(IIf(IsDBNull(drw("ilum")), "N", drw("ilum")))
                    ' A value of 1 prices reactive energy through the power factor. Any other
                    ' value prices kvarh directly against a tariff and an excess-demand reading.
                    intLeitReativo = IIf(IsDBNull(drw("leitreativo")), 0, drw("leitreativo"))
                    ' A form field. When it is S, the provisional-discount call passes 0 in the
                    ' consumer-id position instead of idblConsId.
                    ccee_titul_anterior = IIf(IsDBNull(drw("ccee_titul_anterior")), "", drw("ccee_titul_anterior"))
                    ' A null becomes 0, which means single-line consumption and no credit section.
                    dblMicroGeracao = IIf(IsDBNull(drw("micro_geracao")), 0, drw("micro_geracao"))
                    ' Only S suppresses the PIS and COFINS lines. A null counts as N.
                    strPagtoGoverno = IIf(IsDBNull(drw("pagto_governo")), "N", drw("pagto_governo"))
                Next
            End If


            ' blnDadosOk is set to True only inside the consumer loop. With no row, or with a
            ' failed test-period check, nothing is calculated.
            If blnDadosOk = True Then

                ' Double quotes in the city code are doubled to keep them inside the LIKE literal.
                ' LIMIT 1 returns at most one row.
                strSql = "SELECT * " &
                      "  FROM `munic` " &
                      " WHERE cod LIKE ""%" & Replace(strCidade, """", """""") & "%"" " &
                      " LIMIT 1 "
                entAtualiza.QUERY_NAME = strSql
                dtDados = repAtualiza.Consultar(entAtualiza)
                ' The municipality is matched with LIKE and a wildcard on both sides, and only the
                ' first row is used.
                If dtDados.Rows.Count <> 0 Then
                    For Each drw As DataRow In dtDados.Rows
                        ' Because of the wildcards, a cidade of 123 can match a stored cod of
                        ' 1234. That matched cod, not 123, is what the lighting lookup later
                        ' receives.
                        intCodMunicipio = IIf(IsDBNull(drw("cod")), 0, drw("cod"))
                    Next
                Else
                    ' The warning does not stop the run. The code falls back to the consumer's own
                    ' cidade value right after it.
                    MessageBox.Show("Atenção! O município " & strCidade & " não está cadastrado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                ' If no municipality was found, or its cod is null, the consumer's own cidade code
                ' is used.
                If intCodMunicipio = 0 Then intCodMunicipio = strCidade

                'calcula a tarifa
                TarifaHorosazonal(iblnParCativo)

                'faz a carga das leituras anteriores
                Carr_Leit_Anterior(idteContratoDemanda, dblDemContrP, dblDemContrFp)

                'carrega o cabeçalho da tarifa
                Item_Fatura = Trim(Item_Fatura & "0302040007?" & Replace(ant_consumo_p, ",", ".") & ";")
                ' Readings are written with thousand dots removed and the decimal comma turned
                ' into a dot, so "1.234,5" becomes "1234.5".
                Item_Fatura = Trim(Item_Fatura & "0302040008?" & Replace(Replace(txtConsumo_p.Text, ".", ""), ",", ".") & ";")
                ' Entries take the form code?value;. The ant_ values from Carr_Leit_Anterior only
                ' have commas turned into dots, while the current box values also lose their
                ' thousand dots. A previous value of 1234,5 becomes 1234.5.
                Item_Fatura = Trim(Item_Fatura & "0302040009?" & Replace(ant_consumo_fp, ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "0302040010?" & Replace(Replace(txtConsumo_FP.Text, ".", ""), ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "0302040011?" & Replace(ant_demanda_p, ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "0302040012?" & Replace(Replace(txtDemanda_p.Text, ".", ""), ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "0302040013?" & Replace(ant_demanda_fp, ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "0302040014?" & Replace(Replace(txtDemanda_FP.Text, ".", ""), ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "0302040015?" & Replace(ant_kvarh, ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "0302040016?" & Replace(Replace(txtKvarh_P.Text, ".", ""), ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "0302040017?" & Replace(ant_kvarh_fp, ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "0302040018?" & Replace(Replace(txtKvarh_FP.Text, ".", ""), ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "0302040021?" & Replace(ant_reverso_p, ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "0302040022?" & Replace(Replace(txtReverso_p.Text, ".", ""), ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "0302040023?" & Replace(ant_reverso_fp, ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "0302040024?" & Replace(Replace(txtReverso_fp.Text, ".", ""), ",", ".") & ";")
                ' An empty average-MWh box is written as 0, so the entry always carries a number.
                Item_Fatura = Trim(Item_Fatura & "0302040030?" & Replace(Replace(IIf(Len(Trim(txtParCatMWhMedio.Text)) = 0, 0, txtParCatMWhMedio.Text), ".", ""), ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "0302040031?" & Replace(Replace(IIf(Len(Trim(txtParCatHoras.Text)) = 0, 0, txtParCatHoras.Text), ".", ""), ",", ".") & ";")

                ' These conversions have no empty check. An empty or non-numeric box raises a cast
                ' error, and the Catch ends the run with a message before any item is priced.
                dblMWhMedio = txtParCatMWhMedio.Text
                dblHoras = txtParCatHoras.Text

                'pega a aliquota de ICMS
                idblAliqICMS = Busca_Aliquota_ICMS(strUf, 0, istrClasse)

                'desconto de 10% fora de RS e GO
                If CShort(Strings.Left(istrClasse, 1)) = 5 And strUf <> "GO" And strUf <> "RS" And Strings.Left(txtTA.Text, 4) <> "01AX" Then
                    idblTarConsumo_p = Arredondar(idblTarConsumo_p * 0.9, 5)
                    idblTarConsumo_fp = Arredondar(idblTarConsumo_fp * 0.9, 5)
                    idblTarDemanda_p = Arredondar(idblTarDemanda_p * 0.9, 5)
                    idblTarDemanda_fp = Arredondar(idblTarDemanda_fp * 0.9, 5)
                    idblTarDemUltra_p = Arredondar(idblTarDemUltra_p * 0.9, 5)
                    idblTarDemUltra_fp = Arredondar(idblTarDemUltra_fp * 0.9, 5)
                End If

                'pega a aliquota de pis e cofins
                dblAliqPisCofins = Truncate(1 - (((idblAliqPIS / 100) + (idblAliqCofins / 100)) / (1 - (idblAliqICMS / 100))), 11)

                ' dblAliqPisCofins, set on the line above, is only passed to the helper routines.
                ' With PIS 1.65, COFINS 7.6 and ICMS 18 it is 1 - 0.0925 / 0.82, or 0.88719512195
                ' after truncation to 11 places.
                If gstrEmpresa_Sigla = "MELVODEX" Then
                    ' For this company sigla, ICMS is folded into the same divisor and cut to 5
                    ' decimals. With 1.65 + 7.6 + 18 the divisor is 0.7275, and this sigla's ICMS
                    ' base is recomputed from dblSomaBase at 1789.
                    dblAliqPisCofins2 = Truncate(1 - (((idblAliqPIS + idblAliqCofins + idblAliqICMS) / 100)), 5)
                Else
                    ' The default divisor holds PIS and COFINS only, for example 1 - 0.0925 =
                    ' 0.9075. ICMS is grossed up separately in each slot.
                    dblAliqPisCofins2 = Truncate(1 - ((((idblAliqPIS / 100) + (idblAliqCofins / 100)))), 11)
                End If

                ' The running sums restart here for the pricing section. dblSomaBase is not reset
                ' and relies on its declared value of 0.
                dblTotalPis = 0
                dblTotalCofins = 0
                dblTotal = 0
                dblRetencoes = 0
                BaseICMS = 0
                dblIcmsAux = 0
                dblBaseIcmsAux = 0


                'desliga o redesenho do grid durante o calculo
                grid_fatura.Redraw = False

                'calcula e totaliza
                'consumo ponta
                dblConsumoP = Virada_Medidor(IIf(IsNumeric(Me.txtConsumo_p.Text), Me.txtConsumo_p.Text, 0), ant_consumo_p)
                ' A constant of zero or less leaves the raw reading unscaled.
                If dblConstKwhP > 0 Then dblConsumoP = dblConsumoP * dblConstKwhP
                ' final is a fraction added on top: 10000 kWh with 0.025 becomes 10250.
                If dblFinal > 0 Then
                    dblConsumoP = (dblConsumoP * dblFinal + dblConsumoP)
                Else
                    dblConsumoP = dblConsumoP
                End If

                'reverso ponta
                dblReversoP = Virada_Medidor(IIf(IsNumeric(Me.txtReverso_p.Text), Me.txtReverso_p.Text, 0), ant_reverso_p)
                ' Peak reverse energy is scaled by the kWh constant but not by the final factor.
                If dblConstKwhP > 0 Then dblReversoP = dblReversoP * dblConstKwhP

                'consumo fora de ponta
                dblConsumoFp = Virada_Medidor(IIf(IsNumeric(Me.txtConsumo_FP.Text), Me.txtConsumo_FP.Text, 0), ant_consumo_fp)
                If dblConstKwhFp > 0 Then dblConsumoFp = dblConsumoFp * dblConstKwhFp
                ' FP consumption uses the same final rule as peak: 8000 kWh with 0.025 becomes
                ' 8200.
                If dblFinal > 0 Then
                    dblConsumoFp = (dblConsumoFp * dblFinal + dblConsumoFp)
                Else
                    dblConsumoFp = dblConsumoFp
                End If

                'reverso fora de ponta
                dblReversoFp = Virada_Medidor(IIf(IsNumeric(Me.txtReverso_fp.Text), Me.txtReverso_fp.Text, 0), ant_reverso_fp)
                If dblConstKwhFp > 0 Then dblReversoFp = dblReversoFp * dblConstKwhFp
                ' FP reverse is reduced by the final fraction instead: 1000 kWh with 0.025 becomes
                ' 975.
                If dblFinal > 0 Then dblReversoFp = dblReversoFp - (dblReversoFp * dblFinal)

                'verifica o limite de KVARH
                If dblKvarhTotal > (dblReversoP + dblResiduoP) Then
                    dblKvarhTotal = dblKvarhTotal - (dblReversoP - dblResiduoP)
                Else
                    dblKvarhTotal = 0
                End If

                If dblKvarhTotal > (dblReversoFp + dblResiduoFp) Then
                    dblKvarhTotal = dblKvarhTotal - (dblReversoFp + dblResiduoFp)
                Else
                    dblKvarhTotal = 0
                End If

                ' For partly captive consumers, the captive kWh (average MWh x hours x 1000) is
                ' split between peak and off-peak by each post's share of measured consumption.
                If iblnParCativo = True Then
                    dblPropP = dblConsumoP / (dblConsumoP + dblConsumoFp)
                    dblPropFp = 1 - dblPropP
                    ' Example: 0.01 MWh average over 720 hours gives 7200 kWh. With peak at 2000
                    ' and FP at 8000, the share is 0.2, so the captive peak part is 1440.
                    dblConsumoCativo = dblMWhMedio * dblHoras * 1000
                    dblCativoP = Arredondar(dblConsumoCativo * dblPropP, 2)
                    ' FP takes the remainder rather than its own rounded share, so the captive
                    ' peak and FP parts always add up to dblConsumoCativo exactly.
                    dblCativoFp = dblConsumoCativo - dblCativoP
                End If

                'rotina de consumo ponta
                If CDbl(IIf(IsNumeric(Me.txtConsumo_p.Text), Me.txtConsumo_p.Text, 0)) > 0 Then

                    If iblnParCativo = True Then
                        ' The captive part is billed at the regulated tariff and the rest at
                        ' idblTarConsumoLiv_p. The free-market part gets its own line at 962 and
                        ' uses tax slots 4 and 5.
                        dblVlrConsumoP = Truncate(dblCativoP * idblTarConsumo_p, 2)
                        ' The free part is measured kWh minus the captive kWh. 2000 peak kWh with
                        ' 1440 captive leaves 560 kWh priced at the free tariff.
                        dblVlrLivreP = Truncate((dblConsumoP - dblCativoP) * idblTarConsumoLiv_p, 2)
                        ' In this case the full value equals the captive value, so the consumption
                        ' slot is taxed on the captive part only. The free part is taxed in its
                        ' own slot.
                        dblVlrConsumoPCheio = dblVlrConsumoP
                    Else
                        ' Reverse energy and residual credit are netted before pricing, with a
                        ' floor of zero. Consumption 5000 with reverse 1200 and residual 300 bills
                        ' 3500 kWh; a credit of 6000 bills 0.
                        dblVlrConsumoP = Truncate((IIf((dblReversoP + dblResiduoP <= dblConsumoP), (dblConsumoP - (dblReversoP + dblResiduoP)), 0) * idblTarConsumo_p), 2)
                        If dblReversoP + dblResiduoP <= dblConsumoP Then
                            dblDifConsumoP = Truncate((dblConsumoP * idblTarConsumo_p), 2) - Truncate((dblReversoP + dblResiduoP) * idblTarConsumo_p, 2)
                        End If
                        ' Cheio is the value on gross consumption. It feeds the tax slot at 483,
                        ' so taxes follow gross use while the line shows the net amount.
                        If iblnMicroGeracaoConvenioSefaz = False Then
                            dblVlrConsumoPCheio = Truncate(dblConsumoP * idblTarConsumo_p, 2)
                        Else
                            dblVlrConsumoPCheio = dblVlrConsumoP
                        End If
                    End If

                    ' A zero net value, as when the credit covers all peak consumption, adds no
                    ' line, no tax slot, no dblTotal amount and no peak kWh or compensated
                    ' entries.
                    If dblVlrConsumoP > 0 Then

                        If iblnParCativo = True Then
                            strDescricao = "(" & " " & Truncate(dblCativoP, 6) & " " & "x" & " " & Arredondar(idblTarConsumo_p, 5) & " " & ")"
                            dblQuantidade = dblCativoP
                        Else

                            ' With microgeneration, consumption is billed in full as separate TUSD
                            ' and TE lines. The credit comes back later as negative lines from
                            ' 887.
                            If dblMicroGeracao = 0 Then
                                strDescricao = "(" & " " & Truncate(IIf((dblReversoP + dblResiduoP <= dblConsumoP), (dblConsumoP - (dblReversoP + dblResiduoP)), 0), 6) & " " & "x" & " " & Arredondar(idblTarConsumo_p, 5) & " " & ")"
                                dblQuantidade = IIf((dblReversoP + dblResiduoP <= dblConsumoP), (dblConsumoP - (dblReversoP + dblResiduoP)), 0)
                                ' The grid code is 0302020010 in every case. Only the description
                                ' lookup switches to 0302020060 for tariff 01AL00, and the inner
                                ' captive test is always False inside this non-captive branch.
                                AdicionaGridItem(intLinha, "0302020010", Trim(codTodescri(IIf(iblnParCativo, "0302020010", IIf(txtTA.Text = "01AL00", "0302020060", "0302020010")))), dblQuantidade, dblVlrConsumoP, strDescricao, "S")

                            Else
                                dblVlrTusdP = Truncate((dblConsumoP * idblTarConsumo_p_tusd), 2)
                                dblVlrTeP = Truncate((dblConsumoP * idblTarConsumo_p_te), 2)
                                ' The billed amount becomes TUSD plus TE on the full consumption,
                                ' ignoring the credit. Example: 5000 kWh at 0.30 and 0.25 gives
                                ' 1500.00 + 1250.00 = 2750.00.
                                dblVlrConsumoP = dblVlrTusdP + dblVlrTeP
                                'tusd
                                Item_Fatura = Trim(Item_Fatura & "0302020010?" & Replace(dblVlrConsumoP, ",", ".") & "$;")
                                strDescricao = "(" & " " & Truncate(dblConsumoP, 6) & " " & "x" & " " & Arredondar(idblTarConsumo_p_tusd, 5) & " " & ")"
                                dblQuantidade = dblConsumoP
                                AdicionaGridItem(intLinha, "0303020091", Trim(codTodescri("0303020091")), dblQuantidade, dblVlrTusdP, strDescricao, "S")
                                ' The quantity is concatenated with no comma replacement, so its
                                ' text follows the current culture's decimal separator.
                                Item_Fatura = Trim(Item_Fatura & "0303010091?" & dblQuantidade & ";")
                                'te
                                strDescricao = "(" & " " & Truncate(dblConsumoP, 6) & " " & "x" & " " & Arredondar(idblTarConsumo_p_te, 5) & " " & ")"
                                dblQuantidade = dblConsumoP
                                AdicionaGridItem(intLinha, "0304020091", Trim(codTodescri("0304020091")), dblQuantidade, dblVlrTeP, strDescricao, "S")
                                Item_Fatura = Trim(Item_Fatura & "0304010091?" & dblQuantidade & ";")
                            End If

                        End If

                        'monta o ICMS se tiver
                        If CShort(Strings.Left(istrClasse, 1)) = 7 Then dblFatorIcms = 0.85 Else dblFatorIcms = 1

                        'pega o somatório de demanda para enviar para rotina de som
                        dblSomaBase = dblSomaBase + dblVlrConsumoP

                        'muda os valores na matriz de bases e impostos
                        'ponta
                        idbl_Ite_Pic(0) = Arredondar((IIf(iblnMicroGeracaoConvenioSefaz, dblVlrConsumoP, dblVlrConsumoPCheio) * dblFatorIcms), 2)
                        ' The ICMS item value mirrors the PIS/COFINS item value in every slot that
                        ' carries ICMS.
                        idbl_Ite_Icm(0) = idbl_Ite_Pic(0)
                        ' The gross-up runs in a fixed order. The item value is divided by
                        ' dblAliqPisCofins2 to get the PIS/COFINS base, and that base is divided
                        ' by (1 - ICMS%) to get the ICMS base. Each tax is then taken from its own
                        ' base. Example with PIS 1.65%, COFINS 7.6% and ICMS 18%: an item of
                        ' 100.00 divided by 0.9075 gives a PIS/COFINS base of 110.19.
                        idbl_Bas_Pic(0) = Arredondar(idbl_Ite_Pic(0) / dblAliqPisCofins2, 2)
                        ' Continuing the example: 110.19 / 0.82 gives an ICMS base of 134.38, and
                        ' ICMS at 18% of that is 24.19. Every slot below repeats this pattern, so
                        ' a change to the formula must be made in all of them.
                        idbl_Bas_Icm(0) = Arredondar(idbl_Bas_Pic(0) / (1 - (idblAliqICMS / 100)), 2)
                        ' Continuing the example: PIS is 110.19 x 0.0165 = 1.82 and COFINS is
                        ' 110.19 x 0.076 = 8.37. Each slot is rounded on its own, so the totals at
                        ' 1786 are sums of already rounded cents.
                        idbl_Vlr_Pis(0) = Arredondar(idbl_Bas_Pic(0) * (idblAliqPIS / 100), 2)
                        idbl_Vlr_Cof(0) = Arredondar(idbl_Bas_Pic(0) * (idblAliqCofins / 100), 2)
                        idbl_Vlr_Icm(0) = Arredondar(idbl_Bas_Icm(0) * (idblAliqICMS / 100), 2)
                        ' Consumption slots put their ICMS base in Ret_Con and leave Ret_Dem at 0.
                        ' Demand slots do the opposite, so the two totals at 1803 and 1804 keep
                        ' the consumption and demand parts apart.
                        idbl_Ret_Con(0) = idbl_Bas_Icm(0)
                        idbl_Ret_Dem(0) = 0


                        ' dblTotal gets the billed amount, which is either the net value or
                        ' TUSD+TE, while the slot may tax the gross value. The total and the tax
                        ' bases can therefore come from different amounts.
                        dblTotal += dblVlrConsumoP


                        ' The entries ending in $ carry gross peak kWh, reverse kWh and residual
                        ' credit. They are written only when peak consumption produced a positive
                        ' value.
                        Item_Fatura = Trim(Item_Fatura & "0302010010?" & Replace(dblConsumoP, ",", ".") & "$;")
                        Item_Fatura = Trim(Item_Fatura & "0302012010?" & Replace(dblReversoP, ",", ".") & "$;")
                        Item_Fatura = Trim(Item_Fatura & "0302013010?" & Replace(dblResiduoP, ",", ".") & "$;")

                        dblVlrCompensadoP = 0
                        ' The compensated amount is capped at consumption. A credit of 6000
                        ' against consumption of 5000 is valued as 5000 x tariff.
                        If (dblReversoP + dblResiduoP) > 0 Then
                            If (dblReversoP + dblResiduoP) <= dblConsumoP Then
                                ' Example: 1500 kWh of credit at 0.50 gives 750.00.
                                dblVlrCompensadoP = Arredondar(((dblReversoP + dblResiduoP) * idblTarConsumo_p), 2)
                            Else
                                dblVlrCompensadoP = Arredondar((dblConsumoP * idblTarConsumo_p), 2)
                            End If
                        End If
                        ' 0302022010 always gets an entry inside this block, and it is 0 when
                        ' there is no credit.
                        Item_Fatura = Trim(Item_Fatura & "0302022010?" & Replace(dblVlrCompensadoP, ",", ".") & "$;")

                    End If

                End If

                'bandeira ponta
                If CDbl(IIf(IsNumeric(Me.txtConsumo_p.Text), Me.txtConsumo_p.Text, 0)) > 0 Then


                    If iblnParCativo = True Then
                        ' The flag (bandeira) charge is the quantity times (flag tariff - tariff
                        ' without discount). It creates a line only when the result is positive.
                        dblVlrBandeiraP = Truncate(dblCativoP * (idblTarConsumoBan_p - idblTarConsumoSemDesconto_p), 2)
                        dblVlrBandeiraPCheio = dblVlrBandeiraP
                    Else
                        ' Uses the same net kWh as peak consumption, times the flag increment.
                        ' Example: 3500 kWh x (0.52 - 0.50) = 70.00.
                        dblVlrBandeiraP = Truncate((IIf((dblReversoP + dblResiduoP <= dblConsumoP), (dblConsumoP - (dblReversoP + dblResiduoP)), 0) * (idblTarConsumoBan_p - idblTarConsumoSemDesconto_p)), 2)
                        If dblReversoP + dblResiduoP <= dblConsumoP Then
                            dblDifConsumoP = dblDifConsumoP + Truncate((dblConsumoP * idblTarConsumoBan_p), 2) - Truncate((dblReversoP + dblResiduoP) * idblTarConsumoBan_p, 2)
                        End If
                        If iblnMicroGeracaoConvenioSefaz = False Then
                            dblVlrBandeiraPCheio = Truncate(dblConsumoP * (idblTarConsumoBan_p - idblTarConsumoSemDesconto_p), 2)
                        Else
                            dblVlrBandeiraPCheio = dblVlrBandeiraP
                        End If
                    End If

                    ' A flag tariff at or below the tariff without discount gives zero or less. In
                    ' that case no flag line, slot, total or entries are produced.
                    If dblVlrBandeiraP > 0 Then


                        If iblnParCativo = True Then

                            '07-02-2022
                            strDescricao = "(" & " " & Truncate(dblCativoP, 6) & " " & "x" & " " & Arredondar(idblTarConsumoBan_p - idblTarConsumoSemDesconto_p, 5) & " " & ")"
                            dblQuantidade = dblCativoP

                        Else

                            strDescricao = "(" & " " & Truncate(IIf((dblReversoP + dblResiduoP <= dblConsumoP), (dblConsumoP - (dblReversoP + dblResiduoP)), 0), 6) & " " & "x" & " " & Arredondar(idblTarConsumoBan_p - idblTarConsumoSemDesconto_p, 5) & " " & ")"
                            dblQuantidade = IIf((dblReversoP + dblResiduoP <= dblConsumoP), (dblConsumoP - (dblReversoP + dblResiduoP)), 0)

                        End If

                        ' One code is used in every case. Only the quantity differs, captive kWh
                        ' or net kWh, and it matches the kWh used for the value.
                        AdicionaGridItem(intLinha, "0302120010", Trim(codTodescri("0302120010")), dblQuantidade, dblVlrBandeiraP, strDescricao, "S")

                        'monta o ICMS se tiver
                        If CShort(Strings.Left(istrClasse, 1)) = 7 Then dblFatorIcms = 0.85 Else dblFatorIcms = 1


                        'pega o somatório de demanda para enviar para rotina de som
                        dblSomaBase = dblSomaBase + dblVlrBandeiraP

                        'muda os valores na matriz de bases e impostos
                        'bandeira ponta
                        idbl_Ite_Pic(1) = Arredondar((IIf(iblnMicroGeracaoConvenioSefaz, dblVlrBandeiraP, dblVlrBandeiraPCheio) * dblFatorIcms), 2)
                        idbl_Ite_Icm(1) = idbl_Ite_Pic(1)
                        idbl_Bas_Pic(1) = Arredondar(idbl_Ite_Pic(1) / dblAliqPisCofins2, 2)
                        idbl_Bas_Icm(1) = Arredondar(idbl_Bas_Pic(1) / (1 - (idblAliqICMS / 100)), 2)
                        idbl_Vlr_Pis(1) = Arredondar(idbl_Bas_Pic(1) * (idblAliqPIS / 100), 2)
                        idbl_Vlr_Cof(1) = Arredondar(idbl_Bas_Pic(1) * (idblAliqCofins / 100), 2)
                        idbl_Vlr_Icm(1) = Arredondar(idbl_Bas_Icm(1) * (idblAliqICMS / 100), 2)
                        idbl_Ret_Con(1) = idbl_Bas_Icm(1)
                        idbl_Ret_Dem(1) = 0

                        dblTotal += dblVlrBandeiraP

                        If iblnParCativo = True Then
                            'bandeira ponta
                            Item_Fatura = Trim(Item_Fatura & "0302110010?" & Replace(dblCativoP, ",", ".") & "$;")
                        Else
                            ' Tariff codes with "AL" in positions 3-4 report a flag quantity of 0,
                            ' while the amount is still charged.
                            If Mid(txtTA.Text, 3, 2) = "AL" Then
                                Item_Fatura = Trim(Item_Fatura & "0302110010?" & Replace(0, ",", ".") & "$;")
                            Else
                                ' Writes gross peak kWh, not the net quantity shown on the grid
                                ' line.
                                Item_Fatura = Trim(Item_Fatura & "0302110010?" & Replace(dblConsumoP, ",", ".") & "$;")
                            End If
                        End If

                        'bandeira compensada
                        dblVlrCompensadoP = 0
                        If (dblReversoP + dblResiduoP) > 0 Then
                            If (dblReversoP + dblResiduoP) <= dblConsumoP Then
                                ' The flag credit is valued at the flag increment and capped at
                                ' consumption, like the energy credit. Example: 1500 kWh x 0.02 =
                                ' 30.00.
                                dblVlrCompensadoP = Arredondar(((dblReversoP + dblResiduoP) * (idblTarConsumoBan_p - idblTarConsumoSemDesconto_p)), 2)
                            Else
                                dblVlrCompensadoP = Arredondar((dblConsumoP * (idblTarConsumoBan_p - idblTarConsumoSemDesconto_p)), 2)
                            End If
                        End If
                        ' 0302022110 is the flag counterpart of the compensated-energy entry
                        ' 0302022010.
                        Item_Fatura = Trim(Item_Fatura & "0302022110?" & Replace(dblVlrCompensadoP, ",", ".") & "$;")

                    End If

                End If

                'consumo fora de ponta
                If CDbl(IIf(IsNumeric(Me.txtConsumo_FP.Text), Me.txtConsumo_FP.Text, 0)) > 0 Then
                    If iblnParCativo = True Then
                        ' The captive FP kWh are the remainder computed earlier, so captive peak
                        ' plus captive FP always equals the total captive kWh.
                        dblVlrConsumoFp = Truncate(dblCativoFp * (idblTarConsumo_fp), 2)
                        dblVlrLivreFp = Truncate((dblConsumoFp - dblCativoFp) * idblTarConsumoLiv_fp, 2)
                        dblVlrConsumoFpCheio = dblVlrConsumoFp
                    Else
                        ' For FP, microgeneration leaves dblVlrConsumoFp holding raw kWh rather
                        ' than money. When positive, it is replaced by TUSD plus TE before
                        ' anything is totalled.
                        If dblMicroGeracao = 0 Then
                            dblVlrConsumoFp = Truncate((IIf((dblReversoFp + dblResiduoFp <= dblConsumoFp), (dblConsumoFp - (dblReversoFp + dblResiduoFp)), 0) * idblTarConsumo_fp), 2)
                        Else
                            dblVlrConsumoFp = dblConsumoFp
                        End If
                        If dblReversoFp + dblResiduoFp <= dblConsumoFp Then
                            dblDifConsumoFp = Truncate(dblConsumoFp * idblTarConsumo_fp, 2) - Truncate((dblReversoFp + dblResiduoFp) * idblTarConsumo_fp, 2)
                        End If
                        If iblnMicroGeracaoConvenioSefaz = False Then
                            dblVlrConsumoFpCheio = Truncate((dblConsumoFp * idblTarConsumo_fp), 2)
                        Else
                            dblVlrConsumoFpCheio = dblVlrConsumoFp
                        End If
                    End If

                    ' A non-positive FP value still produces zero-value lines in the Else branch
                    ' below.
                    If dblVlrConsumoFp > 0 Then

                        If iblnParCativo = True Then
                            strDescricao = "(" & " " & Truncate(dblCativoFp, 6) & " " & "x" & " " & Arredondar(idblTarConsumo_fp, 5) & " " & ")"
                            dblQuantidade = dblCativoFp
                        Else
                            If dblMicroGeracao = 0 Then
                                strDescricao = "(" & " " & Truncate(IIf((dblReversoFp + dblResiduoFp <= dblConsumoFp), (dblConsumoFp - (dblReversoFp + dblResiduoFp)), 0), 6) & " " & "x" & " " & Arredondar(idblTarConsumo_fp, 5) & " " & ")"
                                dblQuantidade = IIf((dblReversoFp + dblResiduoFp <= dblConsumoFp), (dblConsumoFp - (dblReversoFp + dblResiduoFp)), 0)
                                ' The grid code stays 0302020011. The description switches to
                                ' 0302020061 for tariff 01AL00.
                                AdicionaGridItem(intLinha, "0302020011", Trim(codTodescri(IIf(iblnParCativo, "0302020011", IIf(txtTA.Text = "01AL00", "0302020061", "0302020011")))), dblQuantidade, dblVlrConsumoFp, strDescricao, "S")
                            Else
                                dblVlrTusdFp = Truncate(dblConsumoFp * idblTarConsumo_fp_tusd, 2)
                                dblVlrTeFp = Truncate(dblConsumoFp * idblTarConsumo_fp_te, 2)
                                ' The FP value now holds TUSD plus TE on the full FP kWh. Example:
                                ' 8000 kWh at 0.20 and 0.18 gives 1600.00 + 1440.00 = 3040.00.
                                dblVlrConsumoFp = dblVlrTusdFp + dblVlrTeFp
                                'tusd
                                Item_Fatura = Trim(Item_Fatura & "0302020011?" & Replace(dblVlrConsumoFp, ",", ".") & "$;")
                                strDescricao = "(" & " " & Truncate(dblConsumoFp, 6) & " " & "x" & " " & Arredondar(idblTarConsumo_fp_tusd, 5) & " " & ")"
                                dblQuantidade = dblConsumoFp
                                AdicionaGridItem(intLinha, "0303020092", Trim(codTodescri("0303020092")), dblQuantidade, dblVlrTusdFp, strDescricao, "S")
                                Item_Fatura = Trim(Item_Fatura & "0303010092?" & dblQuantidade & ";")
                                'te
                                strDescricao = "(" & " " & Truncate(dblConsumoFp, 6) & " " & "x" & " " & Arredondar(idblTarConsumo_fp_te, 5) & " " & ")"
                                dblQuantidade = dblConsumoFp
                                AdicionaGridItem(intLinha, "0304020092", Trim(codTodescri("0304020092")), dblQuantidade, dblVlrTeFp, strDescricao, "S")
                                Item_Fatura = Trim(Item_Fatura & "0304010092?" & dblQuantidade & ";")
                            End If
                        End If

                        'monta o ICMS se tiver
                        If CShort(Strings.Left(istrClasse, 1)) = 7 Then dblFatorIcms = 0.85 Else dblFatorIcms = 1

                        'pega o somatório para enviar para rotina de som
                        dblSomaBase = dblSomaBase + dblVlrConsumoFp


                        'muda os valores na matriz de bases e impostos
                        'consumo fora de ponta
                        idbl_Ite_Pic(2) = Arredondar((IIf(iblnMicroGeracaoConvenioSefaz, dblVlrConsumoFp, dblVlrConsumoFpCheio) * dblFatorIcms), 2)
                        idbl_Ite_Icm(2) = idbl_Ite_Pic(2)
                        idbl_Bas_Pic(2) = Arredondar(idbl_Ite_Pic(2) / dblAliqPisCofins2, 2)
                        idbl_Bas_Icm(2) = Arredondar(idbl_Bas_Pic(2) / (1 - (idblAliqICMS / 100)), 2)
                        idbl_Vlr_Pis(2) = Arredondar(idbl_Bas_Pic(2) * (idblAliqPIS / 100), 2)
                        idbl_Vlr_Cof(2) = Arredondar(idbl_Bas_Pic(2) * (idblAliqCofins / 100), 2)
                        idbl_Vlr_Icm(2) = Arredondar(idbl_Bas_Icm(2) * (idblAliqICMS / 100), 2)
                        idbl_Ret_Con(2) = idbl_Bas_Icm(2)
                        idbl_Ret_Dem(2) = 0
                        dblTotal += dblVlrConsumoFp

                        ' These are the FP kWh, reverse and residual entries. The key 0302013011
                        ' written here is written again in the generation section.
                        Item_Fatura = Trim(Item_Fatura & "0302010011?" & Replace(dblConsumoFp, ",", ".") & "$;")
                        Item_Fatura = Trim(Item_Fatura & "0302012011?" & Replace(dblReversoFp, ",", ".") & "$;")
                        Item_Fatura = Trim(Item_Fatura & "0302013011?" & Replace(dblResiduoFp, ",", ".") & "$;")

                        dblVlrCompensadoFp = 0

                        If (dblReversoFp + dblResiduoFp) > 0 Then
                            If (dblReversoFp + dblResiduoFp) <= dblConsumoFp Then
                                dblVlrCompensadoFp = Arredondar(((dblReversoFp + dblResiduoFp) * idblTarConsumo_fp), 2)
                            Else
                                dblVlrCompensadoFp = Arredondar((dblConsumoFp * idblTarConsumo_fp), 2)
                            End If
                        End If
                        Item_Fatura = Trim(Item_Fatura & "0302022011?" & Replace(dblVlrCompensadoFp, ",", ".") & "$;")

                    Else
                        '05-03-2019 / 24-10-2022
                        If dblMicroGeracao = 0 Then
                            ' A zero-value FP line is still added with the net quantity, and
                            ' dblTotal adds that non-positive value. No tax slot is filled, so
                            ' slot 2 stays at zero.
                            AdicionaGridItem(intLinha, "0302020011", Trim(codTodescri("0302020011")), IIf((dblReversoFp + dblResiduoFp <= dblConsumoFp), (dblConsumoFp - (dblReversoFp + dblResiduoFp)), 0), dblVlrConsumoFp, "(" & " " & Truncate(IIf((dblReversoFp + dblResiduoFp <= dblConsumoFp), (dblConsumoFp - (dblReversoFp + dblResiduoFp)), 0), 6) & " " & "x" & " " & Arredondar(idblTarConsumo_fp, 5) & " " & ")", "S")
                            dblTotal += dblVlrConsumoFp

                            Item_Fatura = Trim(Item_Fatura & "0302010011?" & Replace(dblConsumoFp, ",", ".") & "$;")
                            Item_Fatura = Trim(Item_Fatura & "0302012011?" & Replace(dblReversoFp, ",", ".") & "$;")
                            Item_Fatura = Trim(Item_Fatura & "0302013011?" & Replace(dblResiduoFp, ",", ".") & "$;")


                            dblVlrCompensadoFp = 0

                            If (dblReversoFp + dblResiduoFp) > 0 Then
                                If (dblReversoFp + dblResiduoFp) <= dblConsumoFp Then
                                    dblVlrCompensadoFp = Arredondar(((dblReversoFp + dblResiduoFp) * idblTarConsumo_fp), 2)
                                Else
                                    dblVlrCompensadoFp = Arredondar((dblConsumoFp * idblTarConsumo_fp), 2)
                                End If
                            End If
                            Item_Fatura = Trim(Item_Fatura & "0302022011?" & Replace(dblVlrCompensadoFp, ",", ".") & "$;")
                        Else
                            ' With microgeneration and no positive FP value, zero-value TUSD and
                            ' TE lines are added, using the full FP kWh as quantity.
                            dblVlrTusdFp = 0
                            dblVlrTeFp = 0
                            dblVlrConsumoFp = dblVlrTusdFp + dblVlrTeFp
                            'tusd
                            Item_Fatura = Trim(Item_Fatura & "0302020011?" & Replace(dblVlrConsumoFp, ",", ".") & "$;")
                            strDescricao = "(" & " " & Truncate(dblConsumoFp, 6) & " " & "x" & " " & Arredondar(idblTarConsumo_fp_tusd, 5) & " " & ")"
                            dblQuantidade = dblConsumoFp
                            AdicionaGridItem(intLinha, "0303020092", Trim(codTodescri("0303020092")), dblQuantidade, dblVlrTusdFp, strDescricao, "S")
                            Item_Fatura = Trim(Item_Fatura & "0303010092?" & dblQuantidade & ";")
                            'te
                            strDescricao = "(" & " " & Truncate(dblConsumoFp, 6) & " " & "x" & " " & Arredondar(idblTarConsumo_fp_te, 5) & " " & ")"
                            dblQuantidade = dblConsumoFp
                            AdicionaGridItem(intLinha, "0304020092", Trim(codTodescri("0304020092")), dblQuantidade, dblVlrTeFp, strDescricao, "S")
                            Item_Fatura = Trim(Item_Fatura & "0304010092?" & dblQuantidade & ";")
                        End If
                    End If

                End If


                'bandeira fora de ponta
                If CDbl(IIf(IsNumeric(Me.txtConsumo_FP.Text), Me.txtConsumo_FP.Text, 0)) > 0 Then

                    If iblnParCativo = True Then

                        ' The captive FP flag uses the captive FP kWh times the FP flag increment.
                        dblVlrBandeiraFp = Truncate((dblCativoFp * (idblTarConsumoBan_fp - idblTarConsumoSemDesconto_fp)), 2)
                        dblVlrBandeiraFpCheio = dblVlrBandeiraFp

                    Else
                        ' Same net-kWh rule as the peak flag. Example: 6000 net kWh x 0.02 =
                        ' 120.00.
                        dblVlrBandeiraFp = Truncate((IIf((dblReversoFp + dblResiduoFp <= dblConsumoFp), (dblConsumoFp - (dblReversoFp + dblResiduoFp)), 0) * (idblTarConsumoBan_fp - idblTarConsumoSemDesconto_fp)), 2)
                        If dblReversoFp + dblResiduoFp <= dblConsumoFp Then
                            dblDifConsumoFp = dblDifConsumoFp + Truncate(dblConsumoFp * idblTarConsumoBan_fp, 2) - Truncate((dblReversoFp + dblResiduoFp) * idblTarConsumoBan_fp, 2)
                        End If
                        If iblnMicroGeracaoConvenioSefaz = False Then
                            dblVlrBandeiraFpCheio = Truncate(dblConsumoFp * (idblTarConsumoBan_fp - idblTarConsumoSemDesconto_fp), 2)
                        Else
                            dblVlrBandeiraFpCheio = dblVlrBandeiraFp
                        End If
                    End If

                    ' As with peak, a non-positive FP flag value adds nothing.
                    If dblVlrBandeiraFp > 0 Then
                        '07-02-2022
                        If iblnParCativo = True Then
                            strDescricao = " (" & " " & Truncate(dblCativoFp, 6) & " " & "x" & " " & Arredondar(idblTarConsumoBan_fp - idblTarConsumoSemDesconto_fp, 5) & " )"
                            dblQuantidade = dblCativoFp
                        Else
                            strDescricao = " (" & " " & Truncate(IIf((dblReversoFp + dblResiduoFp <= dblConsumoFp), (dblConsumoFp - (dblReversoFp + dblResiduoFp)), 0), 6) & " " & "x" & " " & Arredondar(idblTarConsumoBan_fp - idblTarConsumoSemDesconto_fp, 5) & " )"
                            dblQuantidade = IIf((dblReversoFp + dblResiduoFp <= dblConsumoFp), (dblConsumoFp - (dblReversoFp + dblResiduoFp)), 0)
                        End If

                        AdicionaGridItem(intLinha, "0302120011", Trim(codTodescri("0302120011")), dblQuantidade, dblVlrBandeiraFp, strDescricao, "S")

                        'monta o ICMS se tiver
                        If CShort(Strings.Left(istrClasse, 1)) = 7 Then dblFatorIcms = 0.85 Else dblFatorIcms = 1

                        'pega o somatório de demanda para enviar para rotina de som
                        dblSomaBase = dblSomaBase + dblVlrBandeiraFp

                        'muda os valores na matriz de bases e impostos
                        'bandeira fora de ponta
                        idbl_Ite_Pic(3) = Arredondar((IIf(iblnMicroGeracaoConvenioSefaz, dblVlrBandeiraFp, dblVlrBandeiraFpCheio) * dblFatorIcms), 2)
                        idbl_Ite_Icm(3) = idbl_Ite_Pic(3)
                        idbl_Bas_Pic(3) = Arredondar(idbl_Ite_Pic(3) / dblAliqPisCofins2, 2)
                        idbl_Bas_Icm(3) = Arredondar(idbl_Bas_Pic(3) / (1 - (idblAliqICMS / 100)), 2)
                        idbl_Vlr_Pis(3) = Arredondar(idbl_Bas_Pic(3) * (idblAliqPIS / 100), 2)
                        idbl_Vlr_Cof(3) = Arredondar(idbl_Bas_Pic(3) * (idblAliqCofins / 100), 2)
                        idbl_Vlr_Icm(3) = Arredondar(idbl_Bas_Icm(3) * (idblAliqICMS / 100), 2)

                        idbl_Ret_Con(3) = idbl_Bas_Icm(3)
                        idbl_Ret_Dem(3) = 0

                        dblTotal += dblVlrBandeiraFp

                        If iblnParCativo = True Then
                            ' The captive entry reports captive FP kWh. The non-captive entry
                            ' reports gross FP kWh, or 0 for AL tariff codes.
                            Item_Fatura = Trim(Item_Fatura & "0302110011?" & Replace(dblCativoFp, ",", ".") & "$;")
                        Else
                            If Mid(txtTA.Text, 3, 2) = "AL" Then
                                Item_Fatura = Trim(Item_Fatura & "0302110011?" & Replace(0, ",", ".") & "$;")
                            Else
                                Item_Fatura = Trim(Item_Fatura & "0302110011?" & Replace(dblConsumoFp, ",", ".") & "$;")
                            End If
                        End If


                        dblVlrCompensadoFp = 0

                        If (dblReversoFp + dblResiduoFp) > 0 Then
                            If (dblReversoFp + dblResiduoFp) <= dblConsumoFp Then
                                dblVlrCompensadoFp = Arredondar(((dblReversoFp + dblResiduoFp) * (idblTarConsumoBan_fp - idblTarConsumoSemDesconto_fp)), 2)
                            Else
                                dblVlrCompensadoFp = Arredondar((dblConsumoFp * (idblTarConsumoBan_fp - idblTarConsumoSemDesconto_fp)), 2)
                            End If
                        End If
                        ' 0302022111 carries the FP flag credit.
                        Item_Fatura = Trim(Item_Fatura & "0302022111?" & Replace(dblVlrCompensadoFp, ",", ".") & "$;")

                    End If

                End If

                ' The distributed-generation credit is priced only when micro_geracao is exactly
                ' 1.
                If dblMicroGeracao = 1 Then

                    'PERFIL REVERSO
                    strSql = ""
                    ' Zone, book and account here come from the consumer row, not from the text
                    ' boxes.
                    strSql = strSql & "SELECT * "
                    strSql = strSql & " FROM `gd_tipo` "
                    strSql = strSql & " WHERE `zona` = '" & Replace(strZona, "'", "''") & "'"
                    strSql = strSql & " AND `livro` = '" & Replace(strLivro, "'", "''") & "'"
                    strSql = strSql & " AND `conta` = '" & Replace(strConta, "'", "''") & "'"
                    entAtualiza.QUERY_NAME = strSql
                    dtAux = repAtualiza.Consultar(entAtualiza)
                    ' When several gd_tipo rows match, the last row's perfil wins. A blank perfil
                    ' fails the conversion to Integer and ends in the Catch.
                    If dtAux.Rows.Count > 0 Then
                        For Each drw As DataRow In dtAux.Rows
                            ' Profiles 1 and 2 read the gd1 and gd2 columns. Any other value reads
                            ' the gd3 columns.
                            intPerfilGD = Trim(IIf(IsDBNull(drw("perfil")), "", drw("perfil")))
                        Next
                    Else
                        ' With no gd_tipo row for the account, profile 1 is used.
                        intPerfilGD = 1
                    End If
                    dtAux = Nothing

                    ' Takes characters 3-4 of the tariff code, so 01AV00 yields AV.
                    strSubgrupo = Mid(txtTA.Text, 3, 2)
                    ' Tariff code AV maps to subgroup A4, and every other code maps to A3.
                    If strSubgrupo = "AV" Then
                        strSubgrupo = "A4"
                    Else
                        strSubgrupo = "A3"
                    End If


                    ' Loads every tarifa_gd row whose num contains the subgroup text, ordered by
                    ' num. Only rows matching one of the posto and num pairs below change a
                    ' discount, so all other discounts keep their values from before this section.
                    strSql = ""
                    strSql = strSql & "SELECT * "
                    strSql = strSql & " FROM `tarifa_gd` "
                    strSql = strSql & " WHERE num LIKE ""%" & strSubgrupo & "%"" "
                    strSql = strSql & " ORDER BY `num`"
                    entAtualiza.QUERY_NAME = strSql
                    dtAux = repAtualiza.Consultar(entAtualiza)
                    If dtAux.Rows.Count > 0 Then
                        For Each drw As DataRow In dtAux.Rows
                            ' Each row sets a discount only when both posto and num match. Rows
                            ' that match neither leave the discounts as they were.
                            If drw("posto") = "P" Then
                                If intPerfilGD = 1 Then
                                    If drw("num") = "02A4011101" Then
                                        ' tarifa_gd holds percentages, so 85 becomes the fraction
                                        ' 0.85, which is multiplied into the TUSD or TE tariff.
                                        idblDescontoGD_p_tusd = Trim(IIf(IsDBNull(drw("valor_gd1_tusd")), "", drw("valor_gd1_tusd"))) / 100
                                    ElseIf drw("num") = "02A4011102" Then
                                        idblDescontoGD_p_te = Trim(IIf(IsDBNull(drw("valor_gd1_te")), "", drw("valor_gd1_te"))) / 100
                                    End If
                                ElseIf intPerfilGD = 2 Then
                                    If drw("num") = "02A4011101" Then
                                        idblDescontoGD_p_tusd = Trim(IIf(IsDBNull(drw("valor_gd2_tusd")), "", drw("valor_gd2_tusd"))) / 100
                                    ElseIf drw("num") = "02A4011102" Then
                                        idblDescontoGD_p_te = Trim(IIf(IsDBNull(drw("valor_gd2_te")), "", drw("valor_gd2_te"))) / 100
                                    End If
                                Else
                                    If drw("num") = "02A4011101" Then
                                        idblDescontoGD_p_tusd = Trim(IIf(IsDBNull(drw("valor_gd3_tusd")), "", drw("valor_gd3_tusd"))) / 100
                                    ElseIf drw("num") = "02A4011102" Then
                                        idblDescontoGD_p_te = Trim(IIf(IsDBNull(drw("valor_gd3_te")), "", drw("valor_gd3_te"))) / 100
                                    End If
                                End If
                            ElseIf drw("posto") = "FP" Then
                                ' The FP rows mirror the peak rows, reading nums ending in 03 and
                                ' 04 into the FP TUSD and TE discounts.
                                If intPerfilGD = 1 Then
                                    If drw("num") = "02A4011103" Then
                                        idblDescontoGD_fp_tusd = Trim(IIf(IsDBNull(drw("valor_gd1_tusd")), "", drw("valor_gd1_tusd"))) / 100
                                    ElseIf drw("num") = "02A4011104" Then
                                        idblDescontoGD_fp_te = Trim(IIf(IsDBNull(drw("valor_gd1_te")), "", drw("valor_gd1_te"))) / 100
                                    End If
                                ElseIf intPerfilGD = 2 Then
                                    If drw("num") = "02A4011103" Then
                                        idblDescontoGD_fp_tusd = Trim(IIf(IsDBNull(drw("valor_gd2_tusd")), "", drw("valor_gd2_tusd"))) / 100
                                    ElseIf drw("num") = "02A4011104" Then
                                        idblDescontoGD_fp_te = Trim(IIf(IsDBNull(drw("valor_gd2_te")), "", drw("valor_gd2_te"))) / 100
                                    End If
                                Else
                                    If drw("num") = "02A4011103" Then
                                        idblDescontoGD_fp_tusd = Trim(IIf(IsDBNull(drw("valor_gd3_tusd")), "", drw("valor_gd3_tusd"))) / 100
                                    ElseIf drw("num") = "02A4011104" Then
                                        idblDescontoGD_fp_te = Trim(IIf(IsDBNull(drw("valor_gd3_te")), "", drw("valor_gd3_te"))) / 100
                                    End If
                                End If
                            End If
                        Next
                    End If
                    dtAux = Nothing
                    'calcula gd ponta
                    If dblReversoP + dblResiduoP > 0 Then
                        ' Excess is the credit beyond consumption, otherwise 0. Example: a credit
                        ' of 6000 against 5000 kWh gives an excess of 1000, and the credit line is
                        ' valued on 5000 kWh.
                        dblExcedenteP = Arredondar(IIf((dblReversoP + dblResiduoP <= dblConsumoP), 0, (dblReversoP + dblResiduoP - dblConsumoP)), 2)
                        ' With no excess, the credit kWh are valued. With an excess, only
                        ' consumption is valued, so the credit never exceeds consumption times the
                        ' discounted tariff.
                        If dblExcedenteP = 0 Then
                            strDescTusd = "(" & " " & Truncate(dblReversoP + dblResiduoP, 6) & " " & "x" & " " & Arredondar((idblTarConsumo_p_tusd * idblDescontoGD_p_tusd), 5) & " " & ")"
                            dblQuantidade = dblReversoP + dblResiduoP
                            ' Example: 4000 kWh x (0.30 x 0.85 = 0.255) = 1020.00, which is then
                            ' booked as -1020.00.
                            dblVlrTusdP = Truncate(((dblReversoP + dblResiduoP) * (idblTarConsumo_p_tusd * idblDescontoGD_p_tusd)), 2)
                            ' The credit lines are negative and are added straight to dblTotal. No
                            ' tax slot is touched, so the tax bases above stay on gross
                            ' consumption.
                            dblVlrTusdP = dblVlrTusdP * -1
                        Else
                            strDescTusd = "(" & " " & Truncate(dblConsumoP, 6) & " " & "x" & " " & Arredondar((idblTarConsumo_p_tusd * idblDescontoGD_p_tusd), 5) & " " & ")"
                            dblQuantidade = dblConsumoP
                            dblVlrTusdP = Truncate((dblConsumoP * (idblTarConsumo_p_tusd * idblDescontoGD_p_tusd)), 2)
                            dblVlrTusdP = dblVlrTusdP * -1
                        End If
                        ' The negative TUSD credit goes to the grid under 0313020091, with the
                        ' credit kWh or the consumption as quantity.
                        AdicionaGridItem(intLinha, "0313020091", Trim(codTodescri("0313020091")), dblQuantidade, dblVlrTusdP, strDescTusd, "S")
                        Item_Fatura = Trim(Item_Fatura & "0313010091?" & dblQuantidade & ";")
                        ' The discount fraction is written back as a percentage, for example 0.85
                        ' becomes 85.
                        Item_Fatura = Trim(Item_Fatura & "02" & strSubgrupo & "011101?" & CStr(idblDescontoGD_p_tusd * 100) & ";")

                        ' The negative credit lowers dblTotal directly.
                        dblTotal += dblVlrTusdP

                        ' The TE credit follows the same excess rule, using the TE tariff and the
                        ' TE discount.
                        If dblExcedenteP = 0 Then
                            strDescTe = "(" & " " & Truncate(dblReversoP + dblResiduoP, 6) & " " & "x" & " " & Arredondar((idblTarConsumo_p_te * idblDescontoGD_p_te), 5) & " " & ")"
                            dblQuantidade = dblReversoP + dblResiduoP
                            dblVlrTeP = Truncate(((dblReversoP + dblResiduoP) * (idblTarConsumo_p_te * idblDescontoGD_p_te)), 2)
                            dblVlrTeP = dblVlrTeP * -1
                        Else
                            strDescTe = "(" & " " & Truncate(dblConsumoP, 6) & " " & "x" & " " & Arredondar((idblTarConsumo_p_te * idblDescontoGD_p_te), 5) & " " & ")"
                            dblQuantidade = dblConsumoP
                            dblVlrTeP = Truncate((dblConsumoP * (idblTarConsumo_p_te * idblDescontoGD_p_te)), 2)
                            dblVlrTeP = dblVlrTeP * -1
                        End If
                        AdicionaGridItem(intLinha, "0314020091", Trim(codTodescri("0314020091")), dblQuantidade, dblVlrTeP, strDescTe, "S")
                        Item_Fatura = Trim(Item_Fatura & "0314010091?" & dblQuantidade & ";")
                        ' The key is built from the subgroup, for example 02A4011102 for subgroup
                        ' A4. It holds the TE discount as a percentage.
                        Item_Fatura = Trim(Item_Fatura & "02" & strSubgrupo & "011102?" & CStr(idblDescontoGD_p_te * 100) & ";")

                        dblTotal += dblVlrTeP

                    End If

                    'calcula fora de ponta
                    If dblReversoFp + dblResiduoFp > 0 Then
                        ' The FP excess is kept for the Item_Fatura entry at 951 and for SalvaGD.
                        dblExcedenteFp = Arredondar(IIf((dblReversoFp + dblResiduoFp <= dblConsumoFp), 0, (dblReversoFp + dblResiduoFp - dblConsumoFp)), 2)

                        ' FP always values the full credit kWh, even when they exceed FP
                        ' consumption. dblExcedenteFp does not change the amount.
                        strDescTusd = "(" & " " & Truncate(dblReversoFp + dblResiduoFp, 6) & " " & "x" & " " & Arredondar((idblTarConsumo_fp_tusd * idblDescontoGD_fp_tusd), 5) & " " & ")"
                        dblQuantidade = dblReversoFp + dblResiduoFp
                        dblVlrTusdFp = Truncate(((dblReversoFp + dblResiduoFp) * (idblTarConsumo_fp_tusd * idblDescontoGD_fp_tusd)), 2)
                        dblVlrTusdFp = dblVlrTusdFp * -1
                        AdicionaGridItem(intLinha, "0313020092", Trim(codTodescri("0313020092")), dblQuantidade, dblVlrTusdFp, strDescTusd, "S")
                        Item_Fatura = Trim(Item_Fatura & "0313010092?" & dblQuantidade & ";")
                        Item_Fatura = Trim(Item_Fatura & "02" & strSubgrupo & "011103?" & CStr(idblDescontoGD_fp_tusd * 100) & ";")

                        dblTotal += dblVlrTusdFp

                        strDescTe = "(" & " " & Truncate(dblReversoFp + dblResiduoFp, 6) & " " & "x" & " " & Arredondar((idblTarConsumo_fp_te * idblDescontoGD_fp_te), 5) & " " & ")"
                        dblQuantidade = dblReversoFp + dblResiduoFp
                        dblVlrTeFp = Truncate(((dblReversoFp + dblResiduoFp) * (idblTarConsumo_fp_te * idblDescontoGD_fp_te)), 2)
                        dblVlrTeFp = dblVlrTeFp * -1
                        AdicionaGridItem(intLinha, "0314020092", Trim(codTodescri("0314020092")), dblQuantidade, dblVlrTeFp, strDescTe, "S")
                        Item_Fatura = Trim(Item_Fatura & "0314010092?" & dblQuantidade & ";")
                        Item_Fatura = Trim(Item_Fatura & "02" & strSubgrupo & "011104?" & CStr(idblDescontoGD_fp_te * 100) & ";")

                        dblTotal += dblVlrTeFp

                    End If
                    ' 0302021001 gets only the FP residual. 0302013011 may already hold the FP
                    ' residual from the FP consumption block, so the string can carry this key
                    ' twice; this entry holds the peak plus FP excess.
                    Item_Fatura = Trim(Item_Fatura & "0302021001?" & CStr(dblResiduoFp) & ";")
                    Item_Fatura = Trim(Item_Fatura & "0302013011?" & CStr(dblExcedenteP + dblExcedenteFp) & ";")
                    ' 0315010090 records which GD profile priced the credit.
                    Item_Fatura = Trim(Item_Fatura & "0315010090?" & CStr(intPerfilGD) & ";")

                    ' Both date arguments are the first day of the billing month, built from
                    ' txtMesAno.
                    SalvaGD(strZona, strLivro, strConta, intConsId, intId, Arredondar(dblConsumoP, 2), Arredondar(dblConsumoFp, 2), Arredondar(dblReversoP, 2), Arredondar(dblReversoFp, 2), CDate("01/" & txtMesAno.Text), CDate("01/" & txtMesAno.Text), Arredondar(dblReversoP + dblResiduoP, 2), Arredondar(dblReversoFp + dblResiduoFp, 2), 0, 0, 0, dblExcedenteFp, 1, dblResiduoFp)

                End If


                If iblnParCativo = True Then

                    ' dblVlrLivreP is set only in the captive branch of peak consumption, which
                    ' needs a positive peak box. Otherwise it stays 0 and no free line is added.
                    If dblVlrLivreP > 0 Then
                        ' The free peak line uses code 0302020060, with measured minus captive kWh
                        ' as quantity.
                        AdicionaGridItem(intLinha, "0302020060", Trim(codTodescri("0302020060")), dblConsumoP - dblCativoP, dblVlrLivreP, "(" & " " & Truncate(dblConsumoP - dblCativoP, 6) & " " & "x" & " " & Arredondar(idblTarConsumoLiv_p, 5) & " " & ")", "S")
                        'monta o ICMS se tiver
                        If CShort(Strings.Left(istrClasse, 1)) = 7 Then dblFatorIcms = 0.85 Else dblFatorIcms = 1
                        'pega o somatório de demanda para enviar para rotina de som
                        dblSomaBase = dblSomaBase + dblVlrLivreP

                        ' The free part has no net/gross split. Its own value, with the class 7
                        ' factor, is taxed in slot 4.
                        idbl_Ite_Pic(4) = Arredondar(dblVlrLivreP * dblFatorIcms, 2)
                        idbl_Ite_Icm(4) = idbl_Ite_Pic(4)
                        idbl_Bas_Pic(4) = Arredondar(idbl_Ite_Pic(4) / dblAliqPisCofins2, 2)
                        idbl_Bas_Icm(4) = Arredondar(idbl_Bas_Pic(4) / (1 - (idblAliqICMS / 100)), 2)
                        idbl_Vlr_Pis(4) = Arredondar(idbl_Bas_Pic(4) * (idblAliqPIS / 100), 2)
                        idbl_Vlr_Cof(4) = Arredondar(idbl_Bas_Pic(4) * (idblAliqCofins / 100), 2)
                        idbl_Vlr_Icm(4) = Arredondar(idbl_Bas_Icm(4) * (idblAliqICMS / 100), 2)
                        idbl_Ret_Con(4) = idbl_Bas_Icm(4)
                        idbl_Ret_Dem(4) = 0

                        dblTotal += dblVlrLivreP

                        ' 0302010060 records the free-market peak kWh.
                        Item_Fatura = Trim(Item_Fatura & "0302010060?" & Replace(dblConsumoP - dblCativoP, ",", ".") & "$;")

                    End If

                    If dblVlrLivreFp > 0 Then
                        ' The FP free line uses code 0302020061 and slot 5, with FP minus captive
                        ' FP kWh as quantity.
                        AdicionaGridItem(intLinha, "0302020061", Trim(codTodescri("0302020061")), dblConsumoFp - dblCativoFp, dblVlrLivreFp, "(" & " " & Truncate(dblConsumoFp - dblCativoFp, 6) & " " & "x" & " " & Arredondar(idblTarConsumoLiv_fp, 5) & " " & ")", "S")
                        'monta o ICMS se tiver
                        If CShort(Strings.Left(istrClasse, 1)) = 7 Then dblFatorIcms = 0.85 Else dblFatorIcms = 1
                        'pega o somatório de demanda para enviar para rotina de som
                        dblSomaBase = dblSomaBase + dblVlrLivreFp

                        idbl_Ite_Pic(5) = Arredondar(dblVlrLivreFp * dblFatorIcms, 2)
                        idbl_Ite_Icm(5) = idbl_Ite_Pic(5)
                        idbl_Bas_Pic(5) = Arredondar(idbl_Ite_Pic(5) / dblAliqPisCofins2, 2)
                        idbl_Bas_Icm(5) = Arredondar(idbl_Bas_Pic(5) / (1 - (idblAliqICMS / 100)), 2)
                        idbl_Vlr_Pis(5) = Arredondar(idbl_Bas_Pic(5) * (idblAliqPIS / 100), 2)
                        idbl_Vlr_Cof(5) = Arredondar(idbl_Bas_Pic(5) * (idblAliqCofins / 100), 2)
                        idbl_Vlr_Icm(5) = Arredondar(idbl_Bas_Icm(5) * (idblAliqICMS / 100), 2)
                        idbl_Ret_Con(5) = idbl_Bas_Icm(5)
                        idbl_Ret_Dem(5) = 0

                        dblTotal += dblVlrLivreFp

                        Item_Fatura = Trim(Item_Fatura & "0302010061?" & Replace(dblConsumoFp - dblCativoFp, ",", ".") & "$;")

                    End If

                End If

                'somente a demanda de ponta K.W 
                If iintTipoTarifa = 2 Then
                    ' Only tariff type 2 bills peak demand; for other types the peak demand values
                    ' stay 0 and only the FP block bills demand. The box is converted without a
                    ' numeric check, so empty text ends in the Catch.
                    dblDemandaLidaP = txtDemanda_p.Text
                    ' Peak demand is scaled by the kW constant only. The final factor is not
                    ' applied to it, unlike FP demand.
                    If dblConstKwP > 0 Then dblDemandaLidaP = dblDemandaLidaP * dblConstKwP
                    dblDifDemandaP = 0
                    ' A zero contract skips every comparison. The read is billed alone, with no
                    ' difference and no overrun.
                    If dblDemContrP > 0 Then
                        If iblnPeriodoTeste = True And CStr(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) >= VB6.Format(idteIniPeriodoTeste, "yyyyMM") And CStr(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) <= VB6.Format(idteFimPeriodoTeste, "yyyyMM") And dblDemContrPAtual <> dblDemContrPAnt Then
                            ' In a test period dblDemContrP already holds the previous contract
                            ' (see 270). The overrun limit is the new contract, plus the
                            ' percentage of the old one, plus 30% of the increase. Example with an
                            ' old contract of 400, a new one of 600 and 5%: 600 + 20 + 60 = 680.
                            If dblDemandaLidaP > dblDemContrPAtual + (dblDemContrP * (dblPercUltrapP / 100)) + ((dblDemContrPAtual - dblDemContrP) * 0.3) Then
                                ' Overrun is measured from the previous contract held in
                                ' dblDemContrP. Example: a read of 700 over a previous contract of
                                ' 400 gives 300 kW of overrun, billed on top of the 700.
                                dblUltrapassagemP = dblDemandaLidaP - dblDemContrP
                                dblDemandaFatP = dblDemandaLidaP
                                dblDifDemandaP = 0
                            Else
                                ' Within the limit nothing extra is billed. Example: a read of 650
                                ' against a limit of 680 bills 650 only.
                                dblUltrapassagemP = 0
                                dblDemandaFatP = dblDemandaLidaP
                                dblDifDemandaP = 0
                            End If
                            ' This check runs after the overrun test and overrides it. A read
                            ' below the previous contract bills the read value plus the gap to the
                            ' previous contract as a difference, and no overrun. Example: previous
                            ' 400, read 350 gives a difference of 50.
                            If dblDemandaLidaP < dblDemContrPAnt Then
                                dblUltrapassagemP = 0
                                dblDemandaFatP = dblDemandaLidaP
                                dblDifDemandaP = dblDemContrPAnt - dblDemandaLidaP
                            End If
                        Else
                            If dblDemandaLidaP > dblDemContrP Then
                                ' Outside the test period there is a tolerance band. With a
                                ' contract of 500 and 5%, the limit is 525. A read of 520 bills
                                ' 520 with no overrun; a read of 530 bills 530 plus 30 kW of
                                ' overrun at idblTarDemUltra_p.
                                If dblDemandaLidaP <= dblDemContrP * (dblPercUltrapP / 100 + 1) Then
                                    dblDemandaFatP = dblDemandaLidaP
                                    dblUltrapassagemP = 0
                                    dblDifDemandaP = 0
                                Else
                                    dblUltrapassagemP = dblDemandaLidaP - dblDemContrP
                                    dblDemandaFatP = dblDemandaLidaP
                                    dblDifDemandaP = 0
                                End If
                            Else
                                ' A read below contract bills the read value, and the shortfall
                                ' goes on a separate difference line at the same tariff. For peak,
                                ' a read of zero does not create a difference.
                                If dblDemandaLidaP < dblDemContrP And dblDemandaLidaP > 0 Then
                                    dblDemandaFatP = dblDemandaLidaP
                                    dblUltrapassagemP = 0
                                    dblDifDemandaP = dblDemContrP - dblDemandaLidaP
                                Else
                                    ' Reached when the read equals the contract or is zero. A zero
                                    ' read bills nothing and leaves no difference.
                                    dblDemandaFatP = dblDemandaLidaP
                                    dblUltrapassagemP = 0
                                    dblDifDemandaP = 0
                                End If
                            End If
                        End If
                    Else
                        dblUltrapassagemP = 0
                        dblDifDemandaP = 0
                        dblDemandaFatP = dblDemandaLidaP
                    End If

                    ' Demand is always billed on the read value, not on the contract. With a
                    ' contract of 500 and a read of 420, the bill shows 420 x idblTarDemanda_p
                    ' plus a difference line of 80 x idblTarDemanda_p.
                    dblVlrDemandaP = Truncate(dblDemandaFatP * idblTarDemanda_p, 2)
                    ' The difference is priced at the normal demand tariff. Example: 80 kW x 20.00
                    ' = 1600.00.
                    If dblDifDemandaP > 0 Then
                        dblVlrDifDemandaP = Truncate(dblDifDemandaP * idblTarDemanda_p, 2)
                    Else
                        dblVlrDifDemandaP = 0
                    End If

                    ' A zero read skips the demand line and its entries even when the contract is
                    ' positive. Outside the test period no difference arises either, so nothing is
                    ' billed for peak demand.
                    If dblVlrDemandaP > 0 Then
                        AdicionaGridItem(intLinha, "0302020021", Trim(codTodescri("0302020021")), dblDemandaFatP, dblVlrDemandaP, "(" & " " & Truncate(dblDemandaFatP, 6) & " " & "x" & " " & Arredondar(idblTarDemanda_p, 5) & " " & ")", "S")
                        'monta o ICMS se tiver
                        If CShort(Strings.Left(istrClasse, 1)) = 7 Then dblFatorIcms = 0.85 Else dblFatorIcms = 1

                        ' strIsentoBcDem was trimmed and upper-cased at 285. Any value other than
                        ' "N", including an empty non-null field, takes the exempt branch. There
                        ' ICMS is zero and Ret_Dem receives the PIS/COFINS base instead of the
                        ' ICMS base.
                        If strIsentoBcDem = "N" Then
                            'pega o somatório de demanda para enviar para rotina de som
                            dblSomaBase = dblSomaBase + dblVlrDemandaP

                            ' For non-exempt demand, both gross-ups apply. The ICMS base goes to
                            ' Ret_Dem, which counts it as demand for the withholdings.
                            idbl_Ite_Pic(6) = Arredondar((dblVlrDemandaP * dblFatorIcms), 2)
                            idbl_Ite_Icm(6) = idbl_Ite_Pic(6)
                            idbl_Bas_Pic(6) = Arredondar(idbl_Ite_Pic(6) / dblAliqPisCofins2, 2)
                            idbl_Bas_Icm(6) = Arredondar(idbl_Bas_Pic(6) / (1 - (idblAliqICMS / 100)), 2)
                            idbl_Vlr_Pis(6) = Arredondar(idbl_Bas_Pic(6) * (idblAliqPIS / 100), 2)
                            idbl_Vlr_Cof(6) = Arredondar(idbl_Bas_Pic(6) * (idblAliqCofins / 100), 2)
                            idbl_Vlr_Icm(6) = Arredondar(idbl_Bas_Icm(6) * (idblAliqICMS / 100), 2)
                            idbl_Ret_Con(6) = 0
                            idbl_Ret_Dem(6) = idbl_Bas_Icm(6)

                        Else
                            'pega o somatório de demanda para enviar para rotina de som
                            dblSomaBase = dblSomaBase + dblVlrDemandaP

                            ' For exempt demand, only the PIS/COFINS gross-up applies. The
                            ' PIS/COFINS base is recorded in Ret_Dem instead.
                            idbl_Ite_Pic(6) = Arredondar((dblVlrDemandaP * dblFatorIcms), 2)
                            idbl_Ite_Icm(6) = idbl_Ite_Pic(6)
                            idbl_Bas_Pic(6) = Arredondar(idbl_Ite_Pic(6) / dblAliqPisCofins2, 2)
                            idbl_Bas_Icm(6) = 0
                            idbl_Vlr_Pis(6) = Arredondar(idbl_Bas_Pic(6) * (idblAliqPIS / 100), 2)
                            idbl_Vlr_Cof(6) = Arredondar(idbl_Bas_Pic(6) * (idblAliqCofins / 100), 2)
                            idbl_Vlr_Icm(6) = 0
                            idbl_Ret_Con(6) = 0
                            idbl_Ret_Dem(6) = idbl_Bas_Pic(6)
                        End If

                        'totaliza fatura
                        dblTotal += dblVlrDemandaP

                        ' The reported demand is the billed demand when it is above the contract.
                        ' Otherwise the current contract value is reported.
                        If dblDemandaFatP > dblDemContrP Then
                            Item_Fatura = Trim(Item_Fatura & "0302010021?" & Replace(dblDemandaFatP, ",", ".") & "$;")
                        Else
                            Item_Fatura = Trim(Item_Fatura & "0302010021?" & Replace(dblDemContrPAtual, ",", ".") & "$;")
                        End If

                        ' 0302010019 always records the read peak demand.
                        Item_Fatura = Trim(Item_Fatura & "0302010019?" & Replace(dblDemandaLidaP, ",", ".") & "$;")
                        ' In the test period, both the new contract (0302010020) and the previous
                        ' one (0302010030) are written. Otherwise only the billed contract is
                        ' written.
                        If iblnPeriodoTeste = True And CStr(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) >= VB6.Format(idteIniPeriodoTeste, "yyyyMM") And CStr(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) <= VB6.Format(idteFimPeriodoTeste, "yyyyMM") And dblDemContrPAtual <> dblDemContrPAnt Then
                            Item_Fatura = Trim(Item_Fatura & "0302010020?" & Replace(dblDemContrPAtual, ",", ".") & "$;")
                            Item_Fatura = Trim(Item_Fatura & "0302010030?" & Replace(dblDemContrPAnt, ",", ".") & "$;")
                        Else
                            Item_Fatura = Trim(Item_Fatura & "0302010020?" & Replace(dblDemContrP, ",", ".") & "$;")
                        End If
                    End If

                    ' The difference line adds to dblSomaBase but, unlike demand, never carries
                    ' ICMS, whatever the exemption flag says.
                    If dblVlrDifDemandaP > 0 Then
                        AdicionaGridItem(intLinha, "0302020121", codTodescri("0302020121"), dblDifDemandaP, dblVlrDifDemandaP, "(" & " " & Truncate(dblDifDemandaP, 6) & " " & "x" & " " & Arredondar(idblTarDemanda_p, 5) & " " & ")", "S")
                        'pega o somatório de demanda para enviar para rotina de som
                        dblSomaBase = dblSomaBase + dblVlrDifDemandaP

                        ' The contracted-demand difference skips the class 7 factor. It carries no
                        ' ICMS, is grossed up for PIS/COFINS only, and is counted as demand in
                        ' Ret_Dem.
                        idbl_Ite_Pic(7) = dblVlrDifDemandaP
                        idbl_Ite_Icm(7) = 0
                        idbl_Bas_Pic(7) = Arredondar(idbl_Ite_Pic(7) / dblAliqPisCofins2, 2)
                        idbl_Bas_Icm(7) = 0
                        idbl_Vlr_Pis(7) = Arredondar(idbl_Bas_Pic(7) * (idblAliqPIS / 100), 2)
                        idbl_Vlr_Cof(7) = Arredondar(idbl_Bas_Pic(7) * (idblAliqCofins / 100), 2)
                        idbl_Vlr_Icm(7) = 0
                        idbl_Ret_Con(7) = 0
                        idbl_Ret_Dem(7) = idbl_Bas_Pic(7)

                        'totaliza fatura
                        dblTotal += dblVlrDifDemandaP

                        Item_Fatura = Trim(Item_Fatura & "0302010121?" & Replace(dblDifDemandaP, ",", ".") & "$;")

                    End If

                    If dblUltrapassagemP > 0 Then
                        ' Overrun uses its own tariff. Example: 30 kW x 40.00 = 1200.00.
                        dblVlrUltrapassagemP = Truncate(dblUltrapassagemP * idblTarDemUltra_p, 2)
                        AdicionaGridItem(intLinha, "0302020022", codTodescri("0302020022"), dblUltrapassagemP, dblVlrUltrapassagemP, "(" & " " & Truncate(dblUltrapassagemP, 6) & " " & "x" & " " & Arredondar(idblTarDemUltra_p, 5) & " " & ")", "S")
                        'monta o ICMS se tiver
                        If CShort(Strings.Left(istrClasse, 1)) = 7 Then dblFatorIcms = 0.85 Else dblFatorIcms = 1

                        ' Overrun follows the same exemption split as demand and is counted in
                        ' Ret_Dem.
                        If strIsentoBcDem = "N" Then
                            'pega o somatório de demanda para enviar para rotina de som
                            dblSomaBase = dblSomaBase + dblVlrUltrapassagemP

                            idbl_Ite_Pic(8) = Arredondar((dblVlrUltrapassagemP * dblFatorIcms), 2)
                            idbl_Ite_Icm(8) = idbl_Ite_Pic(8)
                            idbl_Bas_Pic(8) = Arredondar(idbl_Ite_Pic(8) / dblAliqPisCofins2, 2)
                            idbl_Bas_Icm(8) = Arredondar(idbl_Bas_Pic(8) / (1 - (idblAliqICMS / 100)), 2)
                            idbl_Vlr_Pis(8) = Arredondar(idbl_Bas_Pic(8) * (idblAliqPIS / 100), 2)
                            idbl_Vlr_Cof(8) = Arredondar(idbl_Bas_Pic(8) * (idblAliqCofins / 100), 2)
                            idbl_Vlr_Icm(8) = Arredondar(idbl_Bas_Icm(8) * (idblAliqICMS / 100), 2)
                            idbl_Ret_Con(8) = 0
                            idbl_Ret_Dem(8) = idbl_Bas_Icm(8)

                        Else

                            'pega o somatório de demanda para enviar para rotina de som
                            dblSomaBase = dblSomaBase + dblVlrUltrapassagemP

                            idbl_Ite_Pic(8) = Arredondar((dblVlrUltrapassagemP * dblFatorIcms), 2)
                            idbl_Ite_Icm(8) = idbl_Ite_Pic(8)
                            idbl_Bas_Pic(8) = Arredondar(idbl_Ite_Pic(8) / dblAliqPisCofins2, 2)
                            idbl_Bas_Icm(8) = 0
                            idbl_Vlr_Pis(8) = Arredondar(idbl_Bas_Pic(8) * (idblAliqPIS / 100), 2)
                            idbl_Vlr_Cof(8) = Arredondar(idbl_Bas_Pic(8) * (idblAliqCofins / 100), 2)
                            idbl_Vlr_Icm(8) = 0
                            idbl_Ret_Con(8) = 0
                            idbl_Ret_Dem(8) = idbl_Bas_Pic(8)
                        End If

                        'totaliza fatura
                        dblTotal += dblVlrUltrapassagemP

                        ' 0302010022 records the peak overrun in kW.
                        Item_Fatura = Trim(Item_Fatura & "0302010022?" & Replace(dblUltrapassagemP, ",", ".") & "$;")
                    End If
                End If

                'demanda de fora de ponta (Azul ou Verde)
                dblDemandaLidaFp = txtDemanda_FP.Text
                ' FP demand is the only demand billed for tariff types other than 2. The box is
                ' converted without a numeric check, like the peak box.
                If dblConstKwFp > 0 Then dblDemandaLidaFp = dblDemandaLidaFp * dblConstKwFp
                ' The final factor is applied to the FP demand read, for example 0.025 turns 400
                ' kW into 410 kW.
                If dblFinal > 0 Then dblDemandaLidaFp = (dblDemandaLidaFp * dblFinal + dblDemandaLidaFp)
                dblDifDemandaFp = 0
                ' A zero FP contract bills the read alone.
                If dblDemContrFp > 0 Then
                    If iblnPeriodoTeste = True And CStr(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) >= VB6.Format(idteIniPeriodoTeste, "yyyyMM") And CStr(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) <= VB6.Format(idteFimPeriodoTeste, "yyyyMM") And dblDemContrFpAtual <> dblDemContrFpAnt Then
                        ' This is the same test-period limit as peak, using the FP values. Old
                        ' 400, new 600 and 5% give 600 + 20 + 60 = 680; above that, the part over
                        ' the old contract is billed as overrun.
                        If dblDemandaLidaFp > dblDemContrFpAtual + (dblDemContrFp * (dblPercUltrapFp / 100)) + ((dblDemContrFpAtual - dblDemContrFp) * 0.3) Then
                            ' Example: a read of 700 against a previous contract of 400 gives 300
                            ' kW of FP overrun.
                            dblUltrapassagemFp = dblDemandaLidaFp - dblDemContrFp
                            dblDemandaFatFp = dblDemandaLidaFp
                            dblDifDemandaFp = 0
                        Else
                            dblUltrapassagemFp = 0
                            dblDemandaFatFp = dblDemandaLidaFp
                            dblDifDemandaFp = 0
                        End If
                        ' Like peak, this overrides the result above. A read below the previous FP
                        ' contract bills the gap to it as a difference.
                        If dblDemandaLidaFp < dblDemContrFpAnt Then
                            dblUltrapassagemFp = 0
                            dblDemandaFatFp = dblDemandaLidaFp
                            dblDifDemandaFp = dblDemContrFpAnt - dblDemandaLidaFp
                        End If
                    Else
                        If dblDemandaLidaFp > dblDemContrFp Then
                            ' Tolerance example: a contract of 800 with 5% gives a limit of 840. A
                            ' read of 830 bills 830 only; a read of 850 bills 850 plus 50 kW of
                            ' overrun.
                            If dblDemandaLidaFp <= dblDemContrFp * (dblPercUltrapFp / 100 + 1) Then
                                dblDemandaFatFp = dblDemandaLidaFp
                                dblUltrapassagemFp = 0
                                dblDifDemandaFp = 0
                            Else
                                dblUltrapassagemFp = dblDemandaLidaFp - dblDemContrFp
                                dblDemandaFatFp = dblDemandaLidaFp
                                dblDifDemandaFp = 0
                            End If
                        Else
                            ' Unlike peak, a zero FP read with a positive contract bills the whole
                            ' contract as a difference. Example: contract 800 and read 0 give a
                            ' difference of 800.
                            If dblDemandaLidaFp < dblDemContrFp Then
                                dblDemandaFatFp = dblDemandaLidaFp
                                dblUltrapassagemFp = 0
                                dblDifDemandaFp = dblDemContrFp - dblDemandaLidaFp
                            Else
                                dblDemandaFatFp = dblDemandaLidaFp
                                dblUltrapassagemFp = 0
                                dblDifDemandaFp = 0
                            End If
                        End If
                    End If
                Else
                    dblUltrapassagemFp = 0
                    dblDifDemandaFp = 0
                    dblDemandaFatFp = dblDemandaLidaFp
                End If


                ' FP demand, like peak, is priced on the read. Example: 600 kW at 15.00 gives
                ' 9000.00.
                dblVlrDemandaFp = Truncate(dblDemandaFatFp * idblTarDemanda_fp, 2)

                If dblDifDemandaFp > 0 Then
                    dblVlrDifDemandaFp = Truncate(dblDifDemandaFp * idblTarDemanda_fp, 2)
                Else
                    dblVlrDifDemandaFp = 0
                End If


                If dblVlrDemandaFp > 0 Then

                    ' For tariff types other than 2, the single demand line gets a fixed "DEMANDA"
                    ' label instead of the code description.
                    If iintTipoTarifa = 2 Then strDescItem = codTodescri("0302020023") Else strDescItem = "DEMANDA"
                    ' For tariff types other than 2, the label is the fixed text chosen on the
                    ' line above.
                    AdicionaGridItem(intLinha, "0302020023", strDescItem, dblDemandaFatFp, dblVlrDemandaFp, "(" & " " & Truncate(dblDemandaFatFp, 6) & " " & "x" & " " & Arredondar(idblTarDemanda_fp, 5) & " " & ")", "S")
                    'monta o ICMS se tiver
                    If CShort(Strings.Left(istrClasse, 1)) = 7 Then dblFatorIcms = 0.85 Else dblFatorIcms = 1

                    If strIsentoBcDem = "N" Then
                        'pega o somatório de demanda para enviar para rotina de som
                        dblSomaBase = dblSomaBase + dblVlrDemandaFp


                        ' Slot 9 follows the same exemption split as peak demand.
                        idbl_Ite_Pic(9) = Arredondar((dblVlrDemandaFp * dblFatorIcms), 2)
                        idbl_Ite_Icm(9) = idbl_Ite_Pic(9)
                        idbl_Bas_Pic(9) = Arredondar(idbl_Ite_Pic(9) / dblAliqPisCofins2, 2)
                        idbl_Bas_Icm(9) = Arredondar(idbl_Bas_Pic(9) / (1 - (idblAliqICMS / 100)), 2)
                        idbl_Vlr_Pis(9) = Arredondar(idbl_Bas_Pic(9) * (idblAliqPIS / 100), 2)
                        idbl_Vlr_Cof(9) = Arredondar(idbl_Bas_Pic(9) * (idblAliqCofins / 100), 2)
                        idbl_Vlr_Icm(9) = Arredondar(idbl_Bas_Icm(9) * (idblAliqICMS / 100), 2)
                        idbl_Ret_Con(9) = 0
                        idbl_Ret_Dem(9) = idbl_Bas_Icm(9)
                    Else

                        'pega o somatório de demanda para enviar para rotina de som
                        dblSomaBase = dblSomaBase + dblVlrDemandaFp


                        idbl_Ite_Pic(9) = Arredondar((dblVlrDemandaFp * dblFatorIcms), 2)
                        idbl_Ite_Icm(9) = idbl_Ite_Pic(9)
                        idbl_Bas_Pic(9) = Arredondar(idbl_Ite_Icm(9) / dblAliqPisCofins2, 2)
                        idbl_Bas_Icm(9) = 0
                        idbl_Vlr_Pis(9) = Arredondar(idbl_Bas_Pic(9) * (idblAliqPIS / 100), 2)
                        idbl_Vlr_Cof(9) = Arredondar(idbl_Bas_Pic(9) * (idblAliqCofins / 100), 2)
                        idbl_Vlr_Icm(9) = 0
                        idbl_Ret_Con(9) = 0
                        idbl_Ret_Dem(9) = idbl_Bas_Pic(9)

                    End If


                    'totaliza fatura
                    dblTotal += dblVlrDemandaFp

                    ' 0302010025 reports the larger of billed demand and current FP contract.
                    ' 0302010023 always reports billed demand.
                    If dblDemandaFatFp > dblDemContrFpAtual Then
                        Item_Fatura = Trim(Item_Fatura & "0302010025?" & Replace(dblDemandaFatFp, ",", ".") & "$;")
                        Item_Fatura = Trim(Item_Fatura & "0302010023?" & Replace(dblDemandaFatFp, ",", ".") & "$;")
                    Else
                        Item_Fatura = Trim(Item_Fatura & "0302010025?" & Replace(dblDemContrFpAtual, ",", ".") & "$;")
                        Item_Fatura = Trim(Item_Fatura & "0302010023?" & Replace(dblDemandaFatFp, ",", ".") & "$;")
                    End If

                    ' In the test period both FP contracts are written, the new one under
                    ' 0302010024 and the previous one under 0302010034.
                    If iblnPeriodoTeste = True And CStr(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) >= VB6.Format(idteIniPeriodoTeste, "yyyyMM") And CStr(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) <= VB6.Format(idteFimPeriodoTeste, "yyyyMM") And dblDemContrFpAtual <> dblDemContrFpAnt Then
                        Item_Fatura = Trim(Item_Fatura & "0302010024?" & Replace(dblDemContrFpAtual, ",", ".") & "$;")
                        Item_Fatura = Trim(Item_Fatura & "0302010034?" & Replace(dblDemContrFpAnt, ",", ".") & "$;")
                    Else
                        Item_Fatura = Trim(Item_Fatura & "0302010024?" & Replace(dblDemContrFp, ",", ".") & "$;")
                    End If

                End If

                If dblVlrDifDemandaFp > 0 Then
                    ' The label is looked up by code only for tariff type 2. Other types get the
                    ' fixed text.
                    If iintTipoTarifa = 2 Then strDescItem = codTodescri("0302020123") Else strDescItem = "DIF.DEM.CONT."
                    AdicionaGridItem(intLinha, "0302020123", strDescItem, dblDifDemandaFp, dblVlrDifDemandaFp, "(" & " " & Arredondar(dblDifDemandaFp, 6) & " " & "x" & " " & idblTarDemanda_fp & " " & ")", "S")

                    'pega o somatório de demanda para enviar para rotina de som
                    dblSomaBase = dblSomaBase + 0

                    ' Like peak, the FP difference carries no ICMS and takes the full amount as
                    ' the item value.
                    idbl_Ite_Pic(10) = dblVlrDifDemandaFp
                    idbl_Ite_Icm(10) = 0

                    idbl_Bas_Pic(10) = Arredondar(idbl_Ite_Pic(10) / dblAliqPisCofins2, 2)
                    idbl_Bas_Icm(10) = 0
                    idbl_Vlr_Pis(10) = Arredondar(idbl_Bas_Pic(10) * (idblAliqPIS / 100), 2)
                    idbl_Vlr_Cof(10) = Arredondar(idbl_Bas_Pic(10) * (idblAliqCofins / 100), 2)
                    idbl_Vlr_Icm(10) = 0
                    idbl_Ret_Con(10) = 0
                    ' Recorded as demand in Ret_Dem through its PIS/COFINS base.
                    idbl_Ret_Dem(10) = idbl_Bas_Pic(10)


                    'totaliza fatura
                    dblTotal += dblVlrDifDemandaFp
                    Item_Fatura = Trim(Item_Fatura & "0302010123?" & Replace(dblDifDemandaFp, ",", ".") & "$;")
                End If

                If dblUltrapassagemFp > 0 Then
                    ' This label test uses type 1, unlike the two tests above, which use type 2.
                    ' Any type other than 1 gets the coded description here.
                    If iintTipoTarifa <> 1 Then strDescItem = codTodescri("0302020026") Else strDescItem = "DEMANDA ULTRAP."
                    ' Example: 50 kW of FP overrun at 45.00 gives 2250.00.
                    dblVlrUltrapassagemFp = Truncate((dblUltrapassagemFp * idblTarDemUltra_fp), 2)
                    AdicionaGridItem(intLinha, "0302020026", strDescItem, dblUltrapassagemFp, dblVlrUltrapassagemFp, "(" & " " & Truncate(dblUltrapassagemFp, 6) & " " & "x" & " " & Arredondar(idblTarDemUltra_fp, 5) & " " & ")", "S")
                    'monta o ICMS se tiver
                    If CShort(Strings.Left(istrClasse, 1)) = 7 Then dblFatorIcms = 0.85 Else dblFatorIcms = 1

                    If strIsentoBcDem = "N" Then
                        'pega o somatório de demanda para enviar para rotina de som
                        dblSomaBase = dblSomaBase + dblVlrUltrapassagemFp


                        idbl_Ite_Pic(11) = Arredondar((dblVlrUltrapassagemFp * dblFatorIcms), 2)
                        idbl_Ite_Icm(11) = idbl_Ite_Pic(11)
                        idbl_Bas_Pic(11) = Arredondar(idbl_Ite_Pic(11) / dblAliqPisCofins2, 2)
                        idbl_Bas_Icm(11) = Arredondar(idbl_Bas_Pic(11) / (1 - (idblAliqICMS / 100)), 2)
                        idbl_Vlr_Pis(11) = Arredondar(idbl_Bas_Pic(11) * (idblAliqPIS / 100), 2)
                        idbl_Vlr_Cof(11) = Arredondar(idbl_Bas_Pic(11) * (idblAliqCofins / 100), 2)
                        idbl_Vlr_Icm(11) = Arredondar(idbl_Bas_Icm(11) * (idblAliqICMS / 100), 2)
                        idbl_Ret_Con(11) = 0
                        idbl_Ret_Dem(11) = idbl_Bas_Icm(11)
                    Else
                        'pega o somatório de demanda para enviar para rotina de som
                        dblSomaBase = dblSomaBase + dblVlrUltrapassagemFp

                        idbl_Ite_Pic(11) = Arredondar((dblVlrUltrapassagemFp * dblFatorIcms), 2)
                        idbl_Ite_Icm(11) = idbl_Ite_Pic(11)
                        idbl_Bas_Pic(11) = Arredondar(idbl_Ite_Pic(11) / dblAliqPisCofins2, 2)
                        idbl_Bas_Icm(11) = 0
                        idbl_Vlr_Pis(11) = Arredondar(idbl_Bas_Pic(11) * (idblAliqPIS / 100), 2)
                        idbl_Vlr_Cof(11) = Arredondar(idbl_Bas_Pic(11) * (idblAliqCofins / 100), 2)
                        idbl_Vlr_Icm(11) = 0
                        idbl_Ret_Con(11) = 0
                        idbl_Ret_Dem(11) = idbl_Bas_Pic(11)
                    End If

                    'totaliza fatura
                    dblTotal += dblVlrUltrapassagemFp

                    Item_Fatura = Trim(Item_Fatura & "0302010026?" & Replace(dblUltrapassagemFp, ",", ".") & "$;")
                End If

                'reativo tarifa
                If blnCobraReativo = True Then

                    ' Type 2 prices peak and FP reactive energy separately. Other types merge both
                    ' posts into one power factor.
                    If iintTipoTarifa = 2 Then
                        ' When intLeitReativo is 1, reactive energy is priced through the power
                        ' factor. Otherwise kvarh is priced directly by tariff (from 1454).
                        If intLeitReativo = 1 Then
                            'monta o array com consumo dem valores

                            dblKwhReativo = dblConsumoP
                            ' The consumption and demand values priced above are used, so the
                            ' surcharge scales money, not kWh.
                            dblVlrConsumoReativo = dblVlrConsumoP
                            dblVlrDemandaReativo = dblVlrDemandaP
                            ' kvarh goes through the same rollover routine as the other readings,
                            ' using the previous peak reading ant_kvarh.
                            dblKvarhP = Virada_Medidor(IIf(IsNumeric(Me.txtKvarh_P.Text), Me.txtKvarh_P.Text, 0), ant_kvarh)
                            If dblConstKvarhP > 0 Then dblKvarhP = dblKvarhP * dblConstKvarhP
                            ' Here final is divided by 100. Example: 0.025 raises 6000 kvarh to
                            ' 6001.5.
                            If dblFinal > 0 Then dblKvarhP = dblKvarhP + (dblKvarhP * (dblFinal / 100))

                            'nova faixa 01/2022
                            If dblKvarhP <> 0 Then
                                ' The qualified kvarh is (2 x kvarh - kWh) / sqrt(3). It is used
                                ' only when istrQH is "S". With kWh 10000 and kvarh 6000 it gives
                                ' 1154.7.
                                dblKvarhQualificado = ((dblKvarhP * 2) - dblKwhReativo) / Math.Sqrt(3)
                            Else
                                dblKvarhQualificado = 0
                            End If
                            If istrQH = "S" Then 'método qualificação
                                ' With the qualified kvarh, kVA is sqrt(10000^2 + 1154.7^2), about
                                ' 10066.5. The power factor is then 0.99340, so no surcharge
                                ' applies.
                                dblKva = Math.Sqrt(dblKwhReativo * dblKwhReativo + dblKvarhQualificado * dblKvarhQualificado)
                            Else 'kirchoff
                                ' With the measured kvarh, kWh 10000 and kvarh 6000 give kVA =
                                ' sqrt(1.36e8), about 11661.9, and a power factor of 0.85749.
                                dblKva = Math.Sqrt(dblKwhReativo * dblKwhReativo + dblKvarhP * dblKvarhP)
                            End If

                            ' kVA can only be zero when kWh is zero, so setting it to 1 avoids a
                            ' division by zero. The power factor then comes out as 0, and 1403
                            ' skips the surcharge.
                            If dblKva = 0 Then dblKva = 1

                            ' The power factor is rounded to five places before the 0.92 test. So
                            ' 0.919996 becomes 0.92000, and no surcharge applies.
                            dblFatorPotencia = Arredondar(1 / dblKva * dblKwhReativo, 5)

                            'rodape do reativo
                            Item_Fatura = Trim(Item_Fatura & "0302030099?" & Replace(dblFatorPotencia, ",", ".") & ";")

                            ' Below 0.92 the surcharge factor is 0.92 / fp - 1. With fp 0.85749
                            ' that is 0.07290, applied to both the consumption value and the
                            ' demand value of this post.
                            If dblFatorPotencia < 0.92 Then
                                If dblFatorPotencia <> 0 Then
                                    ' dblKva is reused here to hold the surcharge factor, not kVA.
                                    ' Everything after this line reads it as that factor.
                                    dblKva = 0.92 / dblFatorPotencia
                                    dblKva = Arredondar(dblKva - 1, 5)
                                    ' Example: a consumption value of 2000.00 x 0.0729 = 145.80.
                                    dblVlrReativoP = Truncate(dblVlrConsumoReativo * dblKva, 2)
                                    dblFatorReativo = dblKva

                                    ' Example: a demand value of 800.00 x 0.0729 = 58.32.
                                    dblVlrReativoDemP = Truncate(dblVlrDemandaReativo * dblKva, 2)
                                    ' The description shows the demand value to six places and the
                                    ' factor to two, so a factor of 0.0729 appears as 0.07.
                                    strDescReativoDemP = " ( " & VB6.Format(dblVlrDemandaReativo, "#,######0.000000") & " x " & VB6.Format(dblKva, "#,##0.00") & " )"
                                End If
                            End If

                            ' FP repeats the peak steps with FP values. dblKva and
                            ' dblFatorPotencia are reused and overwritten.
                            dblKwhReativo = dblConsumoFp
                            dblVlrConsumoReativo = dblVlrConsumoFp
                            dblVlrDemandaReativo = dblVlrDemandaFp

                            dblKvarhFp = Virada_Medidor(IIf(IsNumeric(Me.txtKvarh_FP.Text), Me.txtKvarh_FP.Text, 0), ant_kvarh_fp)
                            If dblConstKvarhFp > 0 Then dblKvarhFp = dblKvarhFp * dblConstKvarhFp
                            If dblFinal > 0 Then dblKvarhFp = dblKvarhFp + (dblKvarhFp * (dblFinal / 100))

                            'nova faixa 01/2022
                            If dblKvarhFp <> 0 Then
                                dblKvarhQualificado = ((dblKvarhFp * 2) - dblKwhReativo) / Math.Sqrt(3)
                            Else
                                dblKvarhQualificado = 0
                            End If
                            If istrQH = "S" Then 'método qualificação
                                dblKva = Math.Sqrt((dblKwhReativo * dblKwhReativo) + (dblKvarhQualificado * dblKvarhQualificado))
                            Else 'kirchoff
                                dblKva = Math.Sqrt(dblKwhReativo * dblKwhReativo + dblKvarhFp * dblKvarhFp)
                            End If


                            If dblKva = 0 Then dblKva = 1

                            dblFatorPotencia = Arredondar(1 / dblKva * dblKwhReativo, 5)

                            'rodape do reativo
                            Item_Fatura = Trim(Item_Fatura & "0302030098?" & Replace(dblFatorPotencia, ",", ".") & ";")

                            If dblFatorPotencia < 0.92 Then
                                If dblFatorPotencia <> 0 Then
                                    dblKva = 0.92 / dblFatorPotencia
                                    dblKva = Arredondar(dblKva - 1, 5)
                                    dblVlrReativoFp = Truncate(dblVlrConsumoReativo * dblKva, 2)
                                    dblFatorReativo = dblKva

                                    dblVlrReativoDemFp = Truncate(dblVlrDemandaReativo * dblKva, 2)
                                    strDescReativoDemFp = " ( " & VB6.Format(dblVlrDemandaReativo, "#,######0.000000") & " x " & VB6.Format(dblKva, "#,##0.00") & " )"
                                End If
                            End If
                        Else
                            ' In the direct method, kvarh is priced as energy, and excess demand
                            ' is read from its own text box.
                            dblKvarhP = Virada_Medidor(IIf(IsNumeric(Me.txtKvarh_P.Text), Me.txtKvarh_P.Text, 0), ant_kvarh)
                            If dblConstKvarhP > 0 Then dblKvarhP = dblKvarhP * dblConstKvarhP
                            If dblFinal > 0 Then dblKvarhP = dblKvarhP + (dblKvarhP * (dblFinal / 100))
                            ' When idblTarTe_B1 is zero or below, kvarh is priced at the post's
                            ' consumption tariff instead.
                            If idblTarTe_B1 > 0 Then
                                ' Example: 6000 kvarh x 0.25 = 1500.00.
                                dblVlrReativoP = Truncate(dblKvarhP * idblTarTe_B1, 2)
                            Else
                                dblVlrReativoP = Truncate(dblKvarhP * idblTarConsumo_p, 2)
                            End If

                            ' The reference is the larger of contract and read. Since
                            ' dblDemandaFatP equals the read, the block below runs only when the
                            ' contract exceeds the read demand.
                            dblDemReferencia = IIf((dblDemContrP > dblDemandaLidaP), dblDemContrP, dblDemandaLidaP)
                            If dblDemReferencia > dblDemandaFatP Then
                                ' Only a numeric box counts. Other text gives 0, so no reactive
                                ' demand is billed.
                                dblDemExcedente = IIf(IsNumeric(Me.txtDem_Exc_Ponta.Text), Me.txtDem_Exc_Ponta.Text, 0)
                                ' The excess reading is scaled by the kvarh constant and by (1 +
                                ' final / 100). Only the part above the reference is billed, at
                                ' the demand tariff.
                                dblDemExcedente = dblDemExcedente * IIf(dblConstKvarhP > 0, dblConstKvarhP, 1) * (1 + (dblFinal / 100))
                                If dblDemExcedente > dblDemReferencia Then
                                    ' Example: a scaled excess of 560 against a reference of 500
                                    ' bills 60 kW at the peak demand tariff.
                                    dblDemExcP = dblDemExcedente - dblDemReferencia
                                    dblVlrReativoDemP = Truncate(dblDemExcP * idblTarDemanda_p, 2)
                                    strDescReativoDemP = " ( " & VB6.Format(dblDemExcP, "#,######0.000000") & " x " & VB6.Format(idblTarDemanda_p, "#,##0.00") & " )"
                                Else
                                    dblVlrReativoDemP = 0
                                    strDescReativoDemP = ""
                                End If
                            End If

                            dblKvarhFp = Virada_Medidor(IIf(IsNumeric(Me.txtKvarh_FP.Text), Me.txtKvarh_FP.Text, 0), ant_kvarh_fp)
                            If dblConstKvarhFp > 0 Then dblKvarhFp = dblKvarhFp * dblConstKvarhFp
                            If dblFinal > 0 Then dblKvarhFp = dblKvarhFp + (dblKvarhFp * (dblFinal / 100))
                            If idblTarTe_B1 > 0 Then
                                dblVlrReativoFp = Truncate(dblKvarhFp * idblTarTe_B1, 2)
                            Else
                                dblVlrReativoFp = Truncate(dblKvarhFp * idblTarConsumo_fp, 2)
                            End If

                            ' The FP reference is the larger of the FP contract and the FP read.
                            dblDemReferencia = IIf((dblDemContrFp > dblDemandaLidaFp), dblDemContrFp, dblDemandaLidaFp)

                            If dblDemReferencia > dblDemandaFatFp Then
                                dblDemExcedente = IIf(IsNumeric(Me.txtDem_Exc_FP.Text), Me.txtDem_Exc_FP.Text, 0)
                                dblDemExcedente = dblDemExcedente * IIf(dblConstKvarhFp > 0, dblConstKvarhFp, 1) * (1 + (dblFinal / 100))
                                If dblDemExcedente > dblDemReferencia Then
                                    dblDemExcFp = dblDemExcedente - dblDemReferencia
                                    dblVlrReativoDemFp = Truncate(dblDemExcFp * idblTarDemanda_fp, 2)
                                    strDescReativoDemFp = " ( " & VB6.Format(dblDemExcFp, "#,######0.000000") & " x " & VB6.Format(idblTarDemanda_fp, "#,##0.00") & " )"
                                Else
                                    dblVlrReativoDemFp = 0
                                    strDescReativoDemFp = ""
                                End If
                            End If

                        End If
                    Else
                        'azul anterior
                        If intLeitReativo = 1 Then
                            'monta o array com consumo dem valores
                            dblKwhReativo = dblConsumoP + dblConsumoFp
                            ' This branch applies to tariff types other than 2. Peak and FP are
                            ' merged into one power factor, using total kWh, total kvarh (1517)
                            ' and the FP demand value only.
                            dblVlrConsumoReativo = dblVlrConsumoP + dblVlrConsumoFp
                            dblVlrDemandaReativo = dblVlrDemandaFp

                            ' Peak and FP kvarh are read and scaled separately and then summed
                            ' into dblKvarhFp.
                            dblKvarhP = Virada_Medidor(IIf(IsNumeric(Me.txtKvarh_P.Text), Me.txtKvarh_P.Text, 0), ant_kvarh)
                            If dblConstKvarhP > 0 Then dblKvarhP = dblKvarhP * dblConstKvarhP
                            If dblFinal > 0 Then dblKvarhP = dblKvarhP + (dblKvarhP * (dblFinal / 100))

                            dblKvarhFp = Virada_Medidor(IIf(IsNumeric(Me.txtKvarh_FP.Text), Me.txtKvarh_FP.Text, 0), ant_kvarh_fp)
                            If dblConstKvarhFp > 0 Then dblKvarhFp = dblKvarhFp * dblConstKvarhFp
                            If dblFinal > 0 Then dblKvarhFp = dblKvarhFp + (dblKvarhFp * (dblFinal / 100))
                            ' From here on, dblKvarhFp holds peak plus FP kvarh, and the FP
                            ' reactive line shows that total as its quantity.
                            dblKvarhFp = dblKvarhFp + dblKvarhP
                            'nova faixa 01/2022
                            If dblKvarhFp <> 0 Then
                                dblKvarhQualificado = ((dblKvarhFp * 2) - dblKwhReativo) / Math.Sqrt(3)
                            Else
                                dblKvarhQualificado = 0
                            End If
                            If istrQH = "S" Then 'método qualificação
                                dblKva = Math.Sqrt((dblKwhReativo * dblKwhReativo) + (dblKvarhQualificado * dblKvarhQualificado))
                            Else 'kirchoff
                                dblKva = Math.Sqrt(dblKwhReativo * dblKwhReativo + dblKvarhFp * dblKvarhFp)
                            End If

                            'nova faixa 02/22
                            If dblKva = 0 Then dblKva = 1
                            dblFatorPotencia = Arredondar(1 / dblKva * dblKwhReativo, 5)
                            'rodape do reativo
                            Item_Fatura = Trim(Item_Fatura & "0302030099?" & Replace(dblFatorPotencia, ",", ".") & ";")

                            If dblFatorPotencia < 0.92 Then
                                If dblFatorPotencia <> 0 Then
                                    dblKva = 0.92 / dblFatorPotencia
                                    dblKva = Arredondar(dblKva - 1, 5)
                                    ' Both posts take the same factor. Example: 2000.00 and
                                    ' 6000.00 at 0.0729 give 145.80 and 437.40.
                                    dblVlrReativoP = Truncate(dblVlrConsumoP * dblKva, 2)
                                    dblVlrReativoFp = Truncate(dblVlrConsumoFp * dblKva, 2)
                                    dblFatorReativo = dblKva

                                    ' The demand surcharge applies to FP demand only, since peak
                                    ' demand is not billed for these tariff types.
                                    dblVlrReativoDemFp = Truncate(dblVlrDemandaReativo * dblKva, 2)
                                    ' The reactive demand surcharge is reduced by what the
                                    ' contracted-demand gap would cost. Example: a surcharge of
                                    ' 300.00, contract 500, read 495 and tariff 20 leave 300 - 100
                                    ' = 200.00. A gap worth more leaves 0.
                                    If dblDemandaLidaFp < dblDemContrFp Then
                                        dblVlrDifDemContr = Truncate((dblDemContrFp - dblDemandaLidaFp) * idblTarDemanda_fp, 2)
                                        If dblVlrReativoDemFp > dblVlrDifDemContr Then
                                            dblVlrReativoDemFp = dblVlrReativoDemFp - dblVlrDifDemContr
                                        Else
                                            dblVlrReativoDemFp = 0
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            'azul anterior
                            dblKvarhP = Virada_Medidor(IIf(IsNumeric(Me.txtKvarh_P.Text), Me.txtKvarh_P.Text, 0), ant_kvarh)
                            If dblConstKvarhP > 0 Then dblKvarhP = dblKvarhP * dblConstKvarhP
                            If dblFinal > 0 Then
                                ' In this branch the final factor is a fraction, and the kvarh
                                ' result is rounded to whole units.
                                dblKvarhP = Math.Round(dblKvarhP * dblFinal + dblKvarhP, 0)
                            Else
                                dblKvarhP = dblKvarhP
                            End If
                            ' There is no fallback here. A zero idblTarTe_B1 gives a zero value
                            ' and no line.
                            dblVlrReativoP = Truncate(dblKvarhP * idblTarTe_B1, 2)

                            dblKvarhFp = Virada_Medidor(IIf(IsNumeric(Me.txtKvarh_FP.Text), Me.txtKvarh_FP.Text, 0), ant_kvarh_fp)
                            If dblConstKvarhFp > 0 Then dblKvarhFp = dblKvarhFp * dblConstKvarhFp
                            If dblFinal > 0 Then
                                dblKvarhFp = Math.Round(dblKvarhFp * dblFinal + dblKvarhFp, 0)
                            Else
                                dblKvarhFp = dblKvarhFp
                            End If
                            dblVlrReativoFp = Truncate(dblKvarhFp * idblTarTe_B1, 2)

                            'tratar a demanda ultrapassada
                            dblDemReferencia = IIf((dblDemContrFp > dblDemandaLidaFp), dblDemContrFp, dblDemandaLidaFp)

                            ' Only an empty box becomes 0. Other non-numeric text raises a cast
                            ' error that ends in the Catch.
                            dblDemExcedente = IIf(txtDem_Exc_FP.Text = "", "0", txtDem_Exc_FP.Text)
                            ' The excess reading is scaled by the FP kvarh constant and by 1 +
                            ' final / 100.
                            dblDemExcedente = dblDemExcedente * IIf(dblConstKvarhFp > 0, dblConstKvarhFp, 1) * (1 + (dblFinal / 100))

                            If dblDemExcedente > dblDemReferencia Then
                                ' Example: an excess of 900 against a reference of 800 bills 100
                                ' kW at the FP demand tariff.
                                dblDemExcFp = dblDemExcedente - dblDemReferencia
                                dblVlrReativoDemFp = Truncate(dblDemExcFp * idblTarDemanda_fp, 2)
                                strDescReativoDemFp = " ( " & VB6.Format(dblDemExcFp, "#,######0.000000") & " x " & VB6.Format(idblTarDemanda_fp, "#,##0.00") & " )"
                            Else
                                dblVlrReativoDemFp = 0
                                strDescReativoDemFp = ""
                            End If
                        End If
                    End If

                    ' The flag is raised when any reactive amount comes out negative. Negative
                    ' amounts are neither listed nor totalled, and the user is warned at 2140 only
                    ' if reactive was charged.
                    blnErroKvarh = False


                    'monta o array de reativo consumo
                    'reativo p
                    If dblVlrReativoP < 0 Then blnErroKvarh = True
                    ' Only positive reactive amounts create a line, enter the tax slots and add to
                    ' dblTotal.
                    If dblVlrReativoP > 0 Then
                        ' The description always shows idblTarTe_B1 as the unit price, even when
                        ' the value came from the power-factor surcharge or from the
                        ' consumption-tariff fallback.
                        AdicionaGridItem(intLinha, "0302020013", codTodescri("0302020013"), dblKvarhP, dblVlrReativoP, "(" & " " & Truncate(dblKvarhP, 6) & " " & "x" & " " & Arredondar(idblTarTe_B1, 5) & " " & ")", "S")
                        'monta o ICMS se tiver
                        If CShort(Strings.Left(istrClasse, 1)) = 7 Then dblFatorIcms = 0.85 Else dblFatorIcms = 1

                        'pega o somatório de demanda para enviar para rotina de som
                        dblSomaBase = dblSomaBase + dblVlrReativoP

                        ' Reactive consumption is taxed like energy and counted as consumption in
                        ' Ret_Con.
                        idbl_Ite_Pic(12) = Arredondar((dblVlrReativoP * dblFatorIcms), 2)
                        idbl_Ite_Icm(12) = idbl_Ite_Pic(12)
                        idbl_Bas_Pic(12) = Arredondar(idbl_Ite_Pic(12) / dblAliqPisCofins2, 2)
                        idbl_Bas_Icm(12) = Arredondar(idbl_Bas_Pic(12) / (1 - (idblAliqICMS / 100)), 2)
                        idbl_Vlr_Pis(12) = Arredondar(idbl_Bas_Pic(12) * (idblAliqPIS / 100), 2)
                        idbl_Vlr_Cof(12) = Arredondar(idbl_Bas_Pic(12) * (idblAliqCofins / 100), 2)
                        idbl_Vlr_Icm(12) = Arredondar(idbl_Bas_Icm(12) * (idblAliqICMS / 100), 2)
                        idbl_Ret_Con(12) = idbl_Bas_Icm(12)
                        idbl_Ret_Dem(12) = 0


                        'totaliza fatura
                        dblTotal += dblVlrReativoP
                        ' 0302010013 records peak kvarh, without the $ suffix used by the energy
                        ' entries.
                        Item_Fatura = Trim(Item_Fatura & "0302010013?" & Replace(dblKvarhP, ",", ".") & ";")
                    End If
                    If dblVlrReativoFp < 0 Then blnErroKvarh = True
                    'reativo fp
                    If dblVlrReativoFp > 0 Then
                        AdicionaGridItem(intLinha, "0302020014", codTodescri("0302020014"), dblKvarhFp, dblVlrReativoFp, "(" & " " & Truncate(dblKvarhFp, 6) & " " & "x" & " " & Arredondar(idblTarTe_B1, 5) & " " & ")", "S")
                        'monta o ICMS se tiver
                        If CShort(Strings.Left(istrClasse, 1)) = 7 Then dblFatorIcms = 0.85 Else dblFatorIcms = 1

                        'pega o somatório de demanda para enviar para rotina de som
                        dblSomaBase = dblSomaBase + dblVlrReativoFp

                        idbl_Ite_Pic(13) = Arredondar((dblVlrReativoFp * dblFatorIcms), 2)
                        idbl_Ite_Icm(13) = idbl_Ite_Pic(13)
                        idbl_Bas_Pic(13) = Arredondar(idbl_Ite_Pic(13) / dblAliqPisCofins2, 2)
                        idbl_Bas_Icm(13) = Arredondar(idbl_Bas_Pic(13) / (1 - (idblAliqICMS / 100)), 2)
                        idbl_Vlr_Pis(13) = Arredondar(idbl_Bas_Pic(13) * (idblAliqPIS / 100), 2)
                        idbl_Vlr_Cof(13) = Arredondar(idbl_Bas_Pic(13) * (idblAliqCofins / 100), 2)
                        idbl_Vlr_Icm(13) = Arredondar(idbl_Bas_Icm(13) * (idblAliqICMS / 100), 2)
                        idbl_Ret_Con(13) = idbl_Bas_Icm(13)
                        idbl_Ret_Dem(13) = 0

                        'totaliza fatura
                        dblTotal += dblVlrReativoFp
                        Item_Fatura = Trim(Item_Fatura & "0302010014?" & Replace(dblKvarhFp, ",", ".") & ";")
                    End If
                    dblKvarhTotal = dblKvarhTotal + (dblKvarhP + dblKvarhFp)
                    'reativo demanda
                    'ponta
                    If dblVlrReativoDemP < 0 Then blnErroKvarh = True
                    If dblVlrReativoDemP > 0 Then
                        ' The quantity is dblDemExcP, which only the direct method sets. Under the
                        ' power-factor method it stays 0.
                        AdicionaGridItem(intLinha, "0302020027", codTodescri("0302020027"), dblDemExcP, dblVlrReativoDemP, strDescReativoDemP, "S")
                        'monta o ICMS se tiver
                        If CShort(Strings.Left(istrClasse, 1)) = 7 Then dblFatorIcms = 0.85 Else dblFatorIcms = 1
                        ' Reactive demand follows the demand exemption split and counts as demand
                        ' in Ret_Dem.
                        If strIsentoBcDem = "N" Then
                            'pega o somatório de demanda para enviar para rotina de som
                            dblSomaBase = dblSomaBase + dblVlrReativoDemP


                            idbl_Ite_Pic(14) = Arredondar((dblVlrReativoDemP * dblFatorIcms), 2)
                            idbl_Ite_Icm(14) = idbl_Ite_Pic(14)
                            idbl_Bas_Pic(14) = Arredondar(idbl_Ite_Pic(14) / dblAliqPisCofins2, 2)
                            idbl_Bas_Icm(14) = Arredondar(idbl_Bas_Pic(14) / (1 - (idblAliqICMS / 100)), 2)
                            idbl_Vlr_Pis(14) = Arredondar(idbl_Bas_Pic(14) * (idblAliqPIS / 100), 2)
                            idbl_Vlr_Cof(14) = Arredondar(idbl_Bas_Pic(14) * (idblAliqCofins / 100), 2)
                            idbl_Vlr_Icm(14) = Arredondar(idbl_Bas_Icm(14) * (idblAliqICMS / 100), 2)
                            idbl_Ret_Con(14) = 0
                            idbl_Ret_Dem(14) = idbl_Bas_Icm(14)
                        Else
                            'pega o somatório de demanda para enviar para rotina de som
                            dblSomaBase = dblSomaBase + dblVlrReativoDemP


                            idbl_Ite_Pic(14) = Arredondar((dblVlrReativoDemP * dblFatorIcms), 2)
                            idbl_Ite_Icm(14) = idbl_Ite_Pic(14)
                            idbl_Bas_Pic(14) = Arredondar(idbl_Ite_Pic(14) / dblAliqPisCofins2, 2)
                            idbl_Bas_Icm(14) = 0
                            idbl_Vlr_Pis(14) = Arredondar(idbl_Bas_Pic(14) * (idblAliqPIS / 100), 2)
                            idbl_Vlr_Cof(14) = Arredondar(idbl_Bas_Pic(14) * (idblAliqCofins / 100), 2)
                            idbl_Vlr_Icm(14) = 0
                            idbl_Ret_Con(14) = 0
                            idbl_Ret_Dem(14) = idbl_Bas_Pic(14)

                        End If
                        'totaliza fatura
                        dblTotal += dblVlrReativoDemP
                        Item_Fatura = Trim(Item_Fatura & "0302010027?" & Replace(dblDemExcP, ",", ".") & ";")
                    End If
                    'fora de ponta
                    If dblVlrReativoDemFp < 0 Then blnErroKvarh = True
                    If dblVlrReativoDemFp > 0 Then
                        ' The FP reactive demand line uses code 0302020028 and slot 15.
                        AdicionaGridItem(intLinha, "0302020028", codTodescri("0302020028"), dblDemExcFp, dblVlrReativoDemFp, strDescReativoDemFp, "S")
                        'monta o ICMS se tiver
                        If CShort(Strings.Left(istrClasse, 1)) = 7 Then dblFatorIcms = 0.85 Else dblFatorIcms = 1
                        If strIsentoBcDem = "N" Then
                            'pega o somatório de demanda para enviar para rotina de som
                            dblSomaBase = dblSomaBase + dblVlrReativoDemFp


                            idbl_Ite_Pic(15) = Arredondar((dblVlrReativoDemFp * dblFatorIcms), 2)
                            idbl_Ite_Icm(15) = idbl_Ite_Pic(15)
                            idbl_Bas_Pic(15) = Arredondar(idbl_Ite_Pic(15) / dblAliqPisCofins2, 2)
                            idbl_Bas_Icm(15) = Arredondar(idbl_Bas_Pic(15) / (1 - (idblAliqICMS / 100)), 2)
                            idbl_Vlr_Pis(15) = Arredondar(idbl_Bas_Pic(15) * (idblAliqPIS / 100), 2)
                            idbl_Vlr_Cof(15) = Arredondar(idbl_Bas_Pic(15) * (idblAliqCofins / 100), 2)
                            idbl_Vlr_Icm(15) = Arredondar(idbl_Bas_Icm(15) * (idblAliqICMS / 100), 2)
                            idbl_Ret_Con(15) = 0
                            idbl_Ret_Dem(15) = idbl_Bas_Icm(15)
                        Else

                            'pega o somatório de demanda para enviar para rotina de som
                            dblSomaBase = dblSomaBase + dblVlrReativoDemFp


                            idbl_Ite_Pic(15) = Arredondar((dblVlrReativoDemFp * dblFatorIcms), 2)
                            idbl_Ite_Icm(15) = idbl_Ite_Pic(15)
                            idbl_Bas_Pic(15) = Arredondar(idbl_Ite_Pic(15) / dblAliqPisCofins2, 2)
                            idbl_Bas_Icm(15) = 0
                            idbl_Vlr_Pis(15) = Arredondar(idbl_Bas_Pic(15) * (idblAliqPIS / 100), 2)
                            idbl_Vlr_Cof(15) = Arredondar(idbl_Bas_Pic(15) * (idblAliqCofins / 100), 2)
                            idbl_Vlr_Icm(15) = 0
                            idbl_Ret_Con(15) = 0
                            idbl_Ret_Dem(15) = idbl_Bas_Pic(15)
                        End If
                        'totaliza fatura
                        dblTotal += dblVlrReativoDemFp
                        Item_Fatura = Trim(Item_Fatura & "0302010028?" & Replace(dblDemExcedente - dblDemReferencia, ",", ".") & ";")
                    End If
                End If

                'descontos por classe
                If CShort(Strings.Left(istrClasse, 1)) = 5 And (strUf = "GO" Or strUf = "RS") Then
                    ' In GO and RS the class 5 discount is a separate line of 10% of the summed
                    ' amounts, for example 500.00 on 5000.00. dblTotal subtracts the value
                    ' formatted to two decimals.
                    AdicionaGridItem(intLinha, "9070000002", codTodescri("9070000002"), 0, ((dblVlrConsumoP + dblVlrConsumoFp + dblVlrDemandaP + dblVlrDemandaFp + dblVlrDifDemandaP + dblVlrDifDemandaFp + dblVlrUltrapassagemP + dblVlrUltrapassagemFp + dblVlrReativoP + dblVlrReativoFp + dblVlrReativoDemP + dblVlrReativoDemFp + dblOutrosItens) * 0.1), " (10%)", "S")
                    dblTotal = dblTotal - VB6.Format(((dblVlrConsumoP + dblVlrConsumoFp + dblVlrDemandaP + dblVlrDemandaFp + dblVlrDifDemandaP + dblVlrDifDemandaFp + dblVlrUltrapassagemP + dblVlrUltrapassagemFp + dblVlrReativoP + dblVlrReativoFp + dblVlrReativoDemP + dblVlrReativoDemFp + dblOutrosItens) * 0.1), "#,##0.00")
                End If
                ' Both discounts test the same first digit of the class, so at most one of them
                ' applies.
                If CShort(Strings.Left(istrClasse, 1)) = 7 Then
                    ' Class 7 gets 15% off the summed amounts. This matches the 0.85 factor
                    ' applied in every tax slot above.
                    AdicionaGridItem(intLinha, "9070000001", codTodescri("9070000001"), 0, ((dblVlrConsumoP + dblVlrConsumoFp + dblVlrDemandaP + dblVlrDemandaFp + dblVlrDifDemandaP + dblVlrDifDemandaFp + dblVlrUltrapassagemP + dblVlrUltrapassagemFp + dblVlrReativoP + dblVlrReativoFp + dblVlrReativoDemP + dblVlrReativoDemFp + dblOutrosItens) * 0.15), "(15%)", "S")
                    ' Example: a sum of 4000.00 gives a 600.00 line, and dblTotal drops by 600.00.
                    ' The sum leaves out flag, free-market and credit amounts, and dblOutrosItens
                    ' is not assigned in this sub.
                    dblTotal = dblTotal - VB6.Format(((dblVlrConsumoP + dblVlrConsumoFp + dblVlrDemandaP + dblVlrDemandaFp + dblVlrDifDemandaP + dblVlrDifDemandaFp + dblVlrUltrapassagemP + dblVlrUltrapassagemFp + dblVlrReativoP + dblVlrReativoFp + dblVlrReativoDemP + dblVlrReativoDemFp + dblOutrosItens) * 0.15), "#,##0.00")
                End If

                ' Only tariff code exactly 01AL00 runs the provisional discount and the
                ' water-scarcity charge. blnIcmsDemandaLida decides whether the read-demand values
                ' are passed.
                If txtTA.Text = "01AL00" Then

                    If blnIcmsDemandaLida = False Then
                        ' When ccee_titul_anterior is "S", 0 is passed where the other branches
                        ' pass idblConsId.
                        If ccee_titul_anterior = "S" Then
                            ' Demand arguments include their differences. The consumption argument
                            ' is the peak-minus-FP tariff gap (free tariffs when partly captive)
                            ' times the free-green kWh, which is 0 unless iintLivreVerde is -1.
                            ' Example: 1000 kWh x (0.60 - 0.40) = 200.00.
                            CobrarDescontoProvisorio(strZona, strLivro, strConta, 0, idblUnidId, dblTotal, intLinha, idblAliqICMS, dblAliqPisCofins, dblVlrDemandaP + dblVlrDifDemandaP, dblVlrDemandaFp + dblVlrDifDemandaFp, 0, 0, 0, Truncate(((IIf(iblnParCativo And iintLivreVerde = -1, (dblConsumoP - dblCativoP), IIf(iintLivreVerde = -1, dblConsumoP, 0))) * (IIf(iblnParCativo And iintLivreVerde = -1, idblTarConsumoLiv_p, idblTarConsumo_p) - (IIf(iblnParCativo And iintLivreVerde = -1, idblTarConsumoLiv_fp, idblTarConsumo_fp)))), 2), 0, dblVlrDifDemandaFp, dblConsumoP, 0, 0, 0)
                        Else
                            ' Passes the plain demand and consumption values plus the FP contract,
                            ' the FP demand tariff and the peak difference value.
                            CobrarDescontoProvisorio(strZona, strLivro, strConta, idblConsId, idblUnidId, dblTotal, intLinha, idblAliqICMS, dblAliqPisCofins, dblVlrDemandaP, dblVlrDemandaFp, 0, 0, 0, dblVlrConsumoP, dblVlrConsumoFp, dblVlrDifDemandaFp, dblConsumoP, dblDemContrFp, idblTarDemanda_fp, dblVlrDifDemandaP)
                        End If
                    Else
                        If ccee_titul_anterior = "S" Then
                            ' Adds read demand priced at each post's tariff, plus dblBaseIcmsAux,
                            ' which is still 0 here. The free-green test in this branch uses 1.
                            CobrarDescontoProvisorio(strZona, strLivro, strConta, 0, idblUnidId, dblTotal, intLinha, idblAliqICMS, dblAliqPisCofins, dblVlrDemandaP + dblVlrDifDemandaP, dblVlrDemandaFp + dblVlrDifDemandaFp, Truncate(dblDemandaLidaP * idblTarDemanda_p, 2), Truncate(dblDemandaLidaFp * idblTarDemanda_fp, 2), dblBaseIcmsAux, Truncate(((IIf(iblnParCativo And iintLivreVerde = 1, (dblConsumoP - dblCativoP), IIf(iintLivreVerde = 1, dblConsumoP, 0))) * (IIf(iblnParCativo And iintLivreVerde = 1, idblTarConsumoLiv_p, idblTarConsumo_p) - (IIf(iblnParCativo And iintLivreVerde = 1, idblTarConsumoLiv_fp, idblTarConsumo_fp)))), 2), 0, dblVlrDifDemandaFp, dblConsumoP, 0, 0, 0)
                        Else
                            CobrarDescontoProvisorio(strZona, strLivro, strConta, idblConsId, idblUnidId, dblTotal, intLinha, idblAliqICMS, dblAliqPisCofins, dblVlrDemandaP + dblVlrDifDemandaP, dblVlrDemandaFp + dblVlrDifDemandaFp, Truncate(dblDemandaLidaP * idblTarDemanda_p, 2), Truncate(dblDemandaLidaFp * idblTarDemanda_fp, 2), dblBaseIcmsAux, Truncate(((IIf(iblnParCativo And iintLivreVerde = 1, (dblConsumoP - dblCativoP), IIf(iintLivreVerde = 1, dblConsumoP, 0))) * (IIf(iblnParCativo And iintLivreVerde = 1, idblTarConsumoLiv_p, idblTarConsumo_p) - (IIf(iblnParCativo And iintLivreVerde = 1, idblTarConsumoLiv_fp, idblTarConsumo_fp)))), 2), 0, dblVlrDifDemandaFp, dblConsumoP, 0, 0, 0)
                        End If
                    End If

                    'escassez hidrica
                    strDescricao = "(" & " " & Truncate(dblConsumoP + dblConsumoFp, 6) & " " & "x" & " " & Arredondar(idblTarEscassez_Hidrica, 5) & " " & ")"
                    dblQuantidade = dblConsumoP + dblConsumoFp
                    ' The scarcity charge is on total kWh, peak plus FP, and it uses tax slot 16.
                    dblVlrEscassez = Truncate(dblQuantidade * idblTarEscassez_Hidrica, 2)
                    AdicionaGridItem(intLinha, "0302990070", Trim(codTodescri(IIf(iblnParCativo, "0302990070", "0302990070"))), dblQuantidade, dblVlrEscassez, strDescricao, "S")
                    ' The scarcity charge enters dblTotal and dblSomaBase like any other priced
                    ' item.
                    dblTotal += dblVlrEscassez
                    dblSomaBase += dblVlrEscassez
                    idbl_Ite_Pic(16) = Arredondar(dblVlrEscassez * dblFatorIcms, 2)
                    idbl_Ite_Icm(16) = idbl_Ite_Pic(16)
                    idbl_Bas_Pic(16) = Arredondar(idbl_Ite_Pic(16) / dblAliqPisCofins2, 2)
                    idbl_Bas_Icm(16) = Arredondar(idbl_Bas_Pic(16) / (1 - (idblAliqICMS / 100)), 2)
                    idbl_Vlr_Pis(16) = Arredondar(idbl_Bas_Pic(16) * (idblAliqPIS / 100), 2)
                    idbl_Vlr_Cof(16) = Arredondar(idbl_Bas_Pic(16) * (idblAliqCofins / 100), 2)
                    idbl_Vlr_Icm(16) = Arredondar(idbl_Bas_Icm(16) * (idblAliqICMS / 100), 2)
                    idbl_Ret_Con(16) = 0
                    ' Although the charge is per kWh, its ICMS base is booked in Ret_Dem, so it
                    ' feeds the demand withholdings.
                    idbl_Ret_Dem(16) = idbl_Bas_Icm(16)
                End If

                'totaliza as bases e os tributos
                idblBasePisCofins = 0
                ' All totals are rebuilt from the slots, so anything written to BaseICMS or ICMS
                ' earlier is discarded.
                BaseICMS = 0
                dblBaseIcmsAux = 0
                dblTotalItens = 0
                dblTotalItensPis = 0
                dblTotalItensIcms = 0
                dblTotalPis = 0
                dblTotalCofins = 0
                ICMS = 0
                dblTotalRetCon = 0
                dblTotalRetDem = 0

                ' This loop sums every slot, including ones left at 0 this run, into the
                ' invoice-wide bases and taxes.
                For intIndice = LBound(idbl_Ite_Pic) To UBound(idbl_Ite_Pic)
                    ' Bases accumulate from every slot in index order.
                    idblBasePisCofins = idblBasePisCofins + idbl_Bas_Pic(intIndice)
                    If gstrEmpresa_Sigla = "MELVODEX" Then
                        ' For this sigla the ICMS base comes from dblSomaBase divided by
                        ' dblAliqPisCofins2. It is set to the same value on every pass. Example:
                        ' 1000.00 / 0.7275 = 1374.57, and ICMS at 18% is 247.42.
                        BaseICMS = Arredondar(dblSomaBase / dblAliqPisCofins2, 2)
                    Else
                        BaseICMS = BaseICMS + idbl_Bas_Icm(intIndice)
                    End If
                    dblTotalPis = dblTotalPis + idbl_Vlr_Pis(intIndice)
                    dblTotalCofins = dblTotalCofins + idbl_Vlr_Cof(intIndice)
                    If gstrEmpresa_Sigla = "MELVODEX" Then
                        ' ICMS is recomputed on each pass, so only the last pass counts.
                        ICMS = Arredondar(BaseICMS * idblAliqICMS / 100, 2)
                    Else
                        ' By default, ICMS is the sum of each slot's rounded ICMS, so it can
                        ' differ by cents from BaseICMS x rate.
                        ICMS = ICMS + idbl_Vlr_Icm(intIndice)
                    End If
                    ' dblTotalItens sums the item values as taxed, so class 7 items count at 85%
                    ' and the contract differences count in full. It is the base of the
                    ' consumption withholdings.
                    dblTotalItens = dblTotalItens + idbl_Ite_Pic(intIndice)
                    dblTotalItensPis = dblTotalItensPis + idbl_Ite_Pic(intIndice)
                    dblTotalItensIcms = dblTotalItensIcms + idbl_Ite_Icm(intIndice)
                    ' The Ret_Con and Ret_Dem totals keep consumption and demand bases apart, and
                    ' the class 63 demand withholdings use the demand total.
                    dblTotalRetCon = dblTotalRetCon + idbl_Ret_Con(intIndice)
                    dblTotalRetDem = dblTotalRetDem + idbl_Ret_Dem(intIndice)
                Next

                ' PIS and COFINS share one base.
                BasePis = idblBasePisCofins
                BaseCofins = idblBasePisCofins
                ' The sign test below reads the text box, so the raw base is written first and
                ' reformatted after the ICMS line.
                txtBaseTributacao.Text = BaseICMS
                If IsNumeric(txtBaseTributacao.Text) Then
                    If CDbl(txtBaseTributacao.Text) < 0 Then
                        ' A negative base is shown in red (OLE 255); otherwise the system
                        ' window-text colour is restored.
                        txtBaseTributacao.ForeColor = ColorTranslator.FromOle(255)
                    Else
                        txtBaseTributacao.ForeColor = ColorTranslator.FromOle(&H80000008)
                    End If
                End If

                ' When pagto_governo is "S", no PIS or COFINS line is added and neither enters
                ' dblTotal.
                If strPagtoGoverno <> "S" Then
                    ' A zero or negative PIS total adds no line.
                    If dblTotalPis > 0 Then
                        AdicionaGridItem(intLinha, "0302020029", codTodescri("0302020029") & " ( " & VB6.Format(idblAliqPIS, "#,#####0.00000") & "% )", BasePis, dblTotalPis, "", "S")
                        ' PIS is truncated to cents after its line is added. COFINS below is added
                        ' without truncation.
                        dblTotalPis = Truncate(dblTotalPis, 2)
                        dblTotal += dblTotalPis
                        ' 0302020033 and 0302020034 both record the shared PIS/COFINS base.
                        Item_Fatura = Trim(Item_Fatura & "0302020033?" & Replace(BasePis, ",", ".") & ";")
                    End If
                    If dblTotalCofins > 0 Then
                        AdicionaGridItem(intLinha, "0302020030", codTodescri("0302020030") & " ( " & VB6.Format(idblAliqCofins, "#,#####0.00000") & "% )", BaseCofins, dblTotalCofins, "", "S")
                        dblTotal += dblTotalCofins
                        Item_Fatura = Trim(Item_Fatura & "0302020034?" & Replace(BaseCofins, ",", ".") & ";")
                    End If
                End If

                ' ICMS is charged whatever pagto_governo holds.
                If ICMS > 0 Then
                    AdicionaGridItem(intLinha, "0302030009", codTodescri("0302030009") & " ( " & VB6.Format(idblAliqICMS, "#,#####0.00000") & "% )", BaseICMS, ICMS, "", "S")
                    dblTotal += ICMS
                End If

                txtBaseTributacao.Text = VB6.Format(BaseICMS, "#,##0.00")

                ' These run after the PIS, COFINS and ICMS lines, so those taxes are already
                ' included in the dblTotal passed on.
                CobraDevolveValorDiferencaTributacao(intLinha, dblTotal)

                ' Each sigla-specific routine runs only for its own sigla. dblTotalTaxas starts at
                ' 0 and is passed to each helper.
                If gstrEmpresa_Sigla = "BELVARIA" Then CobrarSobreTaxa(dblTotal, intLinha, idblAliqICMS, dblAliqPisCofins, dblTotalTaxas)
                If gstrEmpresa_Sigla = "PRITAVEX" Then CobrarSobreTaxaPritavex(strZona, strLivro, strConta, idblConsId, idblUnidId, dblTotal, intLinha, idblAliqICMS, dblAliqPisCofins, dblTotalTaxas)

                ' Instalments, agreements and fees run in this order, each with the current total
                ' and grid row. Only CobrarConvenios also receives dblAliqPisCofins2.
                CobrarParcelamento(strZona, strLivro, strConta, idblConsId, idblUnidId, dblTotal, intLinha, idblAliqICMS, dblAliqPisCofins, dblTotalTaxas)
                CobrarConvenios(dblTotal, intLinha, idblAliqICMS, dblAliqPisCofins, dblTotalTaxas, dblAliqPisCofins2)
                CobrarTaxas(dblTotal, intLinha, idblAliqICMS, dblAliqPisCofins, dblTotalTaxas)

                'iluminacao publica
                If strIlum = "S" Then
                    ' The public-lighting values come from the cip table by municipality code.
                    ' This is why intCodMunicipio needed a fallback at 311.
                    strTpCons = GetValorTabela("cip", "tpcons", "cidade = " & intCodMunicipio, "N")
                    ' The faixa type from cip is passed to the lighting routine.
                    strTpFaixa = GetValorTabela("cip", "tpfaixa", "cidade = " & intCodMunicipio, "N")
                    ' Peak and FP consumption, billed demand and overrun, plus the regulated
                    ' consumption tariffs, are passed in. The result is rounded to cents.
                    dblVlrIlum = Arredondar(Calc_ILUM_Horo(CShort(intCodMunicipio), istrClasse, dblConsumoP, dblConsumoFp, dblDemandaFatP, dblDemandaFatFp, dblUltrapassagemP, dblUltrapassagemFp, strTpFaixa, idblTarConsumo_p, idblTarConsumo_fp), 2)
                    If dblVlrIlum > 0 Then
                        AdicionaGridItem(intLinha, "0301000003", codTodescri("0301000003"), dblConsumoP + dblConsumoFp, dblVlrIlum, "", "S")
                        ' The lighting charge is added after the tax totals, so it is outside the
                        ' PIS, COFINS and ICMS bases.
                        dblTotal = dblTotal + VB6.Format(dblVlrIlum, "#,##0.00")
                    End If
                End If

                'retencoes de tributos federais
                If Mid(istrClasse, 1, 2) = "63" Then
                    dblRetencoes = 0
                    ' The literal is 0.65% as a floating-point fraction.
                    dblPercPis = 0.006500000000000001
                    ' dblTotalItens covers every slot, demand included. Example: 10000.00 x 0.0065
                    ' = 65.00.
                    dblRetPis = Arredondar(dblTotalItens * dblPercPis, 2)
                    If dblRetPis > 0 Then
                        ' The row is written directly to the grid. intLinha advances, Rows grows
                        ' by one, and columns 0 to 3 get the code, label, rate text and value.
                        intLinha = intLinha + 1
                        grid_fatura.Rows = intLinha + 1
                        grid_fatura.Row = intLinha
                        grid_fatura.Col = 0
                        grid_fatura.Text = "9090000001"
                        grid_fatura.Col = 1
                        grid_fatura.Text = "RETENÇÃO PIS CONSUMO"
                        grid_fatura.Col = 2
                        grid_fatura.Text = "0.65%"
                        grid_fatura.Col = 3
                        grid_fatura.Text = VB6.Format(dblRetPis, "#,##0.00")
                        ' Withholdings build up as negative values in dblRetencoes. Only the net
                        ' total at 2136 uses them; dblTotal is not changed.
                        dblRetencoes = dblRetencoes - VB6.Format(dblRetPis, "#,##0.00")
                    End If
                    dblPercCofins = 0.03
                    ' Example: 10000.00 x 0.03 = 300.00.
                    dblRetCofins = Arredondar(dblTotalItens * dblPercCofins, 2)
                    If dblRetCofins > 0 Then
                        intLinha = intLinha + 1
                        grid_fatura.Rows = intLinha + 1
                        grid_fatura.Row = intLinha
                        grid_fatura.Col = 0
                        grid_fatura.Text = "9090000002"
                        grid_fatura.Col = 1
                        grid_fatura.Text = "RETENÇÃO COFINS CONSUMO"
                        grid_fatura.Col = 2
                        grid_fatura.Text = "3%"
                        grid_fatura.Col = 3
                        grid_fatura.Text = VB6.Format(dblRetCofins, "#,##0.00")
                        dblRetencoes = dblRetencoes - VB6.Format(dblRetCofins, "#,##0.00")
                    End If
                    dblPercCsll = 0.01
                    ' Example: 10000.00 x 0.01 = 100.00.
                    dblRetCsll = Arredondar(dblTotalItens * dblPercCsll, 2)
                    If dblRetCsll > 0 Then
                        intLinha = intLinha + 1
                        grid_fatura.Rows = intLinha + 1
                        grid_fatura.Row = intLinha
                        grid_fatura.Col = 0
                        grid_fatura.Text = "9090000003"
                        grid_fatura.Col = 1
                        grid_fatura.Text = "RETENÇÃO CSLL CONSUMO"
                        grid_fatura.Col = 2
                        grid_fatura.Text = "1%"
                        grid_fatura.Col = 3
                        grid_fatura.Text = VB6.Format(dblRetCsll, "#,##0.00")
                        dblRetencoes = dblRetencoes - VB6.Format(dblRetCsll, "#,##0.00")
                    End If
                    dblPercIrpjConsumo = 0.012
                    ' Example: 10000.00 x 0.012 = 120.00.
                    dblRetIrpjConsumo = Arredondar(dblTotalItens * dblPercIrpjConsumo, 2)
                    If dblRetIrpjConsumo > 0 Then
                        intLinha = intLinha + 1
                        grid_fatura.Rows = intLinha + 1
                        grid_fatura.Row = intLinha
                        grid_fatura.Col = 0
                        grid_fatura.Text = "9090000004"
                        grid_fatura.Col = 1
                        grid_fatura.Text = "RETENÇÃO IRPJ CONSUMO"
                        grid_fatura.Col = 2
                        grid_fatura.Text = "1,2%"
                        grid_fatura.Col = 3
                        grid_fatura.Text = VB6.Format(dblRetIrpjConsumo, "#,##0.00")
                        dblRetencoes = dblRetencoes - VB6.Format(dblRetIrpjConsumo, "#,##0.00")
                    End If
                    dblPercIrpjDemanda = 0.048
                    ' Demand withholdings use dblTotalRetDem. Example: 5000.00 x 0.048 = 240.00.
                    dblRetIrpjDemanda = Arredondar(dblTotalRetDem * dblPercIrpjDemanda, 2)
                    If dblRetIrpjDemanda > 0 Then
                        intLinha = intLinha + 1
                        grid_fatura.Rows = intLinha + 1
                        grid_fatura.Row = intLinha
                        grid_fatura.Col = 0
                        grid_fatura.Text = "9090000005"
                        grid_fatura.Col = 1
                        grid_fatura.Text = "RETENÇÃO IRPJ DEMANDA"
                        grid_fatura.Col = 2
                        grid_fatura.Text = "4,8%"
                        grid_fatura.Col = 3
                        grid_fatura.Text = VB6.Format(dblRetIrpjDemanda, "#,##0.00")
                        dblRetencoes = dblRetencoes - VB6.Format(dblRetIrpjDemanda, "#,##0.00")
                    End If
                    'CSLL do Demanda
                    dblPercCsll = 0.01
                    ' CSLL on demand is 1% of dblTotalRetDem. Example: 5000.00 gives 50.00.
                    dblRetCsll = Arredondar(dblTotalRetDem * dblPercCsll, 2)
                    If dblRetCsll > 0 Then
                        intLinha = intLinha + 1
                        grid_fatura.Rows = intLinha + 1
                        grid_fatura.Row = intLinha
                        grid_fatura.Col = 0
                        grid_fatura.Text = "9090000006"
                        grid_fatura.Col = 1
                        grid_fatura.Text = "RETENÇÃO CSLL DEMANDA"
                        grid_fatura.Col = 2
                        grid_fatura.Text = "1%"
                        grid_fatura.Col = 3
                        grid_fatura.Text = VB6.Format(dblRetCsll, "#,##0.00")
                        dblRetencoes = dblRetencoes - VB6.Format(dblRetCsll, "#,##0.00")
                    End If

                    dblPercCofins = 0.03
                    ' COFINS on demand is 3% of dblTotalRetDem. Example: 5000.00 gives 150.00.
                    dblRetCofins = Arredondar(dblTotalRetDem * dblPercCofins, 2)
                    If dblRetCofins > 0 Then
                        intLinha = intLinha + 1
                        grid_fatura.Rows = intLinha + 1
                        grid_fatura.Row = intLinha
                        grid_fatura.Col = 0
                        grid_fatura.Text = "9090000007"
                        grid_fatura.Col = 1
                        grid_fatura.Text = "RETENÇÃO COFINS DEMANDA"
                        grid_fatura.Col = 2
                        grid_fatura.Text = "3%"
                        grid_fatura.Col = 3
                        grid_fatura.Text = VB6.Format(dblRetCofins, "#,##0.00")
                        dblRetencoes = dblRetencoes - VB6.Format(dblRetCofins, "#,##0.00")
                    End If

                    dblPercPis = 0.006500000000000001
                    ' PIS on demand is 0.65% of dblTotalRetDem. Example: 5000.00 gives 32.50.
                    dblRetPis = Arredondar(dblTotalRetDem * dblPercPis, 2)
                    If dblRetPis > 0 Then
                        intLinha = intLinha + 1
                        grid_fatura.Rows = intLinha + 1
                        grid_fatura.Row = intLinha
                        grid_fatura.Col = 0
                        grid_fatura.Text = "9090000008"
                        grid_fatura.Col = 1
                        grid_fatura.Text = "RETENÇÃO PIS DEMANDA"
                        grid_fatura.Col = 2
                        grid_fatura.Text = "0.65%"
                        grid_fatura.Col = 3
                        grid_fatura.Text = VB6.Format(dblRetPis, "#,##0.00")
                        dblRetencoes = dblRetencoes - VB6.Format(dblRetPis, "#,##0.00")
                    End If
                End If

                ' For classes 61 and 62 only IRPJ consumption at 1.2% is withheld. Here it is
                ' subtracted from dblTotal itself, so it lowers both total labels.
                If Mid(istrClasse, 1, 2) = "61" Or Mid(istrClasse, 1, 2) = "62" Then

                    dblPercIrpjConsumo = 0.012
                    ' Example: 10000.00 x 0.012 = 120.00, which is subtracted from dblTotal.
                    dblRetIrpjConsumo = Arredondar(dblTotalItens * dblPercIrpjConsumo, 2)
                    If dblRetIrpjConsumo > 0 Then
                        intLinha = intLinha + 1
                        grid_fatura.Rows = intLinha + 1
                        grid_fatura.Row = intLinha
                        grid_fatura.Col = 0
                        grid_fatura.Text = "9090000004"
                        grid_fatura.Col = 1
                        grid_fatura.Text = "RETENÇÃO IRPJ CONSUMO"
                        grid_fatura.Col = 2
                        grid_fatura.Text = "1,2%"
                        grid_fatura.Col = 3
                        grid_fatura.Text = VB6.Format(dblRetIrpjConsumo, "#,##0.00")
                        dblTotal = dblTotal - VB6.Format(dblRetIrpjConsumo, "#,##0.00")
                    End If

                End If

                ' VerDelMultaJuro is called for every class, before the class check below.
                VerDelMultaJuro(strZona, strLivro, strConta)

                ' Fines and interest are listed only for classes not starting with 6.
                If CShort(Strings.Left(istrClasse, 1)) <> 6 Then

                    'mesano base
                    dtePeriodo = VB6.Format("01/" & txtMesAno.Text, "dd/mm/yyyy")

                    ' Going back one day from the first of the month gives the last day of the
                    ' previous month. January therefore yields December of the year before.
                    dtePeriodoAnterior = DateTime.FromOADate(dtePeriodo.ToOADate() - 1)

                    ' For a billing month of 03 this gives 02 of the same year. The string feeds
                    ' CalculaMultaJuros and the query below.
                    strMesAnoAnterior = VB6.Format(dtePeriodoAnterior, "mm/yyyy")

                    'atualiza multas e juros
                    CalculaMultaJuros(strZona, strLivro, strConta, strMesAnoAnterior, 0, 0)

                    ' Rows already marked as charged are picked up again only when their
                    ' mesano_fatur equals strMesAnoAnterior. That is the same month passed to
                    ' CalculaMultaJuros, so running the calculation again still lists them.
                    strSql = "Select * " &
                          "  FROM `multajuros` " &
                          " WHERE isento = 0 " &
                          "   And zona = '" & Replace(strZona, "'", "''") & "' " &
                          "   AND livro = '" & Replace(strLivro, "'", "''") & "' " &
                          "   AND conta = '" & Replace(strConta, "'", "''") & "' " &
                          "   AND (cobrado = 'N' OR (cobrado = 'S' and mesano_fatur = '" & strMesAnoAnterior & "'));"

                    entAtualiza.QUERY_NAME = strSql
                    dtDados = repAtualiza.Consultar(entAtualiza)
                    If dtDados.Rows.Count <> 0 Then
                        For Each drw As DataRow In dtDados.Rows
                            ' Each positive amount gets its own grid row, so one record can add up
                            ' to three lines.
                            If drw("vlrMulta") > 0 Then
                                intLinha = intLinha + 1
                                grid_fatura.Rows = intLinha + 1
                                grid_fatura.Row = intLinha
                                grid_fatura.Col = 0
                                grid_fatura.Text = "9080000061"
                                grid_fatura.Col = 1
                                ' The label joins the code description with the reference month of
                                ' the record.
                                grid_fatura.Text = codTodescri("9080000061") & " REF. MÊS " & drw("mesano")
                                grid_fatura.Col = 2
                                grid_fatura.Text = ""
                                grid_fatura.Col = 3
                                grid_fatura.Text = VB6.Format(drw("vlrMulta"), "#,##0.00")
                                grid_fatura.Col = 4
                                ' Column 4 shows the source invoice number and its month.
                                grid_fatura.Text = "(  Fatura " & drw("numNf") & " " & drw("mesano") & " )"

                                ' The amount enters dblTotal as two-decimal text converted back to
                                ' Double.
                                dblTotal = dblTotal + VB6.Format(drw("vlrMulta"), "#,##0.00")

                            End If

                            If drw("vlrJuros") > 0 Then

                                intLinha = intLinha + 1
                                grid_fatura.Rows = intLinha + 1
                                grid_fatura.Row = intLinha
                                grid_fatura.Col = 0
                                grid_fatura.Text = "9080000066"
                                grid_fatura.Col = 1
                                grid_fatura.Text = codTodescri("9080000066") & " REF. MÊS " & drw("mesano")
                                grid_fatura.Col = 2
                                grid_fatura.Text = ""
                                grid_fatura.Col = 3
                                grid_fatura.Text = VB6.Format(drw("vlrJuros"), "#,##0.00")
                                grid_fatura.Col = 4
                                grid_fatura.Text = "(  Fatura " & drw("numNf") & " " & drw("mesano") & " )"

                                dblTotal = dblTotal + VB6.Format(drw("vlrJuros"), "#,##0.00")

                            End If

                            If drw("vlrCM") > 0 Then

                                intLinha = intLinha + 1
                                grid_fatura.Rows = intLinha + 1
                                grid_fatura.Row = intLinha
                                grid_fatura.Col = 0
                                grid_fatura.Text = "9080000067"
                                grid_fatura.Col = 1
                                grid_fatura.Text = codTodescri("9080000067") & " REF. MÊS " & drw("mesano")
                                grid_fatura.Col = 2
                                grid_fatura.Text = ""
                                grid_fatura.Col = 3
                                grid_fatura.Text = VB6.Format(drw("vlrCM"), "#,##0.00")
                                grid_fatura.Col = 4
                                grid_fatura.Text = "(  Fatura " & drw("numNf") & " " & drw("mesano") & " )"

                                dblTotal = dblTotal + VB6.Format(drw("vlrCM"), "#,##0.00")

                            End If


                        Next

                        ' This runs only when the select returned rows. It marks every multajuros
                        ' row of the account as charged, not only the rows listed.
                        strSql = "update `multajuros` " &
                        "set cobrado = 'S' " &
                        "where zona = '" & Replace(strZona, "'", "''") & "' " &
                        "and livro = '" & Replace(strLivro, "'", "''") & "' " &
                        "and conta = '" & Replace(strConta, "'", "''") & "';"

                        ' Consultar also runs the update, and its returned result is ignored.
                        entAtualiza.QUERY_NAME = strSql
                        repAtualiza.Consultar(entAtualiza)

                    End If

                End If


                'joga para a variavel aliquota pis e cofins para o caso do icms esta num array
                Item_Fatura = Trim(Item_Fatura & "40PIS00001?" & Replace(idblAliqPIS, ",", ".") & ";")
                ' The rates and the ICMS base are written after the totals loop, so they carry the
                ' final values.
                Item_Fatura = Trim(Item_Fatura & "40COF00001?" & Replace(idblAliqCofins, ",", ".") & ";")

                'joga para as variaveis de controle de aliquota e base de ICMS
                Item_Fatura = Trim(Item_Fatura & "0302030001?" & Replace(BaseICMS, ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "0302030002?" & Replace(idblAliqICMS, ",", ".") & ";")

                'caso seja configurado arredondamento
                If (GetConfig("arredondar.total.nf") = "S") And (dblTotal > 0) Then Arredondamento(dblTotal, idblUnidId)


                ' This test matches any code starting with 01AL, which is wider than the exact
                ' 01AL00 test at 1739.
                If Mid(txtTA.Text, 1, 4) = "01AL" Then
                    ' Runs after the optional rounding, on the rounded total, for any tariff code
                    ' starting with 01AL.
                    CalculaIcmsComercializador(dblTotal, intLinha)
                End If


                ' lblTotal shows the gross total, with taxes, fees, lighting and fines included.
                lblTotal.Text = VB6.Format(dblTotal, "#,##0.00")
                ' The net total adds the negative withholdings to the gross total.
                lblTotalLiq.Text = VB6.Format(dblTotal + dblRetencoes, "#,##0.00")

                ' Redraw is restored only here or in the Catch. The no-data branch never turned it
                ' off.
                grid_fatura.Redraw = True

                ' blnErroKvarh can only be raised inside the reactive section, so the warning
                ' appears only when reactive was charged.
                If blnCobraReativo = True And blnErroKvarh = True Then
                    MsgBox("Problema no calculo do reativo, favor verificar!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                End If


            Else
                ' When no consumer row was found, strMensagem is empty and nothing is shown.
                If Trim(strMensagem) <> "" Then MsgBox(strMensagem, MsgBoxStyle.Critical, "Mensagem do Sistema")
            End If


        Catch ex As Exception
            ' Restores drawing even when the failure happened before drawing was turned off.
            grid_fatura.Redraw = True
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Mensagem do Sistema")
        End Try

    End Sub

#End Region


End Class
