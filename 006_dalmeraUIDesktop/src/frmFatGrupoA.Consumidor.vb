' Loads one consumer unit into the group A billing form, keyed by the zona, livro and conta text
' boxes, then loads that unit's reading for the month typed in txtMesAno. Data flows from
' uc_faturamento to consum for the matricula, then to leitura, filling text boxes and form-level
' fields such as class, bank, CFOP, tariff type and test period. The steps run in a fixed order:
' iintTipoTarifa and iintVencimento must be set from the unit row before the reading row is read,
' because both decide how reading fields are filled. The method ends by setting the ICMS rate, the
' consumption-month picker, the selected tab and the tariff flag.
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports MetroFramework
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmFatGrupoA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects txtMesAno in MM/yyyy form, since several steps build a date as "01/" plus that text.
    ''' Any parse or query failure is caught at the end, shown in a message box, and the buttons are
    ''' switched back on.
    ''' </summary>
    Private Sub Loca_Consumidor()

        Dim strDesctipoConsumo As String
        Dim strSQL As String
        Dim strSQLConsum As String
        Dim iintVencimento As Integer
        Dim entidadeAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorioAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

        Try

            ' Called with False here and with True on both the normal and the Catch path, so no
            ' exit leaves it in the False state.
            LigDesBotoes(False)

            LimpaCamposFatGrupoA()

            ' The base is reset using a comma decimal separator, matching the locale the rest of
            ' the formatting assumes.
            txtBaseTributacao.Text = CStr("0,00")

            ' Reset here and set True only inside the unit row loop, so it stays False when no
            ' unit row is found.
            iblnMicroGeracaoConvenioSefaz = False

            ' CDate on "01/" plus MM/yyyy gives the first day of the billing month; text that
            ' cannot be parsed throws into the Catch.
            Dim idteMesAnoFatura As Date = CDate("01" & "/" & txtMesAno.Text)

            ' All three keys must be non-blank; otherwise every lookup is skipped and only the
            ' tariff flag lookup at the end runs, using whatever istrClasse already holds.
            If Trim(txtZona.Text) <> "" And Trim(txtLivro.Text) <> "" And Trim(txtConta.Text) <> "" Then

                'loca dados do consumidor
                With entidadeAtualizaBancoDados
                    'loca consumidor
                    strSQL = ""
                    strSQL = strSQL & "SELECT * "
                    strSQL = strSQL & "  FROM `uc_faturamento` "
                    ' Backslashes and single quotes in the typed value are doubled, so the value
                    ' stays inside the quoted literal of the backtick-quoted MySQL-style query.
                    strSQL = strSQL & " WHERE `zona`  ='" & Replace(Replace(txtZona.Text, "\", "\\"), "'", "''") & "' "
                    strSQL = strSQL & "   AND `livro` ='" & Replace(Replace(txtLivro.Text, "\", "\\"), "'", "''") & "' "
                    strSQL = strSQL & "   AND `conta` ='" & Replace(Replace(txtConta.Text, "\", "\\"), "'", "''") & "' "
                    .QUERY_NAME = strSQL
                End With

                ' If several unit rows match, the loop runs once per row and the last row's values
                ' are the ones left in the fields.
                Dim dtConsUc As DataTable = repositorioAtualizaBancoDados.Consultar(entidadeAtualizaBancoDados)

                If dtConsUc.Rows.Count <> 0 Then
                    ' Missing columns default to fixed values, such as TA "01A400", voltage "380",
                    ' phase "T", bank "0" and due day 10.
                    For Each row As DataRow In dtConsUc.Rows
                        'nome
                        txtNome.Text = Trim(IIf(IsDBNull(row.Item("nome")), "", row.Item("nome")))

                        'ta
                        txtTA.Text = Trim(IIf(IsDBNull(row.Item("ta")), "01A400", row.Item("ta")))

                        'cons_id
                        idblConsId = CDbl(IIf(IsDBNull(row.Item("cons_id")), 0, row.Item("cons_id")))

                        'loca matricula do consumidor
                        With entidadeAtualizaBancoDados
                            strSQLConsum = ""
                            strSQLConsum = strSQLConsum & "SELECT * "
                            strSQLConsum = strSQLConsum & "  FROM `consum` "
                            ' The Double id is concatenated into the query and compared as a
                            ' quoted value.
                            strSQLConsum = strSQLConsum & " WHERE `consreg`  ='" & idblConsId & "' "
                            .QUERY_NAME = strSQLConsum
                        End With

                        Dim dtConsumidor As DataTable = repositorioAtualizaBancoDados.Consultar(entidadeAtualizaBancoDados)

                        If dtConsumidor.Rows.Count <> 0 Then
                            For Each rowConsum As DataRow In dtConsumidor.Rows
                                ' When several consum rows match, the last one's matricula is
                                ' kept; null gives 0.
                                ilngMatricula = IIf(IsDBNull(rowConsum.Item("matricula")), 0, rowConsum.Item("matricula"))
                            Next
                        End If

                        'id
                        idblUnidId = CDbl(IIf(IsDBNull(row.Item("id")), 0, row.Item("id")))

                        'classe de consumo
                        istrClasse = VB6.Format(Trim(IIf(IsDBNull(row.Item("clas")), "0000", row.Item("clas"))), "0000")
                        'loca tipo de consumo
                        If CShort(Strings.Left(IIf(IsNumeric(istrClasse), istrClasse, 0), 1)) < 4 Then
                            ' Worked case: class 4101 has first digit 4 and gives Comercial, while
                            ' 6101 has first digit 6, matches no single-digit test and falls
                            ' through to the two-digit test 61, which gives Poder Público
                            ' Municipal.
                            strDesctipoConsumo = "Industrial"
                        ElseIf CShort(Strings.Left(IIf(IsNumeric(istrClasse), istrClasse, 0), 1)) = 4 Then
                            strDesctipoConsumo = "Comercial"
                        ElseIf CShort(Strings.Left(IIf(IsNumeric(istrClasse), istrClasse, 0), 1)) = 5 Then
                            strDesctipoConsumo = "Rural"
                        ElseIf CShort(Strings.Left(IIf(IsNumeric(istrClasse), istrClasse, 0), 1)) = 7 Then
                            strDesctipoConsumo = "Serviço Público"
                        ElseIf CShort(Strings.Left(IIf(IsNumeric(istrClasse), istrClasse, 0), 1)) = 8 Then
                            strDesctipoConsumo = "Consumo Próprio"
                        ElseIf CShort(Strings.Left(IIf(IsNumeric(istrClasse), istrClasse, 0), 1)) = 9 Then
                            strDesctipoConsumo = "Residencial"
                        ElseIf CShort(Strings.Left(IIf(IsNumeric(istrClasse), istrClasse, 0), 2)) = 61 Then
                            strDesctipoConsumo = "Poder Público Municipal"
                        ElseIf CShort(Strings.Left(IIf(IsNumeric(istrClasse), istrClasse, 0), 2)) = 62 Then
                            strDesctipoConsumo = "Poder Público Estadual"
                        ElseIf CShort(Strings.Left(IIf(IsNumeric(istrClasse), istrClasse, 0), 2)) = 63 Then
                            strDesctipoConsumo = "Poder Público Federal"
                        ElseIf CShort(Strings.Left(IIf(IsNumeric(istrClasse), istrClasse, 0), 2)) = 64 Then
                            ' A class such as 6501 matches no branch, so the description keeps its
                            ' earlier value, which is empty on the first row.
                            strDesctipoConsumo = "Iluminação Pública"
                        End If

                        'carrega descrição classe consumo
                        txt_Descricao_Classe_Consumo.Text = strDesctipoConsumo & " / " & GetValorTabela(" `classe`", "`descricao`", "`codigo` = '" & istrClasse & "'", "", "", "")

                        'qh
                        istrQH = IIf(IsDBNull(row.Item("qh")), "N", row.Item("qh"))

                        'banco
                        istrNrBco = Trim(IIf(IsDBNull(row.Item("banco")), "0", row.Item("banco")))
                        ' Only a numeric bank code gets a name lookup; any other text leaves the
                        ' name empty.
                        If IsNumeric(istrNrBco) Then
                            istrNmBco = RetornaNomeBanco(CInt(istrNrBco))
                        Else
                            istrNmBco = ""
                        End If

                        'agencia
                        istrAgencia = Trim(IIf(IsDBNull(row.Item("agenc")), "", row.Item("agenc")))

                        'cc
                        istrContaCorrente = Trim(IIf(IsDBNull(row.Item("cc")), "", row.Item("cc")))

                        'cpf/cnpj
                        istrCpfCnpj = IIf(IsDBNull(row.Item("cpf_cnpj")), "", row.Item("cpf_cnpj"))

                        'inscricao estadual
                        istrInsEst = IIf(IsDBNull(row.Item("insc")), "", row.Item("insc"))

                        'uf
                        istrUF = Trim(IIf(IsDBNull(row.Item("uf")), gstrEmpresa_UF, row.Item("uf")))

                        'tensao
                        istrTensao = Trim(IIf(IsDBNull(row.Item("tensao")), "380", row.Item("tensao")))

                        'fase
                        istrFase = Trim(IIf(IsDBNull(row.Item("fase")), "T", row.Item("fase")))

                        'rota
                        istrRota = Trim(IIf(IsDBNull(row.Item("rota")), "0", row.Item("rota")))

                        'caderno
                        istrcaderno = Trim(IIf(IsDBNull(row.Item("caderno")), "0", row.Item("caderno")))

                        'cfop
                        idblCfop = CDbl(Trim(IIf(IsDBNull(row.Item("cfop")), 0, row.Item("cfop"))))
                        ' Both paths divide by 1000, so a stored CFOP and the value from GetCFOP
                        ' end up on the same scale; for example, 5252 becomes 5.252.
                        If idblCfop = 0 Then
                            idblCfop = GetCFOP(istrClasse, "A") / 1000
                        Else
                            idblCfop = idblCfop / 1000
                        End If

                        'agrupa
                        idblAgrupa = CDbl(Trim(IIf(IsDBNull(row.Item("agrupa")), 0, row.Item("agrupa"))))

                        'demanda contratada
                        '---------------------
                        txtDemContr_p.Text = VB6.Format(IIf(IsDBNull(row.Item("dem_contr_ponta")), 0, row.Item("dem_contr_ponta")), "#,##0.00")
                        ' Contracted demand is shown with two decimals and thousands separators;
                        ' the previous values below use FormatNumber with two decimals.
                        txtDemContr_fp.Text = VB6.Format(IIf(IsDBNull(row.Item("dem_contr_fp")), 0, row.Item("dem_contr_fp")), "#,##0.00")

                        txtDemContr_Anterior_p.Text = FormatNumber(IIf(IsDBNull(row.Item("dem_contr_ponta_anterior")), 0, row.Item("dem_contr_ponta_anterior")), 2)
                        txtDemContr_Anterior_fp.Text = FormatNumber(IIf(IsDBNull(row.Item("dem_contr_fp_anterior")), 0, row.Item("dem_contr_fp_anterior")), 2)

                        'icms_demanda_lida
                        iblnIcmsDemLida = Trim(IIf(IsDBNull(row.Item("icms_demanda_lida")), "N", row.Item("icms_demanda_lida"))) = "S"

                        'parcialmente cativo
                        iblnParCativo = CShort(IIf(IsDBNull(row.Item("parcialmente_cativo")), 0, row.Item("parcialmente_cativo"))) = 1

                        'verifica periodo de test
                        iblnPeriodoTeste = CShort(IIf(IsDBNull(row.Item("periodo_teste")), 0, row.Item("periodo_teste"))) = 1
                        ' Null test-period dates fall back to 01/01/1900 so CDate never receives a
                        ' null.
                        idteIniPeriodoTeste = CDate(IIf(IsDBNull(row.Item("ini_periodo_teste")), "01/01/1900", row.Item("ini_periodo_teste")))
                        idteFimPeriodoTeste = CDate(IIf(IsDBNull(row.Item("fim_periodo_teste")), "01/01/1900", row.Item("fim_periodo_teste")))
                        txt_Msg_Periodo_Teste.Text = ""
                        ' The message box is cleared and its background reset to a system color
                        ' before the test-period check runs.
                        txt_Msg_Periodo_Teste.BackColor = ColorTranslator.FromOle(&H8000000F)
                        ' The four demand values are passed as the formatted text just written,
                        ' and any value that is not numeric is replaced by 0.
                        If iblnPeriodoTeste Then
                            'valida periodo de teste
                            Valida_Periodo_Teste(idteIniPeriodoTeste, idteFimPeriodoTeste, IIf(IsNumeric(txtDemContr_Anterior_p.Text), txtDemContr_Anterior_p.Text, 0), _
                                                 IIf(IsNumeric(txtDemContr_Anterior_fp.Text), txtDemContr_Anterior_fp.Text, 0), _
                                                 IIf(IsNumeric(txtDemContr_p.Text), txtDemContr_p.Text, 0), _
                                                 IIf(IsNumeric(txtDemContr_fp.Text), txtDemContr_fp.Text, 0))
                        Else
                            txt_Periodo_Teste.Text = "Não"
                        End If

                        'livre_especial
                        iintLivreEspecial = IIf(IsDBNull(row.Item("livreespecial")), 0, row.Item("livreespecial"))

                        'livre verde
                        iintLivreVerde = IIf(IsDBNull(row.Item("livre_verde")), 0, row.Item("livre_verde"))
                        ' These integer flags default to 0 when null; livre_verde equal to 1 also
                        ' forces tariff type 1 below.
                        iintLivreLeituraConsumo = IIf(IsDBNull(row.Item("livre_leitura_consumo")), 0, row.Item("livre_leitura_consumo"))

                        iintMicroGeracao = IIf(IsDBNull(row.Item("micro_geracao")), 0, row.Item("micro_geracao"))

                        'tipo de tarifa
                        If Mid(txtTA.Text, 3, 2) = "AV" Or iintLivreVerde = 1 Then
                            iintTipoTarifa = 1
                        ElseIf Mid(txtTA.Text, 3, 2) = "AA" Or Mid(txtTA.Text, 3, 2) = "AL" Or Mid(txtTA.Text, 3, 2) = "AX" Then
                            iintTipoTarifa = 2
                        ElseIf Mid(txtTA.Text, 3, 2) = "AP" Then
                            iintTipoTarifa = 3
                        ElseIf Mid(txtTA.Text, 3, 2) = "A4" Or Mid(txtTA.Text, 3, 2) = "AS" Then
                            iintTipoTarifa = 1
                        End If

                        'dados do sistema Medidor
                        '------------------------
                        txtFmKwhP.Text = VB6.Format(IIf(IsDBNull(row.Item("const_kwh_p")), 0, row.Item("const_kwh_p")), "#,#####0.00000")
                        txtFmKwhFP.Text = VB6.Format(IIf(IsDBNull(row.Item("const_kwh_fp")), 0, row.Item("const_kwh_fp")), "#,#####0.00000")

                        txtFmKwP.Text = VB6.Format(IIf(IsDBNull(row.Item("const_kw_p")), 0, row.Item("const_kw_p")), "#,#####0.00000")
                        txtFmKwFP.Text = VB6.Format(IIf(IsDBNull(row.Item("const_kw_fp")), 0, row.Item("const_kw_fp")), "#,#####0.00000")

                        txtFmKvarhP.Text = VB6.Format(IIf(IsDBNull(row.Item("const_kvarh_p")), 0, row.Item("const_kvarh_p")), "#,#####0.00000")
                        txtFmKvarhFP.Text = VB6.Format(IIf(IsDBNull(row.Item("const_kvarh_fp")), 0, row.Item("const_kvarh_fp")), "#,#####0.00000")

                        ' Losses are copied as they are, without number formatting.
                        txtPerdas.Text = IIf(IsDBNull(row.Item("final")), 0, row.Item("final"))

                        txtReverso_Residuo_fp.Text = VB6.Format(CDbl(IIf(IsDBNull(row.Item("kwh_reverso_res_fp")), 0, row.Item("kwh_reverso_res_fp"))), "#,##0.00000")

                        ' Set to True for each unit row loaded, after the reset at the top of the
                        ' method.
                        iblnMicroGeracaoConvenioSefaz = True

                        iCep = Trim(IIf(IsDBNull(row.Item("cep")), "0", row.Item("cep")))
                        iCidade = Trim(IIf(IsDBNull(row.Item("codcidade")), "", row.Item("codcidade")))
                        iUF = Trim(IIf(IsDBNull(row.Item("uf")), "", row.Item("uf")))
                        ' The IBGE code is looked up from the city code read just above.
                        iIBGE = fRetornaIBGE(iCidade)

                        'diavenc
                        iintVencimento = IIf(IsDBNull(row.Item("diavenc")), "10", row.Item("diavenc"))
                    Next

                End If

                'ultima leitura
                If idblUnidId > 0 And idblConsId > 0 Then

                    'loca dados da leitura
                    With entidadeAtualizaBancoDados
                        'loca dados da ultima leitura/faturamento
                        strSQL = ""
                        strSQL = strSQL & "SELECT * "
                        strSQL = strSQL & "  FROM `leitura` "
                        ' The ids are inserted without quotes as numbers, while mesano is matched
                        ' as text against the MM/yyyy value in txtMesAno.
                        strSQL = strSQL & " WHERE `id_unid`       =  " & idblUnidId
                        strSQL = strSQL & "   AND `id_consumidor` =  " & idblConsId
                        strSQL = strSQL & "   AND `mesano`        = '" & Replace(Replace(txtMesAno.Text, "\", "\\"), "'", "''") & "' "
                        .QUERY_NAME = strSQL
                    End With

                    Dim dtLeitura As DataTable = repositorioAtualizaBancoDados.Consultar(entidadeAtualizaBancoDados)

                    If dtLeitura.Rows.Count <> 0 Then
                        For Each row As DataRow In dtLeitura.Rows
                            'leitura já existe
                            iblnExisteLeitura = True

                            'dt_faturamento
                            txtDt_Faturamento.Text = VB6.Format(CDate(IIf(IsDBNull(row.Item("dt_faturamento")), idteBase, row.Item("dt_faturamento"))), "DD/MM/YYYY")

                            'dt_leit_anterior
                            txtDt_Leit_Anterior.Text = VB6.Format(CDate(IIf(IsDBNull(row.Item("dt_leit_anterior")), idteBase, row.Item("dt_leit_anterior"))), "DD/MM/YYYY")

                            'dt_prox_leit
                            txtDt_Prox_Leit.Text = VB6.Format(CDate(IIf(IsDBNull(row.Item("dt_prox_leit")), idteBase, row.Item("dt_prox_leit"))), "DD/MM/YYYY")

                            'dt_vencto
                            txtDt_Vencto.Text = iintVencimento & VB6.Format(CDate(IIf(IsDBNull(row.Item("dt_vencto")), idteBase, row.Item("dt_vencto"))), "/MM/YYYY")

                            'dt_apresenta
                            txtDt_Apresenta.Text = VB6.Format(CDate(IIf(IsDBNull(row.Item("dt_apresenta")), idteBase, row.Item("dt_apresenta"))), "DD/MM/YYYY")

                            'leituras/consumo
                            If iintTipoTarifa < 1 Then
                                txtLeit_Consumo.Text = VB6.Format(CDbl(IIf(IsDBNull(row.Item("consumo_p")), 0, row.Item("consumo_p"))), "#,##0.00")
                                txtLeit_Demanda.Text = VB6.Format(CDbl(IIf(IsDBNull(row.Item("demanda_p")), 0, row.Item("demanda_p"))), "#,##0.00")
                                txtLeit_Kvarh.Text = VB6.Format(CDbl(IIf(IsDBNull(row.Item("kvarh")), 0, row.Item("kvarh"))), "#,##0.00")
                            Else
                                txtConsumo_p.Text = VB6.Format(CDbl(IIf(IsDBNull(row.Item("consumo_p")), 0, row.Item("consumo_p"))), "#,##0.00000")
                                txtDemanda_p.Text = VB6.Format(CDbl(IIf(IsDBNull(row.Item("demanda_p")), 0, row.Item("demanda_p"))), "#,##0.00000")
                                txtKvarh_P.Text = VB6.Format(CDbl(IIf(IsDBNull(row.Item("kvarh")), 0, row.Item("kvarh"))), "#,##0.00000")

                                txtConsumo_FP.Text = VB6.Format(CDbl(IIf(IsDBNull(row.Item("consumo_fp")), 0, row.Item("consumo_fp"))), "#,##0.00000")
                                txtDemanda_FP.Text = VB6.Format(CDbl(IIf(IsDBNull(row.Item("demanda_fp")), 0, row.Item("demanda_fp"))), "#,##0.00000")
                                txtKvarh_FP.Text = VB6.Format(CDbl(IIf(IsDBNull(row.Item("kvarh_fp")), 0, row.Item("kvarh_fp"))), "#,##0.00000")

                                'carrega demanda excedente
                                '-------------------------
                                txtDem_Exc_Ponta.Text = VB6.Format(CDbl(IIf(IsDBNull(row.Item("dem_exc_ponta")), 0, row.Item("dem_exc_ponta"))), "#,##0.00000")
                                txtDem_Exc_FP.Text = VB6.Format(CDbl(IIf(IsDBNull(row.Item("dem_exc_fp")), 0, row.Item("dem_exc_fp"))), "#,##0.00000")
                                '--------------------------------------------------------------------------------------
                                'parte_cativo
                                txtParCatMWhMedio.Text = VB6.Format(CDbl(IIf(IsDBNull(row.Item("par_cat_mwh_medio")), 0, row.Item("par_cat_mwh_medio"))), "#,########0.00000000")
                                txtParCatHoras.Text = VB6.Format(CDbl(IIf(IsDBNull(row.Item("par_cat_horas")), 0, row.Item("par_cat_horas"))), "#0")

                                'reverso
                                txtReverso_p.Text = VB6.Format(CDbl(IIf(IsDBNull(row.Item("reverso_p")), 0, row.Item("reverso_p"))), "#,##0.00000")
                                txtReverso_fp.Text = VB6.Format(CDbl(IIf(IsDBNull(row.Item("reverso_fp")), 0, row.Item("reverso_fp"))), "#,##0.00000")

                                ' The reading's residual value is used only when loading the unit
                                ' left this field empty.
                                If txtReverso_Residuo_fp.Text = "" Then
                                    txtReverso_Residuo_fp.Text = VB6.Format(CDbl(IIf(IsDBNull(row.Item("reverso_res_fp")), txtReverso_Residuo_fp.Text, row.Item("reverso_res_fp"))), "#,##0.00000")
                                End If

                            End If

                        Next
                    Else
                        'leitura não existe
                        iblnExisteLeitura = False
                    End If

                    'aliquota icms
                    idblAliqICMS = Busca_Aliquota_ICMS(istrUF, 0, istrClasse)

                End If

                'Carrega o mês da demanda contratada
                dtpMesAnoConsumo.Value = CDate("01" & "/" & VB6.Format(Date.FromOADate(CDate("01" & "/" & VB6.Format(Date.FromOADate(CDate("01" & "/" & txtMesAno.Text).ToOADate - 1), "MM/yyyy")).ToOADate - 1), "MM/yyyy"))

                ' Called after the tariff type is known.
                Call HabilitaGuias()

                ' Tariff types 1 and 2 open tab 2, type 3 opens tab 1, and any other type opens
                ' the tab whose index equals its number, so type 0 opens tab 0.
                sstLeituras.SelectedIndex = IIf(iintTipoTarifa = 1 Or iintTipoTarifa = 2, 2, IIf(iintTipoTarifa = 3, 1, iintTipoTarifa))

                ' For TA codes with "AL", the CCEE load runs through its click handler, but only
                ' when the consumption month, read as a yyyyMM number, is at or above the
                ' threshold in the comparison.
                If Mid(txtTA.Text, 3, 2) = "AL" Then
                    'CCEE - Energia Livre
                    If CInt(VB6.Format(dtpMesAnoConsumo.Value, "yyyyMM")) >= 201309 Then
                        cmdCCEEBuscaDados_Click(cmdCCEEBuscaDados, New EventArgs)
                    End If
                End If

            End If

            'Bandeira vigente na emissão da fatura
            '-----------------------------------------------
            iintBanderiaVigente = BuscaBandeira(CDate("01" & "/" & txtMesAno.Text), idteBandeira, istrClasse)

            Call LigDesBotoes(True)

        Catch ex As Exception
            Call LigDesBotoes(True)
            ' The exception is shown to the user and not rethrown, so the caller continues as if
            ' the load had finished.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

End Class
