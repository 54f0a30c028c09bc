' Computes the fine, interest and monetary correction owed by an account's invoices that were paid
' after their due date, and records them in the multajuros table, with helpers for holidays, code
' values and the company state. CalculaMultaJuros reads the paid nf rows and skips any invoice
' that already has a multajuros row. For each other invoice it spreads the days late across
' calendar months to accrue interest and correction on the invoice total, less six item codes. It
' then deletes the account month's rows that are not yet charged and inserts a new uncharged row
' unless a grace rule applies. VerificaFeriado supplies both the holiday count and the holiday
' grace test, and every query goes through repositorioAtualizaBancoDados with its SQL text placed
' in QUERY_NAME.
Imports dalmera.BLL.Repositorio.Repositorio_projetos
Imports dalmera.ENTIDADE.Entidade

Partial Module ModuloGlobal


    ''' <summary>
    ''' mesano is expected as MM/yyyy: it is joined to "01/" and parsed as a date, and later split
    ''' into its first two and last four characters. A cons_id or unid_id of 0 leaves that filter
    ''' out of every query. dEmissao, when given, is parsed as a date that decides the mesano_fatur
    ''' month of new rows.
    ''' </summary>
    Public Sub CalculaMultaJuros(ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal mesano As String, _
                                 Optional ByVal alngConsId As Long = 0, _
                                 Optional ByVal alngUnidId As Long = 0, _
                                 Optional ByVal dEmissao As String = "")

        ' atbVcto and atbEmissao hold one column per calendar month from due to payment. In
        ' atbVcto, row 0 is the yyyyMM month and row 1 its days late; in atbEmissao, row 0 is the
        ' correction index, row 1 the same days and row 2 the month again.
        Dim adteVCTo As Date, adteVcto_original As Date, adteEmissao As Date, atbVcto(1, 0) As Integer, atbEmissao(2, 0) As Double
        Dim ai As Integer = 0
        Dim adteDia As Date

        ' adteMauFe keeps the Date default, the earliest possible date, unless dEmissao is given,
        ' so without dEmissao it is earlier than any payment date.
        Dim adteMauFe As Date
        Dim aDiff As Integer, adblMulta As Double, adblJuros As Double
        Dim adblValTab As Double, adblCM As Double, adblValJur As Double
        Dim adblValItem As Double, adblvalitem2 As Double, adblValItem3 As Double
        Dim adblValItem_4 As Double, adblValItem_5 As Double, adblValItem_6 As Double
        Dim astrMesAno As String, astrQuitado As String, adteDatPagamento As Date
        Dim astrMesAnoNF As String, astrMesAnoFatur As String
        Dim adblMesAtual As Double, adblMesFim As Double
        Dim adiWeekDateNumber As Integer
        Dim ablnFeriado As Boolean
        Dim anMulta As Integer

        Dim oAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
        Dim oAtualizaBancoDadosBLL As New BLL.Repositorio.repositorioAtualizaBancoDados

        ' A second entity and repository carry the DELETE and INSERT commands, keeping them apart
        ' from the SELECT text held in oAtualizaBancoDados inside the With block.
        Dim oAtualizaBancoDados2 As New ENTIDADE.entidadeAtualizaBancoDados
        Dim oAtualizaBancoDadosBLL2 As New BLL.Repositorio.repositorioAtualizaBancoDados

        Try

            Dim adtTabela As DataTable
            Dim adtJaCalculado As DataTable


            ablnFeriado = False
            ' The text is parsed in the current culture, so "01/" plus MM/yyyy relies on a
            ' day-first date format. One month is then taken off: for mesano 05/2024 payments from
            ' 2024-04-01 on are selected.
            adteVcto_original = ("01/" & mesano)
            adteVCTo = adteVcto_original
            adteVCTo = DateAdd(DateInterval.Month, -1, adteVCTo)
            adteVcto_original = Format(adteVCTo, "dd/MM/yyyy")
            astrMesAno = ""
            astrMesAno &= "  SELECT * "
            astrMesAno &= "    FROM nf "
            astrMesAno &= "   WHERE flgst = 'P' "
            astrMesAno &= "     AND zona = '" & astrZona & "' "
            astrMesAno &= "     AND livro = '" & astrLivro & "' "
            astrMesAno &= "     AND conta = '" & astrConta & "' "

            If alngConsId > 0 Then
                astrMesAno &= "     AND cons_id = '" & CStr(alngConsId) & "' "
            End If

            If alngUnidId > 0 Then
                astrMesAno &= "     AND unid_id = '" & CStr(alngUnidId) & "' "
            End If

            ' Only invoices paid strictly after their due date and on or after the cutoff are
            ' read, oldest reference month first; these conditions also exclude a null datapag.
            astrMesAno &= "     AND datapag >= '" & Format(adteVcto_original, "yyyy-MM-dd") & "'"
            astrMesAno &= "     AND datapag > datavenc  "
            astrMesAno &= "ORDER BY mesano_ref asc"


            ' Every SELECT in the loop reuses oAtualizaBancoDados through this With block,
            ' resetting QUERY_NAME before each Consultar.
            With oAtualizaBancoDados

                .QUERY_NAME = astrMesAno

                adtTabela = oAtualizaBancoDadosBLL.Consultar(oAtualizaBancoDados)

                If adtTabela.Rows.Count > 0 Then
                    For Each crTabela As DataRow In adtTabela.Rows
                        ' An invoice with any multajuros row for the same account, month and numnf
                        ' is left untouched; astrMesAno is reused as the SQL text for every
                        ' statement.
                        astrMesAno = ""
                        astrMesAno &= "SELECT * "
                        astrMesAno &= "  FROM multajuros "
                        astrMesAno &= " WHERE zona = '" & crTabela.Item("zona") & "' "
                        astrMesAno &= "   AND livro = '" & crTabela.Item("livro") & "' "
                        astrMesAno &= "   AND conta = '" & crTabela.Item("conta") & "' "
                        astrMesAno &= "   AND mesano = '" & crTabela.Item("mesano") & "'"


                        If alngConsId > 0 Then
                            astrMesAno &= "   AND cons_id = '" & CStr(alngConsId) & "' "
                        End If

                        If alngUnidId > 0 Then
                            astrMesAno &= "   AND unid_id = '" & CStr(alngUnidId) & "' "
                        End If


                        astrMesAno &= "   AND numnf = '" & crTabela.Item("numnf") & "' "


                        .QUERY_NAME = astrMesAno
                        adtJaCalculado = oAtualizaBancoDadosBLL.Consultar(oAtualizaBancoDados)
                        If adtJaCalculado.Rows.Count < 1 Then

                            ' These are reset for each invoice so one invoice's amounts do not
                            ' carry into the next.
                            adblCM = 0
                            adblJuros = 0
                            adblMulta = 0
                            If IsDBNull(crTabela.Item("datapag")) = False Then
                                adteDatPagamento = crTabela.Item("datapag")
                                ' Six item codes read from itensserv by BuscaVlrItem are taken off
                                ' ValorTot to give the base adblValTab; a null itensserv is passed
                                ' as an empty string.
                                adblValItem = BuscaVlrItem(IIf(IsDBNull(crTabela.Item("itensserv")), "", crTabela.Item("itensserv")), "0301000003")
                                adblvalitem2 = BuscaVlrItem(IIf(IsDBNull(crTabela.Item("itensserv")), "", crTabela.Item("itensserv")), "903000")
                                adblValItem3 = BuscaVlrItem(IIf(IsDBNull(crTabela.Item("itensserv")), "", crTabela.Item("itensserv")), "9080000061")
                                adblValItem_4 = BuscaVlrItem(IIf(IsDBNull(crTabela.Item("itensserv")), "", crTabela.Item("itensserv")), "9080000066")
                                adblValItem_5 = BuscaVlrItem(IIf(IsDBNull(crTabela.Item("itensserv")), "", crTabela.Item("itensserv")), "9080000067")
                                adblValItem_6 = BuscaVlrItem(IIf(IsDBNull(crTabela.Item("itensserv")), "", crTabela.Item("itensserv")), "908001")
                                adblValTab = IIf(IsDBNull(crTabela.Item("ValorTot")) = True, 0, crTabela.Item("ValorTot"))
                                astrMesAnoNF = IIf(IsDBNull(crTabela.Item("mesano")) = True, mesano, crTabela.Item("mesano"))
                                ' Example: ValorTot 120 with items summing 20 gives a base of 100,
                                ' and items above the total give 0; a total of zero or less is
                                ' left as it is.
                                If adblValTab > 0 Then
                                    adblValTab = adblValTab - (adblValItem + adblvalitem2 + adblValItem3 + adblValItem_4 + adblValItem_5 + adblValItem_6)
                                    If adblValTab < 0 Then adblValTab = 0
                                End If

                                ' Both dates are formatted as dd/MM/yyyy text and parsed back,
                                ' dropping any time part. aDiff is the calendar days from due to
                                ' payment, before holidays are removed.
                                adteEmissao = Format(IIf(IsDBNull(crTabela.Item("datapag")) = True, "0000-00-00", crTabela.Item("datapag")), "dd/MM/yyyy")
                                adteVCTo = Format(IIf(IsDBNull(crTabela.Item("datavenc")) = True, "0000-00-00", crTabela.Item("datavenc")), "dd/MM/yyyy")
                                aDiff = DateDiff("d", adteVCTo, adteEmissao)
                                ' Weekday with Sunday first gives 1 for Sunday and 7 for Saturday,
                                ' the values the grace rule tests.
                                adiWeekDateNumber = Weekday(adteVCTo, FirstDayOfWeek.Sunday)

                                adteDia = adteVCTo
                                ai = 0
                                atbVcto = New Integer(1, ai) {}
                                atbEmissao = New Double(2, ai) {}
                                ' ========================================================================================
                                ' carrega array com datas para calculo de multa e juros
                                ' monta Array com todos o MM/YY entre o vencimento e o pagamento
                                ' e o percentual de atraso de acordo com o MM/YY pois pode haver mudancas de % de juros
                                ' ========================================================================================
                                adblMesAtual = CDbl(Format(adteDia, "yyyyMM"))
                                ' Months are compared as yyyyMM numbers, so the loop runs once for
                                ' each calendar month from the due month to the payment month
                                ' inclusive.
                                adblMesFim = CDbl(Format(adteEmissao, "yyyyMM"))
                                Do While adblMesAtual <= adblMesFim
                                    ReDim Preserve atbVcto(1, ai)
                                    ReDim Preserve atbEmissao(2, ai)
                                    atbVcto(0, ai) = CInt(adblMesAtual)
                                    ' The month and year passed to IndiceCMDia are cut from the
                                    ' yyyyMM digits.
                                    atbEmissao(0, ai) = IndiceCMDia(CInt(Right(CStr(adblMesAtual), 2)), CInt(Left(CStr(adblMesAtual), 4)), True)
                                    atbEmissao(2, ai) = adblMesAtual
                                    ' ============================================================
                                    ' calcula qtd de dias de atraso no mes de vencimento
                                    ' numero de dias do mes - dia do vencimento
                                    ' ============================================================
                                    If adblMesAtual = CDbl(Format(adteVCTo, "yyyyMM")) And adblMesFim <> CDbl(Format(adteVCTo, "yyyyMM")) Then
                                        ' Example: due 25/01/2024 and paid 10/03/2024 give 31-25 =
                                        ' 6 days for January, 29 for February and 10 for March, 45
                                        ' in all, which matches aDiff before holidays.
                                        atbVcto(1, ai) = DateTime.DaysInMonth(CInt(Left(CStr(adblMesAtual), 4)), CInt(Right(CStr(adblMesAtual), 2))) - (adteVCTo.Day())
                                        atbEmissao(1, ai) = DateTime.DaysInMonth(CInt(Left(CStr(adblMesAtual), 4)), CInt(Right(CStr(adblMesAtual), 2))) - (adteVCTo.Day())
                                    ElseIf adblMesAtual = CDbl(Format(adteVCTo, "yyyyMM")) And adblMesFim = CDbl(Format(adteVCTo, "yyyyMM")) Then
                                        ' When due and payment fall in the same month there is a
                                        ' single column holding the plain day difference.
                                        atbVcto(1, ai) = adteEmissao.Day - adteVCTo.Day
                                        atbEmissao(1, ai) = adteEmissao.Day - adteVCTo.Day
                                    Else
                                        If adblMesAtual = adblMesFim Then
                                            atbVcto(1, ai) = adteEmissao.Day
                                            atbEmissao(1, ai) = adteEmissao.Day
                                        Else
                                            atbVcto(1, ai) = DateTime.DaysInMonth(CInt(Left(CStr(adblMesAtual), 4)), CInt(Right(CStr(adblMesAtual), 2)))
                                            atbEmissao(1, ai) = DateTime.DaysInMonth(CInt(Left(CStr(adblMesAtual), 4)), CInt(Right(CStr(adblMesAtual), 2)))
                                        End If
                                    End If
                                    ' The next month is built by parsing a dd-MM-yyyy text in the
                                    ' current culture and adding one month, so December rolls into
                                    ' January of the next year.
                                    adblMesAtual = CDbl(Format(DateAdd(DateInterval.Month, 1, Convert.ToDateTime("01-" & Right(CStr(adblMesAtual), 2) & "-" & Left(CStr(adblMesAtual), 4))), "yyyyMM"))
                                    ai = ai + 1
                                Loop
                                adteDia = adteVCTo
                                ' ====================================================================================
                                ' defasagem: verifica se tem defasagem em feriados e se o numero de dias é menor que 3
                                ' ====================================================================================
                                anMulta = 0
                                ' Holidays are counted from the due date through the payment date,
                                ' both inclusive, with one VerificaFeriado query per weekday;
                                ' Saturdays and Sundays are never looked up.
                                Do Until adteDia > adteEmissao
                                    If Weekday(adteDia, FirstDayOfWeek.Sunday) <> 7 And Weekday(adteDia, FirstDayOfWeek.Sunday) <> 1 Then
                                        If VerificaFeriado(adteDia) = True Then
                                            anMulta = anMulta + 1
                                        End If
                                    End If
                                    adteDia = DateAdd(DateInterval.Day, 1, adteDia)
                                Loop
                                ' The holidays shorten aDiff for the grace test, the fine test and
                                ' the stored diasatraso, but not the per-month day counts used for
                                ' interest and correction.
                                aDiff = aDiff - anMulta
                                ablnFeriado = VerificaFeriado(adteVCTo)
                                ' Grace: due on a Saturday and under 3 days late, due on a Sunday
                                ' and under 2, or due on a holiday and under 4 gives no interest
                                ' or correction. The insert repeats the same test, so a grace case
                                ' never inserts a row.
                                If (aDiff < 3 And adiWeekDateNumber = 7) Or (aDiff < 2 And adiWeekDateNumber = 1) Or (aDiff < 4 And ablnFeriado = True) Then
                                    adblJuros = 0
                                    adblCM = 0
                                Else
                                    If aDiff > 0 Then
                                        adblJuros = 0
                                        ' percentual.juros is divided by 12 and by 100: a setting
                                        ' of 12 gives a rate of 0.01 per month.
                                        adblValJur = CDbl(GetConfig("percentual.juros", Nothing, Nothing, "")) / 12 / 100


                                        For aj As Integer = 0 To ai - 1  ' acumulado ate a data da NF.baixa
                                            ' Interest accrues by day within each month: rate /
                                            ' days in the month * days late in it * base. Example:
                                            ' base 100, rate 0.01 and 6 late days in a 31-day
                                            ' January give about 0.0194. Correction uses the
                                            ' month's index divided by 100 in the same way.
                                            adblJuros = adblJuros + (((adblValJur) / DateTime.DaysInMonth(CInt(Left(atbVcto(0, aj), 4)), CInt(Right(atbVcto(0, aj), 2))) * CInt(atbVcto(1, aj))) * adblValTab)
                                            adblCM = adblCM + atbEmissao(0, aj) / 100 / DateTime.DaysInMonth(CInt(Left(atbEmissao(2, aj), 4)), CInt(Right(atbEmissao(2, aj), 2))) * atbEmissao(1, aj) * adblValTab


                                        Next aj
                                    End If
                                End If
                            End If

                            'Trazer o valor da multa e juros mesmo se sair da data

                            astrMesAno = ""
                            ' This second lookup covers the whole account month, without numnf. It
                            ' uses the call's zona, livro and conta and the invoice's mesano, or
                            ' the parameter mesano when that is null.
                            astrMesAno &= "SELECT * "
                            astrMesAno &= "  FROM multajuros "
                            astrMesAno &= " WHERE zona = '" & astrZona & "' "
                            astrMesAno &= "   AND livro = '" & astrLivro & "' "
                            astrMesAno &= "   AND conta = '" & astrConta & "' "

                            If alngConsId > 0 Then
                                astrMesAno &= "   AND cons_id = '" & CStr(alngConsId) & "' "
                            End If

                            If alngUnidId > 0 Then
                                astrMesAno &= "   AND unid_id = '" & CStr(alngUnidId) & "' "
                            End If

                            astrMesAno &= "   AND mesano = '" & astrMesAnoNF & "'"

                            ' astrQuitado starts as N; when several rows come back, the last row
                            ' read decides whether the insert may run.
                            astrQuitado = "N"
                            .QUERY_NAME = astrMesAno



                            adtJaCalculado = oAtualizaBancoDadosBLL.Consultar(oAtualizaBancoDados)

                            If adtJaCalculado.Rows.Count > 0 Then
                                For Each crTabela2 As DataRow In adtJaCalculado.Rows

                                    ' A null or blank cobrado counts as N. Each N row is deleted
                                    ' so the insert below replaces it, and the fine is set from
                                    ' the multa percent without the grace test; a row with any
                                    ' other value is kept.
                                    astrQuitado = IIf(IsDBNull(crTabela2.Item("cobrado")) = True, "N", crTabela2.Item("cobrado"))
                                    astrQuitado = IIf(Len(Trim(astrQuitado)) = 0, "N", astrQuitado)
                                    If astrQuitado = "N" Then

                                        astrMesAno = "DELETE FROM multajuros WHERE codigo = " & crTabela2.Item("codigo") & ";"
                                        oAtualizaBancoDados2.QUERY_NAME = astrMesAno
                                        oAtualizaBancoDadosBLL2.Execute(oAtualizaBancoDados2)


                                        adblMulta = CDbl(GetConfig("multa", Nothing, Nothing, "")) / 100
                                        adblMulta = adblValTab * adblMulta
                                    End If
                                Next

                            Else

                                ' With no earlier row the fine is the multa percent of the base,
                                ' outside grace and only when aDiff is positive. Example: multa 2
                                ' and base 100 give 2.00.
                                If (aDiff < 3 And adiWeekDateNumber = 7) Or (aDiff < 2 And adiWeekDateNumber = 1) Or (aDiff < 4 And ablnFeriado = True) Then
                                    adblMulta = 0
                                Else
                                    If aDiff > 0 Then
                                        adblMulta = CDbl(GetConfig("multa", Nothing, Nothing, "")) / 100
                                        adblMulta = adblValTab * adblMulta
                                    End If
                                End If
                            End If

                            If (aDiff < 3 And adiWeekDateNumber = 7) Or (aDiff < 2 And adiWeekDateNumber = 1) Or (aDiff < 4 And ablnFeriado = True) Then
                            Else
                                ' One company code combined with the reference month 06/2023 never
                                ' gets a row. Otherwise a row is inserted only when aDiff is
                                ' positive, astrQuitado is N, the base is positive and at least
                                ' one amount is non-zero.
                                If gstrEmpresa_Sigla = "PRIBENIA" And crTabela.Item("mesano") = "06/2023" Then
                                ElseIf aDiff > 0 And astrQuitado = "N" And adblValTab > 0 And (adblMulta <> 0 Or adblJuros <> 0 Or adblCM <> 0) Then

                                    If dEmissao <> "" Then adteMauFe = dEmissao


                                    ' When the payment is later than adteMauFe the billing month
                                    ' moves to the month after mesano: 12/2024 becomes 01/2025 and
                                    ' 05/2024 becomes 06/2024. Otherwise it stays mesano.
                                    If adteMauFe < adteDatPagamento Then

                                        ' ano takes the first two characters of mesano, its month,
                                        ' and mes the last four, its year.
                                        Dim ano As Integer = Left(mesano, 2)
                                        Dim mes As Integer = Right(mesano, 4)
                                        If ano = 12 Then
                                            astrMesAnoFatur = "01/" & CStr(mes + 1)
                                        Else
                                            astrMesAnoFatur = (ano + 1).ToString("00") & "/" & CStr(mes)
                                        End If

                                    Else
                                        astrMesAnoFatur = mesano
                                    End If

                                    ' codigo is sent as 0. cons_id and unid_id are written only
                                    ' when both ids are positive, and the column and value lists
                                    ' grow together under the same condition.
                                    astrMesAno = "INSERT INTO multajuros (codigo, zona, livro, conta, numnf, mesano, diasatraso, vlrmulta, vlrjuros, vlrcm, cobrado, dat_processo, mesano_fatur "

                                    If alngUnidId > 0 And alngConsId > 0 Then
                                        astrMesAno &= ", cons_id , unid_id "
                                    End If
                                    astrMesAno &= ") VALUES(0"
                                    astrMesAno &= ", '" & crTabela.Item("Zona") & "'"
                                    astrMesAno &= ", '" & crTabela.Item("Livro") & "'"
                                    astrMesAno &= ", '" & crTabela.Item("Conta") & "'"
                                    astrMesAno &= ",  " & crTabela.Item("numNf") & " "
                                    astrMesAno &= ", '" & crTabela.Item("mesano") & "'"

                                    ' diasatraso stores aDiff after holidays have been taken off.
                                    astrMesAno &= ",  " & aDiff & " "


                                    ' Amounts are rounded by Arredondar and turned into text in
                                    ' the current culture; a decimal comma is then replaced with a
                                    ' point for SQL.
                                    astrMesAno &= ",  " & Replace(Arredondar(adblMulta, 2), ",", ".") & " "
                                    astrMesAno &= ",  " & Replace(Arredondar(adblJuros, 2), ",", ".") & " "
                                    astrMesAno &= ",  " & Replace(Arredondar(adblCM, 2), ",", ".") & " "
                                    ' New rows are stored as uncharged, with the processing date
                                    ' taken from the database's current_date.
                                    astrMesAno &= ", 'N' "
                                    astrMesAno &= ", current_date "
                                    astrMesAno &= ", '" & astrMesAnoFatur & "'"
                                    If alngUnidId > 0 And alngConsId > 0 Then
                                        astrMesAno &= ",  " & alngConsId & ", " & alngUnidId
                                    End If

                                    astrMesAno &= ");"

                                    oAtualizaBancoDados2.QUERY_NAME = astrMesAno
                                    oAtualizaBancoDadosBLL2.Execute(oAtualizaBancoDados2)
                                End If
                            End If
                        End If
                    Next
                End If
            End With
        Catch lEx As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' True when the feriados table has a row for that calendar date. Any error is caught and the
    ''' result stays False.
    ''' </summary>
    Public Function VerificaFeriado(adteVcto As Date) As Boolean

        Dim astrSQL As String
        Dim adtTabela As DataTable

        Try
            VerificaFeriado = False
            Dim oAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
            Dim oAtualizaBancoDadosBLL As New BLL.Repositorio.repositorioAtualizaBancoDados

            astrSQL = "SELECT * FROM `feriados` WHERE `feriados`.`data` = '" & Format(adteVcto, "yyyy-MM-dd") & "' "
            With oAtualizaBancoDados
                .QUERY_NAME = astrSQL
                adtTabela = oAtualizaBancoDadosBLL.Consultar(oAtualizaBancoDados)

                If adtTabela.Rows.Count > 0 Then
                    VerificaFeriado = True
                End If

            End With
        Catch lex As Exception

        End Try


    End Function

    ''' <summary>
    ''' Returns the valor of the codigos row whose num equals astrCodigo. With several rows the last
    ''' one read wins; a null valor, no row or an error all give 0.
    ''' </summary>
    Public Function BuscaValorCodigo(ByVal astrCodigo As String) As Double
        ' buscar o valor que esta relacionado com o codigo do itens imputado na NF
        Dim astrSQL As String
        Dim adtTabela As DataTable
        Dim adblValor As Double

        Try
            Dim oAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
            Dim oAtualizaBancoDadosBLL As New BLL.Repositorio.repositorioAtualizaBancoDados

            astrSQL = ""
            astrSQL &= "SELECT * "
            astrSQL &= "  FROM `codigos` "
            astrSQL &= " WHERE `num` = '" & astrCodigo & "' "
            With oAtualizaBancoDados
                .QUERY_NAME = astrSQL
                adtTabela = oAtualizaBancoDadosBLL.Consultar(oAtualizaBancoDados)

                If adtTabela.Rows.Count > 0 Then
                    For Each itbWork As DataRow In adtTabela.Rows
                        adblValor = Convert.ToDouble(IIf(IsDBNull(itbWork.Item("valor")) = True, 0, itbWork.Item("valor")))
                    Next
                Else
                    adblValor = 0
                End If

            End With
        Catch lEx As Exception
            Exit Function
        End Try

        Return adblValor
    End Function

    ''' <summary>
    ''' Returns the uf read through GetValorTabela, or SC when that value is DBNull. The lookup runs
    ''' twice, and with no As clause the result is typed Object.
    ''' </summary>
    Public Function GetEmpresaUF()
        If IsDBNull(GetValorTabela("empresa", "uf", "", "", "", "")) = False Then
            Return GetValorTabela("empresa", "uf", "", "", "", "")
        Else
            Return "SC"
        End If
    End Function

End Module
