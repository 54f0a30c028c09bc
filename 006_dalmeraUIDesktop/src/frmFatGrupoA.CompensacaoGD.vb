' Helpers for the frmFatGrupoA form used while billing a Group A account, all driven by form
' fields, configuration keys and compensation repositories. The first helper reads the peak and
' off-peak overrun-demand percentages from configuration, and writes a default back when one is
' unset, with the default chosen from the leading characters of txtTA. The next two fill blank
' numeric text boxes with zero and turn the current and previous meter readings into a consumption
' difference that allows for meter rollover. SalvaGD inserts or updates a compensation row and a
' movement row for one consumer, unit and billing month, and SaldoAnteriorGD reads back the
' balance of the month before.
Imports dalmera.UI.Util
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Partial Public Class frmFatGrupoA
    Inherits System.Windows.Forms.Form

    '****************************************************
    '* Nome da Rotina: MontaPercentual_demanda          *
    '* Objetivo......: Este código monta o percentual   *
    '*                 de Demanda procolo de cobrança   *
    '*                 acima do kw contratado           *
    '****************************************************
    Private Sub MontaPercentual_demanda()
        ' The peak key "ultra.p" and the off-peak key "ultra.fp" follow the same rule. A stored
        ' "-1" or an empty value counts as unset, so a default is picked and saved with SetConfig.
        ' Any other text is converted to Double. A stored value that fails CType throws before the
        ' off-peak key is read, because one Catch wraps both blocks.
        Try
            Dim ldblvalor As Double
            Dim lstrValor As String
            ' Trim makes a whitespace-only setting empty, so it takes the Len = 0 branch below.
            lstrValor = Trim(moduleGlobal.GetConfig("grupoa.percentual.kw.ultra.p", Nothing, Nothing, ""))
            If lstrValor = "-1" Then
                ' If txtTA begins with "01AL" the default is 5, and any other text gives 10. A
                ' text shorter than four characters also gives 10, because Mid then returns fewer
                ' characters and the comparison fails.
                If Mid(txtTA.Text, 1, 4) = "01AL" Then
                    ldblvalor = 5
                Else
                    ldblvalor = 10
                End If
                ' Saving the default means later calls read it as a stored value and no longer
                ' derive it from txtTA.
                moduleGlobal.SetConfig("grupoa.percentual.kw.ultra.p", "String", ldblvalor, ldblvalor, "Percentual de Demanda Ultrapassagem na ponta", 0)
            Else
                If Len(lstrValor) = 0 Then
                    If Mid(txtTA.Text, 1, 4) = "01AL" Then
                        ldblvalor = 5
                    Else
                        ldblvalor = 10
                    End If
                    moduleGlobal.SetConfig("grupoa.percentual.kw.ultra.p", "String", ldblvalor, ldblvalor, "Percentual de Demanda Ultrapassagem na ponta", 0)
                Else
                    ldblvalor = CType(lstrValor, Double)
                End If
            End If
            Dim ldblvalor_fp As Double
            Dim lstrValor_fp As String
            ' This is the same procedure as the peak block, with its own key and description.
            lstrValor_fp = Trim(moduleGlobal.GetConfig("grupoa.percentual.kw.ultra.fp", Nothing, Nothing, ""))
            If lstrValor_fp = "-1" Then
                If Mid(txtTA.Text, 1, 4) = "01AL" Then
                    ldblvalor_fp = 5
                Else
                    ldblvalor_fp = 10
                End If
                moduleGlobal.SetConfig("grupoa.percentual.kw.ultra.fp", "String", ldblvalor_fp, ldblvalor_fp, "Percentual de Demanda Ultrapassagem fora da ponta", 0)
            Else
                If Len(lstrValor_fp) = 0 Then
                    If Mid(txtTA.Text, 1, 4) = "01AL" Then
                        ldblvalor_fp = 5
                    Else
                        ldblvalor_fp = 10
                    End If
                    moduleGlobal.SetConfig("grupoa.percentual.kw.ultra.fp", "String", ldblvalor_fp, ldblvalor_fp, "Percentual de Demanda Ultrapassagem fora da ponta", 0)
                Else
                    ldblvalor_fp = CType(lstrValor_fp, Double)
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
    '****************************************************
    '* Nome da Rotina: Inicializa_Campos_Text_Para_Evi  *
    '* Objetivo......: Atribui valor padrao aos         *
    '*                 controles em branco              *
    '****************************************************
    Private Sub Inicializa_Campos_Text_Para_Evitar_Branco()
        ' Each blank or whitespace-only box gets "0" so that later numeric conversions of these
        ' texts never see an empty string. Boxes that already hold any text, even text that is not
        ' a number, are left as they are. txtParCatMWhMedio gets "0,00000000", which uses a comma
        ' as the decimal separator and has eight decimal places.
        Try
            If Len(Trim(txtAjusteDemandaP.Text)) = 0 Then txtAjusteDemandaP.Text = "0"
            If Len(Trim(txtAjusteDemandaFP.Text)) = 0 Then txtAjusteDemandaFP.Text = "0"
            If Len(Trim(txtConsumo_FP.Text)) = 0 Then txtConsumo_FP.Text = "0"
            If Len(Trim(txtConsumo_p.Text)) = 0 Then txtConsumo_p.Text = "0"
            If Len(Trim(txtDemanda_p.Text)) = 0 Then txtDemanda_p.Text = "0"
            If Len(Trim(txtDemanda_FP.Text)) = 0 Then txtDemanda_FP.Text = "0"
            If Len(Trim(txtKvarh_P.Text)) = 0 Then txtKvarh_P.Text = "0"
            If Len(Trim(txtKvarh_FP.Text)) = 0 Then txtKvarh_FP.Text = "0"
            If Len(Trim(txtDem_Exc_FP.Text)) = 0 Then txtDem_Exc_FP.Text = "0"
            If Len(Trim(txtDem_Exc_Ponta.Text)) = 0 Then txtDem_Exc_Ponta.Text = "0"
            If Len(Trim(txtParCatMWhMedio.Text)) = 0 Then txtParCatMWhMedio.Text = "0,00000000"
            If Len(Trim(txtParCatHoras.Text)) = 0 Then txtParCatHoras.Text = "0"
        Catch ex As Exception

        End Try
    End Sub
    '****************************************************
    '* Nome da Rotina: Virada_Medidor                   *
    '* Objetivo......: Verifica se houve virada e se    *
    '*                 haver retorna o valor apurado    *
    '****************************************************
    Private Function Virada_Medidor(ByVal adbl_Valor_Atual As Double, _
                                    ByVal adbl_Valor_Anterior As Double) As Double
        ' This stays 0 when an exception is swallowed, so the function then returns 0.
        Dim ldblvalor As Double
        Dim ldblValor_Campo As Double
        Dim ldblValor_Campo_Anterior As Double
        Try
            ldblValor_Campo = adbl_Valor_Atual
            ' When the current reading is zero or negative, no difference is computed and the
            ' function returns 0.
            If ldblValor_Campo > 0 Then 'mudou leitura atual
                'verifica se houve virada
                ldblValor_Campo_Anterior = ldblValor_Campo - adbl_Valor_Anterior
                ' A negative difference means the meter wrapped past its maximum. The code adds
                ' 10^n to the current reading, where n is the number of digits in the integer part
                ' of the previous reading.
                If ldblValor_Campo_Anterior < 0 Then 'virada
                    ' The rollover ceiling comes from the digit count of the whole part of the
                    ' previous reading as text. Str puts a leading space on positive numbers, which
                    ' Trim removes.
                    Select Case Len(Trim(Str(Int(adbl_Valor_Anterior))))
                        ' Each Case adds its all-nines ceiling plus 1, which is 10, 100 and so on
                        ' up to 100000000.
                        Case 1 '      Pto 9
                            ldblValor_Campo = 9 + ldblValor_Campo + 1
                        Case 2 '      Pto 99
                            ldblValor_Campo = 99 + ldblValor_Campo + 1
                        Case 3 '      Pto 999
                            ldblValor_Campo = 999 + ldblValor_Campo + 1
                        Case 4 'dif e Pto 9999
                            ldblValor_Campo = 9999 + ldblValor_Campo + 1
                        Case 5  '      Pto 99999
                            ldblValor_Campo = 99999 + ldblValor_Campo + 1
                        Case 6 '      Pto 999999
                            ldblValor_Campo = 999999 + ldblValor_Campo + 1
                        Case 7 '      Pto 9999999
                            ldblValor_Campo = 9999999 + ldblValor_Campo + 1
                        Case 8 '      Pto 99999999
                            ldblValor_Campo = 99999999 + ldblValor_Campo + 1
                    End Select

                End If
                ' A length above 8 matches no Case, so the current value is unchanged and the
                ' result stays negative.
                ldblValor_Campo_Anterior = ldblValor_Campo - adbl_Valor_Anterior
            End If
            ' Worked rollover: a previous reading of 950.7 and a current reading of 12.3 have Int
            ' 950, which is 3 digits, so the current value becomes 999 + 12.3 + 1 = 1012.3 and the
            ' result is 1012.3 - 950.7 = 61.6.
            ldblvalor = ldblValor_Campo_Anterior
        Catch ex As Exception

        End Try
        Virada_Medidor = ldblvalor
    End Function
    '****************************************************
    '* Nome da Rotina: Monta_Codigos_Inviduais_Tributac *
    '* Objetivo......: Foi necessário montar pequeno    *
    '*                 módulo para montar codigos para  *
    '*                 detalhar tributação              *
    '****************************************************
    Private Function Monta_Codigos_Inviduais_Tributacao(ByVal aint_Index As Short, _
                                                        ByVal astr_Tipo As String, _
                                                        ByVal astr_Campo As String) As String
        ' The code is "05", then an area digit (BASE 1, TRIBUTO 2, VALOR 3), then a tax digit
        ' (ICMS 0, PIS 1, COFINS 2), then a six-digit suffix picked by index. For example, index 2
        ' with TRIBUTO and PIS gives "05" & "21" & "120010" = "0521120010".
        Dim lstrCodigo As String
        Dim lstrAreaAcesso As String
        Try
            ' An unmatched type or field adds nothing, because & treats a Nothing string as empty,
            ' and the code then comes out shorter. For example, an unknown type with ICMS gives
            ' "050020010".
            If astr_Tipo = "BASE" Then
                lstrAreaAcesso = "1"
            ElseIf astr_Tipo = "TRIBUTO" Then
                lstrAreaAcesso = "2"
            ElseIf astr_Tipo = "VALOR" Then
                lstrAreaAcesso = "3"
            End If

            If astr_Campo = "ICMS" Then
                lstrAreaAcesso = lstrAreaAcesso & "0"
            ElseIf astr_Campo = "PIS" Then
                lstrAreaAcesso = lstrAreaAcesso & "1"
            ElseIf astr_Campo = "COFINS" Then
                lstrAreaAcesso = lstrAreaAcesso & "2"
            End If

            ' An index outside 0 to 15 matches no Case, so lstrCodigo stays Nothing and that is
            ' what the function returns.
            Select Case aint_Index
                Case 0
                    lstrCodigo = "05" & lstrAreaAcesso & "020010"
                Case 1
                    lstrCodigo = "05" & lstrAreaAcesso & "020060"
                Case 2
                    lstrCodigo = "05" & lstrAreaAcesso & "120010"
                Case 3
                    lstrCodigo = "05" & lstrAreaAcesso & "020011"
                Case 4
                    lstrCodigo = "05" & lstrAreaAcesso & "020061"
                Case 5
                    lstrCodigo = "05" & lstrAreaAcesso & "120011"
                Case 6
                    lstrCodigo = "05" & lstrAreaAcesso & "020021"
                Case 7
                    lstrCodigo = "05" & lstrAreaAcesso & "020022"
                Case 8
                    lstrCodigo = "05" & lstrAreaAcesso & "020121"
                Case 9
                    lstrCodigo = "05" & lstrAreaAcesso & "020023"
                Case 10
                    lstrCodigo = "05" & lstrAreaAcesso & "020026"
                Case 11
                    lstrCodigo = "05" & lstrAreaAcesso & "020123"
                Case 12
                    lstrCodigo = "05" & lstrAreaAcesso & "020013"
                Case 13
                    lstrCodigo = "05" & lstrAreaAcesso & "020014"
                Case 14
                    lstrCodigo = "05" & lstrAreaAcesso & "020027"
                Case 15
                    lstrCodigo = "05" & lstrAreaAcesso & "020028"
            End Select
            Monta_Codigos_Inviduais_Tributacao = lstrCodigo
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Two upserts happen in order, and both are keyed on zona, livro, conta, CONS_ID, UNID_ID and
    ''' the billing month. The compensation row comes first, and then the movement row with CODIGO
    ''' 1. For each one, SelectCount decides between Insert and Update. Any exception is rethrown to
    ''' the caller.
    ''' </summary>
    Public Sub SalvaGD(ByVal astrZona As String, _
                       ByVal astrLivro As String, _
                       ByVal astrConta As String, _
                       ByVal alngConsId As Long, _
                       ByVal alngUnidId As Long, _
                       ByVal adblconsumo_p As Double, _
                       ByVal adblconsumo_fp As Double, _
                       ByVal adblReverso_p As Double, _
                       ByVal adblReverso_fp As Double, _
                       ByVal adteLeitura As Date, _
                       ByVal adteFatur As Date, _
                       ByVal ldblReversokWhCompMes_Ponta As Double, _
                       ByVal ldblReversokWhCompMes_ForaPonta As Double, _
                       ByVal adblDifReverso As Double, _
                       ByVal aintTarifaBranca As Short, _
                       ByVal ldblReversokWhTranfOutro As Double, _
                       ByVal ldblReversokWhSaldoAtual As Double, _
                       ByVal ldblGerado_Recebido As Double, _
                       ByVal ldblReversokWhSaldoAnterior As Double)
        Dim ldecSaldoAtual As Double
        Dim lobjResult As DataTable


        Dim lEntidadeGd As New entidadeGDCompensacao
        Dim lregraGD As New BLL.Repositorio.repositorioGDCompensacao
        Dim lEntidadeGdMovimento As New entidadeGDMovimentacao
        Dim lRegraGDMovimento As New BLL.Repositorio.repositorioGDMovimentacao
        Try
            ldecSaldoAtual = adblDifReverso
            lEntidadeGd.ZONA = astrZona
            lEntidadeGd.LIVRO = astrLivro
            lEntidadeGd.CONTA = astrConta
            lEntidadeGd.CONS_ID = alngConsId
            lEntidadeGd.UNID_ID = alngUnidId
            ' The billing month is stored as a yyyyMM integer, which is year * 100 + month, so
            ' year Y and month 7 become Y07.
            lEntidadeGd.ANOMES_FAT = Convert.ToInt32(Format(adteFatur, "yyyyMM"))
            lobjResult = lregraGD.SelectCount(lEntidadeGd)
            ' This reads the first cell of the first row. An empty result throws, and the Catch
            ' passes it on, so the caller learns that the balance and movement were not saved.
            If Convert.ToInt32(lobjResult.Rows(0).ItemArray(0).ToString) = 0 Then
                ' Insert and Update set the same measures and balances. DATA_LEITURA and
                ' DATA_FATURAMENTO are assigned only here on insert, so the entity sent to Update
                ' never carries the dates.
                lEntidadeGd.CONSUMO_PONTA = adblconsumo_p
                lEntidadeGd.CONSUMO_FORAPONTA = adblconsumo_fp
                lEntidadeGd.COMPENSACAO_MES_PONTA = ldblReversokWhCompMes_Ponta
                lEntidadeGd.COMPENSACAO_MES_FORAPONTA = ldblReversokWhCompMes_ForaPonta
                ' Only a value of exactly 1 fills the injected peak and off-peak fields. Any other
                ' value leaves them unassigned and sets RECEBIDO_TRANSFERENCIA to 0.
                If ldblGerado_Recebido = 1 Then
                    lEntidadeGd.INJETADO_PONTA = adblReverso_p
                    lEntidadeGd.INJETADO_FORAPONTA = adblReverso_fp
                Else
                    lEntidadeGd.RECEBIDO_TRANSFERENCIA = 0
                End If
                lEntidadeGd.TRANSFERENCIA_OUTRO = ldblReversokWhTranfOutro
                lEntidadeGd.SALDO_ATUAL = ldblReversokWhSaldoAtual
                lEntidadeGd.SALDO_ANTERIOR = ldblReversokWhSaldoAnterior
                ' These key fields repeat the values already assigned before SelectCount.
                lEntidadeGd.ZONA = astrZona
                lEntidadeGd.LIVRO = astrLivro
                lEntidadeGd.CONTA = astrConta
                lEntidadeGd.CONS_ID = alngConsId
                lEntidadeGd.UNID_ID = alngUnidId
                lEntidadeGd.DATA_LEITURA = adteLeitura
                lEntidadeGd.DATA_FATURAMENTO = adteFatur
                lEntidadeGd.ANOMES_FAT = Convert.ToInt32(Format(adteFatur, "yyyyMM"))
                lregraGD.Insert(lEntidadeGd)
            Else
                lEntidadeGd.CONSUMO_PONTA = adblconsumo_p
                lEntidadeGd.CONSUMO_FORAPONTA = adblconsumo_fp
                lEntidadeGd.COMPENSACAO_MES_PONTA = ldblReversokWhCompMes_Ponta
                lEntidadeGd.COMPENSACAO_MES_FORAPONTA = ldblReversokWhCompMes_ForaPonta
                If ldblGerado_Recebido = 1 Then
                    lEntidadeGd.INJETADO_PONTA = adblReverso_p
                    lEntidadeGd.INJETADO_FORAPONTA = adblReverso_fp
                Else
                    lEntidadeGd.RECEBIDO_TRANSFERENCIA = 0
                End If
                lEntidadeGd.SALDO_ANTERIOR = ldblReversokWhSaldoAnterior
                lEntidadeGd.TRANSFERENCIA_OUTRO = ldblReversokWhTranfOutro
                lEntidadeGd.SALDO_ATUAL = ldblReversokWhSaldoAtual
                lEntidadeGd.ZONA = astrZona
                lEntidadeGd.LIVRO = astrLivro
                lEntidadeGd.CONTA = astrConta
                lEntidadeGd.CONS_ID = alngConsId
                lEntidadeGd.UNID_ID = alngUnidId
                lEntidadeGd.ANOMES_FAT = Convert.ToInt32(Format(adteFatur, "yyyyMM"))
                lregraGD.Update(lEntidadeGd)
            End If


            ' The movement entity is filled separately, and its lookup key includes CODIGO = 1, so
            ' there is one movement row with that code per consumer, unit and month.
            lEntidadeGdMovimento.ZONA = astrZona
            lEntidadeGdMovimento.LIVRO = astrLivro
            lEntidadeGdMovimento.CONTA = astrConta
            lEntidadeGdMovimento.CONS_ID = alngConsId
            lEntidadeGdMovimento.UNID_ID = alngUnidId
            lEntidadeGdMovimento.CODIGO = 1
            lEntidadeGdMovimento.ANOMES_FAT = Convert.ToInt32(Format(adteFatur, "yyyyMM"))
            ' This applies the same first-cell count check as the compensation table, and an empty
            ' result throws here in the same way.
            lobjResult = lRegraGDMovimento.SelectCount(lEntidadeGdMovimento)
            If Convert.ToInt32(lobjResult.Rows(0).ItemArray(0).ToString) = 0 Then
                ' VALOR is the total consumption, peak plus off-peak: 120 and 380 give 500.
                lEntidadeGdMovimento.VALOR = adblconsumo_p + adblconsumo_fp
                lEntidadeGdMovimento.ZONA = astrZona
                lEntidadeGdMovimento.LIVRO = astrLivro
                lEntidadeGdMovimento.CONTA = astrConta
                lEntidadeGdMovimento.CONS_ID = alngConsId
                lEntidadeGdMovimento.UNID_ID = alngUnidId
                lEntidadeGdMovimento.CODIGO = 1
                ' DESCRICAO ("GERAÇÃO" when the flag is 1, otherwise "RECEBIDO") and ANOMES are
                ' assigned only when the row is inserted.
                If ldblGerado_Recebido = 1 Then
                    lEntidadeGdMovimento.DESCRICAO = "GERAÇÃO"
                Else
                    lEntidadeGdMovimento.DESCRICAO = "RECEBIDO"
                End If
                lEntidadeGdMovimento.ANOMES = Convert.ToInt32(Format(adteFatur, "yyyyMM"))
                lEntidadeGdMovimento.ANOMES_FAT = Convert.ToInt32(Format(adteFatur, "yyyyMM"))
                lRegraGDMovimento.Insert(lEntidadeGdMovimento)
            Else
                lEntidadeGdMovimento.VALOR = adblconsumo_p + adblconsumo_fp
                lEntidadeGdMovimento.ZONA = astrZona
                lEntidadeGdMovimento.LIVRO = astrLivro
                lEntidadeGdMovimento.CONTA = astrConta
                lEntidadeGdMovimento.CONS_ID = alngConsId
                lEntidadeGdMovimento.UNID_ID = alngUnidId
                lEntidadeGdMovimento.CODIGO = 1
                lEntidadeGdMovimento.ANOMES_FAT = Convert.ToInt32(Format(adteFatur, "yyyyMM"))
                lRegraGDMovimento.Update(lEntidadeGdMovimento)
            End If
        Catch ex As Exception
            ' A bare Throw keeps the original stack trace. If the movement step fails, the
            ' compensation write made just before it has already been issued.
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' This returns SALDO_ATUAL from the compensation row of the month before astrFatur. It gives 0
    ''' when there is no row, when the balance is DBNull, or when anything fails.
    ''' </summary>
    Public Function SaldoAnteriorGD(ByVal alngConsId As Long, ByVal alngUnidId As Long, ByVal astrZona As String, ByVal astrLivro As String, _
                                    ByVal astrConta As String, ByVal astrFatur As String) As Double
        Dim lEntidadeGd As New entidadeGDCompensacao
        Dim lregraGD As New BLL.Repositorio.repositorioGDCompensacao
        Dim lcolGD As Object
        Dim lldblValorSaldo As Double = 0

        Try

            lEntidadeGd.ZONA = astrZona
            lEntidadeGd.LIVRO = astrLivro
            lEntidadeGd.CONTA = astrConta
            lEntidadeGd.CONS_ID = alngConsId
            lEntidadeGd.UNID_ID = alngUnidId
            ' astrFatur is read as yyyyMM text. January moves back a year and appends "12", so
            ' "202401" becomes 2023 & 12 = "202312". Any other month subtracts 1 through implicit
            ' numeric conversion, so "202405" becomes 202404.
            If Mid(astrFatur, 5, 2) = "01" Then
                astrFatur = (CType(Mid(astrFatur, 1, 4), Double) - 1) & 12
                lEntidadeGd.ANOMES_FAT = astrFatur
            Else
                lEntidadeGd.ANOMES_FAT = astrFatur - 1
            End If
            ' The lookup uses the same five key fields as SalvaGD plus the derived previous month.
            lcolGD = lregraGD.Select(lEntidadeGd)
            If lcolGD.Count > 0 Then
                ' If several rows come back, the loop keeps overwriting the value, so the balance
                ' of the last row is the one returned.
                For Each lItemEntidadeGD As entidadeGDCompensacao In lcolGD
                    ' A DBNull balance becomes 0. Trim turns the value into text, and assigning it
                    ' converts it back to Double.
                    lldblValorSaldo = Trim(IIf(IsDBNull(lItemEntidadeGD.SALDO_ATUAL), 0, lItemEntidadeGD.SALDO_ATUAL))
                Next
            End If
            SaldoAnteriorGD = lldblValorSaldo
        Catch ex As Exception
            ' Any failure, such as a non-numeric astrFatur, returns 0, and the caller cannot tell
            ' this apart from a real zero balance.
            SaldoAnteriorGD = 0
        End Try
    End Function

End Class
