' Loads one consumer unit into the billing form from the zone, book and account typed by the user,
' then fills both the on-screen fields and form-level state variables that later steps read. A
' first query reads the unit row with its linked consumer and bank, and the row's flags decide the
' class text, the modality and the free, self-producer and tax-exemption settings. A second query
' loads this month's reading from `leitura`; if there is none, the previous month's current
' readings become this month's previous readings. Free consumers then get discount and
' average-price data, tax rates are derived, and `Vencimento` runs last.
Imports dalmera.BarcodeLib
Imports Microsoft.VisualBasic.Compatibility.VB6
Partial Public Class frmFaturamentoGrupoA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The `mensagem` flag is only passed on to the `BuscaDados*` and `BuscaConsumosReferencia`
    ''' helpers. This method's own "not found" and error message boxes appear whatever its value.
    ''' </summary>
    Private Sub BuscarDadosConsumidor(Optional mensagem As Boolean = True)
        ' Declared outside the row loop, so when a class code matches no branch below, the label
        ' keeps the value from an earlier row, or stays empty on the first row.
        Dim strClasse As String = ""
        Try
            ' The lookup runs only when all three key boxes hold non-blank text. Otherwise nothing
            ' is queried and control falls straight to `HabilitaCampos`.
            If Trim(txtZona.Text) <> "" And Trim(txtLivro.Text) <> "" And Trim(txtConta.Text) <> "" Then
                Dim strSQL As String = ""
                ' Selects every unit column plus a computed `consumidor_livre` flag. MySQL `MID`
                ' is 1-based, so it tests characters 3–4 of `ta`: for a `ta` of "A4AL" it yields
                ' "AL", the flag becomes 1 and `blnLivre` is set later.
                strSQL += " SELECT `uc_faturamento`.*, " & vbNewLine
                strSQL += "        MID(`uc_faturamento`.`ta`, 3, 2) IN ('AL', 'A3') AS `consumidor_livre`, " & vbNewLine
                strSQL += "        `consum`.`matricula`, " & vbNewLine
                strSQL += "        `bancos`.`nmbco` AS `nomebanco`" & vbNewLine
                strSQL += " FROM `uc_faturamento` " & vbNewLine
                ' Both joins are LEFT joins, so a unit with no consumer or bank row is still
                ' returned. `matricula` and `nomebanco` are then NULL, and the loop defaults them
                ' to 0 and an empty string.
                strSQL += " LEFT JOIN `consum` ON `uc_faturamento`.`cons_id` = `consum`.`consreg` " & vbNewLine
                strSQL += " LEFT JOIN `bancos` ON `uc_faturamento`.`banco`   = `bancos`.`ban_id` " & vbNewLine
                ' Backslashes are doubled before apostrophes, so a backslash or quote typed in the
                ' box stays part of the quoted literal instead of ending it.
                strSQL += String.Format(" WHERE `uc_faturamento`.`zona`  ='{0}' ", txtZona.Text.Replace("\", "\\").Replace("'", "''")) & vbNewLine
                strSQL += String.Format("   AND `uc_faturamento`.`livro` ='{0}' ", txtLivro.Text.Replace("\", "\\").Replace("'", "''")) & vbNewLine
                strSQL += String.Format("   AND `uc_faturamento`.`conta` ='{0}'; ", txtConta.Text.Replace("\", "\\").Replace("'", "''")) & vbNewLine
                ' The SQL text is handed over through `objDB.QUERY_NAME`, and
                ' `repDB.Consultar(objDB)` runs it and returns the rows as a `DataTable`; the same
                ' pair is reused for every query below.
                objDB.QUERY_NAME = strSQL

                Dim pTable As DataTable = repDB.Consultar(objDB)
                If pTable.Rows.Count <> 0 Then
                    ' Fields are reset only when the unit exists, so a failed lookup leaves the
                    ' previous unit's values on screen. If several rows match, each iteration
                    ' overwrites the fields, reruns the reading query and calls `Vencimento`
                    ' again, and the last row wins.
                    ResetaCampos()
                    For Each pRow As DataRow In pTable.Rows
                        txtConsumidor.Text = Trim(IIf(IsDBNull(pRow("nome")), "", pRow("nome")))
                        txtTA.Text = Trim(IIf(IsDBNull(pRow("ta")), "", pRow("ta")))
                        ' Numeric identifiers default to 0 when NULL. `lngUnidId` and `lngConsId`
                        ' are the keys for the reading queries further down.
                        lngConsId = IIf(IsDBNull(pRow("cons_id")), 0, pRow("cons_id"))
                        lngUnidId = IIf(IsDBNull(pRow("id")), 0, pRow("id"))
                        lngCodCidade = IIf(IsDBNull(pRow("codcidade")), 0, pRow("codcidade"))
                        lngMatricula = IIf(IsDBNull(pRow("matricula")), 0, pRow("matricula"))
                        lngRota = IIf(IsDBNull(pRow("rota")), 0, pRow("rota"))
                        lngSequencia = IIf(IsDBNull(pRow("sequencia")), 0, pRow("sequencia"))
                        lngAgrupamento = IIf(IsDBNull(pRow("agrupa")), 0, pRow("agrupa"))
                        ' A NULL contract date becomes a fixed placeholder date rather than
                        ' Nothing, so later date comparisons always have a value.
                        dteACL = IIf(IsDBNull(pRow("data_contratacao_livre")), CDate("01/01/1900"), pRow("data_contratacao_livre"))

                        lngBancoArrecadacao = IIf(IsDBNull(pRow("banco")), 0, pRow("banco"))
                        strBancoArrecadacao = Trim(IIf(IsDBNull(pRow("nomebanco")), "", pRow("nomebanco")))
                        strFase = Trim(IIf(IsDBNull(pRow("fase")), "", pRow("fase")))
                        strTensao = Trim(IIf(IsDBNull(pRow("tensao")), "", pRow("tensao")))
                        strCNPJ = Trim(IIf(IsDBNull(pRow("cpf_cnpj")), "", pRow("cpf_cnpj")))
                        strAgencia = Trim(IIf(IsDBNull(pRow("agenc")), "", pRow("agenc")))
                        strContaCorrente = Trim(IIf(IsDBNull(pRow("cc")), "", pRow("cc")))
                        strUF = Trim(IIf(IsDBNull(pRow("uf")), "", pRow("uf")))
                        ' Must follow the `codcidade` assignment, because the IBGE code is looked
                        ' up from `lngCodCidade`.
                        strIBGE = fRetornaIBGE(lngCodCidade)

                        ' The class code is left-padded to four digits, and NULL becomes "0000".
                        ' For example, 410 becomes "0410", and its first digit 0 selects
                        ' "Industrial" below.
                        strCodClasse = Trim(IIf(IsDBNull(pRow("clas")), "0000", pRow("clas").ToString.PadLeft(4, "0")))
                        strNumMedidor = Trim(IIf(IsDBNull(pRow("num")), "", pRow("num")))


                        ' The first digit chooses the class label: below 4, or exactly 4, 5, 7, 8
                        ' or 9. A first digit of 6 matches none of those, so the first two digits
                        ' decide: 6100 gives "61", which is "Poder Público Municipal". A code such
                        ' as "6500" matches nothing, and a non-digit first character makes `CDbl`
                        ' throw into the Catch.
                        If CDbl(strCodClasse.Substring(0, 1)) < 4 Then
                            strClasse = "Industrial"
                        ElseIf CDbl(strCodClasse.Substring(0, 1)) = 4 Then
                            strClasse = "Comercial"
                        ElseIf CDbl(strCodClasse.Substring(0, 1)) = 5 Then
                            strClasse = "Rural"
                        ElseIf CDbl(strCodClasse.Substring(0, 1)) = 7 Then
                            strClasse = "Serviço Público"
                        ElseIf CDbl(strCodClasse.Substring(0, 1)) = 8 Then
                            strClasse = "Consumo Próprio"
                        ElseIf CDbl(strCodClasse.Substring(0, 1)) = 9 Then
                            strClasse = "Residencial"
                        ElseIf CDbl(strCodClasse.Substring(0, 2)) = 61 Then
                            strClasse = "Poder Público Municipal"
                        ElseIf CDbl(strCodClasse.Substring(0, 2)) = 62 Then
                            strClasse = "Poder Público Estadual"
                        ElseIf CDbl(strCodClasse.Substring(0, 2)) = 63 Then
                            strClasse = "Poder Público Federal"
                        ElseIf CDbl(strCodClasse.Substring(0, 2)) = 64 Then
                            strClasse = "Iluminação Pública"
                        End If
                        ' The shown class text is the label above plus the `descricao` looked up
                        ' in `classe` by the padded code.
                        txtClasse.Text = strClasse & " / " & GetValorTabela("`classe`", "`descricao`", String.Format("`codigo` = '{0}'", strCodClasse), "", "", "")
                        ' Meter constants are shown with five decimals; NULL shows as 0,00000.
                        txtConstantekWhP.Text = If(IsDBNull(pRow("const_kwh_p")), 0D, Convert.ToDecimal(pRow("const_kwh_p"))).ToString("#,#####0.00000")
                        txtConstantekWhFP.Text = If(IsDBNull(pRow("const_kwh_fp")), 0D, Convert.ToDecimal(pRow("const_kwh_fp"))).ToString("#,#####0.00000")
                        txtConstantekWP.Text = If(IsDBNull(pRow("const_kw_p")), 0D, Convert.ToDecimal(pRow("const_kw_p"))).ToString("#,#####0.00000")
                        txtConstantekWFP.Text = If(IsDBNull(pRow("const_kw_fp")), 0D, Convert.ToDecimal(pRow("const_kw_fp"))).ToString("#,#####0.00000")

                        txtConstanteKVArhP.Text = If(IsDBNull(pRow("const_kvarh_p")), 0D, Convert.ToDecimal(pRow("const_kvarh_p"))).ToString("#,#####0.00000")
                        txtConstanteKVArhFP.Text = If(IsDBNull(pRow("const_kvarh_fp")), 0D, Convert.ToDecimal(pRow("const_kvarh_fp"))).ToString("#,#####0.00000")

                        ' Previous and current contracted demands use two decimals. NULL shows as
                        ' zero.
                        txtkWContratadaAnteriorP.Text = If(IsDBNull(pRow("dem_contr_ponta_anterior")), 0D, Convert.ToDecimal(pRow("dem_contr_ponta_anterior"))).ToString("#,##0.00")
                        txtkWContratadaAnteriorFP.Text = If(IsDBNull(pRow("dem_contr_fp_anterior")), 0D, Convert.ToDecimal(pRow("dem_contr_fp_anterior"))).ToString("#,##0.00")

                        txtkWContratadaP.Text = If(IsDBNull(pRow("dem_contr_ponta")), 0D, Convert.ToDecimal(pRow("dem_contr_ponta"))).ToString("#,##0.00")
                        txtkWContratadaFP.Text = If(IsDBNull(pRow("dem_contr_fp")), 0D, Convert.ToDecimal(pRow("dem_contr_fp"))).ToString("#,##0.00")
                        txtkWContratadaGeracao.Text = If(IsDBNull(pRow("dem_contr_geracao")), 0D, Convert.ToDecimal(pRow("dem_contr_geracao"))).ToString("#,##0.00")

                        ' The loss percentage comes from the `final` column. It is overwritten
                        ' further down when the modality is "AG".
                        txtPerdas.Text = If(IsDBNull(pRow("final")), 0D, Convert.ToDecimal(pRow("final"))).ToString("#,#####0.00000")

                        ' Test-period and partially-captive flags are assigned straight from the
                        ' column, with 0 when NULL. The micro-generation flag is true only for a
                        ' stored value of 1.
                        blnParcialmenteCativo = IIf(IsDBNull(pRow("parcialmente_cativo")), 0, pRow("parcialmente_cativo"))
                        blnMicroGeracao = IIf(IsDBNull(pRow("micro_geracao")), 0, pRow("micro_geracao")) = 1
                        blnPeriodoTeste = IIf(IsDBNull(pRow("periodo_teste")), 0, pRow("periodo_teste"))
                        dteInicioPeriodoTeste = IIf(IsDBNull(pRow("ini_periodo_teste")), CDate("01/01/1900"), pRow("ini_periodo_teste"))
                        dteFimPeriodoTeste = IIf(IsDBNull(pRow("fim_periodo_teste")), CDate("01/01/1900"), pRow("fim_periodo_teste"))

                        ' A NULL self-producer column counts as False. Together with `blnLivre`,
                        ' it steers the modality choice and the extra lookups after the readings.
                        blnAutoProdutor = IIf(IsDBNull(pRow("auto_produtor")), CBool(False), pRow("auto_produtor"))
                        ' `consumidor_livre` is the flag computed in the SELECT, so `blnLivre`
                        ' reflects characters 3–4 of `ta` being "AL" or "A3".
                        blnLivre = IIf(IsDBNull(pRow("consumidor_livre")), 0, pRow("consumidor_livre")) = 1
                        blnLivreVerde = IIf(IsDBNull(pRow("livre_verde")), 0, pRow("livre_verde")) = 1
                        blnLivreEspecial = IIf(IsDBNull(pRow("livreespecial")), 0, pRow("livreespecial")) = 1
                        ' These ICMS and public-lighting settings are trimmed, upper-cased "S"/"N"
                        ' text, and NULL is read as "N". Each comparison yields a Boolean, so "s "
                        ' counts the same as "S".
                        blnDemandaIsentaICMS = UCase(Trim(IIf(IsDBNull(pRow("icms_isento_demanda")), "N", pRow("icms_isento_demanda")))) = "S"
                        blnCalculaICMSDemandaLida = UCase(Trim(IIf(IsDBNull(pRow("icms_demanda_lida")), "N", pRow("icms_demanda_lida")))) = "S"
                        blnIsentoICMS = UCase(Trim(IIf(IsDBNull(pRow("isento")), "N", pRow("isento")))) = "S"
                        blnIsentoIluminacaoPublica = UCase(Trim(IIf(IsDBNull(pRow("ilum")), "N", pRow("ilum")))) = "N"
                        blnLeituraReativo = IIf(IsDBNull(pRow("leitreativo")), 0, pRow("leitreativo")) = 1

                        ' A NULL due day falls back to the text "10", which is implicitly
                        ' converted on assignment.
                        lngDiaVencimento = IIf(IsDBNull(pRow("diavenc")), "10", pRow("diavenc"))

                        '-------------------------------------------------------------------------------
                        'Se CATIVO, o tipo de modalidade deve ser GD, GM 
                        'Se LIVRE OU AUTO-PRODUTOR, o tipo de modalidade deve ser A3, AA, AL
                        '-------------------------------------------------------------------------------
                        strModalidade = IIf(blnLivre Or blnAutoProdutor, IIf(blnLivreVerde, "AV", IIf(txtTA.Text.Substring(2, 2) = "A3", "A3", "AA")), txtTA.Text.Substring(2, 2))

                        ' Must run after `strModalidade` is set. For "AG" units the loss box shows
                        ' `perc_reducao_geracao` instead of `final`.
                        If strModalidade = "AG" Then txtPerdas.Text = If(IsDBNull(pRow("perc_reducao_geracao")), 0D, Convert.ToDecimal(pRow("perc_reducao_geracao"))).ToString("#,#####0.00000")

                        dteLigacao = IIf(IsDBNull(pRow("data_ligacao")), CDate("01/01/1900"), pRow("data_ligacao"))

                        ' Loads the reading for the unit, consumer and month typed in `txtMesAno`.
                        ' The numeric ids are interpolated as quoted text.
                        strSQL = ""
                        strSQL += " SELECT * " & vbNewLine
                        strSQL += " FROM `leitura` "
                        strSQL += String.Format(" WHERE `id_unid`       =  '{0}' ", lngUnidId) & vbNewLine
                        strSQL += String.Format("   AND `id_consumidor` =  '{0}' ", lngConsId) & vbNewLine
                        strSQL += String.Format("   AND `mesano`        = '{0}'; ", txtMesAno.Text.Replace("\", "\\").Replace("'", "''")) & vbNewLine

                        objDB.QUERY_NAME = strSQL

                        Dim pTable2 As DataTable = repDB.Consultar(objDB)
                        If pTable2.Rows.Count <> 0 Then
                            For Each pRow1 As DataRow In pTable2.Rows
                                ' Marks that this month already has a reading, so the fields below
                                ' show stored values instead of carried-forward ones.
                                blnExisteLeitura = True
                                lngIdLeitura = IIf(IsDBNull(pRow1("id")), 0, pRow1("id"))
                                ' Dates left NULL in the reading keep whatever the text box
                                ' already held, rather than being blanked.
                                txtDataEmissao.Text = If(Not IsDBNull(pRow1("dt_faturamento")), Convert.ToDateTime(pRow1("dt_faturamento")).ToString("dd/MM/yyyy"), txtDataEmissao.Text)
                                txtDataApresentacao.Text = If(Not IsDBNull(pRow1("dt_apresenta")), Convert.ToDateTime(pRow1("dt_apresenta")).ToString("dd/MM/yyyy"), txtDataApresentacao.Text)
                                txtDataVencimento.Text = If(Not IsDBNull(pRow1("dt_vencto")), Convert.ToDateTime(pRow1("dt_vencto")).ToString("dd/MM/yyyy"), txtDataVencimento.Text)
                                txtDataLeituraAnterior.Text = If(Not IsDBNull(pRow1("dt_leit_anterior")), Convert.ToDateTime(pRow1("dt_leit_anterior")).ToString("dd/MM/yyyy"), txtDataLeituraAnterior.Text)
                                txtDataLeituraAtual.Text = If(Not IsDBNull(pRow1("dt_leit_atual")), Convert.ToDateTime(pRow1("dt_leit_atual")).ToString("dd/MM/yyyy"), txtDataLeituraAtual.Text)
                                txtDataProximaLeitura.Text = If(Not IsDBNull(pRow1("dt_prox_leit")), Convert.ToDateTime(pRow1("dt_prox_leit")).ToString("dd/MM/yyyy"), txtDataProximaLeitura.Text)

                                ' Register readings and residues show two decimals, while the
                                ' derived consumption values show five.
                                txtLeituraAnteriorP.Text = If(IsDBNull(pRow1("leitura_anterior_ponta")), 0D, Convert.ToDecimal(pRow1("leitura_anterior_ponta"))).ToString("#,##0.00")
                                txtLeituraAtualP.Text = If(IsDBNull(pRow1("leitura_atual_ponta")), 0D, Convert.ToDecimal(pRow1("leitura_atual_ponta"))).ToString("#,##0.00")
                                txtResiduoP.Text = If(IsDBNull(pRow1("residuo_ponta")), 0D, Convert.ToDecimal(pRow1("residuo_ponta"))).ToString("#,##0.00")
                                txtConsumoP.Text = If(IsDBNull(pRow1("consumo_ponta")), 0D, Convert.ToDecimal(pRow1("consumo_ponta"))).ToString("#,##0.00000")
                                txtLeituraAnteriorFP.Text = If(IsDBNull(pRow1("leitura_anterior_fora_ponta")), 0D, Convert.ToDecimal(pRow1("leitura_anterior_fora_ponta"))).ToString("#,##0.00")
                                txtLeituraAtualFP.Text = If(IsDBNull(pRow1("leitura_atual_fora_ponta")), 0D, Convert.ToDecimal(pRow1("leitura_atual_fora_ponta"))).ToString("#,##0.00")
                                txtResiduoFP.Text = If(IsDBNull(pRow1("residuo_fora_ponta")), 0D, Convert.ToDecimal(pRow1("residuo_fora_ponta"))).ToString("#,##0.00")
                                txtConsumoFP.Text = If(IsDBNull(pRow1("consumo_fora_ponta")), 0D, Convert.ToDecimal(pRow1("consumo_fora_ponta"))).ToString("#,##0.00000")

                                ' Injected (reverse-flow) registers follow the same pattern as the
                                ' consumption registers: previous, current, residue and the
                                ' resulting quantity, in peak and off-peak pairs.
                                txtInjetadoAnteriorP.Text = If(IsDBNull(pRow1("reverso_anterior_ponta")), 0D, Convert.ToDecimal(pRow1("reverso_anterior_ponta"))).ToString("#,##0.00")
                                txtInjetadoAtualP.Text = If(IsDBNull(pRow1("reverso_atual_ponta")), 0D, Convert.ToDecimal(pRow1("reverso_atual_ponta"))).ToString("#,##0.00")
                                txtResiduoInjetadoP.Text = If(IsDBNull(pRow1("residuo_reverso_ponta")), 0D, Convert.ToDecimal(pRow1("residuo_reverso_ponta"))).ToString("#,##0.00")
                                txtInjetadoP.Text = If(IsDBNull(pRow1("reverso_ponta")), 0D, Convert.ToDecimal(pRow1("reverso_ponta"))).ToString("#,##0.00000")

                                txtInjetadoAnteriorFP.Text = If(IsDBNull(pRow1("reverso_anterior_fora_ponta")), 0D, Convert.ToDecimal(pRow1("reverso_anterior_fora_ponta"))).ToString("#,##0.00")
                                txtInjetadoAtualFP.Text = If(IsDBNull(pRow1("reverso_atual_fora_ponta")), 0D, Convert.ToDecimal(pRow1("reverso_atual_fora_ponta"))).ToString("#,##0.00")
                                txtResiduoInjetadoFP.Text = If(IsDBNull(pRow1("residuo_reverso_fora_ponta")), 0D, Convert.ToDecimal(pRow1("residuo_reverso_fora_ponta"))).ToString("#,##0.00")
                                txtInjetadoFP.Text = If(IsDBNull(pRow1("reverso_fora_ponta")), 0D, Convert.ToDecimal(pRow1("reverso_fora_ponta"))).ToString("#,##0.00000")

                                ' When `demanda_por_quantidade` is set, previous-demand boxes are
                                ' forced to "0,00" whatever the stored value; the current and
                                ' residue boxes are still loaded.
                                txtDemandaAnteriorP.Text = If(demanda_por_quantidade, "0,00", If(IsDBNull(pRow1("demanda_anterior_ponta")), 0D, Convert.ToDecimal(pRow1("demanda_anterior_ponta"))).ToString("#,##0.00"))
                                txtDemandaAtualP.Text = If(IsDBNull(pRow1("demanda_atual_ponta")), 0D, Convert.ToDecimal(pRow1("demanda_atual_ponta"))).ToString("#,##0.00")
                                txtResiduoDemandaP.Text = If(IsDBNull(pRow1("residuo_demanda_ponta")), 0D, Convert.ToDecimal(pRow1("residuo_demanda_ponta"))).ToString("#,##0.00")
                                txtDemandaP.Text = If(IsDBNull(pRow1("demanda_ponta")), 0D, Convert.ToDecimal(pRow1("demanda_ponta"))).ToString("#,##0.00000")
                                txtDemandaAnteriorFP.Text = If(demanda_por_quantidade, "0,00", If(IsDBNull(pRow1("demanda_anterior_fora_ponta")), 0D, Convert.ToDecimal(pRow1("demanda_anterior_fora_ponta"))).ToString("#,##0.00"))
                                txtDemandaAtualFP.Text = If(IsDBNull(pRow1("demanda_atual_fora_ponta")), 0D, Convert.ToDecimal(pRow1("demanda_atual_fora_ponta"))).ToString("#,##0.00")
                                txtResiduoDemandaFP.Text = If(IsDBNull(pRow1("residuo_demanda_fora_ponta")), 0D, Convert.ToDecimal(pRow1("residuo_demanda_fora_ponta"))).ToString("#,##0.00")
                                txtDemandaFP.Text = If(IsDBNull(pRow1("demanda_fora_ponta")), 0D, Convert.ToDecimal(pRow1("demanda_fora_ponta"))).ToString("#,##0.00000")

                                ' Reactive consumption mirrors the active-consumption layout
                                ' above.
                                txtConsumoReativoAnteriorP.Text = If(IsDBNull(pRow1("consumo_reativo_anterior_ponta")), 0D, Convert.ToDecimal(pRow1("consumo_reativo_anterior_ponta"))).ToString("#,##0.00")
                                txtConsumoReativoAtualP.Text = If(IsDBNull(pRow1("consumo_reativo_atual_ponta")), 0D, Convert.ToDecimal(pRow1("consumo_reativo_atual_ponta"))).ToString("#,##0.00")
                                txtResiduoConsumoReativoP.Text = If(IsDBNull(pRow1("residuo_consumo_reativo_ponta")), 0D, Convert.ToDecimal(pRow1("residuo_consumo_reativo_ponta"))).ToString("#,##0.00")
                                txtConsumoReativoP.Text = If(IsDBNull(pRow1("consumo_reativo_ponta")), 0D, Convert.ToDecimal(pRow1("consumo_reativo_ponta"))).ToString("#,##0.00000")
                                txtConsumoReativoAnteriorFP.Text = If(IsDBNull(pRow1("consumo_reativo_anterior_fora_ponta")), 0D, Convert.ToDecimal(pRow1("consumo_reativo_anterior_fora_ponta"))).ToString("#,##0.00")
                                txtConsumoReativoAtualFP.Text = If(IsDBNull(pRow1("consumo_reativo_atual_fora_ponta")), 0D, Convert.ToDecimal(pRow1("consumo_reativo_atual_fora_ponta"))).ToString("#,##0.00")
                                txtResiduoConsumoReativoFP.Text = If(IsDBNull(pRow1("residuo_consumo_reativo_fora_ponta")), 0D, Convert.ToDecimal(pRow1("residuo_consumo_reativo_fora_ponta"))).ToString("#,##0.00")
                                txtConsumoReativoFP.Text = If(IsDBNull(pRow1("consumo_reativo_fora_ponta")), 0D, Convert.ToDecimal(pRow1("consumo_reativo_fora_ponta"))).ToString("#,##0.00000")

                                ' Previous reactive demand obeys the same `demanda_por_quantidade`
                                ' rule as active demand.
                                txtDemandaReativaAnteriorP.Text = If(demanda_por_quantidade, "0,00", If(IsDBNull(pRow1("demanda_reativa_anterior_ponta")), 0D, Convert.ToDecimal(pRow1("demanda_reativa_anterior_ponta"))).ToString("#,##0.00"))
                                txtDemandaReativaAtualP.Text = If(IsDBNull(pRow1("demanda_reativa_atual_ponta")), 0D, Convert.ToDecimal(pRow1("demanda_reativa_atual_ponta"))).ToString("#,##0.00")
                                txtResiduoDemandaReativaP.Text = If(IsDBNull(pRow1("residuo_demanda_reativa_ponta")), 0D, Convert.ToDecimal(pRow1("residuo_demanda_reativa_ponta"))).ToString("#,##0.00")
                                txtDemandaReativaP.Text = If(IsDBNull(pRow1("demanda_reativa_ponta")), 0D, Convert.ToDecimal(pRow1("demanda_reativa_ponta"))).ToString("#,##0.00000")
                                txtDemandaReativaAnteriorFP.Text = If(demanda_por_quantidade, "0,00", If(IsDBNull(pRow1("demanda_reativa_anterior_fora_ponta")), 0D, Convert.ToDecimal(pRow1("demanda_reativa_anterior_fora_ponta"))).ToString("#,##0.00"))
                                txtDemandaReativaAtualFP.Text = If(IsDBNull(pRow1("demanda_reativa_atual_fora_ponta")), 0D, Convert.ToDecimal(pRow1("demanda_reativa_atual_fora_ponta"))).ToString("#,##0.00")
                                txtResiduoDemandaReativaFP.Text = If(IsDBNull(pRow1("residuo_demanda_reativa_fora_ponta")), 0D, Convert.ToDecimal(pRow1("residuo_demanda_reativa_fora_ponta"))).ToString("#,##0.00")
                                txtDemandaReativaFP.Text = If(IsDBNull(pRow1("demanda_reativa_fora_ponta")), 0D, Convert.ToDecimal(pRow1("demanda_reativa_fora_ponta"))).ToString("#,##0.00000")

                                ' Monthly average MWh and hour count for partially-captive billing
                                ' default to zero when NULL.
                                txtMWhMedio.Text = If(IsDBNull(pRow1("par_cat_mwh_medio")), 0D, Convert.ToDecimal(pRow1("par_cat_mwh_medio"))).ToString("#,##0.00")
                                txtMWhHoras.Text = If(IsDBNull(pRow1("par_cat_horas")), 0D, Convert.ToDecimal(pRow1("par_cat_horas"))).ToString("#,##0.00")

                                ' A NULL self-production reference falls back to a fixed
                                ' placeholder "MM/yyyy" text.
                                txtReferenciaAutoprodutor.Text = If(IsDBNull(pRow1("referencia_autoproducao")), "01/1900", pRow1("referencia_autoproducao"))
                                txtQtdGeracao.Text = If(IsDBNull(pRow1("qtd_alocacao_autoproducao")), 0D, Convert.ToDecimal(pRow1("qtd_alocacao_autoproducao"))).ToString("#,##0.00")

                            Next
                        Else
                            ' With no reading for the month, `blnExisteLeitura` is cleared and the
                            ' previous month's row is fetched. `ParseExact` needs `txtMesAno` in
                            ' "MM/yyyy" form or it throws into the Catch. `AddMonths(-1)` turns a
                            ' January value into December of the year before.
                            blnExisteLeitura = False
                            strSQL = ""
                            strSQL += " SELECT * " & vbNewLine
                            strSQL += " FROM `leitura` "
                            strSQL += String.Format(" WHERE `id_unid`       =  '{0}' ", lngUnidId) & vbNewLine
                            strSQL += String.Format("   AND `id_consumidor` =  '{0}' ", lngConsId) & vbNewLine
                            strSQL += String.Format("   AND `mesano`        = '{0}'; ", Date.ParseExact(txtMesAno.Text, "MM/yyyy", Nothing).AddMonths(-1).ToString("MM/yyyy")) & vbNewLine

                            objDB.QUERY_NAME = strSQL
                            pTable2 = repDB.Consultar(objDB)
                            If pTable2.Rows.Count <> 0 Then
                                For Each pRow2 As DataRow In pTable2.Rows
                                    ' Each "current" register of the previous month becomes this
                                    ' month's "previous" value; demand boxes still honour
                                    ' `demanda_por_quantidade`.
                                    txtLeituraAnteriorP.Text = If(IsDBNull(pRow2("leitura_atual_ponta")), 0D, Convert.ToDecimal(pRow2("leitura_atual_ponta"))).ToString("#,##0.00")
                                    txtLeituraAnteriorFP.Text = If(IsDBNull(pRow2("leitura_atual_fora_ponta")), 0D, Convert.ToDecimal(pRow2("leitura_atual_fora_ponta"))).ToString("#,##0.00")
                                    txtInjetadoAnteriorP.Text = If(IsDBNull(pRow2("reverso_atual_ponta")), 0D, Convert.ToDecimal(pRow2("reverso_atual_ponta"))).ToString("#,##0.00")
                                    txtInjetadoAnteriorFP.Text = If(IsDBNull(pRow2("reverso_atual_fora_ponta")), 0D, Convert.ToDecimal(pRow2("reverso_atual_fora_ponta"))).ToString("#,##0.00")
                                    txtDemandaAnteriorP.Text = If(demanda_por_quantidade, "0,00", If(IsDBNull(pRow2("demanda_atual_ponta")), 0D, Convert.ToDecimal(pRow2("demanda_atual_ponta"))).ToString("#,##0.00"))
                                    txtDemandaAnteriorFP.Text = If(demanda_por_quantidade, "0,00", If(IsDBNull(pRow2("demanda_atual_fora_ponta")), 0D, Convert.ToDecimal(pRow2("demanda_atual_fora_ponta"))).ToString("#,##0.00"))
                                    txtConsumoReativoAnteriorP.Text = If(IsDBNull(pRow2("consumo_reativo_atual_ponta")), 0D, Convert.ToDecimal(pRow2("consumo_reativo_atual_ponta"))).ToString("#,##0.00")
                                    txtConsumoReativoAnteriorFP.Text = If(IsDBNull(pRow2("consumo_reativo_atual_fora_ponta")), 0D, Convert.ToDecimal(pRow2("consumo_reativo_atual_fora_ponta"))).ToString("#,##0.00")
                                    txtDemandaReativaAnteriorP.Text = If(demanda_por_quantidade, "0,00", If(IsDBNull(pRow2("demanda_reativa_atual_ponta")), 0D, Convert.ToDecimal(pRow2("demanda_reativa_atual_ponta"))).ToString("#,##0.00"))
                                    txtDemandaReativaAnteriorFP.Text = If(demanda_por_quantidade, "0,00", If(IsDBNull(pRow2("demanda_reativa_atual_fora_ponta")), 0D, Convert.ToDecimal(pRow2("demanda_reativa_atual_fora_ponta"))).ToString("#,##0.00"))
                                Next
                            Else
                                ' With no reading in either month, every previous register starts
                                ' at zero.
                                txtLeituraAnteriorP.Text = "0,00"
                                txtLeituraAnteriorFP.Text = "0,00"
                                txtInjetadoAnteriorP.Text = "0,00"
                                txtInjetadoAnteriorFP.Text = "0,00"
                                txtDemandaAnteriorP.Text = "0,00"
                                txtDemandaAnteriorFP.Text = "0,00"
                                txtConsumoReativoAnteriorP.Text = "0,00"
                                txtConsumoReativoAnteriorFP.Text = "0,00"
                                txtDemandaReativaAnteriorP.Text = "0,00"
                                txtDemandaReativaAnteriorFP.Text = "0,00"
                            End If
                        End If

                        ' Discount and average-price data load only for free units. Self-producer
                        ' consumption lookups run only when the unit is also free, so a
                        ' self-producer that is not free skips all of them.
                        If blnLivre Then
                            BuscaDadosDesconto(mensagem)
                            BuscaDadosPrecoMedio(mensagem)
                            If blnAutoProdutor Then
                                BuscaConsumosReferencia(mensagem)
                                BuscaConsumosOutras(True)
                            End If
                        End If
                        ' ICMS comes from the company's state and the padded class code.
                        dblAliquotaICMS = Aliquota_ICMS(gstrEmpresa_UF, 0, strCodClasse)
                        ' PIS and COFINS are zero whenever a `matricula` exists. Otherwise they
                        ' are looked up by the current reading date, which `CDate` must be able to
                        ' parse from `txtDataLeituraAtual`; the `If` operator skips that parse
                        ' when `matricula` is non-zero.
                        dblAliquotaPIS = If(lngMatricula <> "0", 0, Aliquota_PIS(CDate(txtDataLeituraAtual.Text).ToString("yyyy-MM-dd")))
                        dblAliquotaCOFINS = If(lngMatricula <> "0", 0, Aliquota_COFINS(CDate(txtDataLeituraAtual.Text).ToString("yyyy-MM-dd")))
                        ' The month text is reformatted as yyyyMM digits, so comparing it
                        ' numerically to a yyyyMM threshold follows calendar order. Months after
                        ' the threshold get the fixed IBS and CBS rates, and earlier months get 0.
                        dblAliquotaIBS = If(CDbl(Date.ParseExact(txtMesAno.Text, "MM/yyyy", Nothing).ToString("yyyyMM")) > 202512, 0.1, 0)
                        dblAliquotaCBS = If(CDbl(Date.ParseExact(txtMesAno.Text, "MM/yyyy", Nothing).ToString("yyyyMM")) > 202512, 0.9, 0)

                        ' Runs after all rates are set, so it overrides them. It zeroes PIS,
                        ' COFINS and ICMS for "AG" units and for one specific company sigla and
                        ' zone+book+account key, and it leaves IBS and CBS untouched.
                        If (gstrEmpresa_Sigla = "PRIBENIA" And txtZona.Text & txtLivro.Text & txtConta.Text = "00167000006") _
                            Or strModalidade = "AG" Then
                            dblAliquotaPIS = 0
                            dblAliquotaCOFINS = 0
                            dblAliquotaICMS = 0
                        End If
                        ' Called last for each row, so it sees every field and rate set above.
                        Vencimento()
                    Next
                Else
                    ' Shown only when all three keys were filled but no unit matched. Focus
                    ' returns to the zone box for a new entry.
                    MessageBox.Show("Unidade Consumidora não localizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtZona.Focus()
                End If
            End If
            ' Reached on every path that did not throw, including blank keys and a unit not found.
            HabilitaCampos()
        Catch ex As Exception
            ' Any exception thrown in the steps above lands here, such as a failed query, an
            ' unparsable date or month, a short `ta` or a non-numeric class code. Fields already
            ' filled stay as they are, and `HabilitaCampos` is skipped.
            MessageBox.Show("Erro ao carregar dados do consumidor!", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


End Class
