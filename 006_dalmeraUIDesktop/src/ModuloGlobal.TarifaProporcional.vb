Imports System.Security.Cryptography
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Imports dalmera.BLL.CalculoConta
Imports dalmera.BLL.Resultados
Imports dalmera.BLL.Cadastros
Imports dalmera.BLL.BancoDados
Imports System.Windows.Forms
Imports System.Net.Mail
Imports MetroFramework

Imports System.Configuration.ConfigurationManager

Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports dalmera.UI.Util.Maskers

Partial Module ModuloGlobal

    ''' <summary>
    ''' Averages the flag surcharge per day over the days between the two readings, using the
    ''' latest flag in force on the current reading and the one before it, and builds a period
    ''' label in astrBanPeriodo.
    ''' </summary>
    Public Function TarifaProporcionalBandeira(ByVal adteLeitAnterior As Date, ByVal adteLeitAtual As Date, ByVal aintTipoBandeira As Integer, ByVal adteBandeira As Date, Optional ByRef astrBanPeriodo As String = "", Optional ByVal adblClasse As Double = 0, Optional ByVal aintQtdeBandeira As Integer = 0) As Double

        Dim dblRet = 0.0
        Dim dblMedia = 0.0

        Dim dteBVM As Date

        Dim intNrDiasBAM As Long
        Dim intNrDiasBVM As Long

        Dim dteVigencia As Date

        Dim TipoAux As Long
        Dim intTipoBandeira As Long
        Dim ValorAux As Double

        Dim dteDia As Date

        Dim strSql As String

        Dim entidadeBanco As New entidadeAtualizaBancoDados
        Dim repositorioBanco As New repositorioAtualizaBancoDados

        Dim dTable As DataTable

        Dim intI As Integer

        ' Any error is passed on to the caller.
        Try

            ' Flag type 3 counts only when its date falls after the previous reading and on or
            ' before the current one; other types always go on.
            If aintTipoBandeira <> 3 Or (aintTipoBandeira = 3 And adteBandeira > adteLeitAnterior And adteBandeira <= adteLeitAtual) Then

                ' Before gdteDataBandeiraInicio reaches gDtBcoDados nothing is read and the
                ' result is 0.
                If gdteDataBandeiraInicio <= gDtBcoDados Then

                    'Busca as 2 últimas bandeiras
                    strSql = ""
                    strSql = strSql & "SELECT * "
                    strSql = strSql & "  FROM `bandeiras` "
                    ' aintQtdeBandeira only changes the LIMIT; the loop below still reads at
                    ' most the first two rows.
                    If aintQtdeBandeira <> 0 Then
                        'limitar as bandeiras... regra da classe  B1 - medição de 0 a 30 kwh
                        If adblClasse = 9102 Then
                            ' Class 9102 leaves out type 5 and orders by date alone, with no
                            ' tie-break on type.
                            strSql = strSql & " WHERE `vigencia` <= '" & Format(adteLeitAtual, "yyyy-MM-dd") & "' "
                            strSql = strSql & " AND `idtipo_bandeira` <> 5"
                            strSql = strSql & " ORDER BY `vigencia` DESC LIMIT 0, " & aintQtdeBandeira
                        Else
                            strSql = strSql & " WHERE `vigencia` <= '" & Format(adteLeitAtual, "yyyy-MM-dd") & "' "
                            ' On the same vigencia date the higher flag type comes first and
                            ' is taken as the current flag.
                            strSql = strSql & " ORDER BY `vigencia` DESC, `idtipo_bandeira` DESC LIMIT 0, " & aintQtdeBandeira
                        End If
                    Else
                        If adblClasse = 9102 Then
                            strSql = strSql & " WHERE `vigencia` <= '" & Format(adteLeitAtual, "yyyy-MM-dd") & "' "
                            strSql = strSql & " AND `idtipo_bandeira` <> 5"
                            strSql = strSql & " ORDER BY `vigencia` DESC LIMIT 0, 2 "
                        Else
                            strSql = strSql & " WHERE `vigencia` <= '" & Format(adteLeitAtual, "yyyy-MM-dd") & "' "
                            strSql = strSql & " ORDER BY `vigencia` DESC, `idtipo_bandeira` DESC LIMIT 0, 2 "
                        End If

                    End If

                    ' atribuir a propriedade da entidade o comando select
                    entidadeBanco.QUERY_NAME = strSql

                    ' executar a consulta
                    dTable = repositorioBanco.Consultar(entidadeBanco)

                    If dTable.Rows.Count > 0 Then

                        'carregar as duas últimas bandeiras e sua data de inicio de vigencia antes da data leitura em variaveis especificas 
                        ' A quantidade de dias que a bandeira 1 se aplica será a leitura atual - vigencia bandeira 1 + 1 dia 

                        intI = 1

                        ' The first row is the current flag and the second is the previous
                        ' one. With a single row the previous flag keeps its defaults: an
                        ' empty date, type 0 and value 0.
                        For Each row As DataRow In dTable.Rows

                            If intI = 1 Then
                                dteVigencia = IIf(IsDBNull(row("vigencia")), "1951-01-01", row("vigencia"))
                                TipoAux = IIf(IsDBNull(row("idtipo_bandeira")), 1, row("idtipo_bandeira"))
                                ValorAux = IIf(IsDBNull(row("valor")), 0, row("valor"))

                            ElseIf intI = 2 Then
                                dteBVM = IIf(IsDBNull(row("vigencia")), "1951-01-01", row("vigencia"))
                                intTipoBandeira = IIf(IsDBNull(row("idtipo_bandeira")), 1, row("idtipo_bandeira"))
                                dblMedia = IIf(IsDBNull(row("valor")), 0, row("valor"))

                                Exit For
                            End If

                            intI = intI + 1
                        Next

                    End If
                    'Altera conforme forma segmentada Notas Técnicas 2017
                    ' ----------------------------------------------
                    ' Posibilidades de consulta: 
                    ' Verde hoje Verde ontem
                    ' -----------------
                    ' Amarela hoje Amarela ontem
                    ' -----------------
                    ' Verde hoje amarela ontem
                    ' -----------------
                    ' Amarela hoje verde ontem
                    ' ----------------------------------------------

                    dblRet = 0.0
                    ' determinar a quantidade de dias das bandeiras

                    ' determina quantos dias da vigencia
                    intNrDiasBAM = DateDiff("d", dteVigencia, adteLeitAtual) + 1

                    'Verificar quantidade de dias da OUTRA bandeira

                    ' ------------------------------
                    ' incluindo data de início de vigência de bandeiras
                    ' Se a data inicial da bandeira for maior que a data leitura anterior então calcula a quantidade de dias da bandeira anterior
                    intNrDiasBVM = DateDiff("d", adteLeitAnterior, dteVigencia) - 1

                    astrBanPeriodo = ""

                    ' Example: previous reading on the 1st, current on the 20th, and the flag
                    ' in force from the 10th. The current flag gets 20-10+1 = 11 days and the
                    ' previous flag gets 10-1-1 = 8 days.
                    If intNrDiasBAM > 0 Then
                        If TipoAux = 1 Then
                            astrBanPeriodo = "VM."
                        ElseIf TipoAux = 2 Then
                            astrBanPeriodo = "AM."
                        ElseIf TipoAux = 5 Then
                            astrBanPeriodo = "EH."
                        End If

                    End If

                    ' The previous flag is appended after the current one, for example " (AM.
                    ' + VM. ) ". Type 5 is labelled only as the current flag.
                    If intNrDiasBVM > 0 Then
                        If intTipoBandeira = 1 Then
                            astrBanPeriodo = astrBanPeriodo & IIf(Len(Trim(astrBanPeriodo)) > 0, " + ", "") & "VM."
                        ElseIf intTipoBandeira = 2 Then
                            astrBanPeriodo = astrBanPeriodo & IIf(Len(Trim(astrBanPeriodo)) > 0, " + ", "") & "AM."
                        End If
                    End If


                    If Len(Trim(astrBanPeriodo)) > 0 Then
                        astrBanPeriodo = " (" & astrBanPeriodo & " ) "
                    End If

                    'Se bandeira atual diferente da anterior calcula proporcional...
                    dteDia = DateAdd("d", 1, adteLeitAnterior)

                    ' A flag that started the day after the previous reading gives 0 previous
                    ' days, so the result is simply ValorAux.
                    If intNrDiasBAM >= 1 And intNrDiasBVM = 0 Then
                        dblRet = ValorAux * intNrDiasBAM
                    ElseIf intNrDiasBAM = 0 And intNrDiasBVM >= 1 Then
                        dblRet = dblMedia * intNrDiasBVM
                    Else
                        ' In the example, days 2 to 9 add the previous value and days 10 to 20
                        ' add the current value. That is 19 values, which matches the divisor.
                        While dteDia < dteVigencia
                            'Calcula a tarifa média partindo da data de leitura anterior...
                            If dteDia >= dteBVM Then
                                ' Days before the previous flag's own vigencia add nothing.
                                dblRet = dblRet + dblMedia
                            End If
                            dteDia = DateAdd("d", 1, dteDia)
                        End While

                        While dteDia >= dteVigencia And dteDia <= adteLeitAtual
                            'Calcula a tarifa média partindo da data de leitura anterior...
                            dblRet = dblRet + ValorAux
                            dteDia = DateAdd("d", 1, dteDia)
                        End While
                    End If

                    ' The two day counts always add up to the days between the readings:
                    ' (atual - vig + 1) + (vig - ant - 1). Readings on the same day make the
                    ' divisor zero.
                    dblRet = dblRet / (intNrDiasBAM + intNrDiasBVM)

                End If

            End If

            ' Rounds to 2 decimals by formatting and parsing back in the current culture. The
            ' culture's group separator is accepted on the way back.
            TarifaProporcionalBandeira = Convert.ToDouble(Format(dblRet, "#,##0.00"))

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function CalculaIluminacaoPublica(ByVal alngCidade As Long, ByVal astrClasse As String, ByVal adblQtdConsumo As Double, ByVal adblVlrConsumo As Double, ByVal adteLeitura As Date, ByVal adblTarCons_B1 As Double, ByVal adblTarCons_B4 As Double, ByVal astrGrupo As String) As Double
        Dim strTipo As String
        Dim dblFxInicial As Double
        Dim dblFxFinal As Double
        Dim dblAliquota As Double
        Dim dblVlrFixo As Double
        Dim strVlrCons As String

        Dim intClasse As Integer
        Dim intTarRes As Integer
        Dim intVlrCons As Integer
        Dim intBaixaRenda As Integer
        Dim IntBaseTarefaB4 As Integer
        Dim dblRet As Double
        Dim blnRegra As Boolean

        Dim strSql As String

        Dim dTable As DataTable

        Dim entidadeBanco As New entidadeAtualizaBancoDados
        Dim repositorioBanco As New repositorioAtualizaBancoDados

        ' de acordo com a classe do grupo B... diferente de grupo A verificar
        intClasse = Convert.ToInt32(Microsoft.VisualBasic.Left(Trim(astrClasse), IIf(Microsoft.VisualBasic.Left(Trim(astrClasse), 1) <> "6", 1, 2)))

        dblRet = 0.0

        strSql = ""
        strSql = strSql & "   SELECT * "
        strSql = strSql & "     FROM `cip` "
        strSql = strSql & "    WHERE `cidade` = " & alngCidade & " "
        strSql = strSql & "      AND `classe` = " & intClasse & " "
        ' 'T' rows apply to every group. The group is escaped for backslash and quote because
        ' it is placed inside a quoted SQL literal.
        strSql = strSql & "      AND `grupo` IN('T','" & Replace(Replace(astrGrupo, "\", "\\"), "'", "''") & "') "
        strSql = strSql & "      AND `data` <= '" & Format(adteLeitura, "yyyy-MM-dd") & "' "
        strSql = strSql & "      AND ("
        strSql = strSql & "           (`tipo` = 'P' AND (`faixa_ini` >= 0 AND `faixa_fim` <= 999999999)) OR "
        ' The Double becomes text in the current culture, and a decimal comma is turned into a
        ' point for SQL.
        strSql = strSql & "           (`tipo` = 'F' AND (" & Replace(adblQtdConsumo, ",", ".") & " BETWEEN `faixa_ini` AND `faixa_fim`)) "
        strSql = strSql & "          ) "
        ' Both 'P' and 'F' rows must still have the consumption inside their band.
        strSql = strSql & "      AND " & Replace(adblQtdConsumo, ",", ".") & " BETWEEN `faixa_ini` AND `faixa_fim` "
        ' Only one row comes back. A group code that sorts before 'T' wins over the 'T' row;
        ' after that the latest date wins, then the widest band.
        strSql = strSql & " ORDER BY `grupo` ASC, `data` DESC, faixa_fim DESC , faixa_ini DESC LIMIT 0, 1 "

        Try

            ' atribuir a propriedade da entidade o comando select
            entidadeBanco.QUERY_NAME = strSql

            ' executar a consulta
            dTable = repositorioBanco.Consultar(entidadeBanco)

            If dTable.Rows.Count > 0 Then
                For Each row As DataRow In dTable.Rows
                    dblFxInicial = Convert.ToDouble(IIf(IsDBNull(row("faixa_ini")), 0, row("faixa_ini")))
                    dblFxFinal = Convert.ToDouble(IIf(IsDBNull(row("faixa_fim")), 999999999, row("faixa_fim")))
                    strTipo = UCase(Trim(IIf(IsDBNull(row("tipo")), "F", row("tipo"))))
                    dblAliquota = Convert.ToDouble(IIf(IsDBNull(row("valor")), 0, row("valor")))
                    dblVlrFixo = Convert.ToDouble(IIf(IsDBNull(row("valor_teto_fixo")), 0, row("valor_teto_fixo")))
                    intTarRes = Convert.ToInt32(IIf(IsDBNull(row("tarifa_residencial")), 0, row("tarifa_residencial")))
                    intVlrCons = Convert.ToInt32(IIf(IsDBNull(row("valor_consumo")), 0, row("valor_consumo")))
                    intBaixaRenda = Convert.ToInt32(IIf(IsDBNull(row("baixa_renda")), 0, row("baixa_renda")))
                    IntBaseTarefaB4 = Convert.ToInt32(IIf(IsDBNull(row("base_tarifa_b4")), 0, row("base_tarifa_b4")))

                    'verificação abaixo conforme retorno sefaz 26/09/2019

                    blnRegra = True

                    'se for baixa renda, não pode chamar ip, conforme abaixo.
                    If intBaixaRenda = 0 And (astrClasse = "9104" Or astrClasse = "9105" Or astrClasse = "9106") Then
                        ' Classes 9104, 9105 and 9106 are charged only by a row flagged
                        ' baixa_renda. The comparison is on the untrimmed class text.
                        blnRegra = False
                    End If

                    If blnRegra Then

                        ' determinar o valor de acordo com o tipo ... aliquota por consumo
                        If strTipo = "P" Then ' se for porcentagem
                            'Não existe limit para este calculo
                            If adblQtdConsumo >= dblFxInicial Then
                                If adblQtdConsumo > dblFxFinal Then
                                    ' Base is the B4 tariff when base_tarifa_b4 is set,
                                    ' otherwise the consumption value when valor_consumo is
                                    ' set, otherwise the kWh quantity. Here the quantity is
                                    ' capped at the band end.
                                    strVlrCons = IIf(IntBaseTarefaB4 = 0, IIf(intVlrCons = 0, dblFxFinal, adblVlrConsumo), adblTarCons_B4)
                                    ' The base is multiplied by the B1 tariff only when
                                    ' tarifa_residencial is set. Example: 150 kWh, B1 0.80 and
                                    ' a 5% rate give 150 * 0.80 * 0.05 = 6.00.
                                    dblRet = Arredondar(strVlrCons * IIf(intTarRes = 0, 1, adblTarCons_B1) * (dblAliquota / 100), 2)
                                Else
                                    strVlrCons = IIf(IntBaseTarefaB4 = 0, IIf(intVlrCons = 0, adblQtdConsumo, adblVlrConsumo), adblTarCons_B4)
                                    dblRet = Arredondar(strVlrCons * IIf(intTarRes = 0, 1, adblTarCons_B1) * (dblAliquota / 100), 2)
                                End If
                            End If

                            ' A positive valor_teto_fixo caps the percentage result.
                            If dblVlrFixo > 0 And dblRet > dblVlrFixo Then
                                dblRet = Arredondar(dblVlrFixo, 2)
                            End If
                        ElseIf strTipo = "F" Then ' se for fixo
                            ' A fixed row charges the rate column as a flat amount.
                            If dblRet = 0 Then
                                'ajsutado para ter valor
                                dblRet = Arredondar(dblAliquota, 2)
                            End If
                            Exit For
                        End If


                    End If
                Next

            End If

        Catch ex As Exception

            ' Any error is passed on to the caller.
            Throw

        End Try

        CalculaIluminacaoPublica = dblRet

    End Function

End Module
