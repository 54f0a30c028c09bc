' Button handlers for the Group A billing form: running the bill calculation, generating the
' transition invoice, printing, opening the related registration forms, and filling the
' purchased-energy block marked CCEE. The handlers share the form's fields (unit and consumer ids,
' the billing month ilngAnoMes_Fat, PIS/COFINS rates and flags) and its text boxes. LigDesBotoes
' is called with False before long work and with True afterwards, and the calculation and invoice
' handlers also call it in their Catch, so the buttons come back after an error. In the CCEE
' block, cmdCCEEBuscaDados fills the average price and the consumption, and both it and
' cmdCCEEEnergiaComprada set purchased energy to consumption times price, rounded to 2 places.
Imports dalmera.UI.Desktop.ModuloGlobal
Imports dalmera.BLL
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.UI.Desktop.moduleGlobal

Partial Public Class frmFatGrupoA
    Inherits System.Windows.Forms.Form

    Private Sub cmdCCEEEnergiaComprada_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCCEEEnergiaComprada.Click
        Try
            ' IIf evaluates both branches, so the IsNumeric test only picks the text or 0 before
            ' CDbl. An empty or non-numeric box counts as 0, and then the result is 0 and the
            ' multiplication below is not attempted. Example: consumption 1500 and price 0.25 give
            ' 375, shown with two decimals in the current culture's separators.
            If CDbl(IIf(IsNumeric(txtCCEEConsumoTotal.Text), txtCCEEConsumoTotal.Text, 0)) > 0 And CDbl(IIf(IsNumeric(txtCCEEPrecoMedio.Text), txtCCEEPrecoMedio.Text, 0)) > 0 Then
                txtCCEEEnergiaComprada.Text = VB6.Format(moduleGlobal.Arredondar((CDbl(txtCCEEConsumoTotal.Text) * (CDbl(txtCCEEPrecoMedio.Text))), 2), "#,##0.00")
            Else
                ' Assigning the number 0 to Text is implicitly converted, so the box shows "0".
                txtCCEEEnergiaComprada.Text = 0
            End If

        Catch ex As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdImpFaturas_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImpFaturas.Click
        Dim frmImpFaturasCliente As New frmImpFaturas
        Dim frmEnvioFaturaEmail_v2 As New frmEnvioFaturaEmail_v2
        Dim APIGerarFaturas As New classAPIGerarFaturas
        Try
            If idblUnidId > 0 Then
                ' The lookup returns the number of the unit's transition invoice; a value of 0 or
                ' less is treated as no transition invoice existing. When idblUnidId is not
                ' positive, the handler does nothing and shows no message.
                idblNumNf = BuscaNumeroFaturaTransicao(idblUnidId, 0)
                If idblNumNf > 0 Then
                    ' Buttons stay disabled while GeraFaturaGrupoA runs, so the user cannot start
                    ' a second generation or a calculation at the same time.
                    LigDesBotoes(False)
                    APIGerarFaturas.frmImpFaturas = frmImpFaturasCliente
                    APIGerarFaturas.frmEnvioFaturaEmail_v2 = frmEnvioFaturaEmail_v2

                    APIGerarFaturas.frmImpFaturas = frmImpFaturasCliente

                    ' The string "nftransicao" is also the name of the transition-invoice table
                    ' read in cmdCCEEBuscaDados. The invoice number found above and this form's
                    ' name are passed along.
                    APIGerarFaturas.GeraFaturaGrupoA("FORM", String.Empty, String.Empty, String.Empty, 0, txtMesAno.Text, idblNumNf, 0, "nftransicao", 0, "", "", "", Me.Name, True)

                    LigDesBotoes(True)

                Else
                    MessageBox.Show("Não existe fatura em transição desta unidade consumidora.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As System.Exception
            ' Re-enables the buttons before the message box, so an exception during generation
            ' does not leave the form locked.
            LigDesBotoes(True)
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdCCEEBuscaDados_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCCEEBuscaDados.Click
        Dim dblVlrUniMedio As Double
        Dim strNumRef As String

        Dim EntidadeBD As New dalmera.entidade.entidadeAtualizaBancoDados
        Dim RepositorioBD As New dalmera.BLL.repositorio.repositorioAtualizaBancoDados

        Dim dtmDtMesAno As Date
        Dim dtmDtMesAnoAnterior As Date
        Dim strSql As String

        Dim DadosPreco As DataTable
        Dim rowDadosPreco As DataRow

        Dim DadosFat As DataTable
        Dim rowDadosTarifa As DataRow

        Dim strZona As String
        Dim strLivro As String
        Dim strConta As String

        Try
            ' Every CCEE box is cleared first, so a lookup that finds nothing never leaves values
            ' from the previous unit or month on screen.
            txtCCEEAliquotaCofins.Text = ""
            txtCCEEAliquotaPis.Text = ""
            txtCCEEAliquotaIcms.Text = ""
            txtCCEEBaseIcms.Text = ""
            txtCCEEBaseIntermediaria.Text = ""
            txtCCEEBasePisCof.Text = ""
            txtCCEEConsumoTotal.Text = ""
            txtCCEEEnergiaComprada.Text = ""
            txtCCEEIcmsIntermediario.Text = ""
            txtCCEEPrecoMedio.Text = ""
            txtCCEEValorCofins.Text = ""
            txtCCEEValorIcms.Text = ""
            txtCCEEValorPis.Text = ""

            ' Builds the text "last day/MM/yyyy" for the picked consumption month and converts it
            ' implicitly to a Date. For a 30-day month, the day part is 30.
            dtmDtMesAno = moduleGlobal.UltimoDiaMes(dtpMesAnoConsumo.Value.Month, dtpMesAnoConsumo.Value.Year) & "/" & VB6.Format(dtpMesAnoConsumo.Value, "MM/YYYY")
            dtmDtMesAnoAnterior = Date.FromOADate((dtmDtMesAno.ToOADate))

            strSql = ""

            strSql = strSql & "SELECT * "
            strSql = strSql & "  FROM `precomediolivre` "
            ' The table is keyed by the consumption month as a yyyyMM integer, plus the unit and
            ' consumer ids held by the form.
            strSql = strSql & " WHERE `referencia` = " & CInt(VB6.Format(dtpMesAnoConsumo.Value, "YYYYMM")) & " "
            strSql = strSql & "   AND `unid_id` = " & idblUnidId & " "
            strSql = strSql & "   AND `cons_id` = " & idblConsId & " "

            EntidadeBD.QUERY_NAME = strSql

            DadosPreco = RepositorioBD.Consultar(EntidadeBD)

            ' If several rows match, the loop leaves the last row's price in both the variable and
            ' the box. A null price becomes 0, which later triggers the "no average price"
            ' message.
            If DadosPreco.Rows.Count <> 0 Then
                For Each rowDadosPreco In DadosPreco.Rows()
                    dblVlrUniMedio = IIf(IsDBNull(rowDadosPreco("preco_medio_mwh")), 0, rowDadosPreco("preco_medio_mwh"))
                    ' The stored price is per MWh; dividing by 1000 shows it per kWh with five
                    ' decimals. Example: 250 per MWh becomes 0.25000.
                    txtCCEEPrecoMedio.Text = VB6.Format(dblVlrUniMedio / 1000, "#,#####0.00000")
                Next
            End If

            ' The consumption queries run only when a positive average price was found.
            If dblVlrUniMedio > 0 Then
                ' Backslashes and single quotes are doubled, so zone, book and account text can
                ' sit inside the quoted SQL literals below.
                strZona = Replace(Replace(txtZona.Text, "\", "\\"), "'", "''")
                strLivro = Replace(Replace(txtLivro.Text, "\", "\\"), "'", "''")
                strConta = Replace(Replace(txtConta.Text, "\", "\\"), "'", "''")

                strSql = ""
                ' The UNION reads the item string of the regular Group A invoice
                ' (non-complementary) and of the transition invoice, for the same month,
                ' reference, account, unit and consumer.
                strSql = strSql & "SELECT itensserv "
                strSql = strSql & "  FROM `nf` "
                strSql = strSql & " WHERE `nf`.`mesano` = '" & VB6.Format(dtmDtMesAno, "MM/YYYY") & "' "
                strSql = strSql & "   AND `nf`.`mesano_ref` = " & CInt(VB6.Format(dtmDtMesAno, "YYYYMM")) & " "
                strSql = strSql & "   AND `nf`.`zona` = '" & strZona & "' "
                strSql = strSql & "   AND `nf`.`livro` = '" & strLivro & "' "
                strSql = strSql & "   AND `nf`.`conta` = '" & strConta & "' "
                strSql = strSql & "   AND `nf`.`unid_id` = " & idblUnidId & " "
                strSql = strSql & "   AND `nf`.`cons_id` = " & idblConsId & " "
                strSql = strSql & "   AND `nf`.`grupo` = 'A' "
                strSql = strSql & "   AND `nf`.`fatura_complementar` = 0 "

                strSql = strSql & "UNION "

                strSql = strSql & "SELECT itensserv "
                strSql = strSql & "  FROM `nftransicao` "
                strSql = strSql & " WHERE `nftransicao`.`mesano` = '" & VB6.Format(dtmDtMesAno, "MM/yyyy") & "' "
                strSql = strSql & "   AND `nftransicao`.`mesano_ref` = " & CInt(VB6.Format(dtmDtMesAno, "yyyyMM")) & " "
                strSql = strSql & "   AND `nftransicao`.`zona` = '" & strZona & "' "
                strSql = strSql & "   AND `nftransicao`.`livro` = '" & strLivro & "' "
                strSql = strSql & "   AND `nftransicao`.`conta` = '" & strConta & "' "
                strSql = strSql & "   AND `nftransicao`.`unid_id` = " & idblUnidId & " "
                strSql = strSql & "   AND `nftransicao`.`cons_id` = " & idblConsId & " "
                strSql = strSql & "   AND `nftransicao`.`grupo` = 'A' "
                strSql = strSql & "   AND `nftransicao`.`fatura_complementar` = 0 "

                EntidadeBD.QUERY_NAME = strSql

                DadosFat = RepositorioBD.Consultar(EntidadeBD)

                If DadosFat.Rows.Count <> 0 Then
                    For Each rowDadosTarifa In DadosFat.Rows()
                        ' itensserv holds the invoice items. BuscaVlrItem pulls individual item
                        ' values out of it by code. When both tables return a row, the last row
                        ' processed wins.
                        strNumRef = Trim(IIf(IsDBNull(rowDadosTarifa("itensserv")), "", rowDadosTarifa("itensserv")))
                        ' In this block PIS and COFINS rates are always shown as 0; only the ICMS
                        ' rate comes from the invoice items.
                        txtCCEEAliquotaPis.Text = 0
                        txtCCEEAliquotaCofins.Text = 0
                        txtCCEEAliquotaIcms.Text = VB6.Format(moduleGlobal.BuscaVlrItem(strNumRef, "0302030002"), "#,#####0.00000")

                        ' With iblnParCativo set, the busbar consumption pair is used first. It
                        ' falls back to the own-consumption pair only when the formatted sum is
                        ' exactly "0,00".
                        If iblnParCativo Then
                            'Consumo do Barramento de TN
                            txtCCEEConsumoTotal.Text = VB6.Format(moduleGlobal.BuscaVlrItem(strNumRef, "0302010060") + moduleGlobal.BuscaVlrItem(strNumRef, "0302010061"), "#,##0.00")

                            ' This check relies on the comma-decimal text produced by the format;
                            ' under a culture that formats zero differently, the fallback is not
                            ' taken.
                            If txtCCEEConsumoTotal.Text = "0,00" Then
                                'Consumo Proprio
                                txtCCEEConsumoTotal.Text = VB6.Format(moduleGlobal.BuscaVlrItem(strNumRef, "0302010010") + moduleGlobal.BuscaVlrItem(strNumRef, "0302010011"), "#,##0.00")
                            End If
                        Else
                            txtCCEEConsumoTotal.Text = VB6.Format(moduleGlobal.BuscaVlrItem(strNumRef, "0302010010") + moduleGlobal.BuscaVlrItem(strNumRef, "0302010011"), "#,##0.00")
                        End If
                    Next
                Else
                    ' The fallback reads only the nf table and, unlike the first query, does not
                    ' filter by consumer id. Any Group A non-complementary invoice of the unit for
                    ' that month and account qualifies.
                    strSql = ""
                    strSql = strSql & "SELECT * "
                    strSql = strSql & "  FROM `nf` "
                    strSql = strSql & " WHERE `nf`.`mesano` = '" & VB6.Format(dtmDtMesAno, "MM/YYYY") & "' "
                    strSql = strSql & "   AND `nf`.`mesano_ref` = " & CInt(VB6.Format(dtmDtMesAno, "YYYYMM")) & " "
                    strSql = strSql & "   AND `nf`.`zona` = '" & strZona & "' "
                    strSql = strSql & "   AND `nf`.`livro` = '" & strLivro & "' "
                    strSql = strSql & "   AND `nf`.`conta` = '" & strConta & "' "
                    strSql = strSql & "   AND `nf`.`unid_id` = " & idblUnidId & " "
                    strSql = strSql & "   AND `nf`.`grupo` = 'A' "
                    strSql = strSql & "   AND `nf`.`fatura_complementar` = 0 "

                    EntidadeBD.QUERY_NAME = strSql

                    DadosFat = RepositorioBD.Consultar(EntidadeBD)

                    If DadosFat.Rows.Count <> 0 Then
                        For Each rowDadosTarifa In DadosFat.Rows()
                            strNumRef = Trim(IIf(IsDBNull(rowDadosTarifa("itensserv")), "", rowDadosTarifa("itensserv")))
                            txtCCEEAliquotaPis.Text = 0
                            txtCCEEAliquotaCofins.Text = 0
                            txtCCEEAliquotaIcms.Text = VB6.Format(moduleGlobal.BuscaVlrItem(strNumRef, "0302030002"), "#,#####0.00000")
                            txtCCEEConsumoTotal.Text = VB6.Format(moduleGlobal.BuscaVlrItem(strNumRef, "0302010010") + moduleGlobal.BuscaVlrItem(strNumRef, "0302010011"), "#,##0.00")
                        Next
                    Else
                        ' When no invoice is found in either query, the rates and consumption are
                        ' set to 0, so the energy value below also becomes 0.
                        txtCCEEAliquotaIcms.Text = 0
                        txtCCEEAliquotaPis.Text = 0
                        txtCCEEConsumoTotal.Text = 0
                        txtCCEEAliquotaCofins.Text = 0
                    End If
                End If

                ' Both boxes hold culture-formatted text here, and CDbl parses them back with the
                ' current culture before multiplying.
                txtCCEEEnergiaComprada.Text = VB6.Format(moduleGlobal.Arredondar((CDbl(txtCCEEConsumoTotal.Text) * (CDbl(txtCCEEPrecoMedio.Text))), 2), "#,##0.00")
            Else
                MessageBox.Show("Não existe preço médio para este período", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdCobDev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCobDev.Click
        Try

            ' The target form is configured before it is shown. The Double ids are narrowed with
            ' CInt, so values outside the Integer range raise an error that the Catch reports.
            Call frmCadCobDevGrupoA.SetaParametros(Me, txtZona.Text, txtLivro.Text, txtConta.Text, CInt(idblUnidId), CInt(idblConsId), "A", txtTA.Text, txtNome.Text, iintBanderiaVigente, idteBandeira)

            frmCadCobDevGrupoA.Show()
        Catch ex As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click
        Try
            LigDesBotoes(False)
            ' Show returns immediately because the report form is not modal. The disable/enable
            ' pair therefore only brackets the opening of the form.
            frmRelLeitGrupoA.Show()
            LigDesBotoes(True)
        Catch ex As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdPercLivres_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPercLivres.Click
        Try
            ' Same pattern as cmdCobDev: parameters are set on the form, then it is shown
            ' modelessly.
            Call frmCadPercentualLivres.SetaParametros(Me, txtZona.Text, txtLivro.Text, txtConta.Text, CInt(idblUnidId), "A")

            frmCadPercentualLivres.Show()
        Catch ex As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdPrecoMedio_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrecoMedio.Click
        Try
            ' Passes 0 as the first argument, followed by the account fields and the unit id.
            Call frmCadPrecoMedioLivre.SetaCodigo(0, txtZona.Text, txtLivro.Text, txtConta.Text, CInt(idblUnidId))

            frmCadPrecoMedioLivre.Show()
        Catch ex As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdCalcular_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalcular.Click
        Dim dtmDtFat As Date

        Try

            LigDesBotoes(False)

            ' The grid is reloaded before validation, so it is refreshed even when the dates are
            ' missing and no calculation runs.
            CarregaGridFatura()

            ' Both reading dates must parse as dates; otherwise focus goes to the current-reading
            ' date and no tariff calculation runs.
            If Not IsDate(txtDt_Leit_Anterior.Text) Or Not IsDate(txtDt_Leit_Atual.Text) Then
                MessageBox.Show("É necessário informar as datas de leitura!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtDt_Leit_Atual.Focus()
            Else
                ' Any text in the test-period message box blocks the calculation.
                If Trim(txt_Msg_Periodo_Teste.Text) <> "" Then

                    MessageBox.Show("Este consumidor possui problema nos dados de demanda do período de teste!" & vbNewLine & "Revise o cadastro da unidade consumidora!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Else

                    ' ilngAnoMes_Fat is yyyyMM. Right(…, 2) gives the month and Left(…, 4) the
                    ' year, building the last day of the billing month used to look up the
                    ' PIS/COFINS rates.
                    dtmDtFat = DateValue(UltimoDiaMes(Microsoft.VisualBasic.Right(ilngAnoMes_Fat, 2), Microsoft.VisualBasic.Left(ilngAnoMes_Fat, 4)) & "/" & Microsoft.VisualBasic.Right(ilngAnoMes_Fat, 2) & "/" & Microsoft.VisualBasic.Left(ilngAnoMes_Fat, 4))

                    ' Without a valid billing date, the rates are not touched and keep whatever
                    ' values they already had.
                    If IsDate(txtDt_Faturamento.Text) Then

                        ' When the flag is "N", the rates are zero unless the NAss flag is "S" and
                        ' ilngMatricula is 0. In that case the rates for the billing date are
                        ' used, as in the Else branch.
                        If (istrFlgCalcPisCof = "N") Then

                            idblAliqPIS = 0
                            idblAliqCofins = 0

                            If istrFlgCalcPisCofNAss = "S" Then
                                If ilngMatricula = 0 Then
                                    idblAliqPIS = ModuloGlobal.Aliquota_PIS(dtmDtFat)
                                    idblAliqCofins = ModuloGlobal.Aliquota_COFINS(dtmDtFat)
                                End If
                            End If
                        Else
                            idblAliqPIS = ModuloGlobal.Aliquota_PIS(dtmDtFat)
                            idblAliqCofins = ModuloGlobal.Aliquota_COFINS(dtmDtFat)
                        End If

                    End If

                    ' Tariff type 0 uses the conventional calculation, type 3 runs no calculation,
                    ' and every other type uses the time-of-use calculation.
                    If iintTipoTarifa = 0 Then
                        Call Calc_Convencional()
                    ElseIf iintTipoTarifa <> 3 Then
                        Call Calc_HoroSazonal()
                    End If

                End If

            End If

            ' The grid colours are reapplied on every path that does not throw, including the
            ' validation failures above.
            FlexCores(grid_fatura, &H80000005, &HFFC0C0)

            LigDesBotoes(True)

        Catch ex As System.Exception
            LigDesBotoes(True)
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub frmFatGrupoA_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' The character is handled as a Short code so it can be compared with 27 (Esc) and 13
        ' (Enter) and later written back.
        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)

        Try
            If KeyAscii = 27 Then
                lClose()
            ElseIf KeyAscii = 13 Then
                ' TabEnter receives the code and the event arguments.
                Call TabEnter(KeyAscii, eventArgs)
            End If

            ' The code is written back to the event. A code of 0 also marks the key as handled, so
            ' the default processing is skipped.
            eventArgs.KeyChar = Microsoft.VisualBasic.Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lClose()
        Try
            ' Any exception raised while closing is discarded.
            Me.Close()
        Catch eventExceptionArgs As Exception
        End Try
    End Sub
    Private Sub Monta_MesAno_Civil()
        Dim dtmDtFat As Date

        Try
            ' txtMesAno is "MM/yyyy" and is rearranged into a yyyyMM number. A non-numeric
            ' threshold becomes 999999, so no month is beyond it. For months after the threshold,
            ' the billing month becomes the previous calendar month; for example, the month right
            ' after the threshold yields the threshold month itself.
            If CLng(Microsoft.VisualBasic.Right(txtMesAno.Text, 4) & Microsoft.VisualBasic.Left(txtMesAno.Text, 2)) > CLng(IIf(IsNumeric(gstrREN_863_2019_12_GRUPO_A) = True, gstrREN_863_2019_12_GRUPO_A, 999999)) Then
                dtmDtFat = CDate("01/" & txtMesAno.Text)
                ilngAnoMes_Fat = Format(DateAdd(DateInterval.Month, -1, dtmDtFat).Date, "yyyyMM")
            Else
                ' For months up to the threshold, the billing month is the typed month unchanged.
                ' A malformed text raises an error that is swallowed, leaving ilngAnoMes_Fat as it
                ' was.
                ilngAnoMes_Fat = CLng(Microsoft.VisualBasic.Right(txtMesAno.Text, 4) & Microsoft.VisualBasic.Left(txtMesAno.Text, 2))
            End If
        Catch ex As System.Exception
        End Try

    End Sub
    Private Sub LigDesBotoes(ByVal ablnModo As Boolean)
        Try

            cmdCalcular.Enabled = ablnModo
            cmdFechar.Enabled = ablnModo
            cmdGravaLeitura.Enabled = ablnModo
            cmdGravarFatura.Enabled = ablnModo
            cmdImpFaturas.Enabled = ablnModo
            cmdImprimir.Enabled = ablnModo
            cmdCCEEBuscaDados.Enabled = ablnModo
            cmdCCEEEnergiaComprada.Enabled = ablnModo

            ' The free-market buttons follow the mode only when the tariff text contains "AL" and
            ' a unit is loaded; otherwise they stay disabled even when the mode is True.
            If InStr(1, txtTA.Text, "AL") <> 0 Then
                If idblUnidId > 0 Then
                    cmdPercLivres.Enabled = ablnModo
                    cmdPrecoMedio.Enabled = ablnModo
                Else
                    cmdPercLivres.Enabled = False
                    cmdPrecoMedio.Enabled = False
                End If
            Else
                cmdPercLivres.Enabled = False
                cmdPrecoMedio.Enabled = False
            End If

            ' DoEvents lets the form repaint the new button states before the caller begins its
            ' long-running work.
            System.Windows.Forms.Application.DoEvents()

        Catch ex As System.Exception
        End Try

    End Sub

End Class
