' Provides billing helpers for a desktop front end: a day-weighted tariff average computed in
' MySQL, a charge calculation from invoice service items, a fiscal code lookup, date-entry
' normalisation and tariff and user lookups. CalcCM is the main consumer here: it reads invoice
' rows, picks tariff codes, calls TarifaProporcional for rates and finishes with Arredondar. The
' functions share no module state; each builds its own repository and entity objects per call.
' Several of them swallow exceptions and then return the type's default (0 or Nothing), so callers
' cannot tell a failure from an empty result.
Imports System.Drawing.Printing
Imports System.Reflection
Imports System.Runtime.InteropServices.ComTypes
Imports System.Windows.Forms
Imports AutoUpdateBatch
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports dalmera.BLL.Repositorio
Imports dalmera.BLL.Util
Imports dalmera.Domain
Imports dalmera.ENTIDADE
Imports GemBox.Spreadsheet
Imports MetroFramework.Components
Imports MailKit
Imports MailKit.Security
Imports MimeKit

Partial Module moduleGlobal

    ''' <summary>
    ''' Doubles backslashes, then single quotes, so a value can sit inside a single-quoted MySQL
    ''' literal; for example O'Hara becomes O''Hara and a\b becomes a\\b.
    ''' </summary>
    Private Function EscaparTextoSql(ByVal valor As String) As String
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Returns the tariff for a code averaged over the reading period, with each tariff row
    ''' weighted by how many of its days fall inside the period, then divided by divisor. The SQL is
    ''' assembled as text and run through Consultar2; unid_id is used only to read the unit's group
    ''' and class for the one-day shift.
    ''' </summary>
    Public Function TarifaProporcional(ByVal unid_id As String, ByVal adteLeitAnterior As Date, ByVal adteLeitAtual As Date,
                                       ByVal astrCodTarifa As String, ByVal tabela As String, Optional divisor As Double = 1000, Optional ByVal grupoGD As String = "",
                                       Optional tarifa As String = "") As Double
        Dim dblTarifaProporcional As Double
        Dim strQuery As String
        Dim entBD As New entidadeAtualizaBancoDados
        Dim repBd As New repositorioAtualizaBancoDados
        Dim dt As New DataTable

        Try
            strQuery = ""
            ' Weighted average example: rate 500 over 10 days and 600 over 20 days gives (5000 +
            ' 12000) / 30 = 566.6667, and with the default divisor 1000 the result is 0.566667.
            strQuery &= $" SELECT (SUM(`tarifas`.`tarifa` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / {divisor} AS `tarifa_proporcional` " & vbNewLine
            strQuery &= " FROM ( SELECT `tarifas_aux`.*, " & vbNewLine
            ' Days counted for a row run from the later of its start and the previous reading to
            ' the earlier of the day after its end and the current reading. Both reading dates
            ' move forward one day when the BANDEIRA.PROPORCIONAL.D+1 setting is 'True' or the
            ' unit is group A or class 6401.
            strQuery &= $"               DATEDIFF(LEAST(DATE_ADD(`data_fim`, INTERVAL 1 DAY), DATE_ADD('{adteLeitAtual.ToString("yyyy-MM-dd")}', INTERVAL IF(`configuracoes`.`valor` = 'True' OR `GrupoA_ou_IP`, 1, 0) DAY)), GREATEST(`data_inicio`, DATE_ADD('{adteLeitAnterior.ToString("yyyy-MM-dd")}', INTERVAL IF(`configuracoes`.`valor` = 'True' OR `GrupoA_ou_IP`, 1, 0) DAY))) AS `dias_periodo`, " & vbNewLine
            strQuery &= "               `configuracoes`.`valor` " & vbNewLine
            strQuery &= "        FROM ("
            ' The table name is inserted into the SQL unescaped. Only the names listed in the Case
            ' lines can reach the query.
            Select Case tabela
                Case "tarifa", "tarifa_antiga"
                    strQuery &= " SELECT `tarifa_inicio`.`num`, " & vbNewLine
                    strQuery &= "                      `tarifa_inicio`.`valor` AS `tarifa`, " & vbNewLine
                    strQuery &= "                      `tarifa_inicio`.`referencia` AS `data_inicio`, " & vbNewLine
                    ' A row's end date is the day before the next later reference for the same
                    ' code; when there is none, it is five years after its own reference.
                    strQuery &= "                      DATE_ADD(IFNULL(MIN(`tarifa_fim`.`referencia`), DATE_ADD(`tarifa_inicio`.`referencia`, INTERVAL 5 YEAR)), INTERVAL -1 DAY) AS `data_fim`, " & vbNewLine
                    strQuery &= "                      `uc_faturamento`.`grupo` = 'A' OR `clas` = '6401' AS `GrupoA_ou_IP` " & vbNewLine
                    strQuery &= $"               FROM `{tabela}` `tarifa_inicio` " & vbNewLine
                    strQuery &= $"               LEFT JOIN `{tabela}` `tarifa_fim` ON `tarifa_inicio`.`num` = `tarifa_fim`.`num` AND `tarifa_inicio`.`referencia` < `tarifa_fim`.`referencia` " & vbNewLine
                    strQuery &= $"               LEFT JOIN `uc_faturamento` ON `uc_faturamento`.`id` = '{EscaparTextoSql(unid_id)}' " & vbNewLine
                    strQuery &= $"               WHERE `tarifa_inicio`.`num` = '{EscaparTextoSql(astrCodTarifa)}' " & vbNewLine
                    strQuery &= "               GROUP BY `tarifa_inicio`.`num`, `tarifa_inicio`.`valor`, `tarifa_inicio`.`valor_base_economica`, `tarifa_inicio`.`referencia` " & vbNewLine
                    ' Keeps only rows whose validity overlaps the period: a row starting after the
                    ' current reading, or one whose successor starts before the previous reading,
                    ' contributes no days.
                    strQuery &= $"               HAVING `tarifa_inicio`.`referencia` <= '{adteLeitAtual.ToString("yyyy-MM-dd")}' AND IFNULL(MIN(`tarifa_fim`.`referencia`), DATE_ADD(`tarifa_inicio`.`referencia`, INTERVAL 5 YEAR)) >= '{adteLeitAnterior.ToString("yyyy-MM-dd")}' " & vbNewLine
                    strQuery &= "               ORDER BY `tarifa_inicio`.`num`, `tarifa_inicio`.`referencia` "
                Case "tarifa_gd_scee", "tarifa_antiga_gd_scee", "tarifa_gd"
                    strQuery &= " SELECT `tarifa`.`num`, " & vbNewLine
                    ' The value column is chosen at run time as valor_gd<grupoGD>_<tarifa>.
                    ' Backticks in either part are doubled so they stay inside the quoted
                    ' identifier.
                    strQuery &= $"                      `tarifa`.`valor_gd{Replace(grupoGD, "`", "``")}_{Replace(tarifa, "`", "``")}` AS `tarifa`, " & vbNewLine
                    ' These tables hold dates as dd/mm/yyyy text, so they are converted before any
                    ' comparison or DATEDIFF.
                    strQuery &= "                      STR_TO_DATE(`tarifa`.`data_inicio`, '%d/%m/%Y') AS `data_inicio`, " & vbNewLine
                    strQuery &= "                      STR_TO_DATE(`tarifa`.`data_final`, '%d/%m/%Y')  AS `data_fim`, " & vbNewLine
                    strQuery &= "                      `uc_faturamento`.`grupo` = 'A' OR `clas` = '6401' AS `GrupoA_ou_IP` " & vbNewLine
                    strQuery &= $"               FROM `{tabela}` AS `tarifa` " & vbNewLine
                    strQuery &= $"               LEFT JOIN `uc_faturamento` ON `uc_faturamento`.`id` = '{EscaparTextoSql(unid_id)}' " & vbNewLine
                    strQuery &= $"               WHERE `tarifa`.`num` IN ('{EscaparTextoSql(astrCodTarifa)}') " & vbNewLine
                    ' HAVING filters on the converted aliases, which WHERE could not reference,
                    ' and applies the same overlap rule as the other branch.
                    strQuery &= $"               HAVING `data_inicio` <= '{adteLeitAtual.ToString("yyyy-MM-dd")}' AND `data_fim` >= '{adteLeitAnterior.ToString("yyyy-MM-dd")}' " & vbNewLine
                    strQuery &= "               ORDER BY `tarifa`.`num`, `tarifa`.`data_inicio` "
                ' Any other table name returns 0 without querying the database.
                Case Else
                    Return 0
            End Select
            strQuery &= " ) `tarifas_aux` " & vbNewLine
            ' When the setting row is missing, its valor is NULL, so the one-day shift then
            ' depends only on GrupoA_ou_IP.
            strQuery &= "        LEFT JOIN `configuracoes` ON `configuracoes`.`nome` = 'BANDEIRA.PROPORCIONAL.D+1' " & vbNewLine
            strQuery &= "        GROUP BY `tarifas_aux`.`num`, `tarifas_aux`.`tarifa`, `tarifas_aux`.`data_inicio` ) `tarifas` " & vbNewLine

            entBD.QUERY_NAME = strQuery
            dt = repBd.Consultar2(entBD)
            If dt.Rows.Count = 0 OrElse IsDBNull(dt(0).Item("tarifa_proporcional")) Then
                Return 0
            End If

            ' Rounded to six decimals before it is returned. An empty result, or no tariff row for
            ' the code (a NULL average), returns 0.
            dblTarifaProporcional = Microsoft.VisualBasic.Format(dt(0).Item("tarifa_proporcional"), "#,##0.000000")
            Return dblTarifaProporcional
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Rounds through FormatNumber to casas decimals and converts the text back to Double, e.g.
    ''' 1.23456 with 2 gives 1.23. On any exception the empty Catch lets the function end with its
    ''' default of 0.
    ''' </summary>
    Public Function Arredondar(ByVal Num As Double, Optional ByVal casas As Integer = 0) As Double

        Try
            Return FormatNumber(Num, casas)
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Builds a charge from the invoices of one reference month. It reads invoice service items,
    ''' selects tariff codes by group, class, TA and season, and prices each quantity with the rate
    ''' in dblTarifa. The summed amount is scaled by alngTenKei / adblDivisor and rounded to 2
    ''' places. Any exception is rethrown unchanged.
    ''' </summary>
    Public Function CalcCM(ByVal astrMesAno As String, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String,
                           ByVal astrGrupo As String, ByVal alngTenKei As Long, ByVal aintMesIniPerSeco As Integer, ByVal aintMesFimPerSeco As Integer,
                           Optional ByVal adblDivisor As Double = 730, Optional alngConsId As Long = 0, Optional ByVal alngUnidId As Long = 0) As Double
        Dim dblCalcCmPer As Double
        Dim dblValC As Double
        Dim dblVlrUtilizado As Double
        Dim dblVlrLimitKWT As Double
        Dim dblTotLimitKWT As Double
        Dim dblFatorCorrecao As Double
        Dim strCodigoTarifa As String
        Dim dblCalcCm As Double
        Dim dblTotCalcCm As Double
        Dim dblTarifa As Double
        Dim strNum As String
        Dim dblVlrtotserv As Double
        Dim dblVlrTA_A4 As Double
        Dim dblVlrTA_B As Double
        Dim strItensServNF As String
        Dim strTa As String
        Dim strCodClas As String
        Dim dteDataLeit As Date
        Dim dteDataLeitAnt As Date
        Dim alin As Integer
        Dim alog As Boolean
        Dim ent As New entidadeNf
        Dim rep As New repositorioNf
        Dim rst
        Dim ent1 As New entidadeTarifa
        Dim rep1 As New repositorioTarifa
        Dim rst1
        Dim dblVlrUsado_A4 As Double
        Dim dblVlrUsado_AS As Double
        Dim dblVlrUsado_B As Double
        Dim dblUsado_A4 As Double
        Dim dblUsado_AS As Double
        Dim dblUsado_B As Double
        Dim astrChave As String

        Try
            ' Reorders the month-year text into year-then-month, e.g. "03/2024" or "032024"
            ' becomes "202403".
            ent.MESANO_REF = Microsoft.VisualBasic.Right(astrMesAno, 4) & Microsoft.VisualBasic.Left(astrMesAno, 2)
            If alngConsId > 0 Then
                ent.CONS_ID = alngConsId
            End If
            ' A positive unit id selects by unit and blanks zona, livro and conta; otherwise those
            ' three select the invoices and UNID_ID is cleared. CONS_ID filters only when it is
            ' positive.
            If alngUnidId > 0 Then
                ent.UNID_ID = alngUnidId
                ent.ZONA = String.Empty
                ent.LIVRO = String.Empty
                ent.CONTA = String.Empty
            Else
                ent.UNID_ID = Nothing
                ent.ZONA = astrZona
                ent.LIVRO = astrLivro
                ent.CONTA = astrConta
            End If

            ent.GRUPO = astrGrupo
            rst = rep.Select(ent)
            If rst.Count > 0 Then
                ' Every pass overwrites the same variables, so with several invoices only the last
                ' row's TA, class, dates and item amounts reach the calculation below.
                For Each objRetorno As entidadeNf In rst
                    strItensServNF = Trim(IIf((IsDBNull(objRetorno.ITENSSERV)), String.Empty, objRetorno.ITENSSERV))
                    ' Missing values fall back to TA "01B100" and class "9100", which take the
                    ' group-B default and the non-A4/AS paths.
                    strTa = Trim(IIf((IsDBNull(objRetorno.TA)), "01B100", objRetorno.TA))
                    strCodClas = Trim(IIf((IsDBNull(objRetorno.CODCLAS)), "9100", objRetorno.CODCLAS))
                    dteDataLeit = IIf((IsDBNull(objRetorno.DATALEIT.ToShortDateString)), Date.Now, objRetorno.DATALEIT)
                    dteDataLeitAnt = IIf((IsDBNull(objRetorno.DATALEITANT.ToShortDateString)), Date.Now, objRetorno.DATALEITANT)
                    If astrGrupo = "B" Then
                        dblVlrTA_B = BuscaVlrItem(strItensServNF, "030201009")
                    Else
                        '   verificar qual a TA (01A or 01B)
                        If Mid(strTa, 3, 2) = "A4" Or Mid(strTa, 3, 2) = "AS" Then
                            dblVlrTA_A4 = BuscaVlrItem(strItensServNF, "0302010009")
                        Else
                            ' For TAs other than A4/AS, the amounts for item codes 0302010010 and
                            ' 0302010011 are kept separately, because each is priced with its own
                            ' tariff code further down.
                            dblVlrUsado_A4 = BuscaVlrItem(strItensServNF, "0302010010")
                            dblVlrUsado_AS = BuscaVlrItem(strItensServNF, "0302010011")
                        End If
                    End If
                Next
            End If

            ' With no invoice rows, strCodClas stays Nothing, its length is 0, and the result is
            ' 0.
            If Len(strCodClas) > 0 Then
                dblTotCalcCm = 0
                dblCalcCmPer = 0
                dblValC = 0
                dblVlrLimitKWT = 0
                ' The group-B quantity starts here and is consumed block by block across the
                ' tariff rows.
                dblFatorCorrecao = dblVlrTA_B
                dblCalcCm = 0
                If astrGrupo = "B" Then
                    ' The first digit of the class chooses the tariff code. For example, "9100"
                    ' starts with 9 and ends in 0, giving 01B10112, and "6402" gives 01B40212. A
                    ' first digit that is not numeric makes the conversion throw.
                    alin = Microsoft.VisualBasic.Left(strCodClas, 1)
                    alog = alin < 4
                    If alog = True Then
                        strNum = "01B31012"
                    Else
                        alog = alin = 4
                        If alog = True Then
                            strNum = "01B33012"
                        Else
                            alog = alin = 5
                            If alog = True Then
                                strNum = "01B20112"
                            Else
                                alog = alin = 6
                                If alog = True Then
                                    ' Among classes starting with 6, only those starting with 64
                                    ' split on the last digit: 2 gives 01B40212 and anything else
                                    ' gives 01B40112.
                                    If Microsoft.VisualBasic.Left(strCodClas, 2) = "64" Then
                                        If CDbl(Microsoft.VisualBasic.Right(strCodClas, 1)) = 2 Then
                                            strNum = "01B40212"
                                        Else
                                            strNum = "01B40112"
                                        End If
                                    Else
                                        strNum = "01B35012"
                                    End If
                                Else
                                    alog = alin = 7
                                    If alog = True Then
                                        strNum = "01B32012"
                                    Else
                                        alog = alin = 8
                                        If alog = True Then
                                            strNum = "01B34012"
                                        Else
                                            alog = alin = 9
                                            If alog = True Then
                                                ' For class 9, a last digit from 2 to 6 gives
                                                ' 01B10212. Every other digit, and any first digit
                                                ' above 9, falls back to 01B10112.
                                                If Microsoft.VisualBasic.Right(strCodClas, 1) = "2" Or Microsoft.VisualBasic.Right(strCodClas, 1) = "3" Or Microsoft.VisualBasic.Right(strCodClas, 1) = "4" Or Microsoft.VisualBasic.Right(strCodClas, 1) = "5" Or Microsoft.VisualBasic.Right(strCodClas, 1) = "6" Then
                                                    strNum = "01B10212"
                                                Else
                                                    strNum = "01B10112"
                                                End If
                                            Else
                                                strNum = "01B10112"
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' Fetches the tariff rows for the chosen code at the reading date. Blocks are
                    ' filled in the order the repository returns them.
                    ent1.NUM = strNum
                    ent1.REFERENCIA = dteDataLeit
                    rst1 = rep1.Select(ent1)
                    If rst1.Count > 0 Then
                        For Each objRetorno1 As entidadeTarifa In rst1
                            astrChave = Trim(IIf((IsDBNull(objRetorno1.NUM)), "0000000000", objRetorno1.NUM))
                            dblVlrLimitKWT = IIf((IsDBNull(objRetorno1.LIMITKWH)), 0, objRetorno1.LIMITKWH)
                            dblTarifa = TarifaProporcional(dteDataLeitAnt, dteDataLeit, astrChave, 3, "", 0) / 1000
                            ' dblValC is never changed from 0, so the room in each block equals
                            ' that row's LIMITKWH.
                            dblTotLimitKWT = dblVlrLimitKWT - dblValC
                            ' Tiered allocation: with 150 to place and block limits of 100 then
                            ' 200, the first block takes 100 and carries 50 over, and the second
                            ' takes the remaining 50. Once the remainder reaches 0, later blocks
                            ' add 0.
                            If dblFatorCorrecao <= dblTotLimitKWT Then
                                dblVlrUtilizado = dblFatorCorrecao
                                dblCalcCm = Truncate(dblFatorCorrecao * dblTarifa, 2)
                                dblFatorCorrecao = 0
                            Else
                                dblVlrUtilizado = dblTotLimitKWT
                                dblCalcCm = Truncate(dblTotLimitKWT * dblTarifa, 2)
                                dblFatorCorrecao = dblFatorCorrecao - dblTotLimitKWT
                            End If
                            dblCalcCmPer = dblCalcCmPer + dblCalcCm
                        Next
                    End If
                Else
                    ' For A4 and AS TAs, a single code is used (first four TA characters plus
                    ' 011201), priced against the item 0302010009 amount.
                    If Microsoft.VisualBasic.Left(strTa, 4) = "01A4" Or Microsoft.VisualBasic.Left(strTa, 4) = "01AS" Then
                        astrChave = Microsoft.VisualBasic.Left(strTa, 4) & "011201"
                        dblTarifa = TarifaProporcional(dteDataLeitAnt, dteDataLeit, astrChave, 3, "", 0) / 1000
                        dblCalcCm = Truncate(dblVlrTA_A4 * dblTarifa, 2)
                        dblCalcCmPer = dblCalcCmPer + dblCalcCm
                    Else
                        ' The reading month is tested against an inclusive start-to-end range. For
                        ' months 5 to 11, a July reading selects the 011201 and 011202 suffixes;
                        ' August to April would select 011205 and 011206. A start month greater
                        ' than the end month matches no month.
                        alin = DateAndTime.Month(dteDataLeit)
                        alog = alin >= aintMesIniPerSeco And alin <= aintMesFimPerSeco
                        astrChave = Microsoft.VisualBasic.Left(strTa, 4) & IIf(alog, "011201", "011205")
                        dblTarifa = TarifaProporcional(dteDataLeitAnt, dteDataLeit, astrChave, 3, "", 0) / 1000
                        dblCalcCm = Truncate(dblVlrUsado_A4 * dblTarifa, 2)
                        dblCalcCmPer = dblCalcCmPer + dblCalcCm
                        astrChave = Microsoft.VisualBasic.Left(strTa, 4) & IIf(alog, "011202", "011206")
                        dblTarifa = TarifaProporcional(dteDataLeitAnt, dteDataLeit, astrChave, 3, "", 0) / 1000
                        dblCalcCm = Truncate(dblVlrUsado_AS * dblTarifa, 2)
                        dblCalcCmPer = dblCalcCmPer + dblCalcCm
                    End If
                End If

                ' The summed period amount is divided by adblDivisor and multiplied by alngTenKei,
                ' e.g. 146.00 / 730 * 5 = 1.00.
                dblTotCalcCm = Arredondar(dblCalcCmPer / adblDivisor * alngTenKei, 2)
            Else
                dblTotCalcCm = 0
            End If
            Return dblTotCalcCm
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Maps group and class to a four-digit code. Group A always gives 5257. Group B uses the first
    ''' class digit: below 4 gives 5252, 4 and 8 give 5253, 5 gives 5256, and others give 5258. A
    ''' non-numeric class or any other group also gives 5258, and an exception returns 0.
    ''' </summary>
    Public Function GetCFOP(astrClasse As String, ByVal astrGrupo As String) As Integer
        Dim objRetorno As Integer
        Dim numclasse

        Try
            If astrGrupo = "B" Then
                If IsNumeric(astrClasse) Then
                    numclasse = CType(Left(astrClasse, 1), Short)
                    Select Case numclasse
                        Case Is < 4
                            objRetorno = 5252
                        Case 4
                            objRetorno = 5253
                            ' Within class 4, the first two digits refine the result: "4301" gives
                            ' 5255, "4201" gives 5254, and any other 4x stays 5253.
                            If CDbl(Left(astrClasse, 2)) = 42 Then
                                objRetorno = 5254
                            ElseIf CDbl(Left(astrClasse, 2)) = 43 Then
                                objRetorno = 5255
                            End If
                        Case 5
                            objRetorno = 5256
                        Case 8
                            objRetorno = 5253
                        Case Else
                            objRetorno = 5258
                    End Select
                Else
                    objRetorno = 5258
                End If
            ElseIf astrGrupo = "A" Then
                objRetorno = 5257
            Else
                objRetorno = 5258
            End If
            Return objRetorno
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Expands typed day digits into dd/MM/yyyy, filling missing month and year from today. It
    ''' shows a message and returns Nothing for a lone 0, and shows a message and returns an empty
    ''' string for text that is not a date. Conversion errors are swallowed and return Nothing with
    ''' no message.
    ''' </summary>
    Public Function FData(ByVal astrData As String) As String
        Dim lngIntTam As Integer
        Dim data As Object
        Dim objRetorno As String

        Try
            lngIntTam = Convert.ToInt32(Len(astrData))
            ' AndAlso skips the digit check for empty input, which then passes through Case Else
            ' as "" and is returned unchanged.
            If lngIntTam = 1 AndAlso CDbl(Mid(astrData, 1, 1)) = 0 Then

                MessageBox.Show("Data não pode ser ( 0 ) zero ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else

                Select Case lngIntTam
                    Case 1, 2
                        ' One or two digits are a day in the current month, e.g. "5" becomes
                        ' "05/<month>/<year>".
                        objRetorno = Microsoft.VisualBasic.Format(Convert.ToDateTime(Format(CType(astrData, Int64), "00") & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString), "dd/MM/yyyy")
                    Case 4
                        objRetorno = Microsoft.VisualBasic.Format(Convert.ToDateTime(Convert.ToString(Mid(astrData, 1, 2)) & "/" & Convert.ToString(Mid(astrData, 3, 2)) & "/" & Date.Now.Year.ToString), "dd/MM/yyyy")
                    Case 6, 8
                        ' Six or eight digits are ddMM followed by a two- or four-digit year, e.g.
                        ' "150324" becomes "15/03/2024". Two-digit years are resolved by the
                        ' culture's calendar.
                        objRetorno = Microsoft.VisualBasic.Format(Convert.ToDateTime(Convert.ToString(Mid(astrData, 1, 2)) & "/" & Convert.ToString(Mid(astrData, 3, 2)) & "/" & Convert.ToString(Mid(astrData, 5))), "dd/MM/yyyy")
                    ' Any other length, such as an already-slashed "15/03/2024", is passed through
                    ' unchanged and only checked by IsDate below.
                    Case Else
                        objRetorno = astrData
                End Select

                If Len(objRetorno) > 0 Then
                    ' IsDate and Convert.ToDateTime follow the current culture, so the day-first
                    ' layout built above relies on a culture that reads dates day first.
                    If IsDate(objRetorno) = False Then
                        MessageBox.Show("Data inválida!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        objRetorno = String.Empty
                    End If
                End If
            End If

            Return objRetorno
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Works like FData but first removes slashes, and it turns six digits into a month/year rather
    ''' than a full date. Failures return Nothing and the same messages apply.
    ''' </summary>
    Public Function fdataBanco(ByVal astrdata As String) As String
        Dim lngIntTam As Integer
        Dim data As Object
        Dim objRetorno As String

        Try
            ' Stripping slashes lets "03/2024" arrive as "032024" and take the six-digit branch.
            astrdata = Replace(astrdata, "/", "")
            lngIntTam = Convert.ToInt32(Len(astrdata))
            ' And evaluates both sides, so empty input reaches CDbl(""), which throws, and the
            ' Catch returns Nothing.
            If lngIntTam = 1 And CDbl(Mid(astrdata, 1, 1)) = 0 Then

                MessageBox.Show("Data não pode ser ( 0 ) zero ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else

                Select Case lngIntTam
                    Case 1, 2
                        objRetorno = Microsoft.VisualBasic.Format(Convert.ToDateTime(Format(CType(astrdata, Int64), "00") & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString), "dd/MM/yyyy")
                    Case 4
                        objRetorno = Microsoft.VisualBasic.Format(Convert.ToDateTime(Convert.ToString(Mid(astrdata, 1, 2)) & "/" & Convert.ToString(Mid(astrdata, 3, 2)) & "/" & Date.Now.Year.ToString), "dd/MM/yyyy")
                    Case 6
                        ' Six digits are MMyyyy: "032024" is converted as "03/2024" and formatted
                        ' back as "03/2024".
                        objRetorno = Microsoft.VisualBasic.Format(Convert.ToDateTime(Convert.ToString(Mid(astrdata, 1, 2)) & "/" & Convert.ToString(Mid(astrdata, 3, 4))), "MM/yyyy")
                    Case Else
                        objRetorno = astrdata
                End Select

                If Len(objRetorno) > 0 Then
                    If IsDate(objRetorno) = False Then
                        MessageBox.Show("Data inválida!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        objRetorno = String.Empty
                    End If
                End If
            End If

            Return objRetorno
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Looks up a tariff code's description through Select_4. If several rows match, the last one's
    ''' DESCRI wins; if none match, the code itself is returned. An exception returns Nothing.
    ''' </summary>
    Public Function TarifaToDescri(ByVal astrCod As String) As String
        Dim result As String
        Dim rst
        Dim ent As New entidadeTarifa
        Dim rep As New repositorioTarifa

        Try
            ent.NUM = astrCod
            rst = rep.Select_4(ent)
            If rst.Count > 0 Then
                For Each objRetorno As entidadeTarifa In rst
                    result = objRetorno.DESCRI
                Next
            Else
                result = astrCod
            End If
            Return result
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Returns a tariff code's LIMITKWH as text, taken from the last matching row, or an empty
    ''' string when no row matches. An exception returns Nothing.
    ''' </summary>
    Public Function TarifaToLimitkWh(ByVal astrCod As String) As String
        Dim result As String
        Dim rst As Object
        Dim ent As New entidadeTarifa
        Dim rep As New repositorioTarifa

        Try
            ent.NUM = astrCod
            rst = rep.Select_4(ent)
            If rst.Count > 0 Then
                For Each objRetorno As entidadeTarifa In rst
                    result = objRetorno.LIMITKWH
                Next
            Else
                result = String.Empty
            End If
            Return result
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Returns the user's name for an id: an empty string for id 0, and "" when NOME is DBNull.
    ''' When no row matches, or an exception occurs, the result is Nothing.
    ''' </summary>
    Public Function BuscaNomeUsuario(ByVal alngIdUsuario As Long) As String
        Dim astrRet As String
        Dim rst
        Dim ent As New entidadeUsuario
        Dim rep As New repositorioUsuario

        Try
            If alngIdUsuario = 0 Then
                astrRet = String.Empty
            Else
                ent.ID = alngIdUsuario
                rst = rep.Select_1(ent)
                If rst.Count > 0 Then
                    For Each objRetorno As entidadeUsuario In rst
                        astrRet = IIf((IsDBNull(objRetorno.NOME)), "", objRetorno.NOME)
                    Next
                End If
            End If

            BuscaNomeUsuario = astrRet
        Catch ex As Exception
        End Try
    End Function

End Module
