' Computes normal invoices for one billing month by selecting monthly reading records and handing
' each eligible record to CalculaFatura, either for an API call or for the frmVerifContaGBNovo
' screen. In API mode it first reloads configuration flags into class fields, writing defaults for
' missing ones, and loads source data with BuscaDados; in FORM mode the same filters come from the
' form's controls. A record is skipped when its unit already has an invoice in collection or a
' mobile calculation; otherwise its nullable columns become typed values with fallbacks. Results
' come back as the Boolean return value, form notices and the progress bar, while class-level
' fields such as stringMesAnoFaturamento and stringLocalProjeto are set before any record is
' processed.
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Imports dalmera.UI.Desktop.ModuloGlobal
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports MetroFramework
Imports AutoUpdate
Imports dalmera.Util
Imports System.Security.AccessControl
Imports System.Drawing.Printing


Partial Public Class classAPIAnalizeProcessamentoFaturas


    ''' <summary>
    ''' Returns True once the selection finds at least one reading row and the loop finishes,
    ''' whether or not any unit was billed, and returns False when no rows match or any exception is
    ''' raised. strLocalProjeto is compared in upper case against "API" and "FORM"; any other value
    ''' skips the filter and tax-rate blocks but still runs the query. The route, zone/book/account
    ''' and selection-route parameters are read only on the API path.
    ''' </summary>
    Public Function CalcularFaturaNormal(ByVal strLocalProjeto As String, Optional ByVal strMesAnoFaturamento As String = "", Optional ByVal strTableTemporary As String = "", Optional ByVal dblPercentual As Double = 0, Optional ByVal boolFaturamentoPorRota As Boolean = False, Optional ByVal strRotaInicial As String = "", Optional ByVal strRotaFinal As String = "", Optional ByVal boolFaturamentoPorZonaLivroConta As Boolean = False, Optional ByVal stringZona As String = "", Optional ByVal stringLivro As String = "", Optional ByVal stringConta As String = "", Optional ByVal boolFaturamentoPorSelecaoRota As Boolean = False, Optional ByVal stringRota As String = "", Optional ByVal blCalcularDevolverCredito As Boolean = False) As Boolean
        Dim integerConsId, integerUnidId As Integer
        Dim stringZona1, stringLivro1, stringConta1, stringRota1, stringClasse, stringModalidade As String
        Dim doubleTA As Double
        Dim stringFase, stringTensao, stringMedidor As String
        Dim doubleConstante As Double
        Dim dateVencimento, datePrimeiraAPRES, dateVencimentoPP, dateLeitura, dateLeituraAnterior, dateApresentaLeitura, dateProximaLeitura, dt_faturamento As DateTime
        Dim integerDiaVenc As Short
        Dim doubleConsumoMedido, doubleConsumo, doubleConsumoFaturado, doubleFP, doubleLeituraAnterior, doubleLeituraAtual As Double
        Dim doubleResiduo, doubleCustoInstalacao, doubleIrrigA, doubleIrrigF As Double
        Dim doubleKwhIrrigante, doubleKwhIrrigFaturado, doubleKwhReversoAcumuladoRes As Double
        Dim doubleKwhReverso, doubleKwhReversoFaturado, doubleLeitReversoAnt, doubleLeitReverso As Double
        Dim doubleKwhReversoRes, doubleKwhRecebidoForaPontaRes As Double
        Dim doubleKwhReversoMesAnterior As Double
        Dim doubleLeitPTAnterior, doubleLeitPTAtual As Double
        Dim doubleLeitINTAnterior, doubleLeitINTAtual As Double
        Dim doubleLeitFPTAnterior, doubleLeitFPTAtual As Double
        Dim doubleConsumoPTMed, doubleConsumoINTMed, doubleConsumoFPTMed As Double
        Dim doubleResiduoPTA, doubleResiduoINTA, doubleResiduoFPTA As Double
        Dim doubleKVArhMed As Double
        Dim doubleKVArh As Double
        Dim doubleConsumoKVArh As Double
        Dim doubleLeitReversoAntPTA As Double
        Dim doubleLeitReversoPTA As Double
        Dim doubleResiduoPTR As Double
        Dim doubleConsumoPTR As Double
        Dim doubleLeitReversoAntINTA As Double
        Dim doubleLeitReversoINTA As Double
        Dim doubleResiduoINTR As Double
        Dim doubleConsumoINTR As Double
        Dim doubleLeitReversoAntFPTA As Double
        Dim doubleLeitReversoFPTA As Double
        Dim doubleResiduoFPTR As Double
        Dim doubleConsumoFPTR As Double
        Dim shortMedia As Short
        Dim stringOcorrencia As String
        ' Integer counter shown in the form's total-invoices box; this method only sets it to zero
        ' before the loop and displays it after each row, so any count it reaches comes from
        ' CalculaFatura.
        Dim stringUnidades_lidas As Integer
        Dim boolEncontrouUnidadeConsumidorizada As Boolean = False
        ' These two hold the result for the current row only, unlike the run-wide flags declared
        ' next.
        Dim boolExisteArrecadacao, boolExisteFaturamento As Boolean
        ' Once any row has an invoice in collection or any row reaches CalculaFatura, these stay
        ' True for the rest of the run and choose which summary notices FORM mode writes.
        Dim boolAlgumaFaturada, boolAlgumaArrecadacao As Boolean
        Dim dateMesFaturamento As DateTime
        ' Declared as Object, so Count() and For Each bind late to whatever Select_7 returns; the
        ' loop expects its items to be entidadeLeitmensal.
        Dim dataTableExameFaturamento As Object
        ' Filter entity: its fields are filled below from parameters or form controls and then
        ' handed to Select_7.
        Dim entidadeArrecadacao As New entidadeLeitmensal
        Dim BLLArrecadacao As New repositorioLeitmensal
        ' Copied into the class field before the Try, so the field changes even when the run later
        ' fails.
        bPorZonaLivroConta = boolFaturamentoPorZonaLivroConta
        Dim boolMigrouFora As Boolean

        Try
            ' Starts from failure so every early exit and the no-rows path return False.
            CalcularFaturaNormal = False

            ' API calls reload every setting from configuration, while FORM runs rely on these
            ' fields already holding values. In API mode the caller's strMesAnoFaturamento is
            ' replaced by the configured month.
            If strLocalProjeto.ToUpper() = "API" Then
                boolCalcularDevolverCredito = blCalcularDevolverCredito

                strMesAnoFaturamento = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")

                CarregaDadosVariavel()
                'Carrega váriaveis
                stringArredTotNf = Trim(GetConfig("arredondar.total.nf", Nothing, Nothing, ""))
                stringAgrupaCobrarCorreio = Trim(GetConfig("agrupa.cobrar.correio", Nothing, Nothing, ""))
                stringCodigoAgrupamentoCorreio = GetConfig("codigo.agrupamento.correio", Nothing, Nothing, "")
                stringFlgCalcPisCofNAss = Trim(GetConfig("calcula.pis.cofins.nao.socio", Nothing, Nothing, ""))
                ' Each S/N flag follows one pattern: a stored "N" is written back with its
                ' description, an empty value is saved as "N" and used as "N", and any other value
                ' is used as read.
                If stringFlgCalcPisCofNAss = "N" Then
                    SetConfig("calcula.pis.cofins.nao.socio", "STRING", "N", False, "Calcula Pis Cofins Não Associado", 0)
                    stringFlgCalcPisCofNAss = "N"
                ElseIf stringFlgCalcPisCofNAss = "" Then
                    SetConfig("calcula.pis.cofins.nao.socio", "STRING", "N", "", "", 0)
                    stringFlgCalcPisCofNAss = "N"
                End If

                stringFlgCalcPisCof = Trim(GetConfig("calcula.pis.cofins", Nothing, Nothing, ""))
                If stringFlgCalcPisCof = "N" Then
                    SetConfig("calcula.pis.cofins", "STRING", "N", False, "Calcula Pis Cofins Com ICMS", 0)
                    stringFlgCalcPisCof = "N"
                ElseIf stringFlgCalcPisCof = "" Then
                    SetConfig("calcula.pis.cofins", "STRING", "N", "", "", 0)
                    stringFlgCalcPisCof = "N"
                End If
                ' Here the default is "S" instead of "N": an empty setting is stored and used as
                ' "S".
                stringCipIsentoBaixaRenda = Trim(GetConfig("baixa.renda.insento.cip", Nothing, Nothing, ""))
                If stringCipIsentoBaixaRenda = "" Then
                    SetConfig("baixa.renda.insento.cip", "String", "S", "Insenta iluminação pública baixa renda (S/N).", "", 0)
                    stringCipIsentoBaixaRenda = "S"
                ElseIf stringCipIsentoBaixaRenda = "" Then
                    SetConfig("baixa.renda.insento.cip", "STRING", "S", "", "", 0)
                    stringCipIsentoBaixaRenda = "S"
                End If
                stringCalculaCodigoRegraEspecial = Trim(GetConfig("calcula.codigo.regra.especial", Nothing, Nothing, ""))
                If stringCalculaCodigoRegraEspecial = "N" Then
                    SetConfig("calcula.codigo.regra.especial", "STRING", "N", False, "Calculo de regras especiais para itens dos diversos (S/N).", 0)
                    stringCalculaCodigoRegraEspecial = "N"
                ElseIf stringCalculaCodigoRegraEspecial = "" Then
                    SetConfig("calcula.codigo.regra.especial", "STRING", "N", "", "", 0)
                    stringCalculaCodigoRegraEspecial = "N"
                End If

                stringFlgRessarcimento = Trim(GetConfig("calcula.ressarcimento.decfec", Nothing, Nothing, ""))
                If stringFlgRessarcimento = "N" Then
                    SetConfig("calcula.ressarcimento.decfec", "STRING", "N", False, "Calcular ressarcimento de indicadores de continuidade.", 0)
                    stringFlgRessarcimento = "N"
                ElseIf stringFlgRessarcimento = "" Then
                    SetConfig("calcula.ressarcimento.decfec", "STRING", "N", "", "", 0)
                    stringFlgRessarcimento = "N"
                End If


                integerLimiteResidencial = GetConfig("limite.residencial", Nothing, Nothing, "")
                integerLimiteRural = GetConfig("limite.rural", Nothing, Nothing, "")
                ' Read here in API mode; further down it decides whether the SIT filter is
                ' applied.
                blnCalcularUnidadesDesligadas = GetConfig("calcular.unidades.desligadas", Nothing, Nothing, "")
                ' dataTableCalcular is rebuilt on every API run with seven columns named "1" to
                ' "7", all String except "2", which is Double; the Clear call leaves the new table
                ' empty.
                integerCalcular = 0
                dataTableCalcular = New DataTable
                dataTableCalcular.Columns.Add("1", GetType(String))
                dataTableCalcular.Columns.Add("2", GetType(Double))
                dataTableCalcular.Columns.Add("3", GetType(String))
                dataTableCalcular.Columns.Add("4", GetType(String))
                dataTableCalcular.Columns.Add("5", GetType(String))
                dataTableCalcular.Columns.Add("6", GetType(String))
                dataTableCalcular.Columns.Add("7", GetType(String))
                dataTableCalcular.Clear()
            End If

            ' Kept in class fields for the rest of the calculation; in API mode the stored month
            ' is the configured one, not the argument passed in.
            stringMesAnoFaturamento = strMesAnoFaturamento
            stringLocalProjeto = strLocalProjeto

            ' Turns "MM/yyyy" into the last day of that month: for "04/yyyy" the first parse gives
            ' day 1 of April, and if UltimoDiaMes returns 30 the text "30/04/yyyy" is parsed back.
            ' Both strings are built day-first, so the current culture must read dates as dd/MM.
            dateMesFaturamento = CDate("01/" & strMesAnoFaturamento)
            dateMesFaturamento = UltimoDiaMes(dateMesFaturamento.Month, dateMesFaturamento.Year) & "/" & Format(dateMesFaturamento, "MM/yyyy")

            boolExisteArrecadacao = False
            boolExisteFaturamento = False

            ' The selection looks for records whose DT_LEIT is that last day of the billing month
            ' and whose STATUS is 5.
            entidadeArrecadacao.DT_LEIT = dateMesFaturamento
            entidadeArrecadacao.STATUS = 5
            ' API mode picks one filter by flag priority: route range first, then
            ' zone/book/account, then selected routes, blanking the filter fields it does not use.
            ' If no flag is set, BuscaDados is not called and the filter fields keep their initial
            ' values.
            If strLocalProjeto.ToUpper() = "API" Then

                'Seleciona os dados da NF
                If boolFaturamentoPorRota Then

                    ' BuscaDados takes three mode flags, each followed by its values; only the
                    ' flag for the chosen mode is passed as True.
                    BuscaDados("API", True, strRotaInicial, strRotaFinal, False, String.Empty, String.Empty, String.Empty, False, String.Empty)
                    entidadeArrecadacao.ROTA_INICIAL = strRotaInicial
                    entidadeArrecadacao.ROTA_FINAL = strRotaFinal
                    entidadeArrecadacao.ZONA = String.Empty
                    entidadeArrecadacao.LIVRO = String.Empty
                    entidadeArrecadacao.CONTA = String.Empty
                    entidadeArrecadacao.ROTA = String.Empty

                ElseIf boolFaturamentoPorZonaLivroConta Then
                    ' The zone/book/account path also runs BuscaDadosLeitIndv for that single
                    ' account before BuscaDados.
                    BuscaDadosLeitIndv(strLocalProjeto.ToUpper, strMesAnoFaturamento, stringZona, stringLivro, stringConta)
                    BuscaDados("API", False, String.Empty, String.Empty, True, stringZona, stringLivro, stringConta, False, String.Empty)
                    entidadeArrecadacao.ROTA_INICIAL = String.Empty
                    entidadeArrecadacao.ROTA_FINAL = String.Empty
                    entidadeArrecadacao.ZONA = stringZona
                    entidadeArrecadacao.LIVRO = stringLivro
                    entidadeArrecadacao.CONTA = stringConta
                    entidadeArrecadacao.ROTA = String.Empty
                ElseIf boolFaturamentoPorSelecaoRota Then
                    BuscaDados("API", False, String.Empty, String.Empty, False, String.Empty, String.Empty, String.Empty, True, stringRota)
                    entidadeArrecadacao.ROTA_INICIAL = String.Empty
                    entidadeArrecadacao.ROTA_FINAL = String.Empty
                    entidadeArrecadacao.ZONA = String.Empty
                    entidadeArrecadacao.LIVRO = String.Empty
                    entidadeArrecadacao.CONTA = String.Empty
                    entidadeArrecadacao.ROTA = stringRota
                End If
            ElseIf strLocalProjeto.ToUpper() = "FORM" Then
                ' FORM mode reads the same three filter choices from the form's option buttons and
                ' also fills the micro-generation filters, which the API path never sets.
                If frmVerifContaGBNovo.rbt_Faturamento_Normal_Por_Rota.Checked Then
                    entidadeArrecadacao.ROTA_INICIAL = frmVerifContaGBNovo.cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.Text
                    entidadeArrecadacao.ROTA_FINAL = frmVerifContaGBNovo.cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino.Text
                    entidadeArrecadacao.ZONA = String.Empty
                    entidadeArrecadacao.LIVRO = String.Empty
                    entidadeArrecadacao.CONTA = String.Empty
                    entidadeArrecadacao.ROTA = String.Empty
                    If frmVerifContaGBNovo.chk_Faturamento_Normal_Somente_Micro_Geracao.Checked Then
                        entidadeArrecadacao.INT_MICRO_GERACAO = 1
                    Else
                        entidadeArrecadacao.INT_MICRO_GERACAO = 0
                    End If
                    ' MICRO_GERACAO_DISTRIBUIDA is only ever set to 1; when the box is unchecked
                    ' it keeps the entity's initial value.
                    If frmVerifContaGBNovo.chkGDDistribuida.Checked Then
                        entidadeArrecadacao.MICRO_GERACAO_DISTRIBUIDA = 1
                    End If
                ElseIf frmVerifContaGBNovo.rbt_Faturamento_Normal_Individual.Checked Then
                    entidadeArrecadacao.ROTA_INICIAL = String.Empty
                    entidadeArrecadacao.ROTA_FINAL = String.Empty
                    entidadeArrecadacao.ZONA = frmVerifContaGBNovo.txt_Faturamento_Normal_Individual_Zona.Text
                    entidadeArrecadacao.LIVRO = frmVerifContaGBNovo.txt_Faturamento_Normal_Individual_Livro.Text
                    entidadeArrecadacao.CONTA = frmVerifContaGBNovo.txt_Faturamento_Normal_Individual_Conta.Text
                    entidadeArrecadacao.ROTA = String.Empty
                    If frmVerifContaGBNovo.chk_Faturamento_Normal_Somente_Micro_Geracao.Checked Then
                        entidadeArrecadacao.INT_MICRO_GERACAO = 1
                    Else
                        entidadeArrecadacao.INT_MICRO_GERACAO = 0
                    End If
                    If frmVerifContaGBNovo.chkGDDistribuida.Checked Then
                        entidadeArrecadacao.MICRO_GERACAO_DISTRIBUIDA = 1
                    End If
                ElseIf frmVerifContaGBNovo.rbt_Faturamento_Normal_Por_Selecao_Rota.Checked Then
                    entidadeArrecadacao.ROTA_INICIAL = String.Empty
                    entidadeArrecadacao.ROTA_FINAL = String.Empty
                    entidadeArrecadacao.ZONA = String.Empty
                    entidadeArrecadacao.LIVRO = String.Empty
                    entidadeArrecadacao.CONTA = String.Empty
                    ' The form returns the selected-route filter wrapped in parentheses; they are
                    ' stripped so only the list inside is stored in ROTA.
                    entidadeArrecadacao.ROTA = frmVerifContaGBNovo.BuscaFiltroSelRota().Replace("(", "").Replace(")", "")
                    If frmVerifContaGBNovo.chk_Faturamento_Normal_Somente_Micro_Geracao.Checked Then
                        entidadeArrecadacao.INT_MICRO_GERACAO = 1
                    Else
                        entidadeArrecadacao.INT_MICRO_GERACAO = 0
                    End If
                    If frmVerifContaGBNovo.chkGDDistribuida.Checked Then
                        entidadeArrecadacao.MICRO_GERACAO_DISTRIBUIDA = 1
                    End If
                End If
            End If

            ' PIS and COFINS rates are looked up by billing date: the dateFaturamento field in API
            ' mode, the form's date picker in FORM mode.
            If strLocalProjeto.ToUpper = "API" Then
                doubleAliqPIS = Aliquota_PIS(dateFaturamento)
                doubleAliqCOF = Aliquota_COFINS(dateFaturamento)
            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                doubleAliqPIS = Aliquota_PIS(frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value)
                doubleAliqCOF = Aliquota_COFINS(frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value)
            End If


            If blnCalcularUnidadesDesligadas = False Then

                entidadeArrecadacao.SIT = "'D', 'I'"

            End If

            ' Runs the selection with the filled entity; in FORM mode this is the only data load
            ' this method performs.
            dataTableExameFaturamento = BLLArrecadacao.Select_7(entidadeArrecadacao)

            ' Zero rows skips the loop and goes to the no-readings branch.
            If dataTableExameFaturamento.Count() <> 0 Then

                If strLocalProjeto.ToUpper = "FORM" Then
                    ' The progress bar range is the row count; each row below, billed or skipped,
                    ' advances it by one.
                    BarraProgresso(frmVerifContaGBNovo.ProgressBar, frmVerifContaGBNovo.lblPerc, frmVerifContaGBNovo.lblInfo, 0, dataTableExameFaturamento.Count(), "")
                End If

                stringUnidades_lidas = 0

                For Each row As entidadeLeitmensal In dataTableExameFaturamento

                    ' Starts True for each row; the collection and mobile checks can clear it, and
                    ' only a row still True with a non-empty class is billed.
                    boolEncontrouUnidadeConsumidorizada = True

                    ' Rows with a null CONSUMO are skipped entirely but still advance the progress
                    ' bar.
                    If Not IsDBNull(row.CONSUMO) Then

                        ' Null identifiers fall back to zero-filled codes used in notices and
                        ' passed on to CalculaFatura. IIf evaluates both branches, and the "0"
                        ' text fallbacks for the ids convert to Integer on assignment.
                        stringZona1 = Trim(IIf(IsDBNull(row.ZONA), "000", row.ZONA))
                        stringLivro1 = Trim(IIf(IsDBNull(row.LIVRO), "00", row.LIVRO))
                        stringConta1 = Trim(IIf(IsDBNull(row.CONTA), "000000", row.CONTA))
                        integerUnidId = IIf(IsDBNull(row.UNID_ID), "0", row.UNID_ID)
                        integerConsId = IIf(IsDBNull(row.CONS_ID), "0", row.CONS_ID)

                        'VERIFICA AS UNIDADE CONSUMIDORAS JÁ FATURADAS COM BOLETO E NÃO PAGAS NA ARRECADAÇÃO

                        boolExisteArrecadacao = VerificaExisteArrecad(integerConsId, integerUnidId, strMesAnoFaturamento, "A")
                        ' Set once and never reset during the run, so a single unit in collection
                        ' changes the closing notices.
                        If boolExisteArrecadacao Then boolAlgumaArrecadacao = True

                        ' API mode skips a unit with an invoice in collection except in
                        ' zone/book/account mode, where it goes on to be recalculated. FORM mode
                        ' always skips it with a notice, and in individual mode also shows a
                        ' message telling the user to return the invoice to "Em Faturamento".
                        If boolExisteArrecadacao = True Then
                            If strLocalProjeto.ToUpper = "API" Then
                                If boolFaturamentoPorZonaLivroConta = False Then
                                    boolEncontrouUnidadeConsumidorizada = False
                                Else
                                    boolEncontrouUnidadeConsumidorizada = True
                                End If

                            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                                frmVerifContaGBNovo.SetAvisos("[" & stringZona1 & "." & _
                                                                    stringLivro1 & "." & _
                                                                    stringConta1 & "] " & "Possui fatura na arrecadação" & _
                                                                    "(" & strMesAnoFaturamento & ").")

                                If Not frmVerifContaGBNovo.rbt_Faturamento_Normal_Individual.Checked Then
                                    boolEncontrouUnidadeConsumidorizada = False
                                Else
                                    MessageBox.Show("Esta unidade consumidora já possui fatura em arrecadação, para recalcular é necessário voltar a fatura para ""Em Faturamento""!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    boolEncontrouUnidadeConsumidorizada = False
                                End If

                            End If

                        Else
                            ' The mobile check runs only when the unit has nothing in collection.
                            ' In API mode such a unit is skipped. Otherwise it writes to the form's
                            ' notice list and reads its individual-account option.
                            boolExisteFaturamento = VerificaMobile(integerConsId, integerUnidId, strMesAnoFaturamento, "A")
                            If boolExisteFaturamento = True And strLocalProjeto.ToUpper = "API" Then
                                boolEncontrouUnidadeConsumidorizada = False
                            ElseIf boolExisteFaturamento = True Then
                                frmVerifContaGBNovo.SetAvisos("[" & stringZona1 & "." & _
                                                                    stringLivro1 & "." & _
                                                                    stringConta1 & "] " & "Possui fatura mobile em processamento." & _
                                                                    "(" & strMesAnoFaturamento & ").")
                                If Not frmVerifContaGBNovo.rbt_Faturamento_Normal_Individual.Checked Then
                                    boolEncontrouUnidadeConsumidorizada = False
                                Else
                                    MessageBox.Show(String.Format(" Esta unidade consumidora já foi/está sendo calculada em Mobile! {0} Contate o administrador do sistema, para fazer o reprocessamento da mesma!", vbCrLf), "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    boolEncontrouUnidadeConsumidorizada = False
                                End If
                            End If
                        End If

                        ' Billing needs both the row flag and a class; the class is later passed
                        ' through CInt, so text that is not numeric raises an error and ends the
                        ' run through the Catch.
                        If boolEncontrouUnidadeConsumidorizada AndAlso Trim(IIf(IsDBNull(row.CLASSE), "", row.CLASSE)) <> "" Then

                            ' From here each nullable column gets a fallback: text codes take
                            ' fixed defaults, numbers become 0 and dates the last day of the
                            ' billing month.
                            stringRota1 = Trim(IIf(IsDBNull(row.ROTA), "00000000", row.ROTA))
                            stringClasse = Trim(IIf(IsDBNull(row.CLASSE), "", row.CLASSE))
                            stringModalidade = Trim(IIf(IsDBNull(row.TA), "01B100", row.TA))
                            ' CPOF is used only when numeric; Val then reads it as a number, and
                            ' anything else gives 0.
                            doubleTA = Val(IIf(IsNumeric(IIf(IsDBNull(row.CPOF), "0", row.CPOF)), IIf(IsDBNull(row.CPOF), "0", row.CPOF), 0))
                            stringFase = Trim(IIf(IsDBNull(row.FASE), "M", row.FASE))
                            stringTensao = Trim(IIf(IsDBNull(row.TENSAO), "220", row.TENSAO))


                            If strLocalProjeto.ToUpper = "API" Then
                                ' Rows with a null or empty class are skipped above, so the class
                                ' is not empty here.
                                integerBanderiaVigente = BuscaBandeira(CDate("01/" & strMesAnoFaturamento), dateBandeira, CInt(stringClasse))
                            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                                ' In FORM mode the form's own flag and date fields are passed
                                ' instead of the class fields.
                                frmVerifContaGBNovo.iintBanderiaVigente = BuscaBandeira(CDate("01/" & strMesAnoFaturamento), frmVerifContaGBNovo.idteBandeira,
                                                                                 CInt(stringClasse))
                            End If

                            stringMedidor = Trim(IIf(IsDBNull(row.MEDIDOR), "", row.MEDIDOR))

                            ' A null CONST gives 0, which makes the measured consumption computed
                            ' below 0 whenever readings go forward.
                            doubleConstante = IIf(IsDBNull(row.CONST), 0, row.CONST)
                            dateVencimento = IIf(IsDBNull(row.DT_VCTO), dateMesFaturamento, row.DT_VCTO)
                            datePrimeiraAPRES = IIf(IsDBNull(row.DT_VECTOPP), dateMesFaturamento, row.DT_VECTOPP)
                            dateLeitura = IIf(IsDBNull(row.DT_LEIT), dateMesFaturamento, row.DT_LEIT)
                            dateLeituraAnterior = IIf(IsDBNull(row.DT_LEITANT), dateMesFaturamento, row.DT_LEITANT)
                            dateApresentaLeitura = IIf(IsDBNull(row.DT_APREST), dateMesFaturamento, row.DT_APREST)
                            dateProximaLeitura = IIf(IsDBNull(row.DT_PROXIMA_LEIT), dateMesFaturamento, row.DT_PROXIMA_LEIT)
                            dt_faturamento = IIf(IsDBNull(row.DT_FATURAMENTO), dateMesFaturamento, row.DT_FATURAMENTO)

                            ' This copy is overwritten right after by CalculaVencimento_Novo,
                            ' which receives the due day from DIAVENC (0 when null), the chosen
                            ' base date and the unit id.
                            dateVencimentoPP = dateVencimento
                            integerDiaVenc = IIf(IsDBNull(row.DIAVENC), 0, row.DIAVENC)

                            ' The class is not empty here. Classes starting with
                            ' 6 or 7 base the due date on DT_VECTOPP. All other classes base it on
                            ' DT_VCTO.
                            boolMigrouFora = stringClasse.Substring(0, 1) = "6" OrElse stringClasse.Substring(0, 1) = "7"
                            dateVencimentoPP = CalculaVencimento_Novo(integerDiaVenc, If(boolMigrouFora, datePrimeiraAPRES, dateVencimento), integerUnidId)

                            ' These columns fall back to the text "0", which converts to Double on
                            ' assignment.
                            doubleConsumo = IIf(IsDBNull(row.CONSUMO), "0", row.CONSUMO)
                            doubleConsumoFaturado = IIf(IsDBNull(row.CONSUMOFAT), "0", row.CONSUMOFAT)
                            doubleFP = IIf(IsDBNull(row.FP), "0", row.FP)

                            ' Readings are parsed only when numeric and then rounded to whole
                            ' units by Arredondar with 0 decimals.
                            doubleLeituraAnterior = Arredondar(Val(IIf(IsNumeric(IIf(IsDBNull(row.LEIT_ANT), "0", row.LEIT_ANT)), IIf(IsDBNull(row.LEIT_ANT), "0", row.LEIT_ANT), 0)), 0)
                            doubleLeituraAtual = Arredondar(Val(IIf(IsNumeric(IIf(IsDBNull(row.LEIT_ATUAL), "0", row.LEIT_ATUAL)), IIf(IsDBNull(row.LEIT_ATUAL), "0", row.LEIT_ATUAL), 0)), 0)

                            doubleResiduo = IIf(IsDBNull(row.RESIDUO), 0, row.RESIDUO)
                            doubleCustoInstalacao = IIf(IsDBNull(row.CUSTO_CONEXAO), 0, row.CUSTO_CONEXAO)

                            ' Example: previous 1200, current 1350, residue 5 and constant 2 give
                            ' (1350 - 1200 + 5) * 2 = 310. When the current reading is below the
                            ' previous one, the stored CONSUMO is used instead.
                            If doubleLeituraAnterior <= doubleLeituraAtual Then
                                doubleConsumoMedido = (doubleLeituraAtual - doubleLeituraAnterior + doubleResiduo) * doubleConstante
                            Else
                                doubleConsumoMedido = doubleConsumo
                            End If

                            'Leitura irrigante
                            doubleIrrigA = Val(IIf(IsNumeric(IIf(IsDBNull(row.LEIT_IRRIGANTE_ANT), 0, row.LEIT_IRRIGANTE_ANT)), IIf(IsDBNull(row.LEIT_IRRIGANTE_ANT), 0, row.LEIT_IRRIGANTE_ANT), 0))
                            doubleIrrigF = Val(IIf(IsNumeric(IIf(IsDBNull(row.LEIT_IRRIGANTE_ATUAL), 0, row.LEIT_IRRIGANTE_ATUAL)), IIf(IsDBNull(row.LEIT_IRRIGANTE_ATUAL), 0, row.LEIT_IRRIGANTE_ATUAL), 0))
                            ' These three lines skip Val, so a numeric value reaches the Double
                            ' through implicit conversion rather than Val parsing.
                            doubleKwhIrrigante = IIf(IsNumeric(IIf(IsDBNull(row.KWH_IRRIGANTE_RES), 0, row.KWH_IRRIGANTE_RES)), IIf(IsDBNull(row.KWH_IRRIGANTE_RES), 0, row.KWH_IRRIGANTE_RES), 0)
                            doubleKwhIrrigFaturado = IIf(IsNumeric(IIf(IsDBNull(row.KWH_IRRIGANTE), 0, row.KWH_IRRIGANTE)), IIf(IsDBNull(row.KWH_IRRIGANTE), 0, row.KWH_IRRIGANTE), 0)
                            doubleKwhReversoAcumuladoRes = IIf(IsNumeric(IIf(IsDBNull(row.KWH_IRRIGANTE_FAT), 0, row.KWH_IRRIGANTE_FAT)), IIf(IsDBNull(row.KWH_IRRIGANTE_FAT), 0, row.KWH_IRRIGANTE_FAT), 0)

                            'Consumo reverso
                            doubleKwhReverso = IIf(IsDBNull(row.KWH_REVERSO), 0, row.KWH_REVERSO)
                            doubleKwhReversoFaturado = IIf(IsDBNull(row.KWH_REVERSO_FAT), 0, row.KWH_REVERSO_FAT)
                            doubleLeitReversoAnt = Val(IIf(IsNumeric(IIf(IsDBNull(row.LEIT_REVERSO_ANT), 0, row.LEIT_REVERSO_ANT)), IIf(IsDBNull(row.LEIT_REVERSO_ANT), 0, row.LEIT_REVERSO_ANT), 0))
                            doubleLeitReverso = Val(IIf(IsNumeric(IIf(IsDBNull(row.LEIT_REVERSO_ATUAL), 0, row.LEIT_REVERSO_ATUAL)), IIf(IsDBNull(row.LEIT_REVERSO_ATUAL), 0, row.LEIT_REVERSO_ATUAL), 0))
                            doubleKwhReversoRes = IIf(IsNumeric(IIf(IsDBNull(row.KWH_REVERSO_RES), 0, row.KWH_REVERSO_RES)), IIf(IsDBNull(row.KWH_REVERSO_RES), 0, row.KWH_REVERSO_RES), 0)
                            'Fora de ponta
                            doubleKwhRecebidoForaPontaRes = IIf(IsNumeric(IIf(IsDBNull(row.KWH_RECEBIDO_FORA_PONTA), 0, row.KWH_RECEBIDO_FORA_PONTA)), IIf(IsDBNull(row.KWH_RECEBIDO_FORA_PONTA), 0, row.KWH_RECEBIDO_FORA_PONTA), 0)
                            doubleKwhReversoMesAnterior = IIf(IsNumeric(IIf(IsDBNull(row.KWH_REVERSO_MES_ANT), 0, row.KWH_REVERSO_MES_ANT)), IIf(IsDBNull(row.KWH_REVERSO_MES_ANT), 0, row.KWH_REVERSO_MES_ANT), 0)

                            'Verifica modalidades que possuem e calcula o consumo por posto tarifáio

                            'Ponta

                            doubleLeitPTAnterior = Val(IIf(IsNumeric(IIf(IsDBNull(row.LEITURA_ANT_PONTA), 0, row.LEITURA_ANT_PONTA)), IIf(IsDBNull(row.LEITURA_ANT_PONTA), 0, row.LEITURA_ANT_PONTA), 0))
                            doubleLeitPTAtual = Val(IIf(IsNumeric(IIf(IsDBNull(row.LEITURA_ATUAL_PONTA), 0, row.LEITURA_ATUAL_PONTA)), IIf(IsDBNull(row.LEITURA_ATUAL_PONTA), 0, row.LEITURA_ATUAL_PONTA), 0))

                            'Intermediário
                            doubleLeitINTAnterior = Val(IIf(IsNumeric(IIf(IsDBNull(row.LEITURA_ANT_INTERMEDIARIO), 0, row.LEITURA_ANT_INTERMEDIARIO)), IIf(IsDBNull(row.LEITURA_ANT_INTERMEDIARIO), 0, row.LEITURA_ANT_INTERMEDIARIO), 0))
                            doubleLeitINTAtual = Val(IIf(IsNumeric(IIf(IsDBNull(row.LEITURA_ATUAL_INTERMEDIARIO), 0, row.LEITURA_ATUAL_INTERMEDIARIO)), IIf(IsDBNull(row.LEITURA_ATUAL_INTERMEDIARIO), 0, row.LEITURA_ATUAL_INTERMEDIARIO), 0))

                            'Fora ponta
                            doubleLeitFPTAnterior = Val(IIf(IsNumeric(IIf(IsDBNull(row.LEITURA_ANT_FORA_PONTA), 0, row.LEITURA_ANT_FORA_PONTA)), IIf(IsDBNull(row.LEITURA_ANT_FORA_PONTA), 0, row.LEITURA_ANT_FORA_PONTA), 0))
                            doubleLeitFPTAtual = Val(IIf(IsNumeric(IIf(IsDBNull(row.LEITURA_ATUAL_FORA_PONTA), 0, row.LEITURA_ATUAL_FORA_PONTA)), IIf(IsDBNull(row.LEITURA_ATUAL_FORA_PONTA), 0, row.LEITURA_ATUAL_FORA_PONTA), 0))

                            ' Per-post kWh come from the row as stored, not from the per-post
                            ' readings just read.
                            doubleConsumoPTMed = Val(IIf(IsNumeric(IIf(IsDBNull(row.KWH_PONTA), 0, row.KWH_PONTA)), IIf(IsDBNull(row.KWH_PONTA), 0, row.KWH_PONTA), 0))
                            doubleConsumoINTMed = Val(IIf(IsNumeric(IIf(IsDBNull(row.KWH_INTERMEDIARIO), 0, row.KWH_INTERMEDIARIO)), IIf(IsDBNull(row.KWH_INTERMEDIARIO), 0, row.KWH_INTERMEDIARIO), 0))
                            doubleConsumoFPTMed = Val(IIf(IsNumeric(IIf(IsDBNull(row.KWH_FORA_PONTA), 0, row.KWH_FORA_PONTA)), IIf(IsDBNull(row.KWH_FORA_PONTA), 0, row.KWH_FORA_PONTA), 0))

                            doubleResiduoPTA = Val(IIf(IsNumeric(IIf(IsDBNull(row.RESIDUO_PONTA), 0, row.RESIDUO_PONTA)), IIf(IsDBNull(row.RESIDUO_PONTA), 0, row.RESIDUO_PONTA), 0))
                            doubleResiduoINTA = Val(IIf(IsNumeric(IIf(IsDBNull(row.RESIDUO_INTERMEDIARIO), 0, row.RESIDUO_INTERMEDIARIO)), IIf(IsDBNull(row.RESIDUO_INTERMEDIARIO), 0, row.RESIDUO_INTERMEDIARIO), 0))
                            doubleResiduoFPTA = Val(IIf(IsNumeric(IIf(IsDBNull(row.RESIDUO_FORA_PONTA), 0, row.RESIDUO_FORA_PONTA)), IIf(IsDBNull(row.RESIDUO_FORA_PONTA), 0, row.RESIDUO_FORA_PONTA), 0))

                            shortMedia = IIf(IsDBNull(row.MEDIA), 0, row.MEDIA)
                            stringOcorrencia = Trim(IIf(IsDBNull(row.OCORRENC), "", row.OCORRENC))

                            'Informações de kvar e fator de potencia
                            doubleKVArhMed = IIf(IsDBNull(row.KVARHATUAL), 0, row.KVARHATUAL)
                            doubleKVArh = IIf(IsDBNull(row.KVARH), 0, row.KVARH)
                            doubleConsumoKVArh = IIf(IsDBNull(row.CONSUMOKVARH), 0, row.CONSUMOKVARH)

                            'Modalidades reversas
                            'Ponta
                            doubleLeitReversoAntPTA = IIf(IsDBNull(row.LEIT_ANTERIOR_REVERSO_PONTA), 0, row.LEIT_ANTERIOR_REVERSO_PONTA)
                            doubleLeitReversoPTA = IIf(IsDBNull(row.LEIT_ATUAL_REVERSO_PONTA), 0, row.LEIT_ATUAL_REVERSO_PONTA)
                            doubleResiduoPTR = IIf(IsDBNull(row.RESIDUO_REVERSO_PONTA), 0, row.RESIDUO_REVERSO_PONTA)
                            doubleConsumoPTR = IIf(IsDBNull(row.KWH_REVERSO_PONTA), 0, row.KWH_REVERSO_PONTA)
                            'Intermediário
                            doubleLeitReversoAntINTA = IIf(IsDBNull(row.LEIT_ANTERIOR_REVERSO_INTERMEDIARIO), 0, row.LEIT_ANTERIOR_REVERSO_INTERMEDIARIO)
                            doubleLeitReversoINTA = IIf(IsDBNull(row.LEIT_ATUAL_REVERSO_INTERMEDIARIO), 0, row.LEIT_ATUAL_REVERSO_INTERMEDIARIO)
                            doubleResiduoINTR = IIf(IsDBNull(row.RESIDUO_REVERSO_INTERMEDIARIO), 0, row.RESIDUO_REVERSO_INTERMEDIARIO)
                            doubleConsumoINTR = IIf(IsDBNull(row.KWH_REVERSO_INTERMEDIARIO), 0, row.KWH_REVERSO_INTERMEDIARIO)
                            'Fora de ponta
                            doubleLeitReversoAntFPTA = IIf(IsDBNull(row.LEIT_ANTERIOR_REVERSO_FORA_PONTA), 0, row.LEIT_ANTERIOR_REVERSO_FORA_PONTA)
                            doubleLeitReversoFPTA = IIf(IsDBNull(row.LEIT_ATUAL_REVERSO_FORA_PONTA), 0, row.LEIT_ATUAL_REVERSO_FORA_PONTA)
                            doubleResiduoFPTR = IIf(IsDBNull(row.RESIDUO_REVERSO_FORA_PONTA), 0, row.RESIDUO_REVERSO_FORA_PONTA)
                            doubleConsumoFPTR = IIf(IsDBNull(row.KWH_REVERSO_FORA_PONTA), 0, row.KWH_REVERSO_FORA_PONTA)

                            ' Arguments are positional and must follow CalculaFatura's parameter
                            ' order; the literals 0, 0 and "" and the final False are fixed values
                            ' on this path.
                            Call CalculaFatura(stringZona1, stringLivro1, stringConta1, integerUnidId, integerConsId, _
                            stringRota1, doubleTA, stringFase, stringTensao, stringClasse, stringModalidade, _
                            integerDiaVenc, dateVencimentoPP, dateLeitura, dateLeituraAnterior, dateProximaLeitura, dateApresentaLeitura, _
                            dt_faturamento, stringMedidor, doubleConstante, stringOcorrencia, shortMedia, doubleLeituraAtual, _
                            doubleLeituraAnterior, doubleConsumo, doubleConsumoFaturado, doubleResiduo, doubleLeitReverso, doubleLeitReversoAnt, _
                            doubleKwhReverso, doubleKwhReversoFaturado, doubleKwhReversoRes, doubleKwhRecebidoForaPontaRes, doubleIrrigF, doubleIrrigA, _
                            doubleKwhIrrigFaturado, doubleKwhReversoAcumuladoRes, doubleFP, doubleKVArhMed, doubleKVArh, doubleConsumoKVArh, _
                            stringUnidades_lidas, doubleCustoInstalacao, doubleLeitPTAnterior, doubleLeitPTAtual, doubleLeitINTAnterior, doubleLeitINTAtual, _
                            doubleLeitFPTAnterior, doubleLeitFPTAtual, doubleConsumoPTMed, doubleConsumoINTMed, doubleConsumoFPTMed, _
                            doubleResiduoPTA, doubleResiduoINTA, doubleResiduoFPTA, doubleKwhReversoMesAnterior, doubleConsumoMedido, 0, 0, "", _
                            doubleLeitReversoAntPTA, doubleLeitReversoPTA, doubleResiduoPTR, doubleConsumoPTR, doubleLeitReversoAntINTA, _
                            doubleLeitReversoINTA, doubleResiduoINTR, doubleConsumoINTR, doubleLeitReversoAntFPTA, doubleLeitReversoFPTA, _
                            doubleResiduoFPTR, doubleConsumoFPTR, False)
                            ' CalculaFatura's outcome is not read here, so reaching the call is
                            ' what counts as billed.
                            boolAlgumaFaturada = True

                        End If
                    End If

                    ' In FORM mode the total box and progress bar update after every row, skipped
                    ' rows included, and DoEvents lets the window repaint and handle input during
                    ' the loop.
                    If strLocalProjeto.ToUpper = "FORM" Then
                        frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Faturas.Text = stringUnidades_lidas
                        frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Faturas.Refresh()
                        BarraProgresso(frmVerifContaGBNovo.ProgressBar, frmVerifContaGBNovo.lblPerc, frmVerifContaGBNovo.lblInfo, 1, 0, "")
                        Application.DoEvents()
                    End If

                Next

                If strLocalProjeto.ToUpper = "FORM" Then
                    ' Both flags cover the whole run: whether any unit was billed and whether any
                    ' unit had an invoice in collection. The closing banner is always written.
                    If boolAlgumaArrecadacao = False And boolAlgumaFaturada = True Then
                        ' With no unit billed neither branch runs, so only the closing banner
                        ' appears.
                        frmVerifContaGBNovo.SetAvisos("Notas Fiscais Transitorias gravadas com sucesso ")
                        frmVerifContaGBNovo.SetAvisos("Último número da Nota Fiscal " & frmVerifContaGBNovo.idblNumNf)


                    ElseIf boolAlgumaArrecadacao = True And boolAlgumaFaturada = True Then
                        frmVerifContaGBNovo.SetAvisos("Algumas faturas não foram gravadas, possui arrecadação")
                        frmVerifContaGBNovo.SetAvisos("Notas Fiscais Transitorias gravadas com sucesso ")
                        frmVerifContaGBNovo.SetAvisos("Último número da Nota Fiscal " & frmVerifContaGBNovo.idblNumNf)
                    End If
                    frmVerifContaGBNovo.SetAvisos("***************Processamento Encerrado********************")
                End If


                ' True means the selection was not empty and the loop ran to the end; it does not
                ' mean any invoice was produced.
                CalcularFaturaNormal = True
            Else
                ' In FORM mode the message box is shown and the return value stays False from the
                ' start.
                If strLocalProjeto.ToUpper() = "API" Then
                    CalcularFaturaNormal = False
                ElseIf strLocalProjeto.ToUpper() = "FORM" Then
                    MessageBox.Show("Não existe leituras para esta rota! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If


            End If

        Catch ex As Exception
            ' Any exception from configuration, queries, conversions or CalculaFatura ends the
            ' whole run with False; rows processed before it are not undone here, and nothing is
            ' reported to the form.
            CalcularFaturaNormal = False

        End Try

    End Function

End Class
