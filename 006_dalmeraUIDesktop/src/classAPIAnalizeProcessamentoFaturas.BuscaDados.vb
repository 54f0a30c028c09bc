' Loads billing totals and reading dates for a billing run. The results go into the
' frmVerifContaGBNovo screen, or into values kept outside this method when no screen is involved.
' BuscaDados takes its filter from the form's radio buttons and inputs when strLocalProjeto is
' "FORM", or from its optional arguments when it is "API". The filter is a route range, a route
' selection or a zone/book/account triple. In form mode it first queries the consumer counts and
' the status-5 reading counts per situation and shows them. Then both modes query reading rows to
' take their dates, using dates derived through BuscaDtVcto as a lower bound on the due dates, or
' as the due dates themselves when no reading exists.
Partial Public Class classAPIAnalizeProcessamentoFaturas


#Region "Proprie Métodos"


    ''' <summary>
    ''' Fills billing dates, and in form mode the screen totals, for one filter. strLocalProjeto is
    ''' compared upper-cased, so "form" or "Api" also work. Any other value skips both filter blocks
    ''' and runs the date query with no filter field assigned here. In API mode the flags are tested
    ''' in the order route range, route selection, zone/book/account. The first flag that is True
    ''' wins and only its matching string arguments are used; later flags are ignored even if also
    ''' True.
    ''' </summary>
    Public Sub BuscaDados(ByVal strLocalProjeto As String,
                         Optional ByVal boolFaturamentoPorRota As Boolean = False, Optional ByVal strRotaInicial As String = "",
                         Optional ByVal strRotaFinal As String = "", Optional ByVal boolFaturamentoPorZonaLivroConta As Boolean = False,
                         Optional ByVal stringZona As String = "", Optional ByVal stringLivro As String = "",
                         Optional ByVal stringConta As String = "", Optional ByVal boolFaturamentoPorSelecaoRota As Boolean = False,
                         Optional ByVal stringRota As String = "")

        Dim objentidadeucfaturamento As New ENTIDADE.entidadeUCFaturamento
        Dim objrepositorioucfaturamento As New BLL.Repositorio.repositorioUCFaturamento

        Dim objentidadeleitmensal As New ENTIDADE.entidadeLeitmensal
        Dim objrepositorioleitmensal As New BLL.Repositorio.repositorioLeitmensal

        ' Reused for the three queries in turn; each assignment replaces the previous query's
        ' result.
        Dim dtDados As DataTable

        ' Stays False until a reading row with a presentation date has been copied, so only the
        ' first such row supplies the dates. As a local Boolean it also starts False in API mode,
        ' where it is never set before the loop.
        Dim boolTrazerData As Boolean

        Try

            If strLocalProjeto.ToUpper = "FORM" Then

                ' Controls stay disabled while the queries run. They are re-enabled with different
                ' arguments once dates are loaded, when no reading is found, or in the error
                ' handler.
                frmVerifContaGBNovo.LigDesBotoes(False, False, False, False, False, False, False)
                frmVerifContaGBNovo.LigDesCampo(False, False)

                ' Refresh repaints each box immediately, so the placeholder text is visible while
                ' the query below runs synchronously.
                frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Consumidores_Ligados.Text = "Processando"
                frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Consumidores_Ligados.Refresh()
                frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Consumidores_Desligados.Text = "Processando"
                frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Consumidores_Desligados.Refresh()
                frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Consumidores_Cortados.Text = "Processando"
                frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Consumidores_Cortados.Refresh()

                ' Exactly one filter style is copied from the checked radio button, and the fields
                ' of the other styles are emptied so only one criterion carries a value. If no
                ' button is checked, the entity is passed on as constructed.
                If frmVerifContaGBNovo.rbt_Faturamento_Normal_Por_Rota.Checked = True Then
                    objentidadeucfaturamento.ROTA_INICIAL = frmVerifContaGBNovo.cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.Text
                    objentidadeucfaturamento.ROTA_FINAL = frmVerifContaGBNovo.cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino.Text
                    objentidadeucfaturamento.ZONA = String.Empty
                    objentidadeucfaturamento.LIVRO = String.Empty
                    objentidadeucfaturamento.CONTA = String.Empty
                    objentidadeucfaturamento.ROTA = String.Empty

                ElseIf frmVerifContaGBNovo.rbt_Faturamento_Normal_Por_Selecao_Rota.Checked = True Then
                    objentidadeucfaturamento.ROTA_INICIAL = String.Empty
                    objentidadeucfaturamento.ROTA_FINAL = String.Empty
                    objentidadeucfaturamento.ZONA = String.Empty
                    objentidadeucfaturamento.LIVRO = String.Empty
                    objentidadeucfaturamento.CONTA = String.Empty
                    ' Parentheses are stripped from the selected-route filter text before it is
                    ' stored in ROTA, so "(12)" becomes "12".
                    objentidadeucfaturamento.ROTA = frmVerifContaGBNovo.BuscaFiltroSelRota.Replace("(", "").Replace(")", "")

                ElseIf frmVerifContaGBNovo.rbt_Faturamento_Normal_Individual.Checked = True Then
                    objentidadeucfaturamento.ROTA_INICIAL = String.Empty
                    objentidadeucfaturamento.ROTA_FINAL = String.Empty
                    objentidadeucfaturamento.ZONA = frmVerifContaGBNovo.txt_Faturamento_Normal_Individual_Zona.Text
                    objentidadeucfaturamento.LIVRO = frmVerifContaGBNovo.txt_Faturamento_Normal_Individual_Livro.Text
                    objentidadeucfaturamento.CONTA = frmVerifContaGBNovo.txt_Faturamento_Normal_Individual_Conta.Text
                    objentidadeucfaturamento.ROTA = String.Empty

                End If

                ' The result is read as rows holding a SITUACAO code and a QTDE count.
                dtDados = objrepositorioucfaturamento.Select_18(objentidadeucfaturamento)

                ' Totals are zeroed first so that a situation missing from the result shows 0
                ' rather than the placeholder text.
                If Not dtDados.Rows.Count = 0 Then

                    frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Consumidores_Ligados.Text = 0
                    frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Consumidores_Desligados.Text = 0
                    frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Consumidores_Cortados.Text = 0

                    For Each rowCodigoSituacao As DataRow In dtDados.Rows

                        ' L, D and C fill the Ligados, Desligados and Cortados boxes; any other
                        ' code is ignored. If a code appears in two rows, the later row's count
                        ' overwrites the earlier one.
                        Select Case rowCodigoSituacao.Item("SITUACAO")
                            Case Is = "L"
                                frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Consumidores_Ligados.Text = rowCodigoSituacao.Item("QTDE")
                            Case Is = "D"
                                frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Consumidores_Desligados.Text = rowCodigoSituacao.Item("QTDE")
                            Case Is = "C"
                                frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Consumidores_Cortados.Text = rowCodigoSituacao.Item("QTDE")
                        End Select

                    Next

                Else

                    ' An empty result shows 0 in all three boxes, replacing the placeholder.
                    frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Consumidores_Ligados.Text = 0
                    frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Consumidores_Desligados.Text = 0
                    frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Consumidores_Cortados.Text = 0

                End If

                frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Consumidores_Ligados.Refresh()
                frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Consumidores_Desligados.Refresh()
                frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Consumidores_Cortados.Refresh()

                frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Leituras_Ligados.Text = "Processando"
                frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Leituras_Ligados.Refresh()
                frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Leituras_Desligados.Text = "Processando"
                frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Leituras_Desligados.Refresh()
                frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Leituras_Cortados.Text = "Processando"
                frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Leituras_Cortados.Refresh()


                ' The reading-count filter repeats the consumer filter with STATUS fixed at 5.
                ' Select_8 returns rows of the same SITUACAO and QTDE shape.
                If frmVerifContaGBNovo.rbt_Faturamento_Normal_Por_Rota.Checked = True Then
                    objentidadeleitmensal.ROTA_INICIAL = frmVerifContaGBNovo.cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.Text
                    objentidadeleitmensal.ROTA_FINAL = frmVerifContaGBNovo.cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino.Text
                    objentidadeleitmensal.ZONA = String.Empty
                    objentidadeleitmensal.LIVRO = String.Empty
                    objentidadeleitmensal.CONTA = String.Empty
                    objentidadeleitmensal.ROTA = String.Empty
                    objentidadeleitmensal.STATUS = 5

                ElseIf frmVerifContaGBNovo.rbt_Faturamento_Normal_Por_Selecao_Rota.Checked = True Then
                    objentidadeleitmensal.ROTA_INICIAL = String.Empty
                    objentidadeleitmensal.ROTA_FINAL = String.Empty
                    objentidadeleitmensal.ZONA = String.Empty
                    objentidadeleitmensal.LIVRO = String.Empty
                    objentidadeleitmensal.CONTA = String.Empty
                    objentidadeleitmensal.ROTA = frmVerifContaGBNovo.BuscaFiltroSelRota.Replace("(", "").Replace(")", "")
                    objentidadeleitmensal.STATUS = 5

                ElseIf frmVerifContaGBNovo.rbt_Faturamento_Normal_Individual.Checked = True Then
                    objentidadeleitmensal.ROTA_INICIAL = String.Empty
                    objentidadeleitmensal.ROTA_FINAL = String.Empty
                    objentidadeleitmensal.ZONA = frmVerifContaGBNovo.txt_Faturamento_Normal_Individual_Zona.Text
                    objentidadeleitmensal.LIVRO = frmVerifContaGBNovo.txt_Faturamento_Normal_Individual_Livro.Text
                    objentidadeleitmensal.CONTA = frmVerifContaGBNovo.txt_Faturamento_Normal_Individual_Conta.Text
                    objentidadeleitmensal.ROTA = String.Empty
                    objentidadeleitmensal.STATUS = 5

                End If

                dtDados = objrepositorioleitmensal.Select_8(objentidadeleitmensal)

                If Not dtDados.Rows.Count = 0 Then

                    ' Same zero-then-fill rule as the consumer totals: unknown codes are ignored
                    ' and later duplicate codes win.
                    frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Leituras_Ligados.Text = 0
                    frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Leituras_Desligados.Text = 0
                    frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Leituras_Cortados.Text = 0

                    For Each dr As DataRow In dtDados.Rows

                        Select Case dr.Item("SITUACAO")
                            Case Is = "L"
                                frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Leituras_Ligados.Text = dr.Item("QTDE")
                            Case Is = "D"
                                frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Leituras_Desligados.Text = dr.Item("QTDE")
                            Case Is = "C"
                                frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Leituras_Cortados.Text = dr.Item("QTDE")
                        End Select

                    Next

                Else

                    frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Leituras_Ligados.Text = 0
                    frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Leituras_Desligados.Text = 0
                    frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Leituras_Cortados.Text = 0

                End If

                frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Leituras_Ligados.Refresh()
                frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Leituras_Desligados.Refresh()
                frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Leituras_Cortados.Refresh()

                ' Cleared here so the date loop below takes its dates from the first qualifying
                ' reading row.
                boolTrazerData = False

            End If

            ' This second filter pass feeds Select_9. In API mode it is the only place the reading
            ' entity is filled, from the arguments. With every flag False, no filter field is
            ' assigned.
            If strLocalProjeto.ToUpper = "API" Then

                If boolFaturamentoPorRota = True Then
                    objentidadeleitmensal.ROTA_INICIAL = strRotaInicial
                    objentidadeleitmensal.ROTA_FINAL = strRotaFinal
                    objentidadeleitmensal.ZONA = String.Empty
                    objentidadeleitmensal.LIVRO = String.Empty
                    objentidadeleitmensal.CONTA = String.Empty
                    objentidadeleitmensal.ROTA = String.Empty
                    objentidadeleitmensal.STATUS = 5

                ElseIf boolFaturamentoPorSelecaoRota = True Then
                    objentidadeleitmensal.ROTA_INICIAL = String.Empty
                    objentidadeleitmensal.ROTA_FINAL = String.Empty
                    objentidadeleitmensal.ZONA = String.Empty
                    objentidadeleitmensal.LIVRO = String.Empty
                    objentidadeleitmensal.CONTA = String.Empty
                    objentidadeleitmensal.ROTA = stringRota
                    objentidadeleitmensal.STATUS = 5

                ElseIf boolFaturamentoPorZonaLivroConta = True Then
                    objentidadeleitmensal.ROTA_INICIAL = String.Empty
                    objentidadeleitmensal.ROTA_FINAL = String.Empty
                    objentidadeleitmensal.ZONA = stringZona
                    objentidadeleitmensal.LIVRO = stringLivro
                    objentidadeleitmensal.CONTA = stringConta
                    objentidadeleitmensal.ROTA = String.Empty
                    objentidadeleitmensal.STATUS = 5

                End If

            ElseIf strLocalProjeto.ToUpper = "FORM" Then

                ' In form mode this stores the same values, read from the same controls, that the
                ' reading-count step already put into the entity.
                If frmVerifContaGBNovo.rbt_Faturamento_Normal_Por_Rota.Checked = True Then
                    objentidadeleitmensal.ROTA_INICIAL = frmVerifContaGBNovo.cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.Text
                    objentidadeleitmensal.ROTA_FINAL = frmVerifContaGBNovo.cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino.Text
                    objentidadeleitmensal.ZONA = String.Empty
                    objentidadeleitmensal.LIVRO = String.Empty
                    objentidadeleitmensal.CONTA = String.Empty
                    objentidadeleitmensal.ROTA = String.Empty
                    objentidadeleitmensal.STATUS = 5

                ElseIf frmVerifContaGBNovo.rbt_Faturamento_Normal_Por_Selecao_Rota.Checked = True Then
                    objentidadeleitmensal.ROTA_INICIAL = String.Empty
                    objentidadeleitmensal.ROTA_FINAL = String.Empty
                    objentidadeleitmensal.ZONA = String.Empty
                    objentidadeleitmensal.LIVRO = String.Empty
                    objentidadeleitmensal.CONTA = String.Empty
                    objentidadeleitmensal.ROTA = frmVerifContaGBNovo.BuscaFiltroSelRota.Replace("(", "").Replace(")", "")
                    objentidadeleitmensal.STATUS = 5

                ElseIf frmVerifContaGBNovo.rbt_Faturamento_Normal_Individual.Checked = True Then
                    objentidadeleitmensal.ROTA_INICIAL = String.Empty
                    objentidadeleitmensal.ROTA_FINAL = String.Empty
                    objentidadeleitmensal.ZONA = frmVerifContaGBNovo.txt_Faturamento_Normal_Individual_Zona.Text
                    objentidadeleitmensal.LIVRO = frmVerifContaGBNovo.txt_Faturamento_Normal_Individual_Livro.Text
                    objentidadeleitmensal.CONTA = frmVerifContaGBNovo.txt_Faturamento_Normal_Individual_Conta.Text
                    objentidadeleitmensal.ROTA = String.Empty
                    objentidadeleitmensal.STATUS = 5

                End If

            End If

            ' Runs in both modes. The rows supply the six date columns copied below.
            dtDados = objrepositorioleitmensal.Select_9(objentidadeleitmensal)

            If Not dtDados.Rows.Count = 0 Then

                For Each drLeitura As DataRow In dtDados.Rows
                    ' Rows without dt_aprest are skipped, and once boolTrazerData is True every
                    ' later row is skipped too. If no row has a presentation date, the dates keep
                    ' whatever values they held before. And evaluates both operands; both here are
                    ' plain reads.
                    If Not IsDBNull(drLeitura.Item("dt_aprest")) And Not boolTrazerData Then

                        If strLocalProjeto.ToUpper = "API" Then
                            ' Each null column falls back to today's short date string. IIf
                            ' evaluates both branches, so the column is read either way. In API
                            ' mode the six dates go into values held outside this method, where
                            ' the due-date checks below and later callers read them.
                            dateLeituraAnterior = IIf(IsDBNull(drLeitura.Item("dt_leitant")) = True, Date.Now.ToShortDateString, drLeitura.Item("dt_leitant"))
                            dateApresenta = IIf(IsDBNull(drLeitura.Item("dt_aprest")) = True, Date.Now.ToShortDateString, drLeitura.Item("dt_aprest"))
                            dateFaturamento = IIf(IsDBNull(drLeitura.Item("dt_faturamento")) = True, Date.Now.ToShortDateString, drLeitura.Item("dt_faturamento"))
                            dateVencimento = IIf(IsDBNull(drLeitura.Item("dt_vcto")) = True, Date.Now.ToShortDateString, drLeitura.Item("dt_vcto"))
                            dateProximaLeitura = IIf(IsDBNull(drLeitura.Item("dt_proxima_leit")) = True, Date.Now.ToShortDateString, drLeitura.Item("dt_proxima_leit"))
                            dateVencimentoPoderPublico = IIf(IsDBNull(drLeitura.Item("dt_vectopp")) = True, Date.Now.ToShortDateString, drLeitura.Item("dt_vectopp"))

                        ElseIf strLocalProjeto.ToUpper = "FORM" Then
                            ' The same fallback feeds the form's date pickers. The Object returned
                            ' by IIf is converted to the picker's DateTime value on assignment.
                            frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Leitura_Anterior.Value = IIf(IsDBNull(drLeitura.Item("dt_leitant")) = True, Date.Now.ToShortDateString, drLeitura.Item("dt_leitant"))
                            frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Apresenta.Value = IIf(IsDBNull(drLeitura.Item("dt_aprest")) = True, Date.Now.ToShortDateString, drLeitura.Item("dt_aprest"))
                            frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value = IIf(IsDBNull(drLeitura.Item("dt_faturamento")) = True, Date.Now.ToShortDateString, drLeitura.Item("dt_faturamento"))
                            frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Vencimento.Value = IIf(IsDBNull(drLeitura.Item("dt_vcto")) = True, Date.Now.ToShortDateString, drLeitura.Item("dt_vcto"))
                            frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Proxima_Leitura.Value = IIf(IsDBNull(drLeitura.Item("dt_proxima_leit")) = True, Date.Now.ToShortDateString, drLeitura.Item("dt_proxima_leit"))
                            frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Vencimentoo_Poder_Publico.Value = IIf(IsDBNull(drLeitura.Item("dt_vectopp")) = True, Date.Now.ToShortDateString, drLeitura.Item("dt_vectopp"))
                        End If

                        boolTrazerData = True

                    End If

                Next

                If strLocalProjeto.ToUpper = "API" Then

                    ' DateDiff counts days from the derived date to the loaded date, so a negative
                    ' result means the loaded due date is earlier. In that case it is raised to
                    ' the date BuscaDtVcto derives from the presentation date with argument 6. For
                    ' example, a derived date on the 10th and a loaded date on the 8th gives -2,
                    ' so the 10th replaces it. An equal or later loaded date is kept.
                    If DateDiff(DateInterval.Day, BuscaDtVcto(dateApresenta, 6), dateVencimentoPoderPublico) < 0 Then
                        dateVencimentoPoderPublico = BuscaDtVcto(dateApresenta, 6)
                    End If

                    ' The ordinary due date gets the same lower bound, using argument 0 for
                    ' BuscaDtVcto.
                    If DateDiff(DateInterval.Day, BuscaDtVcto(dateApresenta, 0), dateVencimento) < 0 Then
                        dateVencimento = BuscaDtVcto(dateApresenta, 0)
                    End If

                ElseIf strLocalProjeto.ToUpper = "FORM" Then

                    ' Dates were found, so the controls are re-enabled. The first argument of each
                    ' call is True here, unlike the no-reading and error cases.
                    frmVerifContaGBNovo.LigDesBotoes(True, False, False, False, True, True, False)
                    frmVerifContaGBNovo.LigDesCampo(True, True)

                    ' Same lower-bound checks applied to the pickers. Each BuscaDtVcto call reads
                    ' the presentation picker afresh, so the comparison and the replacement use
                    ' the same derived date.
                    If DateDiff(DateInterval.Day, BuscaDtVcto(frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Apresenta.Value, 6), frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Vencimentoo_Poder_Publico.Value) < 0 Then
                        frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Vencimentoo_Poder_Publico.Value = BuscaDtVcto(frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Apresenta.Value, 6)
                    End If

                    If DateDiff(DateInterval.Day, BuscaDtVcto(frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Apresenta.Value, 0), frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Vencimento.Value) < 0 Then
                        frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Vencimento.Value = BuscaDtVcto(frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Apresenta.Value, 0)
                    End If

                End If

            Else

                ' No reading rows: the presentation date takes the billing date, and both due
                ' dates are derived from it. Any due dates held before are discarded. In API mode
                ' dateFaturamento holds whatever value it had before this call, because the loop
                ' did not assign it.
                If strLocalProjeto.ToUpper = "API" Then

                    dateApresenta = dateFaturamento
                    dateVencimento = BuscaDtVcto(dateApresenta, 0)
                    dateVencimentoPoderPublico = BuscaDtVcto(dateApresenta, 6)

                ElseIf strLocalProjeto.ToUpper = "FORM" Then

                    ' Controls return with the first argument of each call False, matching the
                    ' error handler's state.
                    frmVerifContaGBNovo.LigDesBotoes(False, False, False, False, True, True, False)
                    frmVerifContaGBNovo.LigDesCampo(True, False)

                    ' The message and the input reset depend on the filter mode. Range mode clears
                    ' the end route and focuses the start route. Selection mode focuses the route
                    ' list. Individual mode clears zone, book and account and focuses zone.
                    If frmVerifContaGBNovo.rbt_Faturamento_Normal_Por_Rota.Checked = True Then
                        MsgBox("Não existe leitura para esta rota!", MsgBoxStyle.Information)
                        frmVerifContaGBNovo.cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino.SelectedIndex = -1
                        frmVerifContaGBNovo.cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.Focus()

                    ElseIf frmVerifContaGBNovo.rbt_Faturamento_Normal_Por_Selecao_Rota.Checked = True Then
                        MsgBox("Não existe leitura para estas rotas!", MsgBoxStyle.Information)
                        frmVerifContaGBNovo.lvw_Faturamento_Normal_Por_Selecao_Rotas_Dados.Focus()

                    ElseIf frmVerifContaGBNovo.rbt_Faturamento_Normal_Individual.Checked = True Then
                        MsgBox("Não existe leitura para este consumidor!", MsgBoxStyle.Information)
                        frmVerifContaGBNovo.txt_Faturamento_Normal_Individual_Zona.Text = String.Empty
                        frmVerifContaGBNovo.txt_Faturamento_Normal_Individual_Livro.Text = String.Empty
                        frmVerifContaGBNovo.txt_Faturamento_Normal_Individual_Conta.Text = String.Empty
                        frmVerifContaGBNovo.txt_Faturamento_Normal_Individual_Zona.Focus()

                    End If

                    ' The pickers are then rebuilt from the billing picker, in the same way as the
                    ' API branch above.
                    frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Apresenta.Value = frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value
                    frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Vencimento.Value = BuscaDtVcto(frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Apresenta.Value, 0)
                    frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Vencimentoo_Poder_Publico.Value = BuscaDtVcto(frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Apresenta.Value, 6)

                End If

            End If

        Catch ex As Exception

            ' In form mode the error is shown and the controls are left as in the no-reading case.
            ' In any other mode, Throw rethrows the original exception with its stack trace to the
            ' caller.
            If strLocalProjeto.ToUpper = "FORM" Then
                MsgBox("Erro ao buscar os dados: " & ex.Message, MsgBoxStyle.Critical)
                frmVerifContaGBNovo.LigDesBotoes(False, False, False, False, True, True, False)
                frmVerifContaGBNovo.LigDesCampo(True, False)
            Else
                Throw
            End If

        End Try

    End Sub

#End Region

End Class
