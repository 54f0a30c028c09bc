' Fills the manual-reading grid mfgLeitura with one row per consumer on the selected route. Each
' row combines the billing unit's data with any reading already saved for the reading date.
' PreencherGrid first adopts the dates of the route's saved readings, or asks the user to confirm
' the on-screen dates. It then loads the units through repositorioUCFaturamento and, for each one,
' takes its saved reading from repositorioLeitmensal or seeds defaults from the unit's last
' readings. CalcMediaMensal builds each consumer's history in mfgConsumos, which is copied into
' the row after the consumption is recalculated and the screen filters decide whether the row is
' shown. The form flag iblnCarga stays True while the grid fills and is cleared on every way out.
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports CrystalDecisions.CrystalReports.Engine
Imports GemBox
Imports GemBox.Spreadsheet

Partial Friend Class frmLeituraManual
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no parameters and reads every filter from the form's controls. Rows are appended after
    ''' MontarGrid has run. Any exception stops the fill at that point, turns drawing back on and
    ''' shows the routine name in a message.
    ''' </summary>
    Private Sub PreencherGrid()
        Try

            Dim BuscaKvarh As Boolean = False
            Dim KvarhSemMedidor As Boolean = False
            Dim Verificado As Boolean
            Dim MediaCritica As Boolean
            Dim MediaCriticaAnterior As Boolean = False
            Dim UnidId As Integer
            Dim ConsId As Integer
            Dim Zona As String
            Dim Livro As String
            Dim Conta As String
            Dim Nome As String
            Dim Situacao As String
            Dim NumMedidor As String
            Dim Constante As Double
            Dim Rota As String
            Dim Sequencia As String
            Dim ultleit As Double
            Dim ult_leit_corte As Double
            Dim leit As Double
            Dim medkvarh As String
            Dim kvarh As Double
            Dim kvarhatual As Double
            Dim strKvarh As String
            Dim strKvarhAtual As String
            Dim ocorrenc As Integer
            Dim mes As Short
            Dim QtMes As Short
            Dim ano As Short
            Dim media As Short
            Dim consumo As Double
            Dim consumo_lido As Double
            Dim residuo_consumo As Double
            Dim consumo_lido_acumulado As Double
            Dim consumo_lido_ultimas3 As Double
            Dim leitAnt As String
            Dim consAnt As String
            Dim DataDeAntes As String
            Dim TabelaTarifa As String
            Dim descricao As String
            Dim grupo As String
            Dim subGrupo As String
            Dim bandeira As String
            Dim CodigoOcorrencia As String
            Dim DescricaoOcorrencia As String
            Dim ConstanteQSI As String
            Dim desde As Date
            Dim ult_leit_reverso As Double
            Dim kwh_reverso_res As Double
            Dim leitant_reverso_p As Double
            Dim leitult_reverso_p As Double
            Dim leitant_reverso_i As Double
            Dim leitult_reverso_i As Double
            Dim leitant_reverso_fp As Double
            Dim leitult_reverso_fp As Double
            Dim IrrigacaoAquicultura As Short
            Dim getultleit_irrigante As Double
            Dim getkvarh_irrigante_res As Double
            Dim kvarh_irrigante_res As Double
            Dim tarifa_branca As Short
            Dim ult_leit_kwh_p As Double
            Dim ult_leit_kwh_i As Double
            Dim ult_leit_kwh_fp As Double
            Dim getConstKwh_p As Double
            Dim getConstKwh_i As Double
            Dim getConstKwh_fp As Double
            Dim LeituraAnt_ponta As String
            Dim LeituraAtual_ponta As String
            Dim Residuo_ponta As Double
            Dim kwh_ponta As Double
            Dim LeituraAnt_interm As String
            Dim LeituraAtual_interm As String
            Dim Residuo_interm As Double
            Dim kwh_interm As Double
            Dim LeituraAnt_fp As String
            Dim LeituraAtual_fp As String
            Dim Residuo_fp As Double
            Dim kwh_fp As Double
            ' Days between the connection date and the reading date. It is used only to colour
            ' rows of units connected less than 15 days before.
            Dim Diferenca As Integer
            ' tInicioContaNormal, tInicioRodaUmaVez and tFimRodaVolta drive the branch choice in
            ' the consumption calculation below. For example, with previous 9500 and current 200,
            ' the sum 9700 fails the sum test, but 100000 - 9500 exceeds 200 and 9500 exceeds
            ' 9000, so the notebook calculation runs.
            Dim tInicioContaNormal As Integer = 100000
            Dim tInicioRodaVolta As Integer = 90000
            Dim tInicioRodaUmaVez As Integer = 10000
            Dim tFimRodaVolta As Integer = 9000
            ' EntidadeLeit is the filter object for both reading queries. It first serves the
            ' route-level query, then each consumer with zone, book, account and unit set.
            ' Anything assigned in one iteration, such as DT_LEITANT, stays on it for the next.
            Dim ObjUCF As New entidadeUCFaturamento
            Dim PesquisaUCF As New repositorioUCFaturamento
            Dim EntidadeLeit As New entidadeLeitmensal
            Dim PesquisaLeit As New repositorioLeitmensal
            Dim ConsumoLidoCaderno As Double
            Dim Caderno As Double
            'variaveis reversos
            Dim isMicroGeracaoDistribuida As Short
            Dim KvarhReverso As Double
            Dim LeituraAntReverso_pa As String
            Dim LeituraAtualReverso_pa As String

            Dim KwhReverso As Double
            Dim LeitAntReverso_ponta As Double
            Dim LeitAtualReverso_ponta As Double
            Dim ResiduoReverso_ponta As Double
            Dim KwhReverso_ponta As Double

            Dim LeitAntReverso_interm As Double
            Dim LeitAtualReverso_interm As Double
            Dim ResiduoReverso_interm As Double
            Dim KwhReverso_interm As Double

            Dim LeitAntReverso_fp As Double
            Dim LeitAtualReverso_fp As Double
            Dim ResiduoReverso_fp As Double
            Dim KwhReverso_fp As Double

            Dim isMicro_3 As Short
            Dim LeitAnt_micro_gera_3 As String
            Dim LeitAtu_micro_gera_3 As String
            Dim KvarhAtual_micro_gera_3 As Double

            Dim ocultarMGD As Short
            Dim FotoEvidencia As Integer
            Dim intRetornoMedia As Integer

            Dim Quadra As Integer
            Dim Lote As Integer

            ' These Double copies of the reading texts are reset for every consumer before use,
            ' because every variable here is declared once outside the loop.
            Dim lngLeitAnt As Double
            Dim lngLeitAtual As Double
            Dim lngDiasConsumo As Double
            Dim lngConsumoMedio As Double
            Dim lngConsumoFaturado As Double

            Dim media3_lido As Double

            ' iblnCarga marks a load in progress. The cancel path, the normal end and the Catch
            ' each set it back to False.
            iblnCarga = True
            'leitura considerada
            EntidadeLeit.ROTA = cmbRota.Text
            EntidadeLeit.DT_LEIT = dtpLeitura.Value

            ' Index 0 of cmbDiaVenc counts as no due-day filter and is sent as a single space.
            If cmbDiaVenc.SelectedIndex > 0 Then
                EntidadeLeit.DIAVENC = cmbDiaVenc.Text
            Else
                EntidadeLeit.DIAVENC = " "
            End If
            ' ZONA gets the fixed value 999 only for this route-level query. Inside the loop it is
            ' replaced by each consumer's own zone before Select_1.
            EntidadeLeit.ZONA = "999"
            ' SIT becomes a comma-separated list of single-quoted situation codes. It always
            ' starts with 'L' and grows with each checked box; for example, with Desligados and
            ' Cortados checked it becomes 'L','D','C'.
            EntidadeLeit.SIT = "'L'"
            If chkDesligados.CheckState <> CheckState.Unchecked Then
                EntidadeLeit.SIT = EntidadeLeit.SIT & ",'D'"
            End If
            If chkCortados.CheckState <> CheckState.Unchecked Then
                EntidadeLeit.SIT = EntidadeLeit.SIT & ",'C'"
            End If
            If chkInativos.CheckState <> CheckState.Unchecked Then
                EntidadeLeit.SIT = EntidadeLeit.SIT & ",'I'"
            End If
            If chkLigados.CheckState <> CheckState.Unchecked Then
                EntidadeLeit.SIT = EntidadeLeit.SIT & ",'L'"
            End If
            ' Here the microgeneration filter is a Boolean. The unit query below sends the same
            ' checkbox as 1 or 0.
            EntidadeLeit.MICRO_GERACAO = chkMicroGeracao.Checked

            ' SelectOthersTables_1 returns the route's saved readings for the chosen date. When
            ' any exist, both date pickers take the dates of each item in turn, so the last item's
            ' dates remain.
            Dim Lista As Object = PesquisaLeit.SelectOthersTables_1(EntidadeLeit)
            If Lista.Count > 0 Then
                For Each ItemLeit As entidadeLeitmensal In Lista
                    ' A null date or the DateTime default 1/1/0001 falls back to the first day of
                    ' istrMesAno, so the picker always receives a date.
                    dtpLeitura.Value = IIf(IsDBNull(ItemLeit.DT_LEIT), "01/" & istrMesAno, IIf(ItemLeit.DT_LEIT = "1/1/0001", "01/" & istrMesAno, ItemLeit.DT_LEIT))
                    dtpLeituraAnt.Value = IIf(IsDBNull(ItemLeit.DT_LEITANT), "01/" & istrMesAno, IIf(ItemLeit.DT_LEITANT = "1/1/0001", "01/" & istrMesAno, ItemLeit.DT_LEITANT))
                    iblnExiste = True
                Next
            Else
                ' With no saved reading for the route, the on-screen dates are used only after the
                ' user confirms them. Answering No rebuilds the empty grid, clears mfgConsumos,
                ' clears the load flag and leaves before any unit is read.
                If MessageBox.Show(String.Format("Confirma a data de leitura anterior: {0} e leitura atual: {1}?", dtpLeituraAnt.Value.ToString("dd/MM/yyyy"), dtpLeitura.Value.ToString("dd/MM/yyyy")), "Atenção", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    ' Responder por Sim, Fazer Laitura do periodo
                Else
                    'Reponder com Não, Cancelar a operação de Leitura
                    Call MontarGrid()
                    mfgConsumos.Clear()
                    iblnCarga = False
                    Exit Sub
                End If
            End If
            ' MontarGrid runs before any row is appended. Drawing of both grids is suspended for
            ' the bulk fill and switched back on after the loop and in the Catch.
            MontarGrid()

            mfgLeitura.Redraw = False

            mfgConsumos.Clear()
            mfgConsumos.Redraw = False

            ObjUCF.ROTA = cmbRota.Text
            ' Unlike the reading filter above, the unit filter also ignores the placeholder text
            ' Selecione when choosing the due day.
            If cmbDiaVenc.SelectedIndex > 0 And cmbDiaVenc.Text <> "Selecione" Then
                ObjUCF.DIAVENC = cmbDiaVenc.Text
            Else
                ObjUCF.DIAVENC = " "
            End If

            ObjUCF.ZONA = "999"
            ObjUCF.SITUACAO = "'L'"
            If chkDesligados.CheckState <> CheckState.Unchecked Then
                ObjUCF.SITUACAO = ObjUCF.SITUACAO & ",'D'"
            End If
            If chkCortados.CheckState <> CheckState.Unchecked Then
                ObjUCF.SITUACAO = ObjUCF.SITUACAO & ",'C'"
            End If
            If chkInativos.CheckState <> CheckState.Unchecked Then
                ObjUCF.SITUACAO = ObjUCF.SITUACAO & ",'I'"
            End If
            If chkLigados.CheckState <> CheckState.Unchecked Then
                ObjUCF.SITUACAO = ObjUCF.SITUACAO & ",'L'"
            End If
            ObjUCF.MICRO_GERACAO = IIf(chkMicroGeracao.Checked = True, 1, 0)

            ' Select_6 returns the billing units to walk. Each unit counts as one progress step
            ' whether it becomes a row or is skipped.
            Lista = PesquisaUCF.Select_6(ObjUCF)
            If Lista.Count <> 0 Then

                ' The progress bar starts here with 0 and the unit count, gets a step of 1 at
                ' proximo for every unit, and is reset with 0 and 1 after the loop.
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, Lista.Count, "")
                For Each ITens As entidadeUCFaturamento In Lista

                    ' Each field has a null fallback: numbers become 0, zone, book and account
                    ' become zero-filled text, situation becomes L and the dates become
                    ' 1900-01-01. As a result, a C or D unit with no cut or disconnection date
                    ' falls before the previous reading date and is skipped further down.
                    UnidId = IIf(IsDBNull(ITens.UNID_ID), 0, ITens.ID)
                    ConsId = IIf(IsDBNull(ITens.CONS_ID), 0, ITens.CONS_ID)
                    Zona = Trim(IIf(IsDBNull(ITens.ZONA), "000", ITens.ZONA))
                    Livro = Trim(IIf(IsDBNull(ITens.LIVRO), "00", ITens.LIVRO))
                    Conta = Trim(IIf(IsDBNull(ITens.CONTA), "000000", ITens.CONTA))
                    Nome = Trim(IIf(IsDBNull(ITens.NOME), "", ITens.NOME))
                    Situacao = Trim(IIf(IsDBNull(ITens.SITUACAO), "L", ITens.SITUACAO))
                    NumMedidor = Trim(IIf(IsDBNull(ITens.NUM), "", ITens.NUM))
                    Constante = IIf(IsDBNull(ITens.CONST), 0, ITens.CONST)
                    Rota = Trim(IIf(IsDBNull(ITens.ROTA), "", ITens.ROTA))
                    Sequencia = Trim(IIf(IsDBNull(ITens.SEQUENCIA), "", ITens.SEQUENCIA))

                    ultleit = IIf(IsDBNull(ITens.ULTLEIT), 0, ITens.ULTLEIT)
                    ult_leit_corte = IIf(IsDBNull(ITens.ULT_LEIT_CORTE), 0, ITens.ULT_LEIT_CORTE)
                    leit = IIf(IsDBNull(ITens.LEIT), 0, ITens.LEIT)

                    ' medkvarh goes straight to column 13. The two kvarh values seed columns 14
                    ' and 15 only when no reading is saved.
                    medkvarh = Trim(IIf(IsDBNull(ITens.MEDKVARH), "", ITens.MEDKVARH))
                    kvarh = IIf(IsDBNull(ITens.ULTKVARH), 0, ITens.ULTKVARH)
                    kvarhatual = IIf(IsDBNull(ITens.KVARH), 0, ITens.KVARH)

                    residuo_consumo = IIf(IsDBNull(ITens.RESIDUO_CONSUMO), 0, ITens.RESIDUO_CONSUMO)
                    desde = IIf(IsDBNull(ITens.DATA_LIGACAO), "1900-01-01", ITens.DATA_LIGACAO)
                    Dim dataCorte As Date = IIf(IsDBNull(ITens.DATA_CORTE), "1900-01-01", ITens.DATA_CORTE)
                    Dim dataDesligamento As Date = IIf(IsDBNull(ITens.DATA_DESLIGAMENTO), "1900-01-01", ITens.DATA_DESLIGAMENTO)
                    ' ocultarMGD starts at 0 for every unit. It becomes 1 when a group B
                    ' microgeneration row names this unit and consumer in its unid_id_d and
                    ' cons_id_d columns. The value ends up in column 96.
                    ocultarMGD = 0

                    isMicroGeracaoDistribuida = IIf(IsDBNull(ITens.MICRO_GERACAO), 0, ITens.MICRO_GERACAO)
                    Lote = 0

                    ' Lote serves only as the scratch result of this lookup, and any value above 0
                    ' sets the flag.
                    Lote = GetValorTabela("microgeracao_distribuida", "cons_id", "unid_id_d = " & UnidId & " AND `cons_id_d` = " & ConsId & " AND grupo = 'B' ", 0, "", "")
                    If Lote > 0 Then ocultarMGD = 1

                    ' These last reverse, irrigation and time-of-use readings and residues seed
                    ' the row when no reading is saved. When one is saved, most of them are
                    ' overwritten inside the loop below.
                    ult_leit_reverso = IIf(IsDBNull(ITens.ULTLEIT_REVERSO), 0, ITens.ULTLEIT_REVERSO)
                    kwh_reverso_res = IIf(IsDBNull(ITens.KWH_REVERSO_RES), 0, ITens.KWH_REVERSO_RES)
                    leitant_reverso_p = IIf(IsDBNull(ITens.ULTLEIT_REVERSO_P), 0, ITens.ULTLEIT_REVERSO_P)
                    ResiduoReverso_ponta = IIf(IsDBNull(ITens.KWH_REVERSO_RES_P), 0, ITens.KWH_REVERSO_RES_P)
                    leitant_reverso_i = IIf(IsDBNull(ITens.ULTLEIT_REVERSO_I), 0, ITens.ULTLEIT_REVERSO_I)
                    ResiduoReverso_interm = IIf(IsDBNull(ITens.KWH_REVERSO_RES_I), 0, ITens.KWH_REVERSO_RES_I)
                    leitant_reverso_fp = IIf(IsDBNull(ITens.ULTLEIT_REVERSO_FP), 0, ITens.ULTLEIT_REVERSO_FP)
                    ResiduoReverso_fp = IIf(IsDBNull(ITens.KWH_REVERSO_RES_FP), 0, ITens.KWH_REVERSO_RES_FP)

                    IrrigacaoAquicultura = IIf(IsDBNull(ITens.IRRIGACAO_AQUICULTURA), 0, ITens.IRRIGACAO_AQUICULTURA)
                    getultleit_irrigante = IIf(IsDBNull(ITens.ULTLEIT_IRRIGANTE), 0, ITens.ULTLEIT_IRRIGANTE)
                    getkvarh_irrigante_res = IIf(IsDBNull(ITens.KWH_IRRIGANTE_RES), 0, ITens.KWH_IRRIGANTE_RES)

                    tarifa_branca = IIf(IsDBNull(ITens.TARIFA_BRANCA), 0, ITens.TARIFA_BRANCA)
                    ult_leit_kwh_p = IIf(IsDBNull(ITens.ULT_LEIT_KWH_P), 0, ITens.ULT_LEIT_KWH_P)
                    ult_leit_kwh_i = IIf(IsDBNull(ITens.ULT_LEIT_KWH_I), 0, ITens.ULT_LEIT_KWH_I)
                    ult_leit_kwh_fp = IIf(IsDBNull(ITens.ULT_LEIT_KWH_FP), 0, ITens.ULT_LEIT_KWH_FP)
                    Residuo_ponta = IIf(IsDBNull(ITens.KWH_RES_P), 0, ITens.KWH_RES_P)
                    Residuo_interm = IIf(IsDBNull(ITens.KWH_RES_I), 0, ITens.KWH_RES_I)
                    Residuo_fp = IIf(IsDBNull(ITens.KWH_RES_FP), 0, ITens.KWH_RES_FP)
                    getConstKwh_p = IIf(IsDBNull(ITens.CONST_KWH_P), 0, ITens.CONST_KWH_P)
                    getConstKwh_i = IIf(IsDBNull(ITens.CONST_KWH_I), 0, ITens.CONST_KWH_I)
                    getConstKwh_fp = IIf(IsDBNull(ITens.CONST_KWH_FP), 0, ITens.CONST_KWH_FP)

                    Diferenca = DateDiff(DateInterval.Day, desde, dtpLeitura.Value)

                    'BUSCAR A EXISTENCIA DE LEITURA NESTE PERIODO
                    Dim Status As Integer = 0
                    EntidadeLeit.ZONA = Zona
                    EntidadeLeit.LIVRO = Livro
                    EntidadeLeit.CONTA = Conta
                    EntidadeLeit.UNID_ID = UnidId
                    EntidadeLeit.DT_LEIT = dtpLeitura.Value
                    ' Select_1 looks up this consumer's saved reading for the reading date. Its
                    ' values take precedence over the unit's last readings.
                    Dim recordsetleit As Object = PesquisaLeit.Select_1(EntidadeLeit)

                    If recordsetleit.Count > 0 Then

                        For Each Leitura As entidadeLeitmensal In recordsetleit

                            ' Status, photo evidence and the verified and critical-average flags
                            ' come only from a saved reading. The else branch resets them, so
                            ' values from the previous consumer do not leak into this row.
                            Status = Leitura.STATUS
                            FotoEvidencia = Leitura.FOTO_EVIDENCIA
                            Verificado = IIf(IsDBNull(Leitura.VERIFICADO), 0, Leitura.VERIFICADO)
                            MediaCritica = IIf(IsDBNull(Leitura.MEDIA_CRITICA), 0, Leitura.MEDIA_CRITICA)
                            leitAnt = Trim(IIf(IsDBNull(Leitura.LEIT_ANT), "", Leitura.LEIT_ANT))
                            consAnt = Trim(IIf(IsDBNull(Leitura.LEIT_ATUAL), "", Leitura.LEIT_ATUAL))
                            ' The kvarh texts default to "0" rather than empty, unlike the kWh
                            ' readings above, which default to empty text.
                            strKvarh = Trim(IIf(IsDBNull(Leitura.KVARH), "0", Leitura.KVARH))
                            strKvarhAtual = Trim(IIf(IsDBNull(Leitura.KVARHATUAL), "0", Leitura.KVARHATUAL))
                            ocorrenc = IIf(IsDBNull(Leitura.OCORRENC), 0, Leitura.OCORRENC)
                            media = IIf(IsDBNull(Leitura.MEDIA), 0, Leitura.MEDIA)
                            ' consumo holds the saved residue and consumo_lido the saved
                            ' consumption. The calculation below replaces consumo_lido only when
                            ' its result differs.
                            consumo = IIf(IsDBNull(Leitura.RESIDUO), 0, Leitura.RESIDUO)
                            consumo_lido = IIf(IsDBNull(Leitura.CONSUMO), 0, Leitura.CONSUMO)

                            DescricaoOcorrencia = ""
                            ' The occurrence text is looked up only for a positive code, so code 0
                            ' leaves column 18 empty.
                            If ocorrenc > 0 Then
                                DescricaoOcorrencia = BuscaOcorrencia(ocorrenc)
                            End If
                            LeituraAntReverso_pa = Trim(IIf(IsDBNull(Leitura.LEIT_REVERSO_ANT), "", Leitura.LEIT_REVERSO_ANT))
                            LeituraAtualReverso_pa = Trim(IIf(IsDBNull(Leitura.LEIT_REVERSO_ATUAL), "", Leitura.LEIT_REVERSO_ATUAL))
                            KwhReverso = IIf(IsDBNull(Leitura.KWH_REVERSO), 0, Leitura.KWH_REVERSO)
                            kwh_reverso_res = IIf(IsDBNull(Leitura.KWH_REVERSO_RES), 0, Leitura.KWH_REVERSO_RES)

                            ' The reverse readings pass through Trim, so they are text for a
                            ' moment before the implicit conversion into these Double variables.
                            LeitAntReverso_ponta = Trim(IIf(IsDBNull(Leitura.LEIT_ANTERIOR_REVERSO_PONTA), 0, Leitura.LEIT_ANTERIOR_REVERSO_PONTA))
                            LeitAtualReverso_ponta = Trim(IIf(IsDBNull(Leitura.LEIT_ATUAL_REVERSO_PONTA), 0, Leitura.LEIT_ATUAL_REVERSO_PONTA))
                            ResiduoReverso_ponta = IIf(IsDBNull(Leitura.RESIDUO_REVERSO_PONTA), 0, Leitura.RESIDUO_REVERSO_PONTA)
                            KwhReverso_ponta = IIf(IsDBNull(Leitura.KWH_REVERSO_PONTA), 0, Leitura.KWH_REVERSO_PONTA)

                            LeitAntReverso_interm = Trim(IIf(IsDBNull(Leitura.LEIT_ANTERIOR_REVERSO_INTERMEDIARIO), 0, Leitura.LEIT_ANTERIOR_REVERSO_INTERMEDIARIO))
                            LeitAtualReverso_interm = Trim(IIf(IsDBNull(Leitura.LEIT_ATUAL_REVERSO_INTERMEDIARIO), 0, Leitura.LEIT_ATUAL_REVERSO_INTERMEDIARIO))
                            ResiduoReverso_interm = IIf(IsDBNull(Leitura.RESIDUO_REVERSO_INTERMEDIARIO), 0, Leitura.RESIDUO_REVERSO_INTERMEDIARIO)
                            KwhReverso_interm = IIf(IsDBNull(Leitura.KWH_REVERSO_INTERMEDIARIO), 0, Leitura.KWH_REVERSO_INTERMEDIARIO)

                            LeitAntReverso_fp = Trim(IIf(IsDBNull(Leitura.LEIT_ANTERIOR_REVERSO_FORA_PONTA), 0, Leitura.LEIT_ANTERIOR_REVERSO_FORA_PONTA))
                            LeitAtualReverso_fp = Trim(IIf(IsDBNull(Leitura.LEIT_ATUAL_REVERSO_FORA_PONTA), 0, Leitura.LEIT_ATUAL_REVERSO_FORA_PONTA))
                            ResiduoReverso_fp = IIf(IsDBNull(Leitura.RESIDUO_REVERSO_FORA_PONTA), 0, Leitura.RESIDUO_REVERSO_FORA_PONTA)
                            KwhReverso_fp = IIf(IsDBNull(Leitura.KWH_REVERSO_FORA_PONTA), 0, Leitura.KWH_REVERSO_FORA_PONTA)

                            LeitAnt_micro_gera_3 = Trim(IIf(IsDBNull(Leitura.LEIT_IRRIGANTE_ANT), "", Leitura.LEIT_IRRIGANTE_ANT))
                            LeitAtu_micro_gera_3 = Trim(IIf(IsDBNull(Leitura.LEIT_IRRIGANTE_ATUAL), "", Leitura.LEIT_IRRIGANTE_ATUAL))
                            KvarhAtual_micro_gera_3 = IIf(IsDBNull(Leitura.KWH_IRRIGANTE), 0, Leitura.KWH_IRRIGANTE)

                            kvarh_irrigante_res = IIf(IsDBNull(Leitura.KWH_IRRIGANTE_RES), 0, Leitura.KWH_IRRIGANTE_RES)

                            ' Time-of-use readings stay text, so a reading that was never saved
                            ' shows as an empty cell rather than 0.
                            LeituraAnt_ponta = Trim(IIf(IsDBNull(Leitura.LEITURA_ANT_PONTA), "", Leitura.LEITURA_ANT_PONTA))
                            LeituraAtual_ponta = Trim(IIf(IsDBNull(Leitura.LEITURA_ATUAL_PONTA), "", Leitura.LEITURA_ATUAL_PONTA))
                            Residuo_ponta = IIf(IsDBNull(Leitura.RESIDUO_PONTA), 0, Leitura.RESIDUO_PONTA)
                            kwh_ponta = IIf(IsDBNull(Leitura.KWH_PONTA), 0, Leitura.KWH_PONTA)
                            LeituraAnt_interm = Trim(IIf(IsDBNull(Leitura.LEITURA_ANT_INTERMEDIARIO), "", Leitura.LEITURA_ANT_INTERMEDIARIO))
                            LeituraAtual_interm = Trim(IIf(IsDBNull(Leitura.LEITURA_ATUAL_INTERMEDIARIO), "", Leitura.LEITURA_ATUAL_INTERMEDIARIO))
                            Residuo_interm = IIf(IsDBNull(Leitura.RESIDUO_INTERMEDIARIO), 0, Leitura.RESIDUO_INTERMEDIARIO)
                            kwh_interm = IIf(IsDBNull(Leitura.KWH_INTERMEDIARIO), 0, Leitura.KWH_INTERMEDIARIO)
                            LeituraAnt_fp = Trim(IIf(IsDBNull(Leitura.LEITURA_ANT_FORA_PONTA), "", Leitura.LEITURA_ANT_FORA_PONTA))
                            LeituraAtual_fp = Trim(IIf(IsDBNull(Leitura.LEITURA_ATUAL_FORA_PONTA), "", Leitura.LEITURA_ATUAL_FORA_PONTA))
                            kwh_fp = IIf(IsDBNull(Leitura.KWH_FORA_PONTA), 0, Leitura.KWH_FORA_PONTA)
                            ' The ponta and intermediate residues are overwritten by the saved
                            ' reading. The off-peak residue from the unit is kept when it is
                            ' nonzero, and only a zero value is replaced by the saved reading's
                            ' value.
                            If Residuo_fp = 0 Then
                                Residuo_fp = IIf(IsDBNull(Leitura.RESIDUO_FORA_PONTA), 0, Leitura.RESIDUO_FORA_PONTA)
                            End If
                        Next
                    Else
                        ' Without a saved reading, a consumer connected less than 15 days before
                        ' the reading date is dropped. It still advances the progress step at
                        ' proximo.
                        If DateDiff(DateInterval.Day, desde, EntidadeLeit.DT_LEIT) < 15 Then
                            GoTo proximo
                        End If
                        ' When the reading date is before the reconnection date, the latest cut
                        ' date is fetched from concorte, with 1900-01-01 when there is none. The
                        ' unit is skipped if that cut is earlier than the previous reading date.
                        ' DT_LEITANT stays set on EntidadeLeit after this.
                        If EntidadeLeit.DT_LEIT < ITens.DATA_RELIGACAO Then
                            ITens.DATA_CORTE = GetValorTabela("", "", "", "", "", " SELECT IFNULL(MAX(`datacorte`), '1900-01-01') " &
                                                                         "FROM `concorte` " &
                                                                         "WHERE `unid_id` = '" & UnidId & "' AND `cons_id` = '" & ConsId & "' ")
                            EntidadeLeit.DT_LEITANT = dtpLeituraAnt.Value
                            If ITens.DATA_CORTE < EntidadeLeit.DT_LEITANT Then
                                GoTo proximo
                            End If
                        End If
                        ' Without a saved reading, the row opens with the unit's last reading as
                        ' previous and LEIT as current. A positive residuo_consumo becomes the
                        ' residue; for example, -5 or 0 gives 0.
                        leitAnt = CStr(ultleit)
                        consAnt = CStr(leit)
                        consumo = IIf(residuo_consumo > 0, residuo_consumo, 0)

                        strKvarh = CStr(kvarhatual)
                        strKvarhAtual = CStr(kvarh)
                        ' Occurrence, average, both flags and the photo are zeroed explicitly so
                        ' the previous consumer's values are not carried over.
                        ocorrenc = 0
                        media = 0
                        Verificado = False
                        MediaCritica = False
                        FotoEvidencia = 0
                        DescricaoOcorrencia = ""
                        'kwh reverso
                        LeituraAntReverso_pa = CStr(ult_leit_reverso)
                        LeituraAtualReverso_pa = LeituraAntReverso_pa

                        kwh_reverso_res = kwh_reverso_res
                        KwhReverso = 0
                        'irrigantes
                        LeitAnt_micro_gera_3 = CStr(getultleit_irrigante)
                        LeitAtu_micro_gera_3 = LeitAnt_micro_gera_3

                        kvarh_irrigante_res = getkvarh_irrigante_res

                        KvarhAtual_micro_gera_3 = 0
                        ' Time-of-use current readings start blank rather than equal to the
                        ' previous reading, and their kWh starts at 0.
                        LeituraAnt_ponta = CStr(ult_leit_kwh_p)
                        LeituraAtual_ponta = ""

                        LeituraAnt_interm = CStr(ult_leit_kwh_i)
                        LeituraAtual_interm = ""
                        LeituraAnt_fp = CStr(ult_leit_kwh_fp)
                        LeituraAtual_fp = ""
                        kwh_ponta = 0
                        kwh_interm = 0
                        kwh_fp = 0
                        'reverso ponta
                        LeitAntReverso_ponta = leitant_reverso_p

                        LeitAtualReverso_ponta = 0
                        ResiduoReverso_ponta = ResiduoReverso_ponta

                        KwhReverso_ponta = 0
                        'reverso inter
                        LeitAntReverso_interm = leitant_reverso_i

                        LeitAtualReverso_interm = 0
                        ResiduoReverso_interm = ResiduoReverso_interm

                        KwhReverso_interm = 0
                        'reverso fora ponta
                        LeitAntReverso_fp = leitant_reverso_fp

                        LeitAtualReverso_fp = 0
                        ResiduoReverso_fp = ResiduoReverso_fp
                        KwhReverso_fp = 0

                    End If

                    ' This check applies to every unit, saved reading or not. A cut or
                    ' disconnected unit whose cut or disconnection date is before the previous
                    ' reading date is skipped. CDate parses the picker's displayed text.
                    If Situacao = "C" And dataCorte < CDate(dtpLeituraAnt.Text) Then
                        GoTo proximo
                    ElseIf Situacao = "D" And dataDesligamento < CDate(dtpLeituraAnt.Text) Then
                        GoTo proximo
                    Else

                        'calcular media
                        QtMes = 12

                        ' CalcMediaMensal works over QtMes = 12 months, also receives mfgConsumos,
                        ' and returns the average, rounded here to a whole number. Columns 19 to
                        ' 69 read mfgConsumos, so this call must run for the current consumer
                        ' before the row is written.
                        lngConsumoMedio = Math.Round(CalcMediaMensal(Zona, Livro, Conta, QtMes, ConsId, UnidId, intRetornoMedia, True, mfgConsumos), 0)

                        ' lngLeitAnt and lngLeitAtual are declared outside the loop, so they are
                        ' reset to 0 and only assigned when the text is not empty.
                        lngLeitAnt = 0
                        lngLeitAtual = 0
                        If leitAnt <> "" Then
                            ' Assigning the text to a Double converts it implicitly. Non-numeric
                            ' text raises an error that ends the whole fill in the Catch.
                            lngLeitAnt = leitAnt
                        End If
                        If consAnt <> "" Then
                            lngLeitAtual = consAnt
                        End If

                        'calcular consumo
                        If lngLeitAnt <= lngLeitAtual Then
                            If Trim(consAnt) <> "" And Trim(leitAnt) <> "" Then
                                ' Non-numeric text is passed as 0. The result replaces
                                ' consumo_lido only when it differs, so a matching saved
                                ' consumption keeps its value.
                                ConsumoLidoCaderno = CalcConsumoLido_Caderno(IIf(IsNumeric(leitAnt), leitAnt, 0), IIf(IsNumeric(consAnt), consAnt, 0), Constante, media, consumo, lngConsumoMedio)
                                If Not ConsumoLidoCaderno = consumo_lido Then
                                    consumo_lido = ConsumoLidoCaderno

                                End If
                            End If
                        ElseIf lngLeitAnt + lngLeitAtual > tInicioContaNormal Or lngLeitAnt + lngLeitAtual > tInicioRodaUmaVez Then
                            ConsumoLidoCaderno = CalcConsumoLido_Caderno(IIf(IsNumeric(leitAnt), leitAnt, 0), IIf(IsNumeric(consAnt), consAnt, 0), Constante, media, consumo, lngConsumoMedio)
                            If Not ConsumoLidoCaderno = consumo_lido Then
                                consumo_lido = ConsumoLidoCaderno

                            End If
                        ElseIf tInicioContaNormal - lngLeitAnt > lngLeitAtual And lngLeitAnt > tFimRodaVolta Or tInicioRodaUmaVez - lngLeitAnt > lngLeitAtual And lngLeitAnt > tFimRodaVolta Then
                            If Trim(consAnt) <> "" And Trim(leitAnt) <> "" Then
                                ConsumoLidoCaderno = CalcConsumoLido_Caderno(IIf(IsNumeric(leitAnt), leitAnt, 0), IIf(IsNumeric(consAnt), consAnt, 0), Constante, media, consumo, lngConsumoMedio)
                                If Not ConsumoLidoCaderno = consumo_lido Then
                                    consumo_lido = ConsumoLidoCaderno

                                End If
                            End If
                        Else
                            ' Reached when current is below previous and no test above holds. For
                            ' example, with previous 5000 and current 300, the sum is 5300 and
                            ' 5000 is not above 9000, so consumo_lido = 300 + residue.
                            consumo_lido = lngLeitAtual + consumo
                        End If

                        ' Both form flags are reset for every consumer. Only TrataMediaFiltro
                        ' below can set them, and it runs only when both readings are filled.
                        bAcimaPercentual = False
                        bAbaixoPercentual = False

                        Dim blnProcessaSoDiferentes As Boolean
                        blnProcessaSoDiferentes = False
                        ' This is a text comparison, so an empty reading or exactly "0" fails it.
                        ' iblnCarga is dropped only while TrataMediaFiltro runs and is restored
                        ' right after.
                        If consAnt > "0" And leitAnt > "0" Then
                            iblnCarga = False
                            Call TrataMediaFiltro(lngConsumoMedio, consumo_lido)
                            iblnCarga = True
                        End If
                        ' Row visibility is decided by the filters in order, and each later one
                        ' overrides the earlier ones. Without percentage boxes every row shows;
                        ' with them, only rows the flags mark show. The previous-greater and
                        ' zero-reading boxes then replace that decision, and the blocked box
                        ' finally hides any row whose status is not 9.
                        If bAcimaPercentual And chkpercentual.Checked Then
                            blnProcessaSoDiferentes = True
                        End If
                        If bAbaixoPercentual And chkpercentualbaixo.Checked Then
                            blnProcessaSoDiferentes = True
                        End If
                        If chkpercentual.Checked = False And chkpercentualbaixo.Checked = False Then
                            blnProcessaSoDiferentes = True
                        End If

                        If chkAntMaiorAtual.Checked = True Then
                            ' Blank readings become the text 0 here. This also changes what
                            ' columns 8 and 9 show for this row.
                            If consAnt = "" Then consAnt = 0
                            If leitAnt = "" Then leitAnt = 0
                            ' For example, previous 1200 and current 1100 shows the row, and
                            ' previous 1100 and current 1200 hides it, whatever the percentage
                            ' boxes decided.
                            If CDbl(IIf(IsNumeric(leitAnt), leitAnt, 0)) > CDbl(IIf(IsNumeric(consAnt), consAnt, 0)) Then
                                blnProcessaSoDiferentes = True

                            Else
                                blnProcessaSoDiferentes = False
                            End If
                        End If

                        If chkLeituraZerada.Checked = True Then

                            If consAnt = "" Then consAnt = 0
                            If leitAnt = "" Then leitAnt = 0

                            ' The row shows when either reading is 0. Blank and non-numeric text
                            ' count as 0.
                            If CDbl(IIf(IsNumeric(leitAnt), leitAnt, 0)) = 0 Or CDbl(IIf(IsNumeric(consAnt), consAnt, 0)) = 0 Then
                                blnProcessaSoDiferentes = True

                            Else
                                blnProcessaSoDiferentes = False
                            End If
                        End If

                        If chkBloqueadasFM.Checked And Not Status = 9 Then
                            blnProcessaSoDiferentes = False
                        End If

                        If blnProcessaSoDiferentes = True Then
                            With mfgLeitura
                                ' With FillStyle repeat, the colour applies from column 0 to
                                ' ColSel, the last column, so the whole new row takes the
                                ' situation colour. OLE colours are in BGR order, which is why
                                ' &HFF0000 is blue and &HFF& is red.
                                .Rows = .Rows + 1
                                .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat

                                If Situacao = "D" Then
                                    .Row = .Rows - 1
                                    .Col = 0
                                    .ColSel = .Cols - 1
                                    .CellForeColor = ColorTranslator.FromOle(&HFF&) 'vermelho
                                ElseIf Situacao = "C" Then
                                    .Row = .Rows - 1
                                    .Col = 0
                                    .ColSel = .Cols - 1
                                    .CellForeColor = ColorTranslator.FromOle(&H80FF&)
                                ElseIf Situacao = "I" Then
                                    .Row = .Rows - 1
                                    .Col = 0
                                    .ColSel = .Cols - 1
                                    .CellForeColor = ColorTranslator.FromOle(&H808080) 'cor cinza
                                ElseIf Situacao = "N" Then
                                    .Row = .Rows - 1
                                    .Col = 0
                                    .ColSel = .Cols - 1
                                    .CellForeColor = ColorTranslator.FromOle(&HFF00&) 'cor verde
                                Else
                                    If Diferenca < 15 Then
                                        .Row = .Rows - 1
                                        .Col = 0
                                        .ColSel = .Cols - 1
                                        .CellForeColor = ColorTranslator.FromOle(&HFF0000) 'cor azul
                                    Else
                                        .Row = .Rows - 1
                                        .Col = 0
                                        .ColSel = .Cols - 1
                                        .CellForeColor = ColorTranslator.FromOle(&H80000008) 'cor preta
                                    End If
                                End If
                                ' Column 0 shows the verified flag in green and column 98 the
                                ' critical-average flag in red. Each is a Wingdings glyph, one
                                ' character for True and another for False.
                                .Row = .Rows - 1
                                .Col = 0
                                .CellFontName = "Wingdings"
                                .CellFontSize = 14
                                .Text = IIf(Verificado = True, "þ", "q")
                                .CellForeColor = Color.Green

                                .Row = .Rows - 1
                                .Col = 98
                                .CellFontName = "Wingdings"
                                .CellFontSize = 14
                                .CellForeColor = Color.Red
                                .Text = IIf(MediaCritica = True, "þ", "q")

                                ' Back to single fill, so the values and the bold font below
                                ' affect one cell only. Column 7, the sequence, is made bold.
                                .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                .set_TextMatrix(.Rows - 1, 97, UnidId)
                                .set_TextMatrix(.Rows - 1, 1, Zona)
                                .set_TextMatrix(.Rows - 1, 2, Livro)
                                .set_TextMatrix(.Rows - 1, 3, Conta)
                                .set_TextMatrix(.Rows - 1, 4, Nome)

                                .set_TextMatrix(.Rows - 1, 5, Situacao)

                                .set_TextMatrix(.Rows - 1, 6, NumMedidor)

                                .set_TextMatrix(.Rows - 1, 7, Sequencia)
                                .Col = 7
                                .CellFontBold = True
                                .set_TextMatrix(.Rows - 1, 8, leitAnt)
                                'preenche a coluna da ultima leitura
                                If Situacao = "C" Then
                                    .set_TextMatrix(.Rows - 1, 9, consAnt)

                                ElseIf Situacao = "D" Then
                                    .set_TextMatrix(.Rows - 1, 9, consAnt)
                                Else
                                    .set_TextMatrix(.Rows - 1, 9, consAnt)
                                End If

                                ' Columns 10 and 11 hold the residue and the read consumption,
                                ' which may have been recalculated above.
                                .set_TextMatrix(.Rows - 1, 10, consumo)
                                .set_TextMatrix(.Rows - 1, 11, consumo_lido)
                                .set_TextMatrix(.Rows - 1, 12, Constante)
                                .set_TextMatrix(.Rows - 1, 13, medkvarh)
                                .set_TextMatrix(.Rows - 1, 14, strKvarh)
                                .set_TextMatrix(.Rows - 1, 15, strKvarhAtual)
                                .set_TextMatrix(.Rows - 1, 16, media)
                                .set_TextMatrix(.Rows - 1, 17, ocorrenc)
                                .set_TextMatrix(.Rows - 1, 18, DescricaoOcorrencia)
                                ' Cells 1 to 12 of mfgConsumos rows 1, 0, 2 and 3 are copied, in
                                ' that order, into columns 19-30, 31-42, 43-54 and 55-66. Cells 13
                                ' and 14 of row 1 and cell 13 of row 2 go to columns 67-69.
                                .set_TextMatrix(.Rows - 1, 19, mfgConsumos.get_TextMatrix(1, 1))
                                .set_TextMatrix(.Rows - 1, 20, mfgConsumos.get_TextMatrix(1, 2))
                                .set_TextMatrix(.Rows - 1, 21, mfgConsumos.get_TextMatrix(1, 3))
                                .set_TextMatrix(.Rows - 1, 22, mfgConsumos.get_TextMatrix(1, 4))
                                .set_TextMatrix(.Rows - 1, 23, mfgConsumos.get_TextMatrix(1, 5))
                                .set_TextMatrix(.Rows - 1, 24, mfgConsumos.get_TextMatrix(1, 6))
                                .set_TextMatrix(.Rows - 1, 25, mfgConsumos.get_TextMatrix(1, 7))
                                .set_TextMatrix(.Rows - 1, 26, mfgConsumos.get_TextMatrix(1, 8))
                                .set_TextMatrix(.Rows - 1, 27, mfgConsumos.get_TextMatrix(1, 9))
                                .set_TextMatrix(.Rows - 1, 28, mfgConsumos.get_TextMatrix(1, 10))
                                .set_TextMatrix(.Rows - 1, 29, mfgConsumos.get_TextMatrix(1, 11))
                                .set_TextMatrix(.Rows - 1, 30, mfgConsumos.get_TextMatrix(1, 12))

                                .set_TextMatrix(.Rows - 1, 31, mfgConsumos.get_TextMatrix(0, 1))
                                .set_TextMatrix(.Rows - 1, 32, mfgConsumos.get_TextMatrix(0, 2))
                                .set_TextMatrix(.Rows - 1, 33, mfgConsumos.get_TextMatrix(0, 3))
                                .set_TextMatrix(.Rows - 1, 34, mfgConsumos.get_TextMatrix(0, 4))
                                .set_TextMatrix(.Rows - 1, 35, mfgConsumos.get_TextMatrix(0, 5))
                                .set_TextMatrix(.Rows - 1, 36, mfgConsumos.get_TextMatrix(0, 6))
                                .set_TextMatrix(.Rows - 1, 37, mfgConsumos.get_TextMatrix(0, 7))
                                .set_TextMatrix(.Rows - 1, 38, mfgConsumos.get_TextMatrix(0, 8))
                                .set_TextMatrix(.Rows - 1, 39, mfgConsumos.get_TextMatrix(0, 9))
                                .set_TextMatrix(.Rows - 1, 40, mfgConsumos.get_TextMatrix(0, 10))
                                .set_TextMatrix(.Rows - 1, 41, mfgConsumos.get_TextMatrix(0, 11))
                                .set_TextMatrix(.Rows - 1, 42, mfgConsumos.get_TextMatrix(0, 12))

                                .set_TextMatrix(.Rows - 1, 43, mfgConsumos.get_TextMatrix(2, 1))
                                .set_TextMatrix(.Rows - 1, 44, mfgConsumos.get_TextMatrix(2, 2))
                                .set_TextMatrix(.Rows - 1, 45, mfgConsumos.get_TextMatrix(2, 3))
                                .set_TextMatrix(.Rows - 1, 46, mfgConsumos.get_TextMatrix(2, 4))
                                .set_TextMatrix(.Rows - 1, 47, mfgConsumos.get_TextMatrix(2, 5))
                                .set_TextMatrix(.Rows - 1, 48, mfgConsumos.get_TextMatrix(2, 6))
                                .set_TextMatrix(.Rows - 1, 49, mfgConsumos.get_TextMatrix(2, 7))
                                .set_TextMatrix(.Rows - 1, 50, mfgConsumos.get_TextMatrix(2, 8))
                                .set_TextMatrix(.Rows - 1, 51, mfgConsumos.get_TextMatrix(2, 9))
                                .set_TextMatrix(.Rows - 1, 52, mfgConsumos.get_TextMatrix(2, 10))
                                .set_TextMatrix(.Rows - 1, 53, mfgConsumos.get_TextMatrix(2, 11))
                                .set_TextMatrix(.Rows - 1, 54, mfgConsumos.get_TextMatrix(2, 12))

                                .set_TextMatrix(.Rows - 1, 55, mfgConsumos.get_TextMatrix(3, 1))
                                .set_TextMatrix(.Rows - 1, 56, mfgConsumos.get_TextMatrix(3, 2))
                                .set_TextMatrix(.Rows - 1, 57, mfgConsumos.get_TextMatrix(3, 3))
                                .set_TextMatrix(.Rows - 1, 58, mfgConsumos.get_TextMatrix(3, 4))
                                .set_TextMatrix(.Rows - 1, 59, mfgConsumos.get_TextMatrix(3, 5))
                                .set_TextMatrix(.Rows - 1, 60, mfgConsumos.get_TextMatrix(3, 6))
                                .set_TextMatrix(.Rows - 1, 61, mfgConsumos.get_TextMatrix(3, 7))
                                .set_TextMatrix(.Rows - 1, 62, mfgConsumos.get_TextMatrix(3, 8))
                                .set_TextMatrix(.Rows - 1, 63, mfgConsumos.get_TextMatrix(3, 9))
                                .set_TextMatrix(.Rows - 1, 64, mfgConsumos.get_TextMatrix(3, 10))
                                .set_TextMatrix(.Rows - 1, 65, mfgConsumos.get_TextMatrix(3, 11))
                                .set_TextMatrix(.Rows - 1, 66, mfgConsumos.get_TextMatrix(3, 12))

                                .set_TextMatrix(.Rows - 1, 67, mfgConsumos.get_TextMatrix(1, 13))
                                .set_TextMatrix(.Rows - 1, 68, mfgConsumos.get_TextMatrix(1, 14))
                                .set_TextMatrix(.Rows - 1, 69, mfgConsumos.get_TextMatrix(2, 13))

                                ' Columns 70 to 111 hold the microgeneration, reverse, irrigation
                                ' and time-of-use values. Column 97 gets the unit id and column 99
                                ' the photo evidence.
                                .set_TextMatrix(.Rows - 1, 70, isMicroGeracaoDistribuida)

                                .set_TextMatrix(.Rows - 1, 71, LeituraAntReverso_pa)

                                .set_TextMatrix(.Rows - 1, 72, LeituraAtualReverso_pa)

                                .set_TextMatrix(.Rows - 1, 73, KwhReverso)
                                .set_TextMatrix(.Rows - 1, 74, kwh_reverso_res)

                                .set_TextMatrix(.Rows - 1, 75, IrrigacaoAquicultura)
                                .set_TextMatrix(.Rows - 1, 76, LeitAnt_micro_gera_3)
                                .set_TextMatrix(.Rows - 1, 77, LeitAtu_micro_gera_3)
                                .set_TextMatrix(.Rows - 1, 78, KvarhAtual_micro_gera_3)

                                .set_TextMatrix(.Rows - 1, 79, kvarh_irrigante_res)

                                .set_TextMatrix(.Rows - 1, 80, tarifa_branca)

                                .set_TextMatrix(.Rows - 1, 81, LeituraAnt_ponta)
                                .set_TextMatrix(.Rows - 1, 82, LeituraAtual_ponta)

                                .set_TextMatrix(.Rows - 1, 83, LeituraAnt_interm)
                                .set_TextMatrix(.Rows - 1, 84, LeituraAtual_interm)

                                .set_TextMatrix(.Rows - 1, 85, LeituraAnt_fp)
                                .set_TextMatrix(.Rows - 1, 86, LeituraAtual_fp)

                                .set_TextMatrix(.Rows - 1, 87, kwh_ponta)
                                .set_TextMatrix(.Rows - 1, 88, Residuo_ponta)

                                .set_TextMatrix(.Rows - 1, 89, kwh_interm)
                                .set_TextMatrix(.Rows - 1, 90, Residuo_interm)

                                .set_TextMatrix(.Rows - 1, 91, kwh_fp)
                                .set_TextMatrix(.Rows - 1, 92, Residuo_fp)

                                .set_TextMatrix(.Rows - 1, 93, getConstKwh_p)
                                .set_TextMatrix(.Rows - 1, 94, getConstKwh_i)
                                .set_TextMatrix(.Rows - 1, 95, getConstKwh_fp)

                                .set_TextMatrix(.Rows - 1, 96, ocultarMGD)

                                .set_TextMatrix(.Rows - 1, 97, UnidId)
                                .set_TextMatrix(.Rows - 1, 99, FotoEvidencia)
                                .set_TextMatrix(.Rows - 1, 100, LeitAntReverso_ponta)
                                .set_TextMatrix(.Rows - 1, 101, LeitAtualReverso_ponta)

                                .set_TextMatrix(.Rows - 1, 102, ResiduoReverso_ponta)
                                .set_TextMatrix(.Rows - 1, 103, KwhReverso_ponta)

                                .set_TextMatrix(.Rows - 1, 104, LeitAntReverso_interm)
                                .set_TextMatrix(.Rows - 1, 105, LeitAtualReverso_interm)

                                .set_TextMatrix(.Rows - 1, 106, ResiduoReverso_interm)
                                .set_TextMatrix(.Rows - 1, 107, KwhReverso_interm)

                                .set_TextMatrix(.Rows - 1, 108, LeitAntReverso_fp)
                                .set_TextMatrix(.Rows - 1, 109, LeitAtualReverso_fp)

                                .set_TextMatrix(.Rows - 1, 110, ResiduoReverso_fp)
                                .set_TextMatrix(.Rows - 1, 111, KwhReverso_fp)

                            End With
                        End If
                    End If

' Every unit reaches this label, whether drawn or skipped by a GoTo, so the progress bar advances
' exactly once per unit.
proximo:
                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                Next

            End If

            With mfgLeitura
                .Redraw = True
                ' With at least one data row, FlexCores recolours the grid using two OLE system
                ' colours. The first data row becomes current and the label shows position 1 of
                ' the row count.
                If .Rows > 1 Then
                    FlexCores(&H80000005, &H8000000F)
                    .Row = 1

                    lblInfo.Text = " Consumidores: [ " & .Row & " ] de [ " & .Rows - 1 & " ]."
                    lblInfo.Refresh()
                End If
            End With

            ' mfgConsumos drawing comes back only after the loop, because CalcMediaMensal rewrites
            ' it for every unit.
            mfgConsumos.Redraw = True
            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, 1, "")
            iblnCarga = False

            ' This runs after iblnCarga is False. It picks each row whose occurrence code in
            ' column 17 is nonzero and whose current reading in column 9 is 0 to Val. That row
            ' becomes current and the occurrence combo is set to the row's description;
            ' FindStringExact returns -1 when there is no match, which clears the selection.
            For i As Integer = 1 To mfgLeitura.Rows - 1
                If Convert.ToInt32(mfgLeitura.get_TextMatrix(i, 17)) <> 0 And Val(mfgLeitura.get_TextMatrix(i, 9)) = 0 Then
                    With mfgLeitura
                        .Row = i
                        ilngLinha = .Row
                        cmbOcorrencia.SelectedIndex = cmbOcorrencia.FindStringExact(mfgLeitura.get_TextMatrix(i, 18))

                        ' A simulated Enter keypress makes cmbOcorrencia_KeyPress handle the
                        ' selected occurrence for the current row, as if the user had typed it.
                        Call cmbOcorrencia_KeyPress(cmbOcorrencia, New KeyPressEventArgs(Chr(13)))
                    End With
                End If
            Next

        Catch ex As Exception
            ' Drawing and iblnCarga are restored before the message so the form stays usable.
            ' Err.Description carries the caught exception's message.
            mfgLeitura.Redraw = True
            mfgConsumos.Redraw = True
            iblnCarga = False
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencherGrid", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
