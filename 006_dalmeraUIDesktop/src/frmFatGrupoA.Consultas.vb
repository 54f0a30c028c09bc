' Reads and writes billing data through one pattern: each method builds SQL text, stores it in
' QUERY_NAME of an entidadeAtualizaBancoDados and passes it to
' repositorioAtualizaBancoDados.Consultar, which returns a DataTable and is also used for UPDATE
' and DELETE statements. The methods depend on form state set elsewhere, such as the billing date
' and month/year text boxes, ilngAnoMes_Fat, idblConsId, idblUnidId, istrInsEst and grid_fatura,
' so those must be filled before they are called. The work covers picking an ICMS rate by state,
' class and consumption, and rounding an invoice total with a carried correction factor. It also
' covers removing fine and interest rows named in the service items, and checking for an existing
' invoice for the current month.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports dalmera.Util
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmFatGrupoA
    Inherits System.Windows.Forms.Form

#Region "declarações"


#End Region

    ''' <summary>
    ''' Returns the ICMS rate for the state, consumer class and consumption. The rows come in
    ''' ascending order of datanova and then num, and every row whose rule matches overwrites the
    ''' result. The last matching row therefore wins, usually the latest effective one. If no row
    ''' matches, the function returns 0. The ByRef arguments are only read.
    ''' </summary>
    Private Function Busca_Aliquota_ICMS(ByRef astrUf As String,
                                             ByRef adblConsumo As Double,
                                             ByRef astrClasse As String) As Double

        Dim lstrNum_ICMS As String
        Dim ldblLimitKwh_ICMS As Double
        Dim ldblValor_ICMS As Double

        Dim res_sql As String

        Dim rst As DataTable
        Dim atualizaCodBanco As New entidadeAtualizaBancoDados
        Dim repositorioCodigos As New repositorioAtualizaBancoDados
        Try
            res_sql = ""
            res_sql = res_sql & "  SELECT `codigos`.`num`, "
            res_sql = res_sql & "         `codigos`.`limitkwh`, "
            res_sql = res_sql & "         `codigos`.`valor` "
            res_sql = res_sql & "    FROM `codigos` "
            ' Only codes that took effect on or before the billing date typed on the form are
            ' considered. The date text is reformatted to yyyy-MM-dd for the SQL comparison.
            res_sql = res_sql & "   WHERE `codigos`.`datanova` <= """ & VB6.Format(Me.txtDt_Faturamento.Text, "yyyy-MM-dd") & """ "

            ' The prefix is "40", then the state code, then "A". With a two-letter state this is
            ' exactly the five characters that LEFT compares.
            res_sql = res_sql & "     AND LEFT(`codigos`.`num`, 5)=""40" & astrUf & "A"""
            res_sql = res_sql & "ORDER BY `codigos`.`datanova` ASC, `codigos`.`num` ASC"

            atualizaCodBanco.QUERY_NAME = res_sql
            rst = repositorioCodigos.Consultar(atualizaCodBanco)

            If rst.Rows.Count <> 0 Then
                For Each row As DataRow In rst.Rows
                    lstrNum_ICMS = IIf(IsDBNull(row("num")) = True, "", row("num"))
                    ' A null limit becomes 9999999, so the consumption checks below pass for
                    ' almost any value.
                    ldblLimitKwh_ICMS = IIf(IsDBNull(row("limitkwh")) = True, 9999999, row("limitkwh"))
                    ' A null rate becomes 0. Commas become dots because Val only reads a dot as
                    ' the decimal separator, so "12,5" gives 12.5 and not 12.
                    ldblValor_ICMS = Val(Replace(IIf(IsDBNull(row("valor")) = True, 0, row("valor")), ",", "."))

                    ' For a class starting with "5", codes A00001 and A00012 apply. In RS they
                    ' apply at any consumption, and in other states only when consumption is
                    ' within the row's kWh limit.
                    If lstrNum_ICMS = "40" & astrUf & "A00001" Or lstrNum_ICMS = "40" & astrUf & "A00012" Then
                        'Aliquota de ICMS Energia eletrica Grupo A Rural ou Agropecuario 0,00%- r$0,25/dia
                        If Mid(Trim(astrClasse), 1, 1) = "5" Then
                            If astrUf = "RS" Then
                                Busca_Aliquota_ICMS = ldblValor_ICMS
                            Else
                                If adblConsumo <= ldblLimitKwh_ICMS Then
                                    Busca_Aliquota_ICMS = ldblValor_ICMS
                                End If
                            End If
                        End If
                    ElseIf lstrNum_ICMS = "40" & astrUf & "A00009" Then
                        'Aliquota de ICMS Energia eltrica Grupo A Rural Red 00% (Terceiro 50kWh Iscento)
                        If Mid(Trim(astrClasse), 1, 1) = "5" Then
                            ' A00009 applies to class 5 only when istrInsEst holds text, and
                            ' A00010 only when it is blank. A class 5 consumer therefore gets at
                            ' most one of the two.
                            If Len(Trim(istrInsEst)) > 0 Then
                                Busca_Aliquota_ICMS = ldblValor_ICMS
                            End If
                        End If
                    ElseIf lstrNum_ICMS = "40" & astrUf & "A00010" Then
                        'Aliquota de ICMS Energia eltrica Grupo A Rural-Red 25% (23 A 33% kWh Isento)
                        If Mid(Trim(astrClasse), 1, 1) = "5" Then
                            If Len(Trim(istrInsEst)) < 1 Then
                                Busca_Aliquota_ICMS = ldblValor_ICMS
                            End If
                        End If
                        '1 - Residencial
                        '2 - Comercial
                        '3 - Industrial
                        '4 - Poder Publico
                        '5 - Rural - Iluminacao Publica
                        '6 - Servico Publico
                        '7 - Consumo Proprio

                    ElseIf lstrNum_ICMS = "40" & astrUf & "A00002" Then
                        ' Val of a non-digit first character is 0, so such a class also passes the
                        ' "below 4" test. Classes 7 and 8 qualify as well.
                        If Val(Mid(Trim(astrClasse), 1, 1)) < 4 Or Mid(Trim(astrClasse), 1, 1) = "8" Or Mid(Trim(astrClasse), 1, 1) = "7" Then
                            Busca_Aliquota_ICMS = ldblValor_ICMS
                        End If
                    ElseIf lstrNum_ICMS = "40" & astrUf & "A00003" Then
                        ' A00003 covers class 4 and the subclasses 61 and 63. Subclass 62 goes to
                        ' A00004 and 64 to A00007.
                        If Mid(Trim(astrClasse), 1, 1) = "4" Or Mid(Trim(astrClasse), 1, 2) = "61" Or Mid(Trim(astrClasse), 1, 2) = "63" Then
                            Busca_Aliquota_ICMS = ldblValor_ICMS
                        End If
                    ElseIf lstrNum_ICMS = "40" & astrUf & "A00004" Then
                        'Aliquota de ICMS Energia eletrica Grupo A Rural 30% Isento
                        If Mid(Trim(astrClasse), 1, 2) = "62" Then
                            Busca_Aliquota_ICMS = ldblValor_ICMS
                        End If
                    ElseIf lstrNum_ICMS = "40" & astrUf & "A00007" Then
                        'Aliquota de ICMS Energia eletrica Grupo A rural 100% Isento
                        If Mid(Trim(astrClasse), 1, 2) = "64" Then
                            Busca_Aliquota_ICMS = ldblValor_ICMS
                        End If
                    ElseIf lstrNum_ICMS = "40" & astrUf & "A00005" Or
                           lstrNum_ICMS = "40" & astrUf & "A00006" Or
                           lstrNum_ICMS = "40" & astrUf & "A00008" Then
                        'Aliquota de ICMS Energia eltrica Grupo A Rural-Red 25% (23 A 33% kWh Isento)
                        'Aliquota de ICMS Energia eltrica Grupo A Rural-Red 75%(Primeiro 33% kWh Isento)
                        If Mid(Trim(astrClasse), 1, 1) = "9" Then
                            ' When several of A00005, A00006 and A00008 have a limit at or above
                            ' the consumption, the last in row order wins. Example: limits 1000
                            ' and 5000 with consumption 800 leave the later row's rate.
                            If adblConsumo <= ldblLimitKwh_ICMS Then
                                Busca_Aliquota_ICMS = ldblValor_ICMS
                            End If
                        End If
                    ElseIf lstrNum_ICMS = "40" & astrUf & "A00011" Then
                        'Aliquota de ICMS Energia eltrica Grupo A Baixa Renda 100% do consumo 70%
                        If Mid(Trim(astrClasse), 1, 1) = "7" Then
                            ' Class 7 also matches A00002. Within the same datanova, A00011 sorts
                            ' after it, so its rate overwrites A00002's.
                            Busca_Aliquota_ICMS = ldblValor_ICMS
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns nmbco of the last row for the bank id, or "" when no row exists. An error leaves the
    ''' result as Nothing, because the Catch assigns nothing.
    ''' </summary>
    Private Function RetNmBanco(ByRef alngBco As Integer) As String
        Dim strsql As String
        Dim rst As DataTable
        Dim atualizaCodBanco As New entidadeAtualizaBancoDados
        Dim repositorioCodigos As New repositorioAtualizaBancoDados
        Try
            strsql = "SELECT * FROM  `bancos` where ban_id = " & alngBco & " "

            atualizaCodBanco.QUERY_NAME = strsql

            rst = repositorioCodigos.Consultar(atualizaCodBanco)


            If rst.Rows.Count <> 0 Then
                For Each row As DataRow In rst.Rows
                    RetNmBanco = row("nmbco")
                Next
            Else
                RetNmBanco = ""
            End If
        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Rounds valorTotal to a whole or half unit, using a stored correction factor to decide
    ''' whether to round up. It adds a grid line with the difference, returns the new total through
    ''' the ByRef argument and stores the updated factor.
    ''' </summary>
    Private Sub Arredondamento(ByRef valorTotal As Double, ByVal unid_id As Double)

        Dim strsql As String
        Dim FatorCorrecaoArred As Double
        Dim ValorCorrig As Double
        Dim ValorDif As Double
        Dim ld_ArredonModelo1 As Double

        Dim rst As DataTable
        Dim atualizaCodBanco As New entidadeAtualizaBancoDados
        Dim repositorioCodigos As New repositorioAtualizaBancoDados

        ' The cents are taken as the last two digits of the formatted total. For example, 123.37
        ' gives "37", which is 0.37.
        Try
            'VALOR DO ARREDONDAMENTO DO MODELO 1.
            ld_ArredonModelo1 = CDbl(Microsoft.VisualBasic.Right(VB6.Format(valorTotal, "#,##0.00"), 2)) / 100

            '***********************************************************************************
            'BUSCANDO SE FOI USADO ALGUM ARREDONDAMENTO E SOMANDO AO TOTAL
            '***********************************************************************************

            strsql = "SELECT arredonda FROM `uc_faturamento` WHERE unid_id = " & unid_id & " "

            atualizaCodBanco.QUERY_NAME = strsql

            rst = repositorioCodigos.Consultar(atualizaCodBanco)

            ' The factor comes from uc_faturamento.arredonda, and the last row wins. A null or
            ' blank value counts as 0.
            If rst.Rows.Count <> 0 Then
                For Each row As DataRow In rst.Rows
                    If IsDBNull(row("arredonda")) = True OrElse Trim(row("arredonda")) = "" Then
                        FatorCorrecaoArred = 0
                    Else
                        FatorCorrecaoArred = row("arredonda")
                    End If
                Next
            End If

            ' Cents of exactly 0 or 0.50 keep the total unchanged with a zero difference, and the
            ' factor read is written back as it is.
            If (ld_ArredonModelo1 <> 0.5) And (ld_ArredonModelo1 <> 0) Then
                If (ld_ArredonModelo1 > 0) And (ld_ArredonModelo1 < 0.5) Then
                    ' With no factor, cents below 0.50 are dropped. For 123.37 the total becomes
                    ' 123.00, the difference is -0.37 and the factor becomes (0 - 0.37) * -1 =
                    ' 0.37.
                    If FatorCorrecaoArred = 0 Then '01
                        ValorCorrig = valorTotal - ld_ArredonModelo1
                        ValorDif = ld_ArredonModelo1 * -1
                        FatorCorrecaoArred = (FatorCorrecaoArred + ValorDif) * -1
                    Else
                        ' With a factor at least as large as the gap up to 0.50, the total rounds
                        ' up and the factor is spent. For 123.37 with a factor of 0.20, the gap is
                        ' 0.13, the total becomes 123.50 and the factor becomes 0.07.
                        If VB6.Format(0.5 - ld_ArredonModelo1, "#,##0.00") <= FatorCorrecaoArred Then '02
                            ValorCorrig = valorTotal + (0.5 - ld_ArredonModelo1)
                            ValorDif = 0.5 - ld_ArredonModelo1
                            FatorCorrecaoArred = FatorCorrecaoArred - ValorDif
                        Else
                            '03
                            ValorCorrig = valorTotal - ld_ArredonModelo1
                            ' Rounding down adds the dropped cents to the factor. For 123.37 with
                            ' a factor of 0.10, the factor becomes 0.47.
                            ValorDif = ld_ArredonModelo1 * -1
                            FatorCorrecaoArred = FatorCorrecaoArred + (ValorDif * -1)
                        End If
                    End If
                ElseIf ld_ArredonModelo1 > 0.5 Then
                    ' With no factor, cents above 0.50 drop to .50. For 123.80 the total becomes
                    ' 123.50, the difference is -0.30 and the factor becomes 0.30.
                    If FatorCorrecaoArred = 0 Then '04
                        ValorCorrig = valorTotal - ld_ArredonModelo1 + 0.5
                        ValorDif = (ld_ArredonModelo1 - 0.5) * -1
                        FatorCorrecaoArred = (FatorCorrecaoArred + ValorDif) * -1
                    Else
                        ' If the factor covers the gap up to the next whole unit, the total rounds
                        ' up. For 123.80 with a factor of 0.25, the gap is 0.20, the total becomes
                        ' 124.00 and the factor becomes 0.05. Otherwise the total drops to .50 and
                        ' the factor grows by 0.30.
                        If VB6.Format(1 - ld_ArredonModelo1, "#,##0.00") <= FatorCorrecaoArred Then '05
                            ValorCorrig = valorTotal + (1 - ld_ArredonModelo1)
                            ValorDif = 1 - ld_ArredonModelo1
                            FatorCorrecaoArred = FatorCorrecaoArred - ValorDif
                        Else '06
                            ValorCorrig = valorTotal - ld_ArredonModelo1 + 0.5
                            ValorDif = (ld_ArredonModelo1 - 0.5) * -1
                            FatorCorrecaoArred = FatorCorrecaoArred + (ValorDif * -1)
                        End If
                    End If
                End If
            Else
                ValorCorrig = valorTotal
                ValorDif = 0
            End If

            ' A line with code 0302990041 and the signed difference is appended even when that
            ' difference is 0.
            grid_fatura.Rows = grid_fatura.Rows + 1
            grid_fatura.Row = grid_fatura.Rows - 1

            grid_fatura.Col = 0
            grid_fatura.Text = "0302990041"

            grid_fatura.Col = 1
            grid_fatura.Text = codTodescri("0302990041")

            grid_fatura.Col = 2
            grid_fatura.Text = ""

            grid_fatura.Col = 3
            grid_fatura.Text = VB6.Format(ValorDif, "#,##0.00")

            'Retorno o valor que foi calculado para a variável.
            valorTotal = ValorCorrig


            ' The new factor is saved in arredonda_ant, not in arredonda, which is the column read
            ' above. Commas become dots so the SQL gets a decimal point.
            strsql = "UPDATE `uc_faturamento` SET arredonda_ant = " & Replace(FatorCorrecaoArred, ",", ".") & " WHERE unid_id = " & unid_id & " "

            atualizaCodBanco.QUERY_NAME = strsql

            repositorioCodigos.Consultar(atualizaCodBanco)


        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Reads the service-item text of the non-complementary nftransicao row for the form's
    ''' consumer, unit and month/year. For each entry with code 9080000061 in that text, it deletes
    ''' the non-exempt multajuros rows for this zone, book and account that match the referenced
    ''' month and, when present, the invoice number.
    ''' </summary>
    Private Sub VerDelMultaJuro(ByVal astrZona As String, ByVal astrLivro As String, _
                                   ByVal astrConta As String)

        Dim strsql As String
        Dim lstrItensServ As String
        Dim lintPos1 As Short
        Dim lintPos2 As Short
        Dim lintPos3 As Short
        Dim lintPos4 As Short

        Dim lstrDescricao As String
        Dim lstrMesAno As String
        Dim llngNumNf As Double
        Dim lstrMesAnoRef As String

        Dim rst10 As DataTable
        Dim rstMulta As DataTable
        Dim atualizaCodBanco As New entidadeAtualizaBancoDados
        Dim repositorioCodigos As New repositorioAtualizaBancoDados
        Dim row10 As DataRow

        Try
            ' The month/year text has backslashes and double quotes doubled before being placed
            ' inside the quoted SQL literal.
            strsql = "SELECT itensserv   FROM `nftransicao`  WHERE cons_id = " & idblConsId & "   AND unid_id = " & idblUnidId & "   AND mesano=""" & Replace(Replace(txtMesAno.Text, "\", "\\"), """", """""") & """   AND fatura_complementar =0 "

            atualizaCodBanco.QUERY_NAME = strsql

            rst10 = repositorioCodigos.Consultar(atualizaCodBanco)

            If rst10.Rows.Count <> 0 Then
                For Each row10 In rst10.Rows

                    lstrItensServ = IIf(IsDBNull(row10("itensserv")) = True, "", row10("itensserv"))

                    lintPos1 = 1
                    ' Each entry starts at the code 9080000061 and runs to the next ";".
                    lintPos1 = InStr(lintPos1, lstrItensServ, "9080000061")

                    If lintPos1 > 0 Then
                        Do While lintPos1 > 0 AndAlso lintPos1 <= Len(lstrItensServ)

                            lintPos1 = InStr(lintPos1, lstrItensServ, "9080000061")
                            If lintPos1 > 0 Then
                                ' If no ";" follows the code, lintPos2 is 0 and the Mid length
                                ' turns negative. The resulting error is absorbed by the empty
                                ' Catch, which ends the routine.
                                lintPos2 = InStr(lintPos1, lstrItensServ, ";")
                                lstrDescricao = Mid(lstrItensServ, lintPos1, lintPos2 - lintPos1 + 1)

                                lintPos3 = InStr(1, lstrDescricao, "$")
                                lintPos4 = InStr(1, lstrDescricao, ";")
                                ' The text between "$" and ";" is cleaned of "Fatura", "(  REF.
                                ' MÊS" and parentheses. Its last seven characters after trimming
                                ' are the reference month. What remains is read by Val as the
                                ' invoice number, which is 0 when no number is present.
                                lstrMesAno = Mid(lstrDescricao, lintPos3 + 1, lintPos4 - lintPos3 - 1)
                                lstrMesAno = Replace(Replace(Replace(Replace(Replace(lstrMesAno, "Fatura", ""), "(  REF. MÊS", ""), ")", ""), "(", ""), ")", "")

                                lstrMesAnoRef = Microsoft.VisualBasic.Right(Trim(lstrMesAno), 7)
                                lstrMesAno = Replace(lstrMesAno, lstrMesAnoRef, "")

                                llngNumNf = Val(lstrMesAno)

                                'Para verificar se existe multa ou Juros para fatura de referência
                                strsql = "SELECT * FROM `multajuros` " _
                                       & " WHERE zona = '" & astrZona & "'" _
                                       & "    AND livro = '" & astrLivro & "'" _
                                       & "    AND conta = '" & astrConta & "'" _
                                       & "    AND mesano = '" & lstrMesAnoRef & "'" _
                                       & "    AND isento = 0 "

                                ' The invoice-number filter is used only when a positive number
                                ' was found. Otherwise every non-exempt row for that month is
                                ' matched.
                                If llngNumNf > 0 Then
                                    strsql = strsql & "   AND numnf = " & llngNumNf
                                End If

                                atualizaCodBanco.QUERY_NAME = strsql

                                rstMulta = repositorioCodigos.Consultar(atualizaCodBanco)

                                If rstMulta.Rows.Count <> 0 Then

                                    For Each rowMulta As DataRow In rstMulta.Rows

                                        ' The DELETE repeats the SELECT's filter, so it removes
                                        ' every matching row at once.
                                        strsql = "DELETE FROM `multajuros` " _
                                               & " WHERE zona = '" & astrZona & "'" _
                                               & "    AND livro = '" & astrLivro & "'" _
                                               & "    AND conta = '" & astrConta & "'" _
                                               & "    AND mesano = '" & lstrMesAnoRef & "'" _
                                               & "    AND isento = 0 "

                                        If llngNumNf > 0 Then
                                            strsql = strsql & "   AND numnf = " & llngNumNf
                                        End If

                                        atualizaCodBanco.QUERY_NAME = strsql

                                        repositorioCodigos.Consultar(atualizaCodBanco)
                                    Next

                                End If

                                ' Scanning resumes just after the ";", so the next matching entry
                                ' is found on the following pass.
                                lintPos1 = lintPos2 + 1

                            End If

                        Loop
                    End If

                Next
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns True when a non-complementary group A row exists in nf for the unit, the form's
    ''' month/year and ilngAnoMes_Fat.
    ''' </summary>
    Private Function VerificaExisteArrecad(ByVal alngUnidId As Integer) As Boolean
        Dim res_sql As String
        Dim verifica As Boolean
        Dim rst As DataTable
        Dim atualizaCodBanco As New entidadeAtualizaBancoDados
        Dim repositorioCodigos As New repositorioAtualizaBancoDados
        Try
            verifica = False

            res_sql = ""
            res_sql += "SELECT numnf, mesano, mesano_ref, unid_id, grupo, cons_id, zona, livro, conta "
            res_sql += "  FROM `nf` "
            res_sql += " WHERE `mesano` = '" & txtMesAno.Text & "' "
            ' mesano_ref is the last four characters of the month/year text followed by the first
            ' two, so "05/2023" gives 202305. Non-numeric text makes CInt throw, and the error is
            ' rethrown.
            res_sql += "   AND `mesano_ref` = " & CInt(Microsoft.VisualBasic.Right(txtMesAno.Text, 4) & Microsoft.VisualBasic.Left(txtMesAno.Text, 2)) & " "
            res_sql += "   AND `anomes_fat` = " & ilngAnoMes_Fat & " "
            res_sql += "   AND `unid_id` = " & alngUnidId & " "
            res_sql += "   AND `grupo` = 'A' "
            res_sql += "   AND `fatura_complementar`=0 "
            res_sql += " LIMIT 0, 1 "
            atualizaCodBanco.QUERY_NAME = res_sql

            rst = repositorioCodigos.Consultar(atualizaCodBanco)

            If rst.Rows.Count <> 0 Then
                For Each row As DataRow In rst.Rows
                    verifica = rst.Rows.Count <> 0
                Next
            End If

            VerificaExisteArrecad = verifica
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Reads the same kind of row from nftransicao and returns its numnf, with nsu passed back
    ''' through adblNsu. Both are 0 when no row exists or a column is null, and both are reset
    ''' before the query so that no earlier value is returned.
    ''' </summary>
    Private Function BuscaNumeroFaturaTransicao(ByVal alngUnidId As Integer, Optional ByRef adblNsu As Double = 0) As Double
        Dim resp As Double

        Dim res_sql As String
        Dim rst As DataTable
        Dim atualizaCodBanco As New entidadeAtualizaBancoDados
        Dim repositorioCodigos As New repositorioAtualizaBancoDados
        Try
            resp = 0
            adblNsu = 0


            res_sql = ""
            res_sql += "SELECT `numnf`, `mesano`, `unid_id`, `grupo`, `mesano_ref`, `nsu` "
            res_sql += "  FROM `nftransicao` "
            res_sql += " WHERE `mesano` = '" & txtMesAno.Text & "' "
            res_sql += "   AND `mesano_ref` = " & CInt(Microsoft.VisualBasic.Right(txtMesAno.Text, 4) & Microsoft.VisualBasic.Left(txtMesAno.Text, 2)) & " "
            res_sql += "   AND `anomes_fat` = " & ilngAnoMes_Fat
            res_sql += "   AND `unid_id` = " & alngUnidId & " "
            res_sql += "   AND `grupo` = 'A' "
            res_sql += "   AND `fatura_complementar`=0 "
            res_sql += " LIMIT 0, 1 "
            atualizaCodBanco.QUERY_NAME = res_sql

            rst = repositorioCodigos.Consultar(atualizaCodBanco)


            If rst.Rows.Count <> 0 Then
                For Each row As DataRow In rst.Rows
                    resp = IIf(IsDBNull(row("numnf")) = True, 0, row("numnf"))
                    adblNsu = IIf(IsDBNull(row("nsu")) = True, 0, row("nsu"))
                Next
            Else
                resp = 0
                adblNsu = 0
            End If

            BuscaNumeroFaturaTransicao = resp
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
