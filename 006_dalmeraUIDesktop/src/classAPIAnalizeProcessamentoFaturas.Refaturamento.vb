' Loads a cancelled group B invoice by number and month/year and checks that it is cancelled and
' has not already been reissued. It then copies the invoice's dates, readings, tariff attributes
' and chosen service items into shared class fields, so that a replacement invoice can be
' calculated. The strLocalProjeto argument picks the mode. "API" takes its input from parameters
' and writes to shared fields and data tables before recalculating. "FORM" reads and fills
' controls on frmVerifContaGBNovo and reports problems with message boxes. Data passes from
' repositorio.Select_20 (the original invoice) to Select_21 (invoices that point back to it) and
' then into the item parsing.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Public Class classAPIAnalizeProcessamentoFaturas

    ''' <summary>
    ''' The mode test uses ToUpper, so "api" and "Api" count as API mode. In API mode, a missing
    ''' invoice, an invoice that is not cancelled and an invoice that is already reissued each
    ''' return False early. In FORM mode, only the already-reissued case exits early. The other two
    ''' cases show a message, continue, and still return True.
    ''' </summary>
    Public Function Refaturamento(ByVal strLocalProjeto As String, _
                                  Optional ByVal strMesAnoFaturamento As String = "", _
                                  Optional ByVal strTableTemporary As String = "", _
                                  Optional ByVal dblPercentual As Double = 0, _
                                  Optional ByVal integerNumeroFatura As Integer = 0) As Boolean

        ' These locals hold the dates and readings of the last row loaded, so they can be
        ' formatted for display after the row loop.
        Dim myVlrCodServ As Double
        Dim strItensServico As String
        Dim dte_lei_atu As Date, dte_lei_ant As Date, dte_dta_venc As Date
        Dim dblMedLidCalcul As Double, dblReLAtuCalc As Double, dblReLAntCalc As Double

        Dim entidadeObjeto As entidadeNf = New entidadeNf
        Dim repositorio As New repositorioNf

        Try
            Refaturamento = False

            ' Clear removes only rows, so the four columns added here stay on dataRefaturamento
            ' after this block.
            If strLocalProjeto.ToUpper = "API" Then
                dataRefaturamento.Columns.Add("1", GetType(String))
                dataRefaturamento.Columns.Add("2", GetType(Double))
                dataRefaturamento.Columns.Add("3", GetType(String))
                dataRefaturamento.Columns.Add("4", GetType(String))
                dataRefaturamento.Clear()
            End If

            ' The billing month always comes from the "mes.ano.faturamento" setting. The
            ' strMesAnoFaturamento parameter is used only as the month/year of the cancelled
            ' invoice in API mode.
            stringMesAnoFaturamento = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")
            stringLocalProjeto = strLocalProjeto

            Dim t_dte_Data As Date

            ' Prefixing "01/" turns the configured month/year into a Date by implicit conversion.
            ' The next line then swaps in the day from UltimoDiaMes. For example, "03/2024" with a
            ' returned day of 31 gives "31/03/2024".
            t_dte_Data = "01/" & stringMesAnoFaturamento
            t_dte_Data = UltimoDiaMes(Month(t_dte_Data), Year(t_dte_Data)) & "/" & Format(t_dte_Data, "MM/yyyy")

            ' All six invoice dates start as this month-end date. They keep it when no invoice row
            ' is found or when the matching column is null.
            t_dte_VctoReal = t_dte_Data
            t_dte_LAtual = t_dte_Data
            t_dte_LAnter = t_dte_Data
            t_dte_LProxi = t_dte_Data
            t_dte_Aprest = t_dte_Data
            t_dte_Emissao = t_dte_Data

            ' Resets every shared field this method fills, so that values from an earlier call
            ' cannot leak into this one.
            t_str_NumMed = String.Empty
            t_dbl_FpmMed = 0

            t_str_Fase = String.Empty
            t_str_Tensao = String.Empty
            t_str_Classe = String.Empty
            t_str_GruTar = String.Empty

            t_str_Fase_UC = String.Empty
            t_str_Tensao_UC = String.Empty
            t_str_Classe_UC = String.Empty
            t_str_GruTar_UC = String.Empty

            t_int_DiaVcto = 0
            t_dbl_LAtual = 0
            t_dbl_LAnter = 0
            t_dbl_ConsLid = 0
            t_dbl_ConsFat = 0

            t_str_Zona = String.Empty
            t_str_Livro = String.Empty
            t_str_Conta = String.Empty
            t_str_Nome = String.Empty
            t_lng_UnidId = 0
            t_lng_ConsId = 0
            t_str_Rota = String.Empty
            t_dbl_Cfop = 0

            t_str_Ocorrencia = "00"
            t_int_GerarMedia = 0

            If strLocalProjeto.ToUpper = "API" Then

                ' IsNumeric on an Integer is always True, so the parameter is used as given, and 0
                ' stays 0.
                t_dbl_NumnfCancelada = If(IsNumeric(integerNumeroFatura), integerNumeroFatura, 0)
                t_str_MesAnoCancelada = strMesAnoFaturamento

            ElseIf strLocalProjeto.ToUpper = "FORM" Then

                ' IIf evaluates both branches. Non-numeric text gives 0. Numeric text is converted
                ' to Double when it is assigned.
                t_dbl_NumnfCancelada = IIf(
                    IsNumeric(frmVerifContaGBNovo.txt_Refaturamento_Numero_Nota_Fiscal.Text),
                    frmVerifContaGBNovo.txt_Refaturamento_Numero_Nota_Fiscal.Text, 0
                )
                t_str_MesAnoCancelada = frmVerifContaGBNovo.txt_Refaturamento_Mes_Ano_Nota_Fiscal.Text

            End If

            ' The invoice is looked up by number, month/year and the fixed group "B".
            entidadeObjeto.NUMNF = t_dbl_NumnfCancelada
            entidadeObjeto.MESANO = t_str_MesAnoCancelada
            entidadeObjeto.GRUPO = "B"

            ' Declared as Object, so Count and For Each are late-bound. An element that is not an
            ' entidadeNf makes the cast fail and lands in the Catch, which returns False.
            Dim listNFsNUMNF As Object = repositorio.Select_20(entidadeObjeto)

            Dim strFLGST As String

            ' When several rows come back, each one overwrites the same fields, so the last row's
            ' values are the ones used.
            If Not listNFsNUMNF.Count = 0 Then

                For Each criteria As entidadeNf In listNFsNUMNF

                    ' A null FLGST becomes "", which later fails the "C" (cancelled) check just as
                    ' any other value would.
                    strFLGST = Trim(If(IsDBNull(criteria.FLGST), "", criteria.FLGST))
                    t_str_Zona = Trim(If(IsDBNull(criteria.ZONA), "", criteria.ZONA))
                    t_str_Livro = Trim(If(IsDBNull(criteria.LIVRO), "", criteria.LIVRO))
                    t_str_Conta = Trim(If(IsDBNull(criteria.CONTA), "", criteria.CONTA))

                    t_lng_ConsId = If(IsDBNull(criteria.CONS_ID), 0, criteria.CONS_ID)
                    t_lng_UnidId = If(IsDBNull(criteria.UNID_ID), 0, criteria.UNID_ID)
                    t_dte_VctoReal = If(IsDBNull(criteria.DATAVENC), t_dte_Data, criteria.DATAVENC)
                    t_dte_LAtual = If(IsDBNull(criteria.DATALEIT), t_dte_Data, criteria.DATALEIT)
                    t_dte_LAnter = If(IsDBNull(criteria.DATALEITANT), t_dte_Data, criteria.DATALEITANT)
                    t_dte_LProxi = If(IsDBNull(criteria.DATAPROXLEIT), t_dte_Data, criteria.DATAPROXLEIT)
                    t_dte_Aprest = If(IsDBNull(criteria.DATAAPR), t_dte_Data, criteria.DATAAPR)
                    t_dte_Emissao = If(IsDBNull(criteria.DATAEM), t_dte_Data, criteria.DATAEM)

                    dte_lei_atu = t_dte_LAtual
                    dte_lei_ant = t_dte_LAnter
                    dte_dta_venc = t_dte_VctoReal

                    strItensServico = Trim(
                        If(IsDBNull(criteria.ITENSSERV), "", criteria.ITENSSERV)
                    )

                    t_str_NumMed = Trim(If(IsDBNull(criteria.NUM_MED), "", criteria.NUM_MED))

                    t_dbl_FpmMed = If(IsDBNull(criteria.CONST_MED), 0, criteria.CONST_MED)
                    ' When a column is null, fixed codes are used instead: "M" for phase, "220"
                    ' for voltage, "9101" for class and "01B100" for tariff group.
                    t_str_Fase = Trim(If(IsDBNull(criteria.FASE), "M", criteria.FASE))

                    t_str_Rota = Trim(If(IsDBNull(criteria.ROTA), "", criteria.ROTA))
                    t_str_Tensao = Trim(If(IsDBNull(criteria.TENSAO), "220", criteria.TENSAO))
                    t_str_Classe = Trim(If(IsDBNull(criteria.CODCLAS), "9101", criteria.CODCLAS))
                    t_str_GruTar = Trim(If(IsDBNull(criteria.TA), "01B100", criteria.TA))
                    ' Val reads only the leading numeric part of CalcularCFOP's result, so a
                    ' result that is not numeric yields 0.
                    t_dbl_Cfop = Val(CalcularCFOP(t_str_Classe))

                    '.. buscamos os iten d servico  da fatura
                    t_dbl_LAtual = BuscaValorItem(strItensServico, "0302990039", "")
                    t_dbl_LAnter = BuscaValorItem(strItensServico, "0302990040", "")
                    t_dbl_ConsLid = BuscaValorItem(strItensServico, "030201008", "")
                    t_dbl_ConsFat = BuscaValorItem(strItensServico, "030201009", "")

                    t_dbl_ResiduokWh = BuscaValorItem(strItensServico, "0302020998", "")
                    t_dbl_ReversokWhRes = BuscaValorItem(strItensServico, "0302020997", "")
                    t_dbl_ReversokWh = BuscaValorItem(strItensServico, "0302020996", "")
                    t_dbl_ReversoLAtual = BuscaValorItem(strItensServico, "0302990049", "")
                    t_dbl_ReversoLAnter = BuscaValorItem(strItensServico, "0302990050", "")
                    t_dbl_ReversokWhRec = BuscaValorItem(strItensServico, "0302020991", "")
                    ' This one value is always 0 here and is never read from the items.
                    t_dbl_ReversokWhEnv = 0

                    ' Copies are kept so the readings and consumption can be formatted for the API
                    ' fields or the form after the loop.
                    dblReLAtuCalc = t_dbl_LAtual
                    dblReLAntCalc = t_dbl_LAnter
                    dblMedLidCalcul = t_dbl_ConsLid

                Next

            Else
                ' No invoice found. In FORM mode the message is shown, t_lng_UnidId stays 0, the
                ' checks below are skipped, and the method still returns True.
                If strLocalProjeto.ToUpper = "API" Then

                    Refaturamento = False
                    Exit Function

                ElseIf strLocalProjeto.ToUpper = "FORM" Then

                    MsgBox("Fatura não existe, favor verifique!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)

                End If

            End If

            ' A row whose UNID_ID is null or 0 also skips these checks, with no message in either
            ' mode.
            If t_lng_UnidId > 0 Then

                ' Only an invoice whose flag is exactly "C" after trimming can be reissued.
                If strFLGST <> "C" Then

                    If strLocalProjeto.ToUpper = "API" Then

                        Refaturamento = False
                        Exit Function

                    ElseIf strLocalProjeto.ToUpper = "FORM" Then


                        MsgBox("Fatura não foi cancelada, favor verifique!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)

                    End If

                Else

                    Dim lngNUMNFrefaturada As Double
                    Dim strMESANOrefaturada As String
                    lngNUMNFrefaturada = 0
                    strMESANOrefaturada = String.Empty

                    ' ****** Verificar se ja foi refaturada
                    entidadeObjeto.CANCELADA_NUMNF = t_dbl_NumnfCancelada
                    entidadeObjeto.CANCELADA_MESANO = t_str_MesAnoCancelada

                    ' Select_21 searches for any invoice whose cancelled-invoice reference matches
                    ' the number and month/year set just above.
                    Dim listNFsCANCELADA_NUMNF As Object = repositorio.Select_21(entidadeObjeto)

                    If Not listNFsCANCELADA_NUMNF.Count = 0 Then

                        For Each criteria As entidadeNf In listNFsCANCELADA_NUMNF

                            lngNUMNFrefaturada = If(IsDBNull(criteria.NUMNF), 0, criteria.NUMNF)
                            strMESANOrefaturada = Trim(If(IsDBNull(criteria.MESANO), "", criteria.MESANO))

                        Next

                    End If

                    ' Any positive number found means a replacement already exists. Both modes
                    ' exit here, and the result stays False because it was set at the start.
                    If lngNUMNFrefaturada > 0 Then

                        If strLocalProjeto.ToUpper = "API" Then

                            Refaturamento = False

                        ElseIf strLocalProjeto.ToUpper = "FORM" Then

                            MsgBox("Esta fatura cancelada já foi refaturada pela " & lngNUMNFrefaturada & " - " & strMESANOrefaturada & "!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)

                        End If


                        Exit Function

                    End If
                    ' The unit name and the e-mail invoicing flag are looked up using the consumer
                    ' id, unit id, zone, book and account from the loaded row.
                    t_str_Nome = BuscaNomeUC(t_lng_ConsId, t_lng_UnidId, t_str_Zona, t_str_Livro, t_str_Conta)
                    t_bool_email = fRetornaFatEmail(t_lng_ConsId, t_lng_UnidId, t_str_Zona, t_str_Livro, t_str_Conta)

                    If strLocalProjeto.ToUpper = "API" Then

                        ' "###,###0" rounds to a whole number with thousands grouping. For
                        ' example, 12345.6 becomes "12,346", with the separator set by the current
                        ' culture. The three date fields are assigned again from the t_* dates in
                        ' the final API block.
                        dateLeituraAtual = Format(dte_lei_atu, "dd/MM/yyyy")
                        dateLeituraAnterior = Format(dte_lei_ant, "dd/MM/yyyy")
                        dateVencimento = Format(dte_dta_venc, "dd/MM/yyyy")
                        doubleConsumo = Format(dblMedLidCalcul, "###,###0")
                        doubleReLAtual = Format(dblReLAtuCalc, "###,###0")
                        doubleReLAnter = Format(dblReLAntCalc, "###,###0")

                    ElseIf strLocalProjeto.ToUpper = "FORM" Then

                        frmVerifContaGBNovo.txt_Refaturamento_Zona.Text = t_str_Zona
                        frmVerifContaGBNovo.txt_Refaturamento_Livro.Text = t_str_Livro
                        frmVerifContaGBNovo.txt_Refaturamento_Conta.Text = t_str_Conta
                        frmVerifContaGBNovo.txt_Refaturamento_Nome_Unidade_Consumidora.Text = t_str_Nome
                        frmVerifContaGBNovo.txt_Refaturamento_email.Text = IIf(t_bool_email, "S", "N")
                        frmVerifContaGBNovo.txt_Refaturamento_fase.Text = t_str_Fase

                        frmVerifContaGBNovo.txt_Refaturamento_Data_Leitura_Atual.Text = Format(dte_lei_atu, "dd/MM/yyyy")
                        frmVerifContaGBNovo.txt_Refaturamento_Data_Leitura_Anterior.Text = Format(dte_lei_ant, "dd/MM/yyyy")
                        frmVerifContaGBNovo.txt_Refaturamento_Data_Vencimento.Text = Format(dte_dta_venc, "dd/MM/yyyy")
                        frmVerifContaGBNovo.txt_Refaturamento_Consumo.Text = Format(dblMedLidCalcul, "###,###0")
                        frmVerifContaGBNovo.txt_Refaturamento_Leitura_Atual.Text = Format(dblReLAtuCalc, "###,###0")
                        frmVerifContaGBNovo.txt_Refaturamento_Leitura_Anterior.Text = Format(dblReLAntCalc, "###,###0")

                        ' The Double is converted implicitly to text when it is put in the
                        ' textbox.
                        frmVerifContaGBNovo.txtResiduo.Text = t_dbl_ResiduokWh

                    End If

                    ' This runs before the loop below appends item rows to
                    ' mfg_Refaturamento_Dados_Itens.
                    If strLocalProjeto.ToUpper = "FORM" Then frmVerifContaGBNovo.MontaGradeCancDados()

                    Dim strNumberString As String

                    If Trim(strItensServico) <> "" Then

                        Dim longConteiner As Long

                        ' The loop ends once the shared position IndCodServ passes the length of
                        ' the trimmed item text.
                        longConteiner = Len(Trim(strItensServico))

                        IndCodServ = 1
                        '... buscamos o valor dos itens das notas fiscais a lançar na refatura
                        While IndCodServ <= longConteiner

                            Dim intIndCodServ As Integer
                            intIndCodServ = IndCodServ

                            ' BuscaCodItem gets a local copy of the position, and the copy is
                            ' written back afterwards. CodServ, RefCodServ and VlrCodServ are then
                            ' read as the current item.
                            BuscaCodItem(intIndCodServ, strItensServico)
                            IndCodServ = intIndCodServ

                            ' A non-numeric value counts as 0.
                            If IsNumeric(VlrCodServ) Then
                                myVlrCodServ = Val(VlrCodServ)
                            Else
                                myVlrCodServ = 0
                            End If

                            ' Negative values are stored as positive. For example, "-12.5" becomes
                            ' 12.5 and is shown as "12.50".
                            If myVlrCodServ < 0 Then myVlrCodServ = (myVlrCodServ * -1)

                            strNumberString = CodServ
                            ' Only items whose code starts with 9040, 9050, 9070 or 9080 are
                            ' carried into the reissue list, each marked "X".
                            strNumberString = Mid(strNumberString, 1, 4)

                            If strNumberString = "9040" Or _
                               strNumberString = "9050" Or _
                               strNumberString = "9070" Or _
                               strNumberString = "9080" Then

                                If strLocalProjeto.ToUpper = "API" Then
                                    ' API rows go to dataTableCalcular, not dataRefaturamento, and
                                    ' have no description column.
                                    dataTableCalcular.Rows.Add("X", CodServ, RefCodServ, Format(myVlrCodServ, "#,##0.00"))
                                ElseIf strLocalProjeto.ToUpper = "FORM" Then

                                    ' Form rows have one more column than API rows, filled with
                                    ' codTodescri's text for the code.
                                    With frmVerifContaGBNovo.mfg_Refaturamento_Dados_Itens
                                        .Rows += 1
                                        .TextMatrix(.Rows - 1, 0) = "X"
                                        .TextMatrix(.Rows - 1, 1) = CodServ
                                        .TextMatrix(.Rows - 1, 2) = codTodescri(CodServ)
                                        .TextMatrix(.Rows - 1, 3) = RefCodServ
                                        .TextMatrix(.Rows - 1, 4) = Format(myVlrCodServ, "#,##0.00")
                                    End With

                                End If

                            End If

                            ' The position moves forward by one after each item, on top of
                            ' whatever BuscaCodItem left in it.
                            IndCodServ = (IndCodServ + 1)

                        End While

                    End If

                End If

            End If

            ' In FORM mode, if the invoice was not found or was not cancelled, the
            ' month-end defaults are used here.
            If strLocalProjeto.ToUpper = "API" Then

                ' In API mode this block is reached only after the cancellation and reissue checks
                ' have passed, or when the loaded row had no positive UNID_ID.
                dateApresenta = t_dte_Aprest
                dateFaturamento = t_dte_Emissao
                dateLeituraAtual = t_dte_LAtual
                dateLeituraAnterior = t_dte_LAnter
                dateVencimento = t_dte_VctoReal
                dateProximaLeitura = t_dte_LProxi

                ' The day count is the difference in whole days between the two readings. For
                ' example, a previous reading on 01/03 and a current one on 31/03 give 30.
                doubleDiasConsumo = DateDiff(DateInterval.Day, dateLeituraAnterior, dateLeituraAtual)

                ' The order matters. Consumption is calculated first, then credit return is
                ' decided, then that decision and the configured month are passed to the
                ' recalculation.
                CalculaRFConsumos(stringLocalProjeto, "")

                boolCalcularDevolverCredito = ValidaDevolucaoReFaturamento()

                ReCalcularFaturaNormal(stringLocalProjeto, stringMesAnoFaturamento, "", 0, boolCalcularDevolverCredito)

            ElseIf strLocalProjeto.ToUpper = "FORM" Then

                ' These date pickers take either the loaded invoice dates or the month-end
                ' defaults.
                frmVerifContaGBNovo.dtp_ReFaturamento_Fatura_Final_Data_Apresenta.Value = t_dte_Aprest
                frmVerifContaGBNovo.dtp_ReFaturamento_Fatura_Final_Data_Faturamento.Value = t_dte_Emissao

                frmVerifContaGBNovo.dtp_ReFaturamento_Fatura_Final_Data_Leitura_Atual.Value = t_dte_LAtual
                frmVerifContaGBNovo.dtp_ReFaturamento_Fatura_Final_Data_Leitura_Anterior.Value = t_dte_LAnter
                frmVerifContaGBNovo.dtp_ReFaturamento_Fatura_Final_Data_Vencimento.Value = t_dte_VctoReal
                frmVerifContaGBNovo.dtp_ReFaturamento_Fatura_Final_Data_Proxima_Leitura.Value = t_dte_LProxi

                ' The final readings and consumption are copied from the textboxes filled above.
                ' If the invoice was not processed, those textboxes keep whatever text they
                ' already had.
                frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Leitura_Atual.Text = frmVerifContaGBNovo.txt_Refaturamento_Leitura_Atual.Text
                frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Leitura_Anterior.Text = frmVerifContaGBNovo.txt_Refaturamento_Leitura_Anterior.Text

                frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Consumo.Text = frmVerifContaGBNovo.txt_Refaturamento_Consumo.Text
                ' The meter constant is shown with five decimals. For example, 1 becomes
                ' "1.00000".
                frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Constante.Text = Format(t_dbl_FpmMed, "#,#####0.00000")

                frmVerifContaGBNovo.txtReverso.Text = t_dbl_ReversokWh
                frmVerifContaGBNovo.txtReversoRes.Text = t_dbl_ReversokWhRes
                frmVerifContaGBNovo.txtReversoRec.Text = t_dbl_ReversokWhRec
                frmVerifContaGBNovo.txtReversoEnv.Text = t_dbl_ReversokWhEnv

                frmVerifContaGBNovo.txtLeitAntReverso.Text = t_dbl_ReversoLAnter
                frmVerifContaGBNovo.txtLeitAtualReverso.Text = t_dbl_ReversoLAtual

                ' The day count is taken from the picker values, not from the t_* fields, so it
                ' matches what the form displays.
                frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Dias_Consumo.Text =
                    DateDiff(DateInterval.Day,
                          frmVerifContaGBNovo.dtp_ReFaturamento_Fatura_Final_Data_Leitura_Anterior.Value,
                          frmVerifContaGBNovo.dtp_ReFaturamento_Fatura_Final_Data_Leitura_Atual.Value
                    )

                ' In FORM mode the same credit-return check only enables the checkbox. In API mode
                ' its result is passed straight to the recalculation.
                frmVerifContaGBNovo.chk_Refaturamento_Fatura_Final_Calcula_Credito_Devolver.Enabled = ValidaDevolucaoReFaturamento()

            End If

            ' Reaching this line returns True, including the FORM cases that showed a warning
            ' earlier.
            Refaturamento = True

        Catch ex As Exception

            ' Any exception, including a failed implicit conversion, returns False without showing
            ' a message in either mode.
            Refaturamento = False

        End Try

    End Function

End Class
