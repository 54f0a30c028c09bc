' Computes two kinds of charge from the newest applicable row of the `cip` table and grosses up a
' tax base by a rate. The two lookup functions share a pattern: they build a SQL string, run it
' through repositorioAtualizaBancoDados.Consultar, and read the tipo, valor and range columns of
' the single returned row. Each then applies a percentage ("P") or a fixed value ("F"). The
' lookups depend on form and global state: the reading date in txtDt_Leit_Atual,
' gstrEmpresa_Sigla, and for one company code gdblUfita and gdblUfir. Calc_ICMS uses no database
' or form state.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmFatGrupoA
    Inherits System.Windows.Forms.Form

#Region "Calcular ICMS"
    ''' <summary>
    ''' Returns the charge for conventional billing, keyed by city, class and consumption. Only
    ''' adblConsumo and astrTpFaixa affect the amount once the row is found.
    ''' </summary>
    Private Function Calc_ILUM(ByVal aintIdCidade As Short, _
                               ByVal astrClasse As String, _
                               ByVal adblConsumo As Double, _
                               ByVal adblDemanda As Double, _
                               ByVal adblUltrap As Double, _
                               ByVal astrTpFaixa As String _
                               ) As Double

        Dim strSQL As String
        Dim strTipo_Vlr As String
        Dim dblValor_CIP As Double
        Dim dblVlr_IlumPub As Double
        Dim uf As String

        Dim intFaixa_Ini As Integer
        Dim intFaixa_Fim As Integer

        Dim dt_CIP As DataTable

        ' The entity only carries the SQL text in QUERY_NAME; the repository executes it and
        ' returns a DataTable.
        Dim entidadeAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorioAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

        Try
            ' Stays 0 when no row matches or when tipo is neither "P" nor "F".
            dblVlr_IlumPub = 0

            strSQL = ""
            strSQL = strSQL & "SELECT * "
            strSQL = strSQL & "  FROM `cip` "
            strSQL = strSQL & " WHERE cidade = " & aintIdCidade & " "
            ' Classes starting with 6 match on their first two characters, all others on the first
            ' one, so "61" looks up classe 61 and "23" looks up classe 2.
            strSQL = strSQL & "   AND classe = " & Mid(Trim(astrClasse), 1, IIf(Strings.Left(astrClasse, 1) = 6, 2, 1)) & " "
            ' CStr follows the machine locale, so a decimal comma is turned into the dot SQL
            ' expects, e.g. 150,5 becomes 150.5.
            strSQL = strSQL & "   AND " & Replace(CStr(adblConsumo), ",", ".") & " BETWEEN faixa_ini AND faixa_fim "
            ' Only rows in effect on or before the current reading date qualify; a non-date text
            ' in the box raises an exception that reaches the caller.
            strSQL = strSQL & "   AND data <= '" & VB6.Format(CDate(txtDt_Leit_Atual.Text), "yyyy-MM-dd") & "' "
            ' Newest date first plus LIMIT 0, 1 keeps just the latest matching row, so the loop
            ' runs at most once.
            strSQL = strSQL & " ORDER BY data DESC "
            strSQL = strSQL & " LIMIT 0, 1 "

            entidadeAtualizaBancoDados.QUERY_NAME = strSQL

            dt_CIP = repositorioAtualizaBancoDados.Consultar(entidadeAtualizaBancoDados)

            If dt_CIP.Rows.Count <> 0 Then
                For Each dr As DataRow In dt_CIP.Rows
                    ' A null tipo becomes "N", which matches neither branch below and leaves the
                    ' charge at 0.
                    strTipo_Vlr = IIf(IsDBNull(dr("tipo")) = True, "N", dr("tipo"))
                    dblValor_CIP = IIf(IsDBNull(dr("valor")) = True, 0, dr("valor"))

                    intFaixa_Ini = IIf(IsDBNull(dr("faixa_ini")) = True, 0, dr("faixa_ini"))
                    intFaixa_Fim = IIf(IsDBNull(dr("faixa_fim")) = True, 0, dr("faixa_fim"))

                    ' With range type "T", a percentage applies to consumption capped at
                    ' faixa_fim: consumption 400, faixa_fim 300, valor 10 gives 300 * 0.10 = 30.
                    If UCase(strTipo_Vlr) = "P" And astrTpFaixa = "T" Then
                        If adblConsumo > intFaixa_Fim Then
                            dblVlr_IlumPub = intFaixa_Fim * (dblValor_CIP / 100)
                        Else
                            dblVlr_IlumPub = adblConsumo * (dblValor_CIP / 100)
                        End If
                    Else
                        If UCase(strTipo_Vlr) = "P" Then
                            ' Percentage of the consumption itself: 250 with valor 5 gives 12.5.
                            dblVlr_IlumPub = adblConsumo * (dblValor_CIP / 100)
                        Else
                            If UCase(strTipo_Vlr) = "F" Then
                                dblVlr_IlumPub = dblValor_CIP
                            End If
                        End If
                    End If
                Next
            End If

            ' Rounded to 2 decimals. Any exception is passed on to the caller.
            Calc_ILUM = Arredondar(dblVlr_IlumPub, 2)
        Catch ex As Exception
            Throw
        Finally
        End Try
    End Function

    'calcular ilum. horário
    Private Function Calc_ILUM_Horo(ByVal aintIdCidade As Short, _
                                    ByVal astrClasse As String, _
                                    ByVal adblConsumoPonta As Double, _
                                    ByVal adblConsumoFponta As Double, _
                                    ByVal adblDemandaPonta As Double, _
                                    ByVal adblDemandaFponta As Double, _
                                    ByVal adblUltrapPonta As Double, _
                                    ByVal adblUltrapFponta As Double, _
                                    ByVal astrTpFaixa As String, _
                                    ByVal adblTarConsumo_p As Double, _
                                    ByVal adblTarConsumo_fp As Double) As Double

        Dim strSQL As String
        Dim strTipo_Vlr As String
        Dim dblValor_CIP As Double
        Dim dblVlr_IlumPub As Double
        Dim dblConsumo_tt As Double
        Dim uf As String
        Dim intFaixa_Ini As Integer
        Dim intFaixa_Fim As Integer
        Dim intUFIR As Short
        Dim indUFIT As Integer
        Dim dblValorUfir As Double

        Dim dt_CIP As DataTable

        Dim entidadeAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorioAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

        Try
            ' Peak and off-peak consumption are summed for the range lookup and the "T" cap; the
            ' percentage itself is applied per period with each tariff.
            dblConsumo_tt = adblConsumoPonta + adblConsumoFponta

            ' For this one company code the lookup ignores consumption range and date, filtering
            ' by city only, and by class only for city 6891, where one character of the class is
            ' used.
            If gstrEmpresa_Sigla = "PRIBENIA" Then
                strSQL = ""
                strSQL = strSQL & "SELECT * "
                strSQL = strSQL & "  FROM `cip` "
                strSQL = strSQL & " WHERE cidade = " & aintIdCidade & " "
                If aintIdCidade = 6891 Then
                    strSQL = strSQL & "   AND classe = " & Mid(Trim(astrClasse), 1, IIf(Strings.Left(astrClasse, 1) = 6, 1, 1)) & " "
                End If
                strSQL = strSQL & " ORDER BY data DESC "
                strSQL = strSQL & " LIMIT 0, 1 "
            Else
                strSQL = ""
                strSQL = strSQL & "SELECT * "
                strSQL = strSQL & "  FROM `cip` "
                strSQL = strSQL & " WHERE cidade = " & aintIdCidade & " "
                strSQL = strSQL & "   AND classe = " & Mid(Trim(astrClasse), 1, IIf(Strings.Left(astrClasse, 1) = 6, 2, 1)) & " "
                ' Other companies use the same filters as Calc_ILUM, but matched against total
                ' consumption.
                strSQL = strSQL & "   AND " & Replace(CStr(dblConsumo_tt), ",", ".") & " BETWEEN faixa_ini AND faixa_fim "
                strSQL = strSQL & "   AND data <= '" & VB6.Format(CDate(txtDt_Leit_Atual.Text), "yyyy-MM-dd") & "' "
                strSQL = strSQL & " ORDER BY data DESC "
                strSQL = strSQL & " LIMIT 0, 1 "
            End If

            entidadeAtualizaBancoDados.QUERY_NAME = strSQL

            dt_CIP = repositorioAtualizaBancoDados.Consultar(entidadeAtualizaBancoDados)

            If dt_CIP.Rows.Count <> 0 Then
                For Each dr As DataRow In dt_CIP.Rows
                    strTipo_Vlr = IIf(IsDBNull(dr("tipo")) = True, "N", dr("tipo"))
                    dblValor_CIP = IIf(IsDBNull(dr("valor")) = True, 0, dr("valor"))

                    intFaixa_Ini = IIf(IsDBNull(dr("faixa_ini")) = True, 0, dr("faixa_ini"))
                    intFaixa_Fim = IIf(IsDBNull(dr("faixa_fim")) = True, 0, dr("faixa_fim"))

                    If UCase(strTipo_Vlr) = "P" And astrTpFaixa = "T" Then
                        ' When the capped branch is taken, faixa_fim times the percentage is used
                        ' with no tariff.
                        If dblConsumo_tt > intFaixa_Fim Then
                            dblVlr_IlumPub = intFaixa_Fim * (dblValor_CIP / 100)
                        Else
                            dblVlr_IlumPub = adblConsumoPonta * adblTarConsumo_p * dblValor_CIP / 100
                            dblVlr_IlumPub = dblVlr_IlumPub + (adblConsumoFponta * adblTarConsumo_fp * dblValor_CIP / 100)
                        End If
                    Else
                        If UCase(strTipo_Vlr) = "P" Then
                            ' Example: peak 100 at tariff 0.5 and off-peak 400 at tariff 0.3 with
                            ' valor 10 give 5 + 12 = 17.
                            dblVlr_IlumPub = adblConsumoPonta * adblTarConsumo_p * dblValor_CIP / 100
                            dblVlr_IlumPub = dblVlr_IlumPub + (adblConsumoFponta * adblTarConsumo_fp * dblValor_CIP / 100)
                        ElseIf UCase(strTipo_Vlr) = "F" Then
                            ' For this company code a fixed value is scaled by gdblUfita or
                            ' gdblUfir depending on the city; any other city keeps the charge at
                            ' 0.
                            If gstrEmpresa_Sigla = "PRIBENIA" Then
                                If aintIdCidade = 6957 Then
                                    dblVlr_IlumPub = dblValor_CIP * gdblUfita
                                ElseIf aintIdCidade = 6891 Then
                                    dblVlr_IlumPub = dblValor_CIP * gdblUfir
                                End If
                            Else
                                dblVlr_IlumPub = dblValor_CIP
                            End If
                        End If
                    End If
                Next
            End If

            Calc_ILUM_Horo = Arredondar(dblVlr_IlumPub, 2)
        Catch ex As Exception
            Throw
        Finally
        End Try
    End Function


    ''' <summary>
    ''' Grosses up the base for GO, RS and SC by dividing by (1 - aliq1/100); any other state
    ''' returns the base unchanged apart from truncation, and base is not modified.
    ''' </summary>
    Private Function Calc_ICMS(ByRef base As Double, ByRef estado As String, ByRef aliq1 As Double, ByRef aliq2 As Double) As Double
        Try
            Dim dblBase As Double

            dblBase = base

            If estado = "GO" Then
                ' Example: base 100 with aliq1 17 gives 100 / 0.83 = 120.4819...
                dblBase = dblBase / (1 - (aliq1 / 100))
            ElseIf estado = "RS" Then
                dblBase = dblBase / (1 - (aliq1 / 100))
            ElseIf estado = "SC" Then
                dblBase = dblBase / (1 - (aliq1 / 100))
            End If

            ' Truncated rather than rounded to two decimals, so 120.4819 becomes 120.48.
            Return Truncate(dblBase, 2)
        Catch ex As Exception
        End Try
    End Function
#End Region

End Class
