' Loads the data needed to recalculate a final invoice for one consumer unit, identified by zone,
' book and account. It then publishes that data in one of two ways: in API mode it fills
' class-level fields and calls ReCalcularFaturaNormal, and in FORM mode it fills the controls of
' frmVerifContaGBNovo. RefaturamentoFaturaFinal first resets the shared t_ fields and reads the
' unit register, then searches other sources in turn: a transition invoice for the month, the
' monthly readings, final invoices with status P or C, and partial invoices linked to a status C
' regular invoice. The readings and final-invoice queries run only when no transition invoice was
' found, and the partial-invoice query runs only when no final invoice was found either. Two flags
' record which hits occurred, and they drive the form display and whether its calculate button is
' enabled.
Imports Newtonsoft.Json.Linq
Imports System.Net.Http
Imports GemBox.Spreadsheet
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.Util
Imports dalmera.SuiteClient
Imports dalmera.Facade

Partial Public Class classAPIAnalizeProcessamentoFaturas

    ''' <summary>
    ''' Returns True when every step runs without an exception and False otherwise; a unit that is
    ''' not found still yields True, with outputs left at the reset defaults. strLocalProjeto
    ''' selects the mode: "API" takes the key from stringZona, stringLivro and stringConta and the
    ''' month from configuration, "FORM" reads the key from the form's text boxes, and any other
    ''' value skips both the input and output blocks. Comparisons use ToUpper, so "api" works too.
    ''' </summary>
    Public Function RefaturamentoFaturaFinal(ByVal strLocalProjeto As String,
                                      Optional ByVal strMesAnoFaturamento As String = "",
                                      Optional ByVal strTableTemporary As String = "",
                                      Optional ByVal dblPercentual As Double = 0,
                                      Optional ByVal stringZona As String = "",
                                      Optional ByVal stringLivro As String = "",
                                      Optional ByVal stringConta As String = "",
                                      Optional ByVal blCalcularDevolverCredito As Boolean = False) As Boolean
        ' Holds each repository result in turn; because it is typed as Object, its .Count and For
        ' Each are resolved by late binding at run time.
        Dim sqlStatement As Object

        Dim myResult As Boolean

        ' Each entity instance serves as a filter object: key fields are set on it and it is
        ' passed to the matching repository Select method.
        Dim entidadeUCFaturamentoResult As New entidadeUCFaturamento
        Dim repositorioUCFaturamentoResult As New repositorioUCFaturamento
        Dim myEntidadeNfTransicaoCompare As New entidadeNfTransicao
        Dim myRepositorioNfTransicaoCompare As New repositorioNfTransicao
        Dim myEntidadeLeitmensal As New entidadeLeitmensal
        Dim myRepositorioLeitmensal As New repositorioLeitmensal
        Dim myEntidadeNf As New entidadeNf
        Dim myRepositorioNf As New repositorioNf

        ' Holds the month-end fallback date that replaces every missing or null date read below.
        Dim myDateFormat As Date
        ' These locals collect the values from whichever source matched last, and they are what
        ' the API and FORM output blocks publish.
        Dim doubleNumNf As Double
        Dim stringMesAnoFaturamentoNF As String
        Dim stringItensNf As String
        Dim dateVencimentoNf As Date
        Dim dateLeituraAtualNf As Date
        Dim dateLeituraAnteriorNf As Date
        Dim doubleLeituraAtualNf As Double
        Dim doubleLeituraAnteriorNf As Double
        Dim doubleConsumoFaturadoNf As Double
        Dim doubleResiduoNf As Double
        ' logReFaturamento is set only by the final-invoice query with status P or C, and
        ' logNfArrecadada only by the transition-invoice query; neither is set by the monthly
        ' readings or by the partial-invoice path.
        Dim logReFaturamento As Boolean
        Dim logNfArrecadada As Boolean

        Try
            myResult = False

            If strLocalProjeto.ToUpper = "API" Then
                ' In API mode the month argument is ignored and replaced by the configured value;
                ' the credit flag is copied to a class field, and the later ReCalcularFaturaNormal
                ' call passes that field.
                boolCalcularDevolverCredito = blCalcularDevolverCredito
                strMesAnoFaturamento = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")
            End If

            stringMesAnoFaturamento = strMesAnoFaturamento
            stringLocalProjeto = strLocalProjeto
            ' The month-year is expected as MM/yyyy; prefixing "01/" gives a day-first date string
            ' whose implicit conversion to Date follows the current culture, so a culture that
            ' does not read dd/MM/yyyy makes this throw and the function returns False.
            myDateFormat = "01/" & stringMesAnoFaturamento
            ' Rebuilds the date using the day returned by UltimoDiaMes for that month and year;
            ' for "03/2024" the first pass yields "01/03/2024", and this line keeps "/03/2024"
            ' after the returned day.
            myDateFormat = UltimoDiaMes(Month(myDateFormat), Year(myDateFormat)) & "/" & Format(myDateFormat, "MM/yyyy")

            ' Every date field starts at the month-end fallback, so later code has a usable date
            ' even if no source row is found.
            t_dte_VctoReal = myDateFormat
            t_dte_LAtual = myDateFormat
            t_dte_LAnter = myDateFormat
            t_dte_LProxi = myDateFormat
            t_dte_Aprest = myDateFormat
            t_dte_Emissao = myDateFormat

            ' The t_ fields are class-level, so they are cleared here to keep values from a
            ' previously processed unit from leaking into this one.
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
            t_dbl_ResiduokWh = 0

            'Recupera a UC da Fatura_Final na base de dados API GBArrecadacaoGeral
            If strLocalProjeto.ToUpper = "API" Then
                ' API mode takes the unit key straight from the arguments.
                t_str_Zona = stringZona
                t_str_Livro = stringLivro
                t_str_Conta = stringConta
            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                ' FORM mode reads the key from the form and blanks both information labels and
                ' idblNumNf before the lookup.
                t_str_Zona = Me.frmVerifContaGBNovo.txt_Fatura_Final_Zona.Text
                t_str_Livro = Me.frmVerifContaGBNovo.txt_Fatura_Final_Livro.Text
                t_str_Conta = Me.frmVerifContaGBNovo.txt_Fatura_Final_Conta.Text
                Me.frmVerifContaGBNovo.lbl_Fatura_Final_Informacao_Fatura.Text = String.Empty
                Me.frmVerifContaGBNovo.lbl_Fatura_Final_Informacao_Fatura.Refresh()
                Me.frmVerifContaGBNovo.lbl_Refaturamento_Informacao_Fatura.Text = String.Empty
                Me.frmVerifContaGBNovo.lbl_Refaturamento_Informacao_Fatura.Refresh()
                Me.frmVerifContaGBNovo.idblNumNf = 0
            End If
            t_str_Nome = String.Empty
            t_lng_UnidId = 0
            t_lng_ConsId = 0
            t_str_Rota = String.Empty
            ' This default CFOP survives only when the unit lookup returns no row; otherwise it is
            ' replaced from the unit's class below.
            t_dbl_Cfop = 5.258

            ' The occurrence and averaging values are reset here and again for each unit row.
            t_str_Ocorrencia = "00"
            t_int_GerarMedia = 0
            t_dbl_NumnfCancelada = 0
            t_str_MesAnoCancelada = String.Empty

            entidadeUCFaturamentoResult.ZONA = t_str_Zona
            entidadeUCFaturamentoResult.LIVRO = t_str_Livro
            entidadeUCFaturamentoResult.CONTA = t_str_Conta

            ' Select_4 queries the unit register by zone, book and account; if several rows come
            ' back, each iteration overwrites the same fields, so the last row wins.
            sqlStatement = repositorioUCFaturamentoResult.Select_4(entidadeUCFaturamentoResult)

            If sqlStatement.Count <> 0 Then
                For Each ucFaturamento As entidadeUCFaturamento In sqlStatement
                    ' A null SITUACAO is treated as "I" and so maps to DESATIVADO, while an
                    ' unknown code clears the status; depending on the mode, either the status
                    ' field or the form text box is written, never both.
                    Select Case Trim(IIf(IsDBNull(ucFaturamento.SITUACAO), "I", ucFaturamento.SITUACAO))
                        Case "L"
                            If strLocalProjeto.ToUpper = "API" Then
                                stringSituacaoUnidadeConsumidora = "LIGADO"
                            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                                Me.frmVerifContaGBNovo.txt_Fatura_Final_Situacao_Unidade_Consumidora.Text = "LIGADO"
                            End If
                        Case "D"
                            If strLocalProjeto.ToUpper = "API" Then
                                stringSituacaoUnidadeConsumidora = "DESLIGADO"
                            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                                Me.frmVerifContaGBNovo.txt_Fatura_Final_Situacao_Unidade_Consumidora.Text = "DESLIGADO"
                            End If
                        Case "C"
                            If strLocalProjeto.ToUpper = "API" Then
                                stringSituacaoUnidadeConsumidora = "CORTADO"
                            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                                Me.frmVerifContaGBNovo.txt_Fatura_Final_Situacao_Unidade_Consumidora.Text = "CORTADO"
                            End If
                        Case "N"
                            If strLocalProjeto.ToUpper = "API" Then
                                stringSituacaoUnidadeConsumidora = "NÃO LIGADO"
                            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                                Me.frmVerifContaGBNovo.txt_Fatura_Final_Situacao_Unidade_Consumidora.Text = "NÃO LIGADO"
                            End If
                        Case "I"
                            If strLocalProjeto.ToUpper = "API" Then
                                stringSituacaoUnidadeConsumidora = "DESATIVADO"
                            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                                Me.frmVerifContaGBNovo.txt_Fatura_Final_Situacao_Unidade_Consumidora.Text = "DESATIVADO"
                            End If
                        Case Else
                            If strLocalProjeto.ToUpper = "API" Then
                                stringSituacaoUnidadeConsumidora = String.Empty
                            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                                Me.frmVerifContaGBNovo.txt_Fatura_Final_Situacao_Unidade_Consumidora.Text = String.Empty
                            End If
                    End Select

                    t_str_Nome = Trim(IIf(IsDBNull(ucFaturamento.NOME), "", ucFaturamento.NOME))
                    ' t_lng_UnidId stays 0 when no row is returned or ID is null, and that later
                    ' skips the whole invoice search.
                    t_lng_UnidId = IIf(IsDBNull(ucFaturamento.ID), 0, ucFaturamento.ID)
                    t_lng_ConsId = IIf(IsDBNull(ucFaturamento.CONS_ID), 0, ucFaturamento.CONS_ID)
                    t_str_Rota = Trim(IIf(IsDBNull(ucFaturamento.ROTA), "", ucFaturamento.ROTA))
                    t_str_NumMed = Trim(IIf(IsDBNull(ucFaturamento.NUM), "", ucFaturamento.NUM))
                    ' CInt rounds to the nearest integer, with halves going to the even number
                    ' (2.5 becomes 2), so any fractional part of the constant is lost.
                    t_dbl_FpmMed = CInt(IIf(IsDBNull(ucFaturamento.CONST), 0, ucFaturamento.CONST))

                    ' The _UC values fall back to fixed defaults when null or empty, and they are
                    ' used later whenever an invoice or reading row carries an empty value.
                    t_str_Fase_UC = Trim(IIf(IsDBNull(ucFaturamento.FASE), "M", IIf(ucFaturamento.FASE = "", "M", ucFaturamento.FASE)))
                    t_str_Tensao_UC = Trim(IIf(IsDBNull(ucFaturamento.TENSAO), "220", IIf(ucFaturamento.TENSAO = "", "220", ucFaturamento.TENSAO)))
                    t_str_Classe_UC = Trim(IIf(IsDBNull(ucFaturamento.CLAS), "9101", IIf(ucFaturamento.CLAS = "", "9101", ucFaturamento.CLAS)))
                    t_str_GruTar_UC = Trim(IIf(IsDBNull(ucFaturamento.TA), "01B100", IIf(ucFaturamento.TA = "", "01B100", ucFaturamento.TA)))

                    t_int_DiaVcto = IIf(IsDBNull(ucFaturamento.DIAVENC), 0, ucFaturamento.DIAVENC)
                    ' The unit's last reading becomes the previous reading whenever no invoice or
                    ' monthly reading overrides it.
                    t_dbl_LAnter = CInt(IIf(IsDBNull(ucFaturamento.ULTLEIT), 0, ucFaturamento.ULTLEIT))

                    ' Seeds the output locals with unit-level values so they are set even if none
                    ' of the later sources returns a row.
                    dateLeituraAtualNf = t_dte_LAtual
                    dateLeituraAnteriorNf = t_dte_LAnter
                    dateVencimentoNf = t_dte_VctoReal
                    doubleLeituraAtualNf = t_dbl_LAtual
                    doubleLeituraAnteriorNf = t_dbl_LAnter
                    doubleConsumoFaturadoNf = t_dbl_ConsFat
                    doubleResiduoNf = t_dbl_ResiduokWh
                    ' Val reads the leading numeric part of CalcularCFOP's text and gives 0 when
                    ' there is none.
                    t_dbl_Cfop = Val(CalcularCFOP(t_str_Classe_UC))
                    t_str_Ocorrencia = "00"
                    t_int_GerarMedia = 0
                Next
            End If

            logNfArrecadada = False
            logReFaturamento = False

            'Recupera os dados da ultima NF da Fatura_Final na base de dados API GBArrecadacaoGeral
            If t_lng_UnidId > 0 Then
                myEntidadeNfTransicaoCompare.ZONA = t_str_Zona
                myEntidadeNfTransicaoCompare.LIVRO = t_str_Livro
                myEntidadeNfTransicaoCompare.CONTA = t_str_Conta
                myEntidadeNfTransicaoCompare.MESANO = stringMesAnoFaturamento
                myEntidadeNfTransicaoCompare.GRUPO = "B"
                myEntidadeNfTransicaoCompare.FATURA_FINAL = 1
                ' First source: the final invoice in the transition table for the billing month,
                ' group B; any row found sets logNfArrecadada and suppresses every later source.
                sqlStatement = myRepositorioNfTransicaoCompare.Select_9_1(myEntidadeNfTransicaoCompare)

                If sqlStatement.Count <> 0 Then
                    For Each myNfTransicao As entidadeNfTransicao In sqlStatement
                        logNfArrecadada = True
                        doubleNumNf = IIf(IsDBNull(myNfTransicao.NUMNF), 0, myNfTransicao.NUMNF)
                        stringMesAnoFaturamentoNF = Trim(IIf(IsDBNull(myNfTransicao.MESANO), "", myNfTransicao.MESANO))
                        ' Each null date falls back to the month-end date; non-null dates come
                        ' from the invoice.
                        t_dte_VctoReal = IIf(IsDBNull(myNfTransicao.DATAVENC), myDateFormat, myNfTransicao.DATAVENC)
                        t_dte_LAtual = IIf(IsDBNull(myNfTransicao.DATALEIT), myDateFormat, myNfTransicao.DATALEIT)
                        t_dte_LAnter = IIf(IsDBNull(myNfTransicao.DATALEITANT), myDateFormat, myNfTransicao.DATALEITANT)
                        t_dte_LProxi = IIf(IsDBNull(myNfTransicao.DATAPROXLEIT), myDateFormat, myNfTransicao.DATAPROXLEIT)
                        t_dte_Aprest = IIf(IsDBNull(myNfTransicao.DATAAPR), myDateFormat, myNfTransicao.DATAAPR)
                        t_dte_Emissao = IIf(IsDBNull(myNfTransicao.DATAEM), myDateFormat, myNfTransicao.DATAEM)

                        dateLeituraAtualNf = t_dte_LAtual
                        dateLeituraAnteriorNf = t_dte_LAnter
                        dateVencimentoNf = t_dte_VctoReal

                        stringItensNf = Trim(IIf(IsDBNull(myNfTransicao.ITENSSERV), "", myNfTransicao.ITENSSERV))

                        t_str_NumMed = Trim(IIf(IsDBNull(myNfTransicao.NUM_MED), "", myNfTransicao.NUM_MED))
                        t_dbl_FpmMed = CInt(IIf(IsDBNull(myNfTransicao.CONST_MED), 0, myNfTransicao.CONST_MED))
                        t_str_Rota = Trim(IIf(IsDBNull(myNfTransicao.ROTA), "", myNfTransicao.ROTA))
                        ' A null field gets the fixed default while an empty one gets the unit's
                        ' value, so null and empty are not treated alike.
                        t_str_Fase = Trim(IIf(IsDBNull(myNfTransicao.FASE), "M", IIf(myNfTransicao.FASE = "", t_str_Fase_UC, myNfTransicao.FASE)))
                        t_str_Tensao = Trim(IIf(IsDBNull(myNfTransicao.TENSAO), "220", IIf(myNfTransicao.TENSAO = "", t_str_Tensao_UC, myNfTransicao.TENSAO)))
                        t_str_Classe = Trim(IIf(IsDBNull(myNfTransicao.CODCLAS), "9101", IIf(myNfTransicao.CODCLAS = "", t_str_Classe_UC, myNfTransicao.CODCLAS)))
                        t_str_GruTar = Trim(IIf(IsDBNull(myNfTransicao.TA), "01B100", IIf(myNfTransicao.TA = "", t_str_GruTar_UC, myNfTransicao.TA)))

                        ' Readings, residue and consumption are pulled from the ITENSSERV text by
                        ' item code through BuscaValorItem; the same calls are repeated in the
                        ' final-invoice branch below.
                        t_dbl_LAtual = BuscaValorItem(stringItensNf, "0302990039", "")
                        t_dbl_LAnter = BuscaValorItem(stringItensNf, "0302990040", "")
                        t_dbl_ResiduokWh = BuscaValorItem(stringItensNf, "0302020998", "")
                        t_dbl_ConsLid = BuscaValorItem(stringItensNf, "030201008", "")
                        t_dbl_ConsFat = BuscaValorItem(stringItensNf, "030201009", "")

                        doubleLeituraAtualNf = t_dbl_LAtual
                        doubleLeituraAnteriorNf = t_dbl_LAnter
                        doubleConsumoFaturadoNf = t_dbl_ConsFat
                        doubleResiduoNf = t_dbl_ResiduokWh
                    Next
                End If

                ' Second source, tried only when no transition invoice matched: monthly readings
                ' dated at the month-end fallback with status 5. They fill the values but set no
                ' flag.
                If Not logNfArrecadada Then
                    myEntidadeLeitmensal.ZONA = t_str_Zona
                    myEntidadeLeitmensal.LIVRO = t_str_Livro
                    myEntidadeLeitmensal.CONTA = t_str_Conta
                    myEntidadeLeitmensal.DT_LEIT = myDateFormat
                    myEntidadeLeitmensal.STATUS = 5
                    sqlStatement = myRepositorioLeitmensal.Select_10_1(myEntidadeLeitmensal)

                    If sqlStatement.Count <> 0 Then
                        For Each myLeitmensal As entidadeLeitmensal In sqlStatement
                            ' The invoice number and month-year are cleared because a reading row
                            ' carries neither.
                            doubleNumNf = 0
                            stringMesAnoFaturamentoNF = String.Empty
                            ' #12:00:00 AM# equals the default Date value, so an unset date is
                            ' handled like a null one.
                            t_dte_VctoReal = IIf(IsDBNull(myLeitmensal.DT_VCTO) OrElse myLeitmensal.DT_VCTO = #12:00:00 AM#, myDateFormat, myLeitmensal.DT_VCTO)
                            t_dte_LAtual = IIf(IsDBNull(myLeitmensal.DT_LEIT) OrElse myLeitmensal.DT_LEIT = #12:00:00 AM#, myDateFormat, myLeitmensal.DT_LEIT)
                            t_dte_LAnter = IIf(IsDBNull(myLeitmensal.DT_LEITANT) OrElse myLeitmensal.DT_LEITANT = #12:00:00 AM#, myDateFormat, myLeitmensal.DT_LEITANT)
                            t_dte_LProxi = IIf(IsDBNull(myLeitmensal.DT_PROXIMA_LEIT) OrElse myLeitmensal.DT_PROXIMA_LEIT = #12:00:00 AM#, myDateFormat, myLeitmensal.DT_PROXIMA_LEIT)
                            t_dte_Aprest = IIf(IsDBNull(myLeitmensal.DT_APREST) OrElse myLeitmensal.DT_APREST = #12:00:00 AM#, myDateFormat, myLeitmensal.DT_APREST)
                            t_dte_Emissao = IIf(IsDBNull(myLeitmensal.DT_FATURAMENTO) OrElse myLeitmensal.DT_FATURAMENTO = #12:00:00 AM#, myDateFormat, myLeitmensal.DT_FATURAMENTO)

                            dateLeituraAtualNf = t_dte_LAtual
                            dateLeituraAnteriorNf = t_dte_LAnter
                            dateVencimentoNf = t_dte_VctoReal

                            t_str_NumMed = Trim(IIf(IsDBNull(myLeitmensal.MEDIDOR), "", myLeitmensal.MEDIDOR))
                            ' A null constant keeps the value taken from the unit row instead of
                            ' resetting to 0.
                            t_dbl_FpmMed = CInt(IIf(IsDBNull(myLeitmensal.CONST), t_dbl_FpmMed, myLeitmensal.CONST))
                            t_str_Rota = Trim(IIf(IsDBNull(myLeitmensal.ROTA), "", myLeitmensal.ROTA))
                            t_str_Fase = Trim(IIf(IsDBNull(myLeitmensal.FASE), "M", IIf(myLeitmensal.FASE = "", t_str_Fase_UC, myLeitmensal.FASE)))
                            t_str_Tensao = Trim(IIf(IsDBNull(myLeitmensal.TENSAO), "220", IIf(myLeitmensal.TENSAO = "", t_str_Tensao_UC, myLeitmensal.TENSAO)))
                            t_str_Classe = Trim(IIf(IsDBNull(myLeitmensal.CLASSE), "9101", IIf(myLeitmensal.CLASSE = "", t_str_Classe_UC, myLeitmensal.CLASSE)))
                            t_str_GruTar = Trim(IIf(IsDBNull(myLeitmensal.TA), "01B100", IIf(myLeitmensal.TA = "", t_str_GruTar_UC, myLeitmensal.TA)))
                            ' A reading that is null or not numeric becomes 0.
                            t_dbl_LAtual = IIf(IsNumeric(IIf(IsDBNull(myLeitmensal.LEIT_ATUAL), 0, myLeitmensal.LEIT_ATUAL)), IIf(IsDBNull(myLeitmensal.LEIT_ATUAL), 0, myLeitmensal.LEIT_ATUAL), 0)
                            t_dbl_LAnter = IIf(IsNumeric(IIf(IsDBNull(myLeitmensal.LEIT_ANT), 0, myLeitmensal.LEIT_ANT)), IIf(IsDBNull(myLeitmensal.LEIT_ANT), 0, myLeitmensal.LEIT_ANT), 0)
                            t_dbl_ConsLid = IIf(IsDBNull(myLeitmensal.CONSUMO), 0, myLeitmensal.CONSUMO)
                            t_dbl_ConsFat = IIf(IsDBNull(myLeitmensal.CONSUMOFAT), 0, myLeitmensal.CONSUMOFAT)
                            t_dbl_ResiduokWh = IIf(IsDBNull(myLeitmensal.RESIDUO), 0, myLeitmensal.RESIDUO)

                            doubleLeituraAtualNf = t_dbl_LAtual
                            doubleLeituraAnteriorNf = t_dbl_LAnter
                            doubleConsumoFaturadoNf = t_dbl_ConsFat
                            doubleResiduoNf = t_dbl_ResiduokWh
                        Next
                    End If

                    ' Reached whenever the transition invoice was absent, even when monthly
                    ' readings were found; a final invoice found here overwrites those reading
                    ' values.
                    If Not logNfArrecadada Then
                        myEntidadeNf.ZONA = t_str_Zona
                        myEntidadeNf.LIVRO = t_str_Livro
                        myEntidadeNf.CONTA = t_str_Conta
                        myEntidadeNf.MESANO = stringMesAnoFaturamento
                        myEntidadeNf.GRUPO = "B"
                        myEntidadeNf.FATURA_FINAL = 1
                        ' The value already contains single quotes and a comma separating the two
                        ' status codes.
                        myEntidadeNf.FLGST = "'P','C'"
                        sqlStatement = myRepositorioNf.Select_19_1(myEntidadeNf)

                        If sqlStatement.Count <> 0 Then
                            For Each myNf As entidadeNf In sqlStatement
                                ' A final invoice found here marks the unit as already in
                                ' collection; in FORM mode this shows a warning and disables the
                                ' calculate button.
                                logReFaturamento = True
                                doubleNumNf = IIf(IsDBNull(myNf.NUMNF), 0, myNf.NUMNF)
                                stringMesAnoFaturamentoNF = Trim(IIf(IsDBNull(myNf.MESANO), "", myNf.MESANO))
                                t_dte_VctoReal = IIf(IsDBNull(myNf.DATAVENC), myDateFormat, myNf.DATAVENC)
                                t_dte_LAtual = IIf(IsDBNull(myNf.DATALEIT), myDateFormat, myNf.DATALEIT)
                                t_dte_LAnter = IIf(IsDBNull(myNf.DATALEITANT), myDateFormat, myNf.DATALEITANT)
                                t_dte_LProxi = IIf(IsDBNull(myNf.DATAPROXLEIT), myDateFormat, myNf.DATAPROXLEIT)
                                t_dte_Aprest = IIf(IsDBNull(myNf.DATAAPR), myDateFormat, myNf.DATAAPR)
                                t_dte_Emissao = IIf(IsDBNull(myNf.DATAEM), myDateFormat, myNf.DATAEM)

                                dateLeituraAtualNf = t_dte_LAtual
                                dateLeituraAnteriorNf = t_dte_LAnter
                                dateVencimentoNf = t_dte_VctoReal

                                stringItensNf = Trim(IIf(IsDBNull(myNf.ITENSSERV), "", myNf.ITENSSERV))

                                t_str_NumMed = Trim(IIf(IsDBNull(myNf.NUM_MED), "", myNf.NUM_MED))
                                t_dbl_FpmMed = CInt(IIf(IsDBNull(myNf.CONST_MED), 0, myNf.CONST_MED))
                                t_str_Rota = Trim(IIf(IsDBNull(myNf.ROTA), "", myNf.ROTA))
                                t_str_Fase = Trim(IIf(IsDBNull(myNf.FASE), "M", IIf(myNf.FASE = "", t_str_Fase_UC, myNf.FASE)))
                                t_str_Tensao = Trim(IIf(IsDBNull(myNf.TENSAO), "220", IIf(myNf.TENSAO = "", t_str_Tensao_UC, myNf.TENSAO)))
                                t_str_Classe = Trim(IIf(IsDBNull(myNf.CODCLAS), "9101", IIf(myNf.CODCLAS = "", t_str_Classe_UC, myNf.CODCLAS)))
                                t_str_GruTar = Trim(IIf(IsDBNull(myNf.TA), "01B100", IIf(myNf.TA = "", t_str_GruTar_UC, myNf.TA)))

                                t_dbl_LAtual = BuscaValorItem(stringItensNf, "0302990039", "")
                                t_dbl_LAnter = BuscaValorItem(stringItensNf, "0302990040", "")
                                t_dbl_ResiduokWh = BuscaValorItem(stringItensNf, "0302020998", "")
                                t_dbl_ConsLid = BuscaValorItem(stringItensNf, "030201008", "")
                                t_dbl_ConsFat = BuscaValorItem(stringItensNf, "030201009", "")

                                doubleLeituraAtualNf = t_dbl_LAtual
                                doubleLeituraAnteriorNf = t_dbl_LAnter
                                doubleConsumoFaturadoNf = t_dbl_ConsFat
                                doubleResiduoNf = t_dbl_ResiduokWh
                            Next
                        End If

                        ' Last source: regular invoices (FATURA_FINAL 0) with status C. MESANO is
                        ' not reset, so the entity still carries the billing month set above.
                        If Not logReFaturamento Then
                            myEntidadeNf.ZONA = t_str_Zona
                            myEntidadeNf.LIVRO = t_str_Livro
                            myEntidadeNf.CONTA = t_str_Conta
                            myEntidadeNf.GRUPO = "B"
                            myEntidadeNf.FATURA_FINAL = 0
                            myEntidadeNf.FLGST = "'C'"
                            sqlStatement = myRepositorioNf.Select_28(myEntidadeNf)

                            If sqlStatement.Count <> 0 Then
                                For Each myEntidadeNfReFatMensal As entidadeNf In sqlStatement
                                    ' For each match, its invoice number is put on the same filter
                                    ' entity and Select_22 fetches the related invoices; the
                                    ' values of the last row returned are kept.
                                    doubleNumNf = IIf(IsDBNull(myEntidadeNfReFatMensal.NUMNF), 0, myEntidadeNfReFatMensal.NUMNF)
                                    myEntidadeNf.NUMNF = doubleNumNf
                                    ' Reassigning sqlStatement inside the loop does not change the
                                    ' outer For Each, which evaluated its collection once before
                                    ' iterating.
                                    sqlStatement = myRepositorioNf.Select_22(myEntidadeNf)
                                    If sqlStatement.Count <> 0 Then
                                        For Each myEntidadeNfFatParc As entidadeNf In sqlStatement
                                            doubleNumNf = IIf(IsDBNull(myEntidadeNfFatParc.NUMNF), 0, myEntidadeNfFatParc.NUMNF)
                                            stringMesAnoFaturamentoNF = Trim(IIf(IsDBNull(myEntidadeNfFatParc.MESANO), "", myEntidadeNfFatParc.MESANO))
                                            ' Dates in this branch are not read from the row; the
                                            ' locals take whatever t_dte values earlier steps
                                            ' left, either the month-end fallback or the monthly
                                            ' reading's dates.
                                            dateLeituraAtualNf = t_dte_LAtual
                                            dateLeituraAnteriorNf = t_dte_LAnter
                                            dateVencimentoNf = t_dte_VctoReal

                                            stringItensNf = Trim(IIf(IsDBNull(myEntidadeNfFatParc.ITENSSERV), "", myEntidadeNfFatParc.ITENSSERV))

                                            t_str_NumMed = Trim(IIf(IsDBNull(myEntidadeNfFatParc.NUM_MED), "", myEntidadeNfFatParc.NUM_MED))
                                            t_dbl_FpmMed = CInt(IIf(IsDBNull(myEntidadeNfFatParc.CONST_MED), 0, myEntidadeNfFatParc.CONST_MED))
                                            t_str_Rota = Trim(IIf(IsDBNull(myEntidadeNfFatParc.ROTA), "", myEntidadeNfFatParc.ROTA))
                                            t_str_Fase = Trim(IIf(IsDBNull(myEntidadeNfFatParc.FASE), "M", IIf(myEntidadeNfFatParc.FASE = "", t_str_Fase_UC, myEntidadeNfFatParc.FASE)))
                                            t_str_Tensao = Trim(IIf(IsDBNull(myEntidadeNfFatParc.TENSAO), "220", IIf(myEntidadeNfFatParc.TENSAO = "", t_str_Tensao_UC, myEntidadeNfFatParc.TENSAO)))
                                            t_str_Classe = Trim(IIf(IsDBNull(myEntidadeNfFatParc.CODCLAS), "9101", IIf(myEntidadeNfFatParc.CODCLAS = "", t_str_Classe_UC, myEntidadeNfFatParc.CODCLAS)))
                                            t_str_GruTar = Trim(IIf(IsDBNull(myEntidadeNfFatParc.TA), "01B100", IIf(myEntidadeNfFatParc.TA = "", t_str_GruTar_UC, myEntidadeNfFatParc.TA)))

                                            ' The residue is not extracted here, so
                                            ' t_dbl_ResiduokWh and doubleResiduoNf keep any
                                            ' earlier value.
                                            t_dbl_LAtual = BuscaValorItem(stringItensNf, "0302990039", "")
                                            t_dbl_LAnter = BuscaValorItem(stringItensNf, "0302990040", "")
                                            t_dbl_ConsLid = BuscaValorItem(stringItensNf, "030201008", "")
                                            t_dbl_ConsFat = BuscaValorItem(stringItensNf, "030201009", "")

                                            doubleLeituraAtualNf = t_dbl_LAtual
                                            doubleLeituraAnteriorNf = t_dbl_LAnter
                                            doubleConsumoFaturadoNf = t_dbl_ConsFat
                                        Next
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If
            End If

            ' stringLocalProjeto was set from the parameter above, so this mode test matches the
            ' earlier ones.
            If stringLocalProjeto.ToUpper = "API" Then
                doubleNumeroNF = doubleNumNf
                ' Replaces the billing month with the invoice's month-year; this is empty after
                ' the monthly-readings path and Nothing when no source matched, and it is the
                ' month that ReCalcularFaturaNormal receives.
                stringMesAnoFaturamento = stringMesAnoFaturamentoNF
                stringNomeUnidadeConsumidora = t_str_Nome
                dateLeituraAtual = dateLeituraAtualNf
                dateLeituraAnterior = dateLeituraAnteriorNf
                dateVencimento = dateVencimentoNf
                ' Formatting with "###,###0" rounds to a whole number, and CDbl reads it back in
                ' the same culture; for example, 1234.6 becomes 1235.
                doubleReLAtual = CDbl(Format(doubleLeituraAtualNf, "###,###0"))
                doubleReLAnter = CDbl(Format(doubleLeituraAnteriorNf, "###,###0"))
                doubleConsumo = CDbl(Format(doubleConsumoFaturadoNf, "###,###0"))

                ' Whenever a unit row was found, these dates equal the Nf copies above; when no
                ' unit row was found, the Nf copies are still the default Date, and these lines
                ' replace them with the month-end fallback.
                dateApresenta = t_dte_Aprest
                dateFaturamento = t_dte_Emissao
                dateLeituraAtual = t_dte_LAtual
                dateLeituraAnterior = t_dte_LAnter
                dateVencimento = t_dte_VctoReal
                dateProximaLeitura = t_dte_LProxi
                doubleReFpmMed = CDbl(Format(t_dbl_FpmMed, "#,#####0.00000"))

                ' Days of consumption are the calendar days between the two readings; for example,
                ' 02/03/2024 to 01/04/2024 gives 30, and when both dates sit at the fallback the
                ' result is 0.
                doubleDiasConsumo = CDbl(CStr(DateDiff(DateInterval.Day, dateLeituraAnterior, dateLeituraAtual)))
                ' The route is shown as its first four and last four characters; "12345678"
                ' becomes "1234.5678", while "123456" becomes "1234.3456" because the two parts
                ' overlap.
                stringFaturaInformacao = " Rota: " & Left(t_str_Rota, 4) & "." & Right(t_str_Rota, 4) & vbNewLine &
                    "  Classe: " & Format(t_str_Classe, "###,###0") & vbNewLine &
                    "  Tarifa: " & t_str_GruTar & vbNewLine &
                    "  Fase: " & t_str_Fase & vbNewLine &
                    "  Tensão: " & t_str_Tensao & vbNewLine &
                    "  Medidor: " & t_str_NumMed & vbNewLine &
                    "  Constante: " & Format(t_dbl_FpmMed, "#,#####0.00000") & vbNewLine &
                    "  Ult.Lei.: " & Format(t_dbl_LAnter, "###,###0")

                ' Called only after every output field above is set; the mode, month and credit
                ' flag are passed explicitly, while the other values are already in the class
                ' fields at this point.
                ReCalcularFaturaNormal(stringLocalProjeto, stringMesAnoFaturamento, "", 0, boolCalcularDevolverCredito)
            ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                ' Numeric values are converted to text implicitly, using the current culture.
                Me.frmVerifContaGBNovo.txt_Fatura_Final_Numero_Nota_Fiscal.Text = doubleNumNf
                Me.frmVerifContaGBNovo.txt_Fatura_Final_Mes_Ano_Nota_Fiscal.Text = stringMesAnoFaturamentoNF
                Me.frmVerifContaGBNovo.txt_Fatura_Final_Nome_Unidade_Consumidora.Text = t_str_Nome
                Me.frmVerifContaGBNovo.txt_Fatura_Final_ConsID.Text = t_lng_ConsId
                Me.frmVerifContaGBNovo.txt_Fatura_Final_Unid_ID.Text = t_lng_UnidId
                ' Empty invoice values for tariff and voltage fall back to the unit's values.
                Me.frmVerifContaGBNovo.txt_Fatura_Final_TA.Text = IIf(t_str_GruTar = "", t_str_GruTar_UC, t_str_GruTar)
                Me.frmVerifContaGBNovo.txt_Fatura_Final_CFOP.Text = t_dbl_Cfop
                Me.frmVerifContaGBNovo.txt_Fatura_Final_NumMED.Text = t_str_NumMed
                Me.frmVerifContaGBNovo.txt_Fatura_Final_TENSAO.Text = IIf(t_str_Tensao = "", t_str_Tensao_UC, t_str_Tensao)

                Me.frmVerifContaGBNovo.txt_Fatura_Final_Data_Leitura_Atual.Text = Format(dateLeituraAtualNf, "dd/MM/yyyy")
                Me.frmVerifContaGBNovo.txt_Fatura_Final_Data_Leitura_Anterior.Text = Format(dateLeituraAnteriorNf, "dd/MM/yyyy")
                Me.frmVerifContaGBNovo.txt_Fatura_Final_Data_Vencimento.Text = Format(dateVencimentoNf, "dd/MM/yyyy")
                Me.frmVerifContaGBNovo.txt_Fatura_Final_Leitura_Atual.Text = Format(doubleLeituraAtualNf, "###,###0")
                Me.frmVerifContaGBNovo.txt_Fatura_Final_Leitura_Anterior.Text = Format(doubleLeituraAnteriorNf, "###,###0")
                Me.frmVerifContaGBNovo.txt_Fatura_Final_Consumo.Text = Format(doubleConsumoFaturadoNf, "###,###0")

                ' The pickers are set before the days calculation, which reads their Value
                ' properties rather than the locals.
                Me.frmVerifContaGBNovo.dtp_ReFaturamento_Fatura_Final_Data_Apresenta.Value = t_dte_Aprest
                Me.frmVerifContaGBNovo.dtp_ReFaturamento_Fatura_Final_Data_Faturamento.Value = t_dte_Emissao
                Me.frmVerifContaGBNovo.dtp_ReFaturamento_Fatura_Final_Data_Leitura_Atual.Value = t_dte_LAtual
                Me.frmVerifContaGBNovo.dtp_ReFaturamento_Fatura_Final_Data_Leitura_Anterior.Value = t_dte_LAnter
                Me.frmVerifContaGBNovo.dtp_ReFaturamento_Fatura_Final_Data_Vencimento.Value = t_dte_VctoReal
                Me.frmVerifContaGBNovo.dtp_ReFaturamento_Fatura_Final_Data_Proxima_Leitura.Value = t_dte_LProxi
                Me.frmVerifContaGBNovo.txt_Refaturamento_fase.Text = t_str_Fase
                Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Dias_Consumo.Text = DateDiff(DateInterval.Day, Me.frmVerifContaGBNovo.dtp_ReFaturamento_Fatura_Final_Data_Leitura_Anterior.Value, Me.frmVerifContaGBNovo.dtp_ReFaturamento_Fatura_Final_Data_Leitura_Atual.Value)

                ' When neither flag is set, including when only the monthly readings or the
                ' partial-invoice path supplied data, the recalculation fields are zeroed and only
                ' the constant is shown.
                If Not logReFaturamento And Not logNfArrecadada Then
                    Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Consumo.Text = "0"
                    Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Faturado.Text = "0"
                    Me.frmVerifContaGBNovo.txtReverso.Text = "0"
                    Me.frmVerifContaGBNovo.txtReversoRes.Text = "0"
                    Me.frmVerifContaGBNovo.txtReversoRec.Text = "0"
                    Me.frmVerifContaGBNovo.txtReversoEnv.Text = "0"
                    Me.frmVerifContaGBNovo.txtLeitAntReverso.Text = "0"
                    Me.frmVerifContaGBNovo.txtLeitAtualReverso.Text = "0"
                    Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Constante.Text = Format(t_dbl_FpmMed, "#,#####0.00000")
                    Me.frmVerifContaGBNovo.txtResiduo.Text = "0"
                    Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Leitura_Atual.Text = "0"
                    Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Leitura_Anterior.Text = "0"
                Else
                    ' The reverse-reading fields are zeroed in both branches; the other fields
                    ' show the values from the matched source.
                    Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Constante.Text = Format(t_dbl_FpmMed, "#,#####0.00000")
                    Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Leitura_Anterior.Text = t_dbl_LAnter
                    Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Leitura_Atual.Text = t_dbl_LAtual
                    Me.frmVerifContaGBNovo.txtResiduo.Text = t_dbl_ResiduokWh
                    Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Consumo.Text = t_dbl_ConsLid
                    Me.frmVerifContaGBNovo.txtLeitAntReverso.Text = "0"
                    Me.frmVerifContaGBNovo.txtLeitAtualReverso.Text = "0"
                    Me.frmVerifContaGBNovo.txtReverso.Text = "0"
                    Me.frmVerifContaGBNovo.txtReversoRec.Text = "0"
                    Me.frmVerifContaGBNovo.txtReversoEnv.Text = "0"
                    Me.frmVerifContaGBNovo.txtReversoRes.Text = "0"
                    Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Faturado.Text = t_dbl_ConsFat
                End If

                ' Only a final invoice with status P or C blocks recalculation; every other
                ' outcome enables the button.
                If logReFaturamento Then
                    MessageBox.Show("Já existe uma Fatura Final em Arrecadação para este consumidor!" & vbCrLf &
                                    "Volte a fatura para em Faturamento para que possa recalcula-la!", "Alerta",
                                     MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Me.frmVerifContaGBNovo.btn_Refaturamento_Calcular.Enabled = False
                Else
                    Me.frmVerifContaGBNovo.btn_Refaturamento_Calcular.Enabled = True
                End If
            End If

            ' Reached only when nothing above threw an exception.
            myResult = True

        Catch ex As Exception
            ' Exceptions are swallowed here; fields and form controls changed before the failure
            ' stay changed.
            myResult = False

        End Try

        Return myResult
    End Function

End Class
