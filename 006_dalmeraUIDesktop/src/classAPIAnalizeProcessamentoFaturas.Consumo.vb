' Computes and stores consumption figures for billing. VerificaSeExisteMicroGeracaoDistribuida and
' PegaConsumoFat_IP each query one repository and reduce the rows to a flag or a single number.
' MediaMensal averages a service item's value over earlier bills, and CalConsumoN uses it for 12
' months when asked for an average instead of readings. CalConsumoN and CalConsumoR turn two meter
' readings into consumption with the same rollover rule, CalcularCFOP maps a class code to a fixed
' code string, and SalvaGD inserts or updates one compensation row and then one movement row per
' billing month. Nothing is kept between calls, because each method builds its own entity and
' repository objects.
Imports System.Data
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Public Class classAPIAnalizeProcessamentoFaturas

    ''' <summary>
    ''' Returns True when Select_1 yields at least one row for the entity built here. Type 0 sets
    ''' CONS_ID and UNID_ID. Any other type sets CONS_ID, CONS_ID_D and UNID_ID_D to the given ids,
    ''' with VALOR 0. The group is set in both cases.
    ''' </summary>
    Public Function VerificaSeExisteMicroGeracaoDistribuida(ByVal alngConsId As Int64, alngUnidId As Int64, astrGrupo As String, lintTipo As Integer) As Boolean

        ' Declared as Object, so Count on the result is resolved at run time.
        Dim ldtbDados As Object
        Dim lobjEnt As New entidadeMicrogeracaoDistribuida
        Dim lobjRepo As New repositorioMicrogeracaoDistribuida
        ' Stays False when no row comes back.
        VerificaSeExisteMicroGeracaoDistribuida = False
        Try

            lobjEnt.GRUPO = astrGrupo
            If lintTipo = 0 Then
                lobjEnt.CONS_ID = alngConsId
                lobjEnt.UNID_ID = alngUnidId
            Else
                lobjEnt.CONS_ID = alngConsId
                lobjEnt.CONS_ID_D = alngConsId
                lobjEnt.UNID_ID_D = alngUnidId
                lobjEnt.VALOR = 0
            End If


            ldtbDados = lobjRepo.Select_1(lobjEnt)

            ' Any matching row means a link exists. An error is passed to the caller.
            If ldtbDados.Count <> 0 Then
                VerificaSeExisteMicroGeracaoDistribuida = True
            End If
        Catch ex As Exception
            Throw
        End Try
        Return VerificaSeExisteMicroGeracaoDistribuida
    End Function
    ''' <summary>
    ''' Picks one of four consumption columns by the number of days in the reading's month. Any
    ''' error, including a failed date conversion, returns 0 instead of reaching the caller.
    ''' </summary>
    Public Function PegaConsumoFat_IP(ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal ldteLeitura As Date) As Double
        Dim strDias As String = String.Empty
        Dim ldtbDados As Object
        Dim lobjEnt As New entidadeConsfatIlumPublica
        Dim lobjRepo As New repositorioConsfatIlumPublica
        Dim TotDias As Integer
        Try

            PegaConsumoFat_IP = 0
            ' The day from UltimoDiaMes is joined with the month and year as text and converted
            ' back to a Date, so the result depends on the current culture reading it as
            ' day/month/year. ldteLeitura is ByVal, so the caller's date is not changed.
            ldteLeitura = UltimoDiaMes(ldteLeitura.Month, ldteLeitura.Year) & "/" & Format(ldteLeitura, "MM/yyyy")

            ' TotDias takes the first two characters of the date's string form, which is the day
            ' when that form starts with dd. For example, a day of 30 selects TRINTA_DIAS, while
            ' 31 or any value other than 28, 29 or 30 selects TRINTA_UM_DIAS.
            TotDias = Mid(ldteLeitura, 1, 2)

            lobjEnt.ZONA = astrZona
            lobjEnt.LIVRO = astrLivro
            lobjEnt.CONTA = astrConta

            ldtbDados = lobjRepo.Select(lobjEnt)

            If ldtbDados.Count <> 0 Then
                ' The loop variable reuses lobjEnt, and each row overwrites strDias, so with
                ' several rows the last one decides the result.
                For Each lobjEnt In ldtbDados
                    If TotDias = 28 Then
                        strDias = lobjEnt.VINTE_OITO_DIAS
                    ElseIf TotDias = 29 Then
                        strDias = lobjEnt.VINTE_NOVE_DIAS
                    ElseIf TotDias = 30 Then
                        strDias = lobjEnt.TRINTA_DIAS
                    Else
                        strDias = lobjEnt.TRINTA_UM_DIAS
                    End If
                Next
            End If

            ' An empty or non-numeric column value, including the case of no rows at all, gives 0.
            PegaConsumoFat_IP = IIf(IsNumeric(strDias), strDias, 0)

        Catch ex As Exception
            PegaConsumoFat_IP = 0
        End Try
    End Function


    ''' <summary>
    ''' Averages the value of item 030201008 over the rows Select_9 returns, with the month count in
    ''' MESANO_REF and the configured billing month in ANOMES_FAT. The result is rounded to whole
    ''' units, and no rows give 0. alngQMedia is ByRef and starts from the caller's value. Errors
    ''' are passed to the caller.
    ''' </summary>
    Public Function MediaMensal(ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal aintNMeses As Short, alngConsId As Integer, alngUnidId As Integer, Optional ByRef alngQMedia As Integer = 0) As Double
        Dim iTotTarifas As Short, dblVlr As Double
        Dim blnFlgTrib As Double
        Dim dblResult As Double
        Dim strConteudo As String
        Dim dblTotalFat As Double
        Dim objDadosMed As Object
        Dim lobjEntItemNf As New entidadeNf
        Dim lobjRepoItemNf As New repositorioNf

        Try

            lobjEntItemNf.ZONA = astrZona
            lobjEntItemNf.LIVRO = astrLivro
            lobjEntItemNf.CONTA = astrConta
            lobjEntItemNf.UNID_ID = alngUnidId
            lobjEntItemNf.CONS_ID = alngConsId
            lobjEntItemNf.MESANO_REF = aintNMeses
            ' The configured value named mes.ano.faturamento is read through GetValorTabela and
            ' reformatted in SQL before it becomes the filter.
            lobjEntItemNf.ANOMES_FAT = GetValorTabela("", "", "", "", "", "SELECT DATE_FORMAT(STR_TO_DATE(CONCAT('01/', valor), CONCAT('%', CHAR(100), '/%', CHAR(109), '/%', CHAR(89))), CONCAT('%', CHAR(89), '%', CHAR(109)))  FROM `configuracoes` WHERE `nome` = 'mes.ano.faturamento'")

            objDadosMed = lobjRepoItemNf.Select_9(lobjEntItemNf)

            If objDadosMed.Count <> 0 Then

                ' Every returned row counts in the divisor, whatever BuscaVlrItem finds in it.
                iTotTarifas = objDadosMed.Count

                For Each lobjEntItemNf In objDadosMed

                    ' A DBNull item text becomes an empty string before the search.
                    strConteudo = Trim(IIf(IsDBNull(lobjEntItemNf.ITENSSERV), "", lobjEntItemNf.ITENSSERV))

                    dblVlr = BuscaVlrItem(strConteudo, "030201008")

                    dblTotalFat += dblVlr

                    blnFlgTrib = BuscaVlrItem(strConteudo, "90410000")

                    ' Item 90410000 acts as a flag. A flagged row adds 1 to alngQMedia. An
                    ' unflagged row resets it to 0 unless it is already above 1, so a run of two
                    ' or more is kept. Starting from 0, flags 1,0,1 end at 1, while 1,1,0 end at
                    ' 2.
                    If blnFlgTrib = 1 Then

                        alngQMedia = alngQMedia + 1

                    ElseIf alngQMedia > 1 Then

                    Else
                        alngQMedia = 0
                    End If

                Next

            End If
            If iTotTarifas > 0 Then
                ' Three rows with 100, 110 and 125 sum to 335, and 335 / 3 = 111,67 rounds to 112.
                dblResult = Arredondar(dblTotalFat / iTotTarifas, 0)
            Else
                dblResult = 0
            End If

            MediaMensal = dblResult

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The result is rounded to whole units and returned as Integer. Any error, including an
    ''' overflow in that conversion, is passed to the caller.
    ''' </summary>
    Public Function CalConsumoN(ByVal adblLeiAnt As Double, ByVal adblLeitAtual As Double, ByVal adblConstante As Double, ByVal aintGeraMedia As Short, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal alngConsId As Integer, ByVal alngUnidId As Integer, ByVal adblResiduo As Double, Optional ByRef adblPerdas As Double = 0, Optional aintTarifaBranca As Short = 0) As Integer

        ' blnRodou becomes 1 only when the rollover case below finds a meter size.
        Dim dblLeitAtual As Double, blnRodou As Double = 0, dblConsumo As Double = 0

        Try
            ' A value of 1 skips the readings and returns the 12-month MediaMensal average,
            ' converted to Integer.
            If Not (aintGeraMedia = 1) Then

                ' A negative current reading yields 0.
                If adblLeitAtual >= 0 Then

                    If adblLeitAtual - adblLeiAnt < 0 Then
                        ' When the current reading is below the previous one, the meter is
                        ' taken to have rolled over, and its capacity is inferred from the
                        ' digit count of the previous reading's whole part. For example,
                        ' previous 9950 or 9950,5 (4 digits) and current 30 give 9999 + 30 + 1 =
                        ' 10030, so 80 × constant is consumed. A previous reading of 1 to 3
                        ' digits is treated as a 999 meter. With more than 9 digits no case
                        ' matches and dblLeitAtual stays 0.
                        Select Case Len(CStr(Int(adblLeiAnt)))
                            Case 1, 2, 3 : dblLeitAtual = 999 + adblLeitAtual + 1 : blnRodou = 1
                            Case 4 : dblLeitAtual = 9999 + adblLeitAtual + 1 : blnRodou = 1
                            Case 5 : dblLeitAtual = 99999 + adblLeitAtual + 1 : blnRodou = 1
                            Case 6 : dblLeitAtual = 999999 + adblLeitAtual + 1 : blnRodou = 1
                            Case 7 : dblLeitAtual = 9999999 + adblLeitAtual + 1 : blnRodou = 1
                            Case 8 : dblLeitAtual = 99999999 + adblLeitAtual + 1 : blnRodou = 1
                            Case 9 : dblLeitAtual = 999999999 + adblLeitAtual + 1 : blnRodou = 1
                        End Select
                    Else
                        ' Here the current reading is not below the previous one. In both branches
                        ' dblLeitAtual ends equal to the current reading, since it is still 0 when
                        ' the current reading is 0.
                        If adblLeitAtual = 0 Then
                            adblLeitAtual = dblLeitAtual
                        Else
                            dblLeitAtual = adblLeitAtual
                        End If
                    End If

                    ' After a rollover with zero residue, consumption is (extended current −
                    ' previous) × constant, with no losses added. Previous 9950, current 30 and
                    ' constant 2 give 80 × 2 = 160.
                    If blnRodou = 1 And adblResiduo = 0 And adblLeitAtual - adblLeiAnt > 0 Then
                        CalConsumoN = Arredondar((dblLeitAtual - adblLeiAnt) * adblConstante + adblResiduo, 0)
                    ElseIf blnRodou = 1 And adblResiduo = 0 And adblLeitAtual - adblLeiAnt < 0 Then

                        If (adblLeitAtual + adblLeiAnt) > dblLeitAtual Then
                            CalConsumoN = Arredondar((dblLeitAtual - adblLeiAnt) * adblConstante + adblResiduo, 0)
                        Else
                            CalConsumoN = Arredondar(((dblLeitAtual - adblLeiAnt) * adblConstante) + adblResiduo, 0)
                        End If

                    Else
                        ' A positive residue is added after losses are applied as a percentage.
                        ' When the current reading is below the previous one, the current reading
                        ' alone is used, not the rollover distance. Current 30, constant 2, losses
                        ' 10 and residue 5 give 30 × 2 × 1,1 + 5 = 71.
                        If adblResiduo > 0 Then
                            ' COMO DEVE SER A CONTA QUANDO ESTORNO
                            If adblLeitAtual - adblLeiAnt < 0 Then
                                CalConsumoN = Arredondar(((adblLeitAtual * adblConstante) * (1 + (adblPerdas / 100))) + adblResiduo, 0)
                            Else
                                ' Previous 100, current 150, constant 1, losses 2 and residue 3
                                ' give 50 × 1,02 + 3 = 54.
                                CalConsumoN = Arredondar((((adblLeitAtual - adblLeiAnt) * adblConstante) * (1 + (adblPerdas / 100))) + adblResiduo, 0)
                            End If
                        Else
                            ' Without a positive residue, losses are not applied and the residue
                            ' is added as it is. dblLeitAtual holds the extended reading after a
                            ' rollover, or the current reading otherwise.
                            If adblLeitAtual - adblLeiAnt < 0 Then
                                CalConsumoN = Arredondar(((dblLeitAtual - adblLeiAnt) * adblConstante) + adblResiduo, 0)
                            Else
                                CalConsumoN = Arredondar(((dblLeitAtual - adblLeiAnt) * adblConstante) + adblResiduo, 0)

                            End If
                        End If
                    End If

                Else
                    CalConsumoN = 0
                End If

            Else

                ' Calcula a media segundo o numero de meses informados pela media dos ultimos consumos
                CalConsumoN = MediaMensal(astrZona,
                        astrLivro,
                        astrConta, 12, alngConsId, alngUnidId)

            End If

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Uses the same rollover rule as CalConsumoN, but always applies losses and adds no residue.
    ''' CInt rounds the product to the nearest integer, with halves going to even, before it is
    ''' returned as Double. Any error, such as an overflow in CInt, returns 0. The ByRef parameters
    ''' are not changed.
    ''' </summary>
    Public Function CalConsumoR(ByRef adblLeitAnt As Double, ByRef adblLeitAtual As Double, ByRef adblConstante As Double, ByRef adblPerdas As Double) As Double

        Dim dblLeitAtual As Double

        Try

            If adblLeitAtual - adblLeitAnt < 0 Then
                ' As in CalConsumoN, the whole part's digit count gives the meter, and a
                ' previous reading of 1 to 3 digits is treated as a 999 meter.
                Select Case Len(CStr(Int(adblLeitAnt)))
                    Case 1, 2, 3 : dblLeitAtual = 999 + adblLeitAtual + 1
                    Case 4 : dblLeitAtual = 9999 + adblLeitAtual + 1
                    Case 5 : dblLeitAtual = 99999 + adblLeitAtual + 1
                    Case 6 : dblLeitAtual = 999999 + adblLeitAtual + 1
                    Case 7 : dblLeitAtual = 9999999 + adblLeitAtual + 1
                    Case 8 : dblLeitAtual = 99999999 + adblLeitAtual + 1
                    Case 9 : dblLeitAtual = 999999999 + adblLeitAtual + 1
                End Select
            Else
                dblLeitAtual = adblLeitAtual
            End If

            ' Previous 9950, current 30, constant 1 and losses 5 give 80 × 1,05 = 84. With a
            ' previous reading of more than 9 digits and a lower current one, dblLeitAtual stays
            ' 0.
            CalConsumoR = CInt((dblLeitAtual - adblLeitAnt) * adblConstante * (1 + (adblPerdas / 100)))

        Catch ex As Exception
            CalConsumoR = 0
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Maps the first character of the class to a fixed code string. A first character that is not
    ''' a number, or an empty class, makes CShort fail and returns an empty string.
    ''' </summary>
    Public Function CalcularCFOP(astrClasse As String) As String
        Dim strCfop As String
        Dim iClasse As Short
        Try

            iClasse = CShort(Left(astrClasse, 1))

            Select Case iClasse

                ' Classes 0 to 3 share one code, and 8 shares the plain class-4 code.
                Case Is < 4 : strCfop = "5.252"
                Case 4
                    strCfop = "5.253"
                    ' For class 4 the first two characters are compared as a number, so 42 and 43
                    ' get their own codes. A second character that is not a digit raises an error,
                    ' which returns an empty string.
                    If Left(astrClasse, 2) = 42 Then
                        strCfop = "5.254"
                    ElseIf Left(astrClasse, 2) = 43 Then
                        strCfop = "5.255"
                    End If


                Case 5 : strCfop = "5.256"
                Case 8 : strCfop = "5.253"
                ' Classes 6, 7 and 9 fall here.
                Case Else : strCfop = "5.258"

            End Select

            CalcularCFOP = strCfop

        Catch ex As Exception
            CalcularCFOP = String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Writes the monthly compensation row and then the movement row for one unit and consumer.
    ''' Each is inserted when SelectCount finds none for the billing month and updated otherwise.
    ''' ldblGerado_Recebido chooses the columns for adblReversokWh: 0 sets the received transfer, 1
    ''' sets injected, and 2 sets injected plus ldblReversokWh2 as received. Any other value sets
    ''' neither.
    ''' </summary>
    Public Sub SalvaGD(ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal alngConsId As Int64, ByVal alngUnidId As Int64, ByVal adblConsLid As Double, ByVal adblReversokWh As Double, ByVal adteLeitura As Date, ByVal adteFatur As Date, ByVal adblDifReverso As Double, ByVal aintTarifaBranca As Short,
                               ByVal ldblReversokWhTranfOutro As Double, ByVal ldblReversokWhCompMes As Double, ByVal ldblReversokWhSaldoAtual As Double, ByVal ldblGerado_Recebido As Double, ByVal ldblReversokWhRes As Double, Optional ByVal ldblReversokWh2 As Double = 0)
        Dim _dtbCount As DataTable
        Dim ldblConsFatur As Double
        Dim lobjEntGDComp As New entidadeGDCompensacao
        Dim lobjRepoGDComp As New repositorioGDCompensacao
        Dim lobjEntGDMov As New entidadeGDMovimentacao
        Dim lobjRepoGDMov As New repositorioGDMovimentacao
        ' Both sums are read before the Try; a failure here, like one inside it, reaches the caller.
        Dim vlTransfSupridora As Double = moduleGlobal.GetValorTabela("", "", "", "", "", String.Format(" Select IFNULL(SUM(`valor`), 0) FROM `microgeracao_distribuida` WHERE `unid_id` = '{0}' AND `cons_id` = '{1}' AND `supridora` = True", alngUnidId, alngConsId))
        Dim vlTransfNaoSupridora As Double = moduleGlobal.GetValorTabela("", "", "", "", "", String.Format(" SELECT IFNULL(SUM(`valor`), 0) FROM `microgeracao_distribuida` WHERE `unid_id` = '{0}' AND `cons_id` = '{1}' AND `supridora` = False", alngUnidId, alngConsId))
        ' IFNULL makes each sum 0 when no row matches. ldblReversokWhTranfOutro is split in
        ' proportion to the two sums: supridora 30 and non-supridora 70 with a transfer of 200
        ' give 140 to TRANSFERENCIA_OUTRO and 60 to TRANSFERENCIA_SUPRIDORA. A zero sum gives 0 to
        ' its side.
        Dim totalPontas As Object = vlTransfSupridora + vlTransfNaoSupridora
        Try

            ldblConsFatur = adblDifReverso

            lobjEntGDComp.ZONA = astrZona
            lobjEntGDComp.LIVRO = astrLivro
            lobjEntGDComp.CONTA = astrConta
            lobjEntGDComp.CONS_ID = alngConsId
            lobjEntGDComp.UNID_ID = alngUnidId
            ' ANOMES_FAT is the billing date as a yyyyMM integer. Together with the five keys, it
            ' identifies the row that SelectCount counts.
            lobjEntGDComp.ANOMES_FAT = Convert.ToInt32(Format(adteFatur, "yyyyMM"))

            _dtbCount = lobjRepoGDComp.SelectCount(lobjEntGDComp)

            ' The count is read from the first cell of the first row returned.
            If Convert.ToInt32(_dtbCount.Rows(0).ItemArray(0).ToString) = 0 Then

                lobjEntGDComp.CONSUMO = adblConsLid
                lobjEntGDComp.COMPENSACAO_MES = ldblReversokWhCompMes
                If ldblGerado_Recebido = 0 Then
                    lobjEntGDComp.RECEBIDO_TRANSFERENCIA = adblReversokWh
                ElseIf ldblGerado_Recebido = 1 Then
                    lobjEntGDComp.INJETADO = adblReversokWh
                ElseIf ldblGerado_Recebido = 2 Then
                    lobjEntGDComp.INJETADO = adblReversokWh
                    lobjEntGDComp.RECEBIDO_TRANSFERENCIA = ldblReversokWh2

                End If

                lobjEntGDComp.TRANSFERENCIA_OUTRO = If(vlTransfNaoSupridora = 0 Or totalPontas = 0, 0, (ldblReversokWhTranfOutro * vlTransfNaoSupridora) / totalPontas)

                lobjEntGDComp.TRANSFERENCIA_SUPRIDORA = If(vlTransfSupridora = 0 Or totalPontas = 0, 0, (ldblReversokWhTranfOutro * vlTransfSupridora) / totalPontas)

                lobjEntGDComp.SALDO_ATUAL = ldblReversokWhSaldoAtual

                lobjEntGDComp.SALDO_ANTERIOR = ldblReversokWhRes

                lobjEntGDComp.ZONA = astrZona
                lobjEntGDComp.LIVRO = astrLivro
                lobjEntGDComp.CONTA = astrConta
                lobjEntGDComp.CONS_ID = alngConsId
                lobjEntGDComp.UNID_ID = alngUnidId
                ' Only the insert path sets DATA_LEITURA and DATA_FATURAMENTO on the entity.
                lobjEntGDComp.DATA_LEITURA = adteLeitura
                lobjEntGDComp.DATA_FATURAMENTO = adteFatur
                lobjEntGDComp.ANOMES_FAT = Convert.ToInt32(Format(adteFatur, "yyyyMM"))

                lobjRepoGDComp.Insert(lobjEntGDComp)

            Else

                lobjEntGDComp.CONSUMO = adblConsLid
                lobjEntGDComp.COMPENSACAO_MES = ldblReversokWhCompMes

                If ldblGerado_Recebido = 0 Then
                    lobjEntGDComp.RECEBIDO_TRANSFERENCIA = adblReversokWh
                ElseIf ldblGerado_Recebido = 1 Then
                    lobjEntGDComp.INJETADO = adblReversokWh
                ElseIf ldblGerado_Recebido = 2 Then
                    lobjEntGDComp.INJETADO = adblReversokWh
                    lobjEntGDComp.RECEBIDO_TRANSFERENCIA = ldblReversokWh2
                End If

                lobjEntGDComp.SALDO_ANTERIOR = ldblReversokWhRes

                lobjEntGDComp.TRANSFERENCIA_OUTRO = If(vlTransfNaoSupridora = 0 Or totalPontas = 0, 0, (ldblReversokWhTranfOutro * vlTransfNaoSupridora) / totalPontas)
                lobjEntGDComp.TRANSFERENCIA_SUPRIDORA = If(vlTransfSupridora = 0 Or totalPontas = 0, 0, (ldblReversokWhTranfOutro * vlTransfSupridora) / totalPontas)

                lobjEntGDComp.SALDO_ATUAL = ldblReversokWhSaldoAtual

                lobjEntGDComp.ZONA = astrZona
                lobjEntGDComp.LIVRO = astrLivro
                lobjEntGDComp.CONTA = astrConta
                lobjEntGDComp.CONS_ID = alngConsId
                lobjEntGDComp.UNID_ID = alngUnidId
                lobjEntGDComp.ANOMES_FAT = Convert.ToInt32(Format(adteFatur, "yyyyMM"))

                lobjRepoGDComp.Update(lobjEntGDComp)

            End If


            ' The movement is written after the compensation. An error here leaves the
            ' compensation already saved and is passed to the caller.
            lobjEntGDMov.ZONA = astrZona
            lobjEntGDMov.LIVRO = astrLivro
            lobjEntGDMov.CONTA = astrConta
            lobjEntGDMov.CONS_ID = alngConsId
            lobjEntGDMov.UNID_ID = alngUnidId
            ' The movement row is keyed with CODIGO 1 and the billing month.
            lobjEntGDMov.CODIGO = 1
            lobjEntGDMov.ANOMES_FAT = Convert.ToInt32(Format(adteFatur, "yyyyMM"))

            _dtbCount = lobjRepoGDMov.SelectCount(lobjEntGDMov)

            If Convert.ToInt32(_dtbCount.Rows(0).ItemArray(0).ToString) = 0 Then

                ' VALOR is adblReversokWh in every case, so ldblReversokWh2 from case 2 is not
                ' included.
                lobjEntGDMov.VALOR = adblReversokWh

                lobjEntGDMov.ZONA = astrZona
                lobjEntGDMov.LIVRO = astrLivro
                lobjEntGDMov.CONTA = astrConta
                lobjEntGDMov.CONS_ID = alngConsId
                lobjEntGDMov.UNID_ID = alngUnidId
                lobjEntGDMov.CODIGO = 1
                ' Only 1 is labelled GERAÇÃO. 0, 2 and any other value are labelled RECEBIDO.
                If ldblGerado_Recebido = 1 Then
                    lobjEntGDMov.DESCRICAO = "GERAÇÃO"
                Else
                    lobjEntGDMov.DESCRICAO = "RECEBIDO"
                End If

                lobjEntGDMov.ANOMES = Convert.ToInt32(Format(adteFatur, "yyyyMM"))
                lobjEntGDMov.ANOMES_FAT = Convert.ToInt32(Format(adteFatur, "yyyyMM"))

                lobjRepoGDMov.Insert(lobjEntGDMov)
            Else

                ' The update path sets VALOR and the keys, but not DESCRICAO or ANOMES.
                lobjEntGDMov.VALOR = adblReversokWh

                lobjEntGDMov.ZONA = astrZona
                lobjEntGDMov.LIVRO = astrLivro
                lobjEntGDMov.CONTA = astrConta
                lobjEntGDMov.CONS_ID = alngConsId
                lobjEntGDMov.UNID_ID = alngUnidId
                lobjEntGDMov.CODIGO = 1
                lobjEntGDMov.ANOMES_FAT = Convert.ToInt32(Format(adteFatur, "yyyyMM"))

                lobjRepoGDMov.Update(lobjEntGDMov)
            End If


        Catch ex As Exception
            Throw
        End Try

    End Sub

End Class
