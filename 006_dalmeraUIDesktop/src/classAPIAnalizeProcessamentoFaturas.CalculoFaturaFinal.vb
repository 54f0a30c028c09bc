' Runs a month's final normal billing pass: it loads the month's readings of consumer units and,
' for each one that has consumption, gathers its reading, meter, date and tariff data and hands
' them to CalculaFatura. The mode comes from strLocalProjeto. "API" loads billing settings from
' configuration into class fields and filters by route range, by zone/book/account or by a single
' route. "FORM" takes its filters, billing date and user confirmations from frmVerifContaGBNovo
' and reports progress there. Class fields such as stringMesAnoFaturamento, stringLocalProjeto and
' the PIS/COFINS rates are set here before CalculaFatura runs for each record.
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports GemBox.Spreadsheet
Imports System.IO.Path
Imports swcomp = Microsoft.VisualBasic.Compatibility

Partial Public Class classAPIAnalizeProcessamentoFaturas

    ''' <summary>
    ''' Returns True when at least one reading was found and the loop finished, and False when no
    ''' readings match or any exception occurs. Only the first of boolFaturamentoPorRota,
    ''' boolFaturamentoPorZonaLivroConta and boolFaturamentoPorSelecaoRota that is True selects the
    ''' filter, and only in "API" mode. The comparisons on strLocalProjeto use ToUpper, so "api" and
    ''' "Form" also match.
    ''' </summary>
    Public Function CalcularFaturaNormalFinal(ByVal strLocalProjeto As String, Optional ByVal strMesAnoFaturamento As String = "", Optional strTableTemporary As String = "", Optional ByVal dblPercentual As Double = 0, Optional ByVal boolFaturamentoPorRota As Boolean = False, Optional ByVal strRotaInicial As String = "", Optional ByVal strRotaFinal As String = "", Optional ByVal boolFaturamentoPorZonaLivroConta As Boolean = False, Optional ByVal stringZona As String = "", Optional ByVal stringLivro As String = "", Optional ByVal stringConta As String = "", Optional ByVal boolFaturamentoPorSelecaoRota As Boolean = False, Optional ByVal stringRota As String = "", Optional ByVal blCalcularDevolverCredito As Boolean = False) As Boolean

        Dim itemLeitmensal As New entidadeLeitmensal
        Dim repositorioLeitmensal As New repositorioLeitmensal
        ' Stored in a class field before the Try block, so other methods of the class see the
        ' zone/book/account choice even if setup below fails.
        bPorZonaLivroConta = boolFaturamentoPorZonaLivroConta
        Try

            ' Defaults the result to False, so every path that leaves early or fails without
            ' reaching the end of the loop reports failure.
            CalcularFaturaNormalFinal = False

            ' Configuration is read into class fields only in API mode. In FORM mode these fields
            ' keep whatever values they already hold.
            If strLocalProjeto.ToUpper = "API" Then
                boolCalcularDevolverCredito = blCalcularDevolverCredito
                ' In API mode the strMesAnoFaturamento parameter is replaced by the configured
                ' month, so a value passed by the caller is ignored there.
                strMesAnoFaturamento = GetConfig("mes.ano.faturamento")
                CarregaDadosVariavel()
                stringArredTotNf = Trim(GetConfig("arredondar.total.nf"))
                stringAgrupaCobrarCorreio = Trim(GetConfig("agrupa.cobrar.correio"))
                stringCodigoAgrupamentoCorreio = GetConfig("codigo.agrupamento.correio")

                ' Each flag follows the same pattern. A stored "N" is written back through the
                ' SetConfig overload that takes a Boolean and a description. An empty value is
                ' written as the default "N". Any other value, such as "S", is kept exactly as
                ' read.
                stringFlgCalcPisCofNAss = Trim(GetConfig("calcula.pis.cofins.nao.socio"))
                If stringFlgCalcPisCofNAss = "N" Then
                    SetConfig("calcula.pis.cofins.nao.socio", "STRING", "N", False, "Calcula Pis Cofins Não Associado")
                    stringFlgCalcPisCofNAss = "N"
                ElseIf stringFlgCalcPisCofNAss = "" Then
                    SetConfig("calcula.pis.cofins.nao.socio", "STRING", "N", "")
                    stringFlgCalcPisCofNAss = "N"
                End If

                stringFlgCalcPisCof = Trim(GetConfig("calcula.pis.cofins"))
                If stringFlgCalcPisCof = "N" Then
                    SetConfig("calcula.pis.cofins", "STRING", "N", False, "Calcula Pis Cofins Com ICMS")
                    stringFlgCalcPisCof = "N"
                ElseIf stringFlgCalcPisCof = "" Then
                    SetConfig("calcula.pis.cofins", "STRING", "N", "")
                    stringFlgCalcPisCof = "N"
                End If

                ' Unlike the other flags, this one defaults to "S" when the stored value is empty.
                stringCipIsentoBaixaRenda = Trim(GetConfig("baixa.renda.insento.cip"))
                If stringCipIsentoBaixaRenda = "" Then
                    SetConfig("baixa.renda.insento.cip", "String", "S", "Insenta iluminação pública baixa renda (S/N).")
                    stringCipIsentoBaixaRenda = "S"
                ElseIf stringCipIsentoBaixaRenda = "" Then
                    SetConfig("baixa.renda.insento.cip", "STRING", "S", "")
                    stringCipIsentoBaixaRenda = "S"
                End If

                ' Same pattern as the PIS/COFINS flags, except that the "N" branch passes True
                ' instead of False to SetConfig.
                stringCalculaCodigoRegraEspecial = Trim(GetConfig("calcula.codigo.regra.especial"))
                If stringCalculaCodigoRegraEspecial = "N" Then
                    SetConfig("calcula.codigo.regra.especial", "STRING", "N", True, "Calculo de regras especiais para itens dos diversos (S/N).")
                    stringCalculaCodigoRegraEspecial = "N"
                ElseIf stringCalculaCodigoRegraEspecial = "" Then
                    SetConfig("calcula.codigo.regra.especial", "STRING", "N", "")
                    stringCalculaCodigoRegraEspecial = "N"
                End If

                stringFlgRessarcimento = Trim(GetConfig("calcula.ressarcimento.decfec"))
                If stringFlgRessarcimento = "N" Then
                    SetConfig("calcula.ressarcimento.decfec", "STRING", "N", False, "Calcular ressarcimento de indicadores de continuidade.")
                    stringFlgRessarcimento = "N"
                ElseIf stringFlgRessarcimento = "" Then
                    SetConfig("calcula.ressarcimento.decfec", "STRING", "N", "")
                    stringFlgRessarcimento = "N"
                End If

                ' The configuration values are converted implicitly to the numeric field types. A
                ' value that is not numeric throws here, which ends the run through the Catch
                ' block with False.
                integerLimiteResidencial = GetConfig("limite.residencial")
                integerLimiteRural = GetConfig("limite.rural")

                ' Reset at the start of each API run so the counter does not carry over from an
                ' earlier call.
                integerCalcular = 0

                ' Builds a seven-column work table where column "2" is Double and the rest are
                ' String. Clear then removes any rows but keeps the columns.
                dataTableCalcular.Columns.Add("1", GetType(String))
                dataTableCalcular.Columns.Add("2", GetType(Double))
                dataTableCalcular.Columns.Add("3", GetType(String))
                dataTableCalcular.Columns.Add("4", GetType(String))
                dataTableCalcular.Columns.Add("5", GetType(String))


                dataTableCalcular.Columns.Add("6", GetType(String))
                dataTableCalcular.Columns.Add("7", GetType(String))
                dataTableCalcular.Clear()
            End If

            ' Copied into class fields so that CalculaFatura and other members reading them work
            ' on this run's month and mode.
            stringMesAnoFaturamento = strMesAnoFaturamento
            stringLocalProjeto = strLocalProjeto

            ' Expects a month in "MM/yyyy" form. "01/" is prefixed and the text is parsed with the
            ' current culture, so it assumes day-first dates. For example, "03/2024" becomes 1
            ' March 2024.
            Dim idteDataFaturamento As Date = CDate("01/" & strMesAnoFaturamento)
            ' Rebuilds the date as the day returned by UltimoDiaMes for that month and year plus
            ' "/MM/yyyy", converted back to Date. If that day is 31 for March 2024, the text is
            ' "31/03/2024". This date is also the fallback for every missing date in a reading.
            idteDataFaturamento = UltimoDiaMes(Month(idteDataFaturamento), Year(idteDataFaturamento)) & "/" & Format(idteDataFaturamento, "MM/yyyy")

            Dim blExisteFaturaNoArrecadad As Boolean = False

            Dim ZONA As String = Nothing
            Dim LIVRO As String = Nothing
            Dim CONTA As String = Nothing
            Dim ROTA As String = Nothing
            Dim CLASSE As String
            Dim TA As String
            Dim FASE As String
            Dim TENSAO As String
            Dim MEDIDOR As String
            Dim OCORRENC As String
            Dim inUnidadeConsumidoraParaAnalize As Integer
            Dim inConsumidorParaAnalize As Integer
            Dim intResposta As Short
            Dim CPOF As Double
            Dim [CONST] As Double
            Dim dtDT_VCTO As Date
            Dim dtDT_VECTOPP As Date
            Dim dtDT_LEIT As Date
            Dim dtDT_LEITANT As Date
            Dim dtDT_APREST As Date
            Dim strData_Proxima_Leitura As Date
            Dim strDt_Faturamento As Date
            Dim DIAVENC As Short
            Dim Media As Short
            Dim CONSUMO As Double
            Dim integerConsumoFatur As Double
            Dim FP As Double
            Dim LEIT_ANT As Double
            Dim LEIT_ATUAL As Double
            Dim RESIDUO As Double
            Dim Custo_Conexao As Double
            Dim LEIT_IRRIGANTE_ANT As Double
            Dim LEIT_IRRIGANTE_ATUAL As Double
            Dim dlb_TOTALIRRIG As Double
            Dim dlb_TOTALIRRIGSERV As Double
            Dim dblb_TOTALIRRIGFAT As Double
            Dim REVERSO As Double
            Dim REVERSOFAT As Double
            Dim REVERSO_ANT As Double
            Dim REVERSO_ATUAL As Double
            Dim REVERSOFATREST As Double
            Dim KWH_RECEBIDO_FORA_PONTA As Double
            Dim dblKWH_REVERSO_MES_ANT As Double
            Dim LEIT_ANT_PONTA As Double
            Dim LEIT_ATUAL_PONTA As Double
            Dim LEIT_ANT_INTERMEDIARIO As Double
            Dim LEIT_ATUAL_INTERMEDIARIO As Double
            Dim LEIT_ANT_FORA_PONTA As Double
            Dim LEIT_ATUAL_FORA_PONTA As Double
            Dim KWH_PONTA As Double
            Dim KWH_INTERMEDIARIO As Double
            Dim KWH_FORA_PONTA As Double
            Dim RESIDUO_PONTA As Double
            Dim RESIDUO_INTERMEDIARIO As Double
            Dim RESIDUO_FORA_PONTA As Double
            Dim KVARHATUAL As Double
            Dim KVARH As Double
            Dim CONSUMOKVARH As Double

            'Pegando todas as unidades consumidoras que tem leitura no mês.
            itemLeitmensal.DT_LEIT = idteDataFaturamento
            ' The filter fields of itemLeitmensal decide which readings Select_7 returns. In API
            ' mode, if none of the three flags is True, only DT_LEIT is set on the filter.
            If strLocalProjeto.ToUpper = "API" Then
                If boolFaturamentoPorRota = True Then
                    ' Range mode: BuscaDados gets the route bounds, and the zone, book, account
                    ' and single-route filters are cleared so that only the range applies.
                    BuscaDados(strLocalProjeto.ToUpper, True, strRotaInicial, strRotaFinal, False, String.Empty, String.Empty, String.Empty, False, String.Empty)
                    itemLeitmensal.ROTA_INICIAL = strRotaInicial
                    itemLeitmensal.ROTA_FINAL = strRotaFinal
                    itemLeitmensal.ZONA = String.Empty
                    itemLeitmensal.LIVRO = String.Empty
                    itemLeitmensal.CONTA = String.Empty
                    itemLeitmensal.ROTA = String.Empty
                ElseIf boolFaturamentoPorZonaLivroConta = True Then
                    ' Zone/book/account mode also calls BuscaDadosLeitIndv with the month before
                    ' BuscaDados, and it is the only mode that makes two calls.
                    BuscaDadosLeitIndv(strLocalProjeto.ToUpper, strMesAnoFaturamento, stringZona, stringLivro, stringConta)
                    BuscaDados(strLocalProjeto.ToUpper, False, String.Empty, String.Empty, True, stringZona, stringLivro, stringConta, False, String.Empty)
                    itemLeitmensal.ROTA_INICIAL = String.Empty
                    itemLeitmensal.ROTA_FINAL = String.Empty
                    itemLeitmensal.ZONA = stringZona
                    itemLeitmensal.LIVRO = stringLivro
                    itemLeitmensal.CONTA = stringConta
                    itemLeitmensal.ROTA = String.Empty
                ElseIf boolFaturamentoPorSelecaoRota = True Then
                    ' Single-route mode passes the route in the last two arguments and clears
                    ' every other filter field.
                    BuscaDados(strLocalProjeto.ToUpper, False, String.Empty, String.Empty, False, String.Empty, String.Empty, String.Empty, True, stringRota)
                    itemLeitmensal.ROTA_INICIAL = String.Empty
                    itemLeitmensal.ROTA_FINAL = String.Empty
                    itemLeitmensal.ZONA = String.Empty
                    itemLeitmensal.LIVRO = String.Empty
                    itemLeitmensal.CONTA = String.Empty
                    itemLeitmensal.ROTA = stringRota
                End If
            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                ' FORM mode always filters by the zone, book and account typed on the form and
                ' never by route.
                itemLeitmensal.ROTA_INICIAL = String.Empty
                itemLeitmensal.ROTA_FINAL = String.Empty
                itemLeitmensal.ZONA = frmVerifContaGBNovo.txt_Fatura_Final_Zona.Text
                itemLeitmensal.LIVRO = frmVerifContaGBNovo.txt_Fatura_Final_Livro.Text
                itemLeitmensal.CONTA = frmVerifContaGBNovo.txt_Fatura_Final_Conta.Text
                itemLeitmensal.ROTA = String.Empty

                ' The micro-generation checkbox becomes a 1/0 filter value for the query.
                If frmVerifContaGBNovo.chk_Faturamento_Normal_Somente_Micro_Geracao.Checked = True Then
                    itemLeitmensal.INT_MICRO_GERACAO = 1
                Else
                    itemLeitmensal.INT_MICRO_GERACAO = 0
                End If

            End If

            If strLocalProjeto.ToUpper = "API" Then

                ' API mode derives the PIS and COFINS rates from the class field dateFaturamento.
                ' FORM mode uses the form's billing-date picker instead. Both rates must be set
                ' before the loop, because they are not recalculated per record.
                doubleAliqPIS = Aliquota_PIS(dateFaturamento)
                doubleAliqCOF = Aliquota_COFINS(dateFaturamento)

            ElseIf strLocalProjeto.ToUpper = "FORM" Then

                doubleAliqPIS = Aliquota_PIS(frmVerifContaGBNovo.dtp_ReFaturamento_Fatura_Final_Data_Faturamento.Value)
                doubleAliqCOF = Aliquota_COFINS(frmVerifContaGBNovo.dtp_ReFaturamento_Fatura_Final_Data_Faturamento.Value)

            End If

            ' A single query returns every reading to bill, using the filter built above.
            Dim objLeitmensal = repositorioLeitmensal.Select_7(itemLeitmensal) 'Retorna todas as leituras de faturamento

            ' An empty result skips the loop and goes to the "no readings" branch.
            If objLeitmensal.Count <> 0 Then 'existe leituras a faturar

                If strLocalProjeto.ToUpper = "FORM" Then
                    ' The progress bar starts at 0 with the record count as its total. It advances
                    ' by one for every record, including records that are not billed.
                    BarraProgresso(frmVerifContaGBNovo.ProgressBar, frmVerifContaGBNovo.lblPerc, frmVerifContaGBNovo.lblInfo, 0, objLeitmensal.Count)
                End If

                ' jInt is never changed in this method. It is passed to CalculaFatura and shown as
                ' the invoice total, so the total can only change if CalculaFatura takes it by
                ' reference.
                Dim jInt As Integer = 0
                Dim blFaturaArrecadada As Boolean

                For Each itemLeitmensalLoop As entidadeLeitmensal In objLeitmensal

                    ' Reset to True for each record, so only an existing arrecadação entry can
                    ' stop a record from being billed.
                    blFaturaArrecadada = True

                    'Se tiver consumo, Calcular conta
                    If IsDBNull(itemLeitmensalLoop.CONSUMO) = False Then
                        ' Null zone, book and account become zero-filled defaults before trimming.
                        ' The same defaults appear in the notice text and are passed to
                        ' CalculaFatura.
                        ZONA = Trim(IIf(IsDBNull(itemLeitmensalLoop.ZONA), "000", itemLeitmensalLoop.ZONA))
                        LIVRO = Trim(IIf(IsDBNull(itemLeitmensalLoop.LIVRO), "00", itemLeitmensalLoop.LIVRO))
                        CONTA = Trim(IIf(IsDBNull(itemLeitmensalLoop.CONTA), "000000", itemLeitmensalLoop.CONTA))
                        ' The "0" default is a string, converted implicitly to Integer when
                        ' assigned.
                        inUnidadeConsumidoraParaAnalize = IIf(IsDBNull(itemLeitmensalLoop.UNID_ID), "0", itemLeitmensalLoop.UNID_ID)
                        inConsumidorParaAnalize = IIf(IsDBNull(itemLeitmensalLoop.CONS_ID), "0", itemLeitmensalLoop.CONS_ID)
                        'Verificar se existe conta na arrecadacao
                        blExisteFaturaNoArrecadad = VerificaExisteArrecad(inConsumidorParaAnalize, inUnidadeConsumidoraParaAnalize, strMesAnoFaturamento, "A")

                        ' When an invoice already exists in arrecadação for this consumer, unit
                        ' and month, the mode decides. API mode rebills only in zone/book/account
                        ' mode. FORM mode logs a notice and asks the user.
                        If blExisteFaturaNoArrecadad = True Then

                            If strLocalProjeto.ToUpper = "API" Then
                                If boolFaturamentoPorZonaLivroConta = False Then
                                    blFaturaArrecadada = False
                                Else
                                    blFaturaArrecadada = True
                                End If
                            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                                frmVerifContaGBNovo.SetAvisos("[" & ZONA & "." & LIVRO & "." & CONTA & "] Possue fatura na arrecadação(" & strMesAnoFaturamento & ").")
                                intResposta = MessageBox.Show("Possui fatura em arrecadação! Se você contiuar, irá gerar outra fatura para essa U.C." & System.Environment.NewLine & _
                                                  " Deseja continuar?", "Informação", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                                ' The value 6 is DialogResult.Yes. Both No and Cancel only skip
                                ' this record and do not stop the loop.
                                If intResposta = 6 Then
                                    blFaturaArrecadada = True
                                Else
                                    blFaturaArrecadada = False
                                End If
                            End If

                        End If

                        If blFaturaArrecadada = True Then

                            ' Missing route, class, tariff, phase and voltage are replaced by
                            ' fixed defaults. An empty CLASSE matters below, because then it
                            ' starts with neither "6" nor "7".
                            ROTA = Trim(IIf(IsDBNull(itemLeitmensalLoop.ROTA), "00000000", itemLeitmensalLoop.ROTA))
                            CLASSE = Trim(IIf(IsDBNull(itemLeitmensalLoop.CLASSE), "", itemLeitmensalLoop.CLASSE))
                            TA = Trim(IIf(IsDBNull(itemLeitmensalLoop.TA), "01B100", itemLeitmensalLoop.TA))

                            ' The nested IIf turns DBNull into "0" and uses the value only if
                            ' IsNumeric accepts it, otherwise 0. Val then reads it. Because IIf
                            ' evaluates every argument, the field is read several times. Val stops
                            ' at the first character it cannot read, so "12.5" gives 12.5 but
                            ' "12,5" gives 12.
                            CPOF = Val(IIf(IsNumeric(IIf(IsDBNull(itemLeitmensalLoop.CPOF), "0", itemLeitmensalLoop.CPOF)), IIf(IsDBNull(itemLeitmensalLoop.CPOF), "0", itemLeitmensalLoop.CPOF), 0))
                            FASE = Trim(IIf(IsDBNull(itemLeitmensalLoop.FASE), "M", itemLeitmensalLoop.FASE))
                            TENSAO = Trim(IIf(IsDBNull(itemLeitmensalLoop.TENSAO), "220", itemLeitmensalLoop.TENSAO))

                            If strLocalProjeto.ToUpper = "API" Then
                                ' The flag is looked up per record because it depends on CLASSE.
                                ' In API mode the result goes to integerBanderiaVigente, and
                                ' dateBandeira is passed in. In FORM mode both live on the form.
                                integerBanderiaVigente = BuscaBandeira(CDate("01/" & strMesAnoFaturamento), dateBandeira, CLASSE)
                            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                                frmVerifContaGBNovo.iintBanderiaVigente = BuscaBandeira(CDate("01/" & strMesAnoFaturamento), frmVerifContaGBNovo.idteBandeira, CLASSE)
                            End If

                            MEDIDOR = Trim(IIf(IsDBNull(itemLeitmensalLoop.MEDIDOR), "", itemLeitmensalLoop.MEDIDOR))
                            [CONST] = IIf(IsDBNull(itemLeitmensalLoop.CONST), 0, itemLeitmensalLoop.CONST)

                            ' Each missing date falls back to the month-end billing date computed
                            ' above.
                            dtDT_VCTO = IIf(IsDBNull(itemLeitmensalLoop.DT_VCTO), idteDataFaturamento, itemLeitmensalLoop.DT_VCTO)
                            dtDT_VECTOPP = IIf(IsDBNull(itemLeitmensalLoop.DT_VECTOPP), idteDataFaturamento, itemLeitmensalLoop.DT_VECTOPP)
                            dtDT_LEIT = IIf(IsDBNull(itemLeitmensalLoop.DT_LEIT), idteDataFaturamento, itemLeitmensalLoop.DT_LEIT)
                            dtDT_LEITANT = IIf(IsDBNull(itemLeitmensalLoop.DT_LEITANT), idteDataFaturamento, itemLeitmensalLoop.DT_LEITANT)
                            dtDT_APREST = IIf(IsDBNull(itemLeitmensalLoop.DT_APREST), idteDataFaturamento, itemLeitmensalLoop.DT_APREST)
                            strData_Proxima_Leitura = IIf(IsDBNull(itemLeitmensalLoop.DT_PROXIMA_LEIT), idteDataFaturamento, itemLeitmensalLoop.DT_PROXIMA_LEIT)
                            strDt_Faturamento = IIf(IsDBNull(itemLeitmensalLoop.DT_FATURAMENTO), idteDataFaturamento, itemLeitmensalLoop.DT_FATURAMENTO)
                            ' The due date starts as DT_VCTO and is recalculated only when DIAVENC
                            ' is positive. Classes starting with "6" or "7" use DT_VECTOPP as the
                            ' base. All other classes use DT_VCTO, with a third argument of 1 only
                            ' when gstrEmpresa_Sigla is "MIDARIA", otherwise 0.
                            Dim dtVencimento As Date = dtDT_VCTO
                            DIAVENC = IIf(IsDBNull(itemLeitmensalLoop.DIAVENC), 0, itemLeitmensalLoop.DIAVENC)
                            If DIAVENC > 0 Then
                                If Left(CLASSE, 1) = "6" Or Left(CLASSE, 1) = "7" Then
                                    dtVencimento = CalculaVencimento(DIAVENC, dtDT_VECTOPP)
                                Else
                                    dtVencimento = CalculaVencimento(DIAVENC, dtDT_VCTO, IIf(gstrEmpresa_Sigla = "MIDARIA", 1, 0))
                                End If
                            End If

                            ' String "0" defaults are converted implicitly to Double. A
                            ' non-numeric value in these fields throws and ends the run with
                            ' False.
                            CONSUMO = IIf(IsDBNull(itemLeitmensalLoop.CONSUMO), "0", itemLeitmensalLoop.CONSUMO)
                            integerConsumoFatur = IIf(IsDBNull(itemLeitmensalLoop.CONSUMOFAT), "0", itemLeitmensalLoop.CONSUMOFAT)
                            FP = IIf(IsDBNull(itemLeitmensalLoop.FP), "0", itemLeitmensalLoop.FP)

                            ' Readings are sanitized the same way as CPOF and then passed to
                            ' Arredondar with 0 as its second argument.
                            LEIT_ANT = Arredondar(Val(IIf(IsNumeric(IIf(IsDBNull(itemLeitmensalLoop.LEIT_ANT), "0", itemLeitmensalLoop.LEIT_ANT)), IIf(IsDBNull(itemLeitmensalLoop.LEIT_ANT), "0", itemLeitmensalLoop.LEIT_ANT), 0)), 0)
                            LEIT_ATUAL = Arredondar(Val(IIf(IsNumeric(IIf(IsDBNull(itemLeitmensalLoop.LEIT_ATUAL), "0", itemLeitmensalLoop.LEIT_ATUAL)), IIf(IsDBNull(itemLeitmensalLoop.LEIT_ATUAL), "0", itemLeitmensalLoop.LEIT_ATUAL), 0)), 0)

                            RESIDUO = IIf(IsDBNull(itemLeitmensalLoop.RESIDUO), 0, itemLeitmensalLoop.RESIDUO)
                            Custo_Conexao = IIf(IsDBNull(itemLeitmensalLoop.CUSTO_CONEXAO), 0, itemLeitmensalLoop.CUSTO_CONEXAO)

                            ' Irrigation, reverse and time-of-use readings use the same
                            ' null-to-zero and IsNumeric guard. Values that are not numeric become
                            ' 0 instead of throwing.
                            LEIT_IRRIGANTE_ANT = Val(IIf(IsNumeric(IIf(IsDBNull(itemLeitmensalLoop.LEIT_IRRIGANTE_ANT), 0, itemLeitmensalLoop.LEIT_IRRIGANTE_ANT)), IIf(IsDBNull(itemLeitmensalLoop.LEIT_IRRIGANTE_ANT), 0, itemLeitmensalLoop.LEIT_IRRIGANTE_ANT), 0))
                            LEIT_IRRIGANTE_ATUAL = Val(IIf(IsNumeric(IIf(IsDBNull(itemLeitmensalLoop.LEIT_IRRIGANTE_ATUAL), 0, itemLeitmensalLoop.LEIT_IRRIGANTE_ATUAL)), IIf(IsDBNull(itemLeitmensalLoop.LEIT_IRRIGANTE_ATUAL), 0, itemLeitmensalLoop.LEIT_IRRIGANTE_ATUAL), 0))
                            dlb_TOTALIRRIG = IIf(IsNumeric(IIf(IsDBNull(itemLeitmensalLoop.KWH_IRRIGANTE_RES), 0, itemLeitmensalLoop.KWH_IRRIGANTE_RES)), IIf(IsDBNull(itemLeitmensalLoop.KWH_IRRIGANTE_RES), 0, itemLeitmensalLoop.KWH_IRRIGANTE_RES), 0)
                            dlb_TOTALIRRIGSERV = IIf(IsNumeric(IIf(IsDBNull(itemLeitmensalLoop.KWH_IRRIGANTE), 0, itemLeitmensalLoop.KWH_IRRIGANTE)), IIf(IsDBNull(itemLeitmensalLoop.KWH_IRRIGANTE), 0, itemLeitmensalLoop.KWH_IRRIGANTE), 0)
                            dblb_TOTALIRRIGFAT = IIf(IsNumeric(IIf(IsDBNull(itemLeitmensalLoop.KWH_IRRIGANTE_FAT), 0, itemLeitmensalLoop.KWH_IRRIGANTE_FAT)), IIf(IsDBNull(itemLeitmensalLoop.KWH_IRRIGANTE_FAT), 0, itemLeitmensalLoop.KWH_IRRIGANTE_FAT), 0)
                            ' REVERSO and REVERSOFAT are assigned directly, without the IsNumeric
                            ' guard used on the neighboring fields.
                            REVERSO = IIf(IsDBNull(itemLeitmensalLoop.KWH_REVERSO), 0, itemLeitmensalLoop.KWH_REVERSO)
                            REVERSOFAT = IIf(IsDBNull(itemLeitmensalLoop.KWH_REVERSO_FAT), 0, itemLeitmensalLoop.KWH_REVERSO_FAT)
                            REVERSO_ANT = Val(IIf(IsNumeric(IIf(IsDBNull(itemLeitmensalLoop.LEIT_REVERSO_ANT), 0, itemLeitmensalLoop.LEIT_REVERSO_ANT)), IIf(IsDBNull(itemLeitmensalLoop.LEIT_REVERSO_ANT), 0, itemLeitmensalLoop.LEIT_REVERSO_ANT), 0))
                            REVERSO_ATUAL = Val(IIf(IsNumeric(IIf(IsDBNull(itemLeitmensalLoop.LEIT_REVERSO_ATUAL), 0, itemLeitmensalLoop.LEIT_REVERSO_ATUAL)), IIf(IsDBNull(itemLeitmensalLoop.LEIT_REVERSO_ATUAL), 0, itemLeitmensalLoop.LEIT_REVERSO_ATUAL), 0))
                            REVERSOFATREST = IIf(IsNumeric(IIf(IsDBNull(itemLeitmensalLoop.KWH_REVERSO_RES), 0, itemLeitmensalLoop.KWH_REVERSO_RES)), IIf(IsDBNull(itemLeitmensalLoop.KWH_REVERSO_RES), 0, itemLeitmensalLoop.KWH_REVERSO_RES), 0)
                            KWH_RECEBIDO_FORA_PONTA = IIf(IsNumeric(IIf(IsDBNull(itemLeitmensalLoop.KWH_RECEBIDO_FORA_PONTA), 0, itemLeitmensalLoop.KWH_RECEBIDO_FORA_PONTA)), IIf(IsDBNull(itemLeitmensalLoop.KWH_RECEBIDO_FORA_PONTA), 0, itemLeitmensalLoop.KWH_RECEBIDO_FORA_PONTA), 0)
                            dblKWH_REVERSO_MES_ANT = IIf(IsNumeric(IIf(IsDBNull(itemLeitmensalLoop.KWH_REVERSO_MES_ANT), 0, itemLeitmensalLoop.KWH_REVERSO_MES_ANT)), IIf(IsDBNull(itemLeitmensalLoop.KWH_REVERSO_MES_ANT), 0, itemLeitmensalLoop.KWH_REVERSO_MES_ANT), 0)

                            LEIT_ANT_PONTA = Val(IIf(IsNumeric(IIf(IsDBNull(itemLeitmensalLoop.LEITURA_ANT_PONTA), 0, itemLeitmensalLoop.LEITURA_ANT_PONTA)), IIf(IsDBNull(itemLeitmensalLoop.LEITURA_ANT_PONTA), 0, itemLeitmensalLoop.LEITURA_ANT_PONTA), 0))
                            LEIT_ATUAL_PONTA = Val(IIf(IsNumeric(IIf(IsDBNull(itemLeitmensalLoop.LEITURA_ATUAL_PONTA), 0, itemLeitmensalLoop.LEITURA_ATUAL_PONTA)), IIf(IsDBNull(itemLeitmensalLoop.LEITURA_ATUAL_PONTA), 0, itemLeitmensalLoop.LEITURA_ATUAL_PONTA), 0))
                            LEIT_ANT_INTERMEDIARIO = Val(IIf(IsNumeric(IIf(IsDBNull(itemLeitmensalLoop.LEITURA_ANT_INTERMEDIARIO), 0, itemLeitmensalLoop.LEITURA_ANT_INTERMEDIARIO)), IIf(IsDBNull(itemLeitmensalLoop.LEITURA_ANT_INTERMEDIARIO), 0, itemLeitmensalLoop.LEITURA_ANT_INTERMEDIARIO), 0))
                            LEIT_ATUAL_INTERMEDIARIO = Val(IIf(IsNumeric(IIf(IsDBNull(itemLeitmensalLoop.LEITURA_ATUAL_INTERMEDIARIO), 0, itemLeitmensalLoop.LEITURA_ATUAL_INTERMEDIARIO)), IIf(IsDBNull(itemLeitmensalLoop.LEITURA_ATUAL_INTERMEDIARIO), 0, itemLeitmensalLoop.LEITURA_ATUAL_INTERMEDIARIO), 0))
                            LEIT_ANT_FORA_PONTA = Val(IIf(IsNumeric(IIf(IsDBNull(itemLeitmensalLoop.LEITURA_ANT_FORA_PONTA), 0, itemLeitmensalLoop.LEITURA_ANT_FORA_PONTA)), IIf(IsDBNull(itemLeitmensalLoop.LEITURA_ANT_FORA_PONTA), 0, itemLeitmensalLoop.LEITURA_ANT_FORA_PONTA), 0))
                            LEIT_ATUAL_FORA_PONTA = Val(IIf(IsNumeric(IIf(IsDBNull(itemLeitmensalLoop.LEITURA_ATUAL_FORA_PONTA), 0, itemLeitmensalLoop.LEITURA_ATUAL_FORA_PONTA)), IIf(IsDBNull(itemLeitmensalLoop.LEITURA_ATUAL_FORA_PONTA), 0, itemLeitmensalLoop.LEITURA_ATUAL_FORA_PONTA), 0))
                            KWH_PONTA = Val(IIf(IsNumeric(IIf(IsDBNull(itemLeitmensalLoop.KWH_PONTA), 0, itemLeitmensalLoop.KWH_PONTA)), IIf(IsDBNull(itemLeitmensalLoop.KWH_PONTA), 0, itemLeitmensalLoop.KWH_PONTA), 0))
                            KWH_INTERMEDIARIO = Val(IIf(IsNumeric(IIf(IsDBNull(itemLeitmensalLoop.KWH_INTERMEDIARIO), 0, itemLeitmensalLoop.KWH_INTERMEDIARIO)), IIf(IsDBNull(itemLeitmensalLoop.KWH_INTERMEDIARIO), 0, itemLeitmensalLoop.KWH_INTERMEDIARIO), 0))
                            KWH_FORA_PONTA = Val(IIf(IsNumeric(IIf(IsDBNull(itemLeitmensalLoop.KWH_FORA_PONTA), 0, itemLeitmensalLoop.KWH_FORA_PONTA)), IIf(IsDBNull(itemLeitmensalLoop.KWH_FORA_PONTA), 0, itemLeitmensalLoop.KWH_FORA_PONTA), 0))
                            RESIDUO_PONTA = Val(IIf(IsNumeric(IIf(IsDBNull(itemLeitmensalLoop.RESIDUO_PONTA), 0, itemLeitmensalLoop.RESIDUO_PONTA)), IIf(IsDBNull(itemLeitmensalLoop.RESIDUO_PONTA), 0, itemLeitmensalLoop.RESIDUO_PONTA), 0))
                            RESIDUO_INTERMEDIARIO = Val(IIf(IsNumeric(IIf(IsDBNull(itemLeitmensalLoop.RESIDUO_INTERMEDIARIO), 0, itemLeitmensalLoop.RESIDUO_INTERMEDIARIO)), IIf(IsDBNull(itemLeitmensalLoop.RESIDUO_INTERMEDIARIO), 0, itemLeitmensalLoop.RESIDUO_INTERMEDIARIO), 0))
                            RESIDUO_FORA_PONTA = Val(IIf(IsNumeric(IIf(IsDBNull(itemLeitmensalLoop.RESIDUO_FORA_PONTA), 0, itemLeitmensalLoop.RESIDUO_FORA_PONTA)), IIf(IsDBNull(itemLeitmensalLoop.RESIDUO_FORA_PONTA), 0, itemLeitmensalLoop.RESIDUO_FORA_PONTA), 0))
                            ' Media is a Short, so a stored average outside the Short range throws
                            ' on assignment.
                            Media = IIf(IsDBNull(itemLeitmensalLoop.MEDIA), 0, itemLeitmensalLoop.MEDIA)
                            OCORRENC = Trim(IIf(IsDBNull(itemLeitmensalLoop.OCORRENC), "", itemLeitmensalLoop.OCORRENC))
                            KVARHATUAL = IIf(IsDBNull(itemLeitmensalLoop.KVARHATUAL), 0, itemLeitmensalLoop.KVARHATUAL)
                            KVARH = IIf(IsDBNull(itemLeitmensalLoop.KVARH), 0, itemLeitmensalLoop.KVARH)

                            CONSUMOKVARH = IIf(IsDBNull(itemLeitmensalLoop.CONSUMOKVARH), 0, itemLeitmensalLoop.CONSUMOKVARH)

                            Dim DDEMANDAATUAL As Double

                            ' The demand value is the reading difference plus residue, times the
                            ' constant. With ANT = 1200, ATUAL = 1350, RESIDUO = 0 and CONST = 2
                            ' it is 300. When the current reading is below the previous one, the
                            ' previous reading is dropped. With ANT = 9990, ATUAL = 40, RESIDUO =
                            ' 10 and CONST = 1 it is 50.
                            If LEIT_ANT <= LEIT_ATUAL Then
                                DDEMANDAATUAL = (LEIT_ATUAL - LEIT_ANT + RESIDUO) * [CONST]
                            Else
                                DDEMANDAATUAL = (LEIT_ATUAL + RESIDUO) * [CONST]
                            End If

                            ' CalculaFatura does the per-record billing with everything gathered
                            ' above. The reverse energy goes in as one sum of KWH_REVERSO and
                            ' KWH_REVERSO_RES, for example 120 + 30 = 150, while the residual
                            ' value alone is also passed separately.
                            Call CalculaFatura(ZONA, LIVRO, CONTA, inUnidadeConsumidoraParaAnalize, inConsumidorParaAnalize, ROTA,
                                                        CPOF, FASE, TENSAO, CLASSE, TA, DIAVENC, dtVencimento,
                                                        dtDT_LEIT, dtDT_LEITANT, strData_Proxima_Leitura, dtDT_APREST, strDt_Faturamento,
                                                        MEDIDOR, [CONST], OCORRENC, Media, LEIT_ATUAL, LEIT_ANT, CONSUMO, integerConsumoFatur, RESIDUO, REVERSO_ATUAL, REVERSO_ANT, REVERSO + REVERSOFATREST,
                                              REVERSOFAT, REVERSOFATREST, KWH_RECEBIDO_FORA_PONTA, LEIT_IRRIGANTE_ATUAL, LEIT_IRRIGANTE_ANT, dlb_TOTALIRRIGSERV, dblb_TOTALIRRIGFAT, FP, KVARHATUAL, KVARH, CONSUMOKVARH, jInt, Custo_Conexao,
                                              LEIT_ANT_PONTA, LEIT_ATUAL_PONTA, LEIT_ANT_INTERMEDIARIO, LEIT_ATUAL_INTERMEDIARIO, LEIT_ANT_FORA_PONTA, LEIT_ATUAL_FORA_PONTA, KWH_PONTA, KWH_INTERMEDIARIO, KWH_FORA_PONTA,
                                              RESIDUO_PONTA, RESIDUO_INTERMEDIARIO, RESIDUO_FORA_PONTA, dblKWH_REVERSO_MES_ANT, DDEMANDAATUAL, 1)

                        End If
                    End If

                    ' FORM mode refreshes the invoice count and progress after every record.
                    ' Application.DoEvents lets the form repaint and handle input while the loop
                    ' is still running.
                    If strLocalProjeto.ToUpper = "FORM" Then

                        frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Faturas.Text = jInt
                        frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Faturas.Refresh()
                        BarraProgresso(frmVerifContaGBNovo.ProgressBar, frmVerifContaGBNovo.lblPerc, frmVerifContaGBNovo.lblInfo, 1)
                        Application.DoEvents()

                    End If
                Next

                If strLocalProjeto.ToUpper = "FORM" Then

                    ' The completion message goes to the normal-billing label when
                    ' iintTipoFaturamento is 1 and to the rebilling label when it is 2. For any
                    ' other value no message is shown.
                    If frmVerifContaGBNovo.iintTipoFaturamento = 1 Then
                        frmVerifContaGBNovo.lbl_Fatura_Final_Informacao_Fatura.Text = " Nota Fiscal Transitoria gravada com sucesso " & vbNewLine &
                        "  Último número da Nota Fiscal " & frmVerifContaGBNovo.idblNumNf & vbNewLine &
                        "  *****Processamento Encerrado***************"
                    ElseIf frmVerifContaGBNovo.iintTipoFaturamento = 2 Then
                        frmVerifContaGBNovo.lbl_Refaturamento_Informacao_Fatura.Text = " Nota Fiscal Transitoria gravada com sucesso " & vbNewLine &
                        "  Último número da Nota Fiscal " & frmVerifContaGBNovo.idblNumNf & vbNewLine &
                        "  *****Processamento Encerrado***************"
                    End If

                    ' The wait cursor is restored only on this successful FORM path.
                    frmVerifContaGBNovo.Cursor = Cursors.Default

                End If

                ' True means the loop finished over a non-empty result, even if every record was
                ' skipped.
                CalcularFaturaNormalFinal = True

            Else
                ' With no readings, API mode returns False explicitly. FORM mode shows a notice,
                ' and its result stays False from the default set at the start.
                If strLocalProjeto.ToUpper = "API" Then
                    CalcularFaturaNormalFinal = False
                ElseIf strLocalProjeto.ToUpper = "FORM" Then
                    MessageBox.Show("Não existe leituras para esta rota! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            End If

        Catch excErro As Exception
            ' Any exception, whether from configuration, date parsing, a conversion, the query or
            ' CalculaFatura, stops the loop at the failing record and returns False with no
            ' message.
            CalcularFaturaNormalFinal = False
        End Try

    End Function

End Class
