' Computes the provisional-discount adjustments for one account in the billing month typed in
' txtMesAno, adding them to the invoice being assembled on the form. It reads every
' descontoprovisorio row for the zone, book and account in that month, newest reference month
' first. For each row it branches on the item code. It writes the demand or consumption figures
' back to the row, works out an amount from the row's percentage, and appends a line to
' grid_fatura. It then adjusts the running total and, for billing months before
' glngPortaria_Sef_344_2019, the ICMS base held in BaseICMS. Results leave through the ByRef
' arguments (vlrTotal, row_grid, adblDemFP, abaseICMSisenta) and the form-level grid_fatura,
' BaseICMS and Item_Fatura; the function itself returns 0.
Imports fatf.Util
Imports System.Data.OleDb
Imports GemBox.Spreadsheet
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmFatGrupoA
    Inherits Form

    '---------------------------------------------------------------------------------------
    ' Method : CobrarDescontoProvisorio
    ' Date   : 27/05/2024 10:30:31
    ' Purpose: Calcula os valores a serem cobrados a título de desconto provisório
    '---------------------------------------------------------------------------------------
    '
    Private Function CobrarDescontoProvisorio(
        astrZona As String,
        astrLivro As String,
        astrConta As String,
        alngConsId As Integer,
        alngUnidId As Integer,
        ByRef vlrTotal As Double,
        ByRef row_grid As Int16,
        aliq As Double,
        acoefTribIcms As Double,
        adblDemP As Double,
        ByRef adblDemFP As Double,
        adblDemLidaP As Double,
        ByRef adblDemLidaFP As Double,
        ByRef abaseICMSisenta As Double,
        adblConsumoP As Double,
        adblConsumoFP As Double,
        adblDemFP_Dif As Double,
        adblConsumoP_Q As Double,
        ldblDemandaContratadaForaPonta As Double,
        ByVal idblTarDemanda_fp As Double,
        ByVal adblDemP_Dif As Double
    ) As Double

        ' Every local here lives for the whole call, not for one loop pass. A value set while
        ' handling one row (for example dblDemCobrar or the demand figures filled by the lookup
        ' helpers) is still present when a later row or code branch reads it.
        Dim dblValor As Double
        Dim dblValor_Cobr As Double
        Dim dblTaxa_Negoc As Double
        Dim dblConsumo_P As Double
        Dim dblConsumo_P_Ant As Double
        Dim dblDemanda_P_Fat As Double
        Dim dblDemanda_FP_Fat As Double
        Dim dblConsumo_P_Fat As Double
        Dim dblConsumo_FP_Fat As Double
        Dim dblDemanda_FP_Ant As Double

        Dim dblDemanda_Base As Double
        Dim dblConsumo_Base As Double
        Dim intMesAno_Ref As Integer
        Dim strCodigo As String

        Dim strSQL As String
        Dim objRecordSet As DataTable
        Dim objRecordSetItens As DataTable

        ' One entity and one repository serve every statement in this method. Each query or update
        ' is run by putting its SQL text in QUERY_NAME and calling Consultar, so QUERY_NAME must
        ' be set again before each call.
        Dim objEntidade As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim objRepositorio As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Dim dblDemandaP_Lida As Double
        Dim dblDemandaFP_Lida As Double
        Dim dblLimiteP As Double
        Dim dblDemCobrar As Double
        Dim dblIcmsCobrar As Double
        Dim dblDemanda_FP_Mes As Double
        Dim strSQLNegoc As String
        ' Filled only by BuscaDemandasDescProv and used only in the ponta branch that is not
        ' billed at the read demand.
        Dim dblTXDesc As Double

        Try

            ' The billing month is rebuilt as a yyyymm integer by putting the last four characters
            ' of txtMesAno before its first two. For example, "05/2024" gives "2024" & "05" =
            ' 202405. The text must therefore begin with a two-digit month and end with a
            ' four-digit year, or CInt throws.
            strSQL = ""
            strSQL = strSQL + "SELECT * "
            strSQL = strSQL + "  FROM `descontoprovisorio` "
            strSQL = strSQL + " WHERE `zona` = '" & astrZona & "' "
            strSQL = strSQL + "   AND `livro` = '" & astrLivro & "' "
            strSQL = strSQL + "   AND `conta` = '" & astrConta & "' "
            strSQL = strSQL + "   AND `mesano` = " & CInt(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) & " "
            ' Rows come back from the latest reference month down, so figures written or refilled
            ' while handling one reference are seen by the older ones processed after it.
            strSQL = strSQL + " ORDER BY `referencia` DESC "

            objEntidade.QUERY_NAME = strSQL

            objRecordSet = objRepositorio.Consultar(objEntidade)

            With objRecordSet
                If .Rows.Count <> 0 Then
                    For Each objDataRow As DataRow In .Rows

                        ' IIf evaluates both of its arguments, so every column named here must
                        ' exist in the result set even when it is null. A null code becomes "0",
                        ' which matches none of the branches, so that row adds nothing.
                        strCodigo = IIf(IsDBNull(objDataRow("codigo")), 0, objDataRow("codigo"))
                        intMesAno_Ref = IIf(IsDBNull(objDataRow("referencia")), 0, objDataRow("referencia"))
                        dblValor = IIf(IsDBNull(objDataRow("valor")), 0, objDataRow("valor"))
                        strSQLNegoc = IIf(IsDBNull(objDataRow("texto_ref")), "", objDataRow("texto_ref"))
                        ' Reset per row so that a code that matches no branch cannot carry the
                        ' previous row's amount into any output.
                        dblValor_Cobr = 0

                        If strCodigo = "0302010051" Then

                            '-------------------------------------------------------------------------
                            'DEMANDA CONTRATATADA (FORA DEMANDA RESERVADA) - COBRAR DEMANDA LIDA

                            If intMesAno_Ref <> CInt(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) Then
                                ' When the discount row refers to an earlier month, the ponta
                                ' demand is zeroed and GetDemandasLivre is asked for that month's
                                ' figures. adblDemP is ByVal, so the zero stays inside this call,
                                ' but it also stays in force for every later row in the loop.
                                adblDemP = 0

                                'BUSCA DEMANDAS DE PONTA E FORA PONTA
                                GetDemandasLivre(intMesAno_Ref, astrZona, astrLivro, astrConta, alngUnidId, adblDemFP, adblConsumoP, dblDemCobrar)
                            End If

                            ' Stores the demands actually used back on this exact row (matched by
                            ' month, reference and code). The Replace turns a comma decimal
                            ' separator, produced when the current culture formats a Double that
                            ' way, into the point the SQL text needs.
                            strSQL = ""
                            strSQL = strSQL + "UPDATE `descontoprovisorio` SET "
                            strSQL = strSQL + "       `demanda_p` = " & Replace(adblDemP, ",", ".")
                            strSQL = strSQL + "     , `demanda_fp` = " & Replace(adblDemFP + adblDemFP_Dif, ",", ".")
                            strSQL = strSQL + " WHERE `zona`       = '" & astrZona & "' "
                            strSQL = strSQL + "   AND `livro`      = '" & astrLivro & "' "
                            strSQL = strSQL + "   AND `conta`      = '" & astrConta & "' "
                            strSQL = strSQL + "   AND `mesano`     = " & CInt(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) & " "
                            strSQL = strSQL + "   AND `referencia` = " & intMesAno_Ref & " "
                            strSQL = strSQL + "   AND `codigo`     = '0302010051' "
                            objEntidade.QUERY_NAME = strSQL
                            ' Consultar is also used to run updates; its returned table is ignored
                            ' here.
                            objRepositorio.Consultar(objEntidade)

                            ' The amount is the sum of all four demand terms times the row's
                            ' percentage. For example, with ponta 100, fora ponta 200, both
                            ' differences 0 and valor 10, (300) × 10/100 = 30.00.
                            dblValor_Cobr = Truncate((adblDemP + adblDemFP + adblDemFP_Dif + adblDemP_Dif) * (dblValor / 100), 2)

                            If dblValor_Cobr > 0 Then

                                ' Grid rows are appended by raising Rows to one past the new index
                                ' and selecting it. Column 0 gets the output code, column 1 the
                                ' description, column 2 is left empty, column 3 the formatted
                                ' amount and column 4 a detail text.
                                row_grid = row_grid + 1
                                grid_fatura.Rows = row_grid + 1
                                grid_fatura.Row = row_grid

                                grid_fatura.Col = 0
                                grid_fatura.Text = "0302020051"

                                grid_fatura.Col = 1
                                ' Unless texto_ref supplies its own wording, the description shows
                                ' the demand (rounded to 2), the percentage and the billing
                                ' period. That period is taken from ilngAnoMes_Fat as yyyymm
                                ' turned into mm/yyyy; for example, 202405 becomes "05/2024".
                                grid_fatura.Text = Trim(codTodescri("0302020051")) & " ( " & IIf(strSQLNegoc = "", Arredondar(adblDemP + adblDemFP + adblDemFP_Dif, 2) _
                                    & " x " & Truncate(dblValor, 6) & "% - " & Strings.Right(ilngAnoMes_Fat, 2) & "/" & Strings.Left(ilngAnoMes_Fat, 4), strSQLNegoc) & ")"

                                grid_fatura.Col = 2
                                grid_fatura.Text = ""

                                grid_fatura.Col = 3
                                grid_fatura.Text = VB6.Format(dblValor_Cobr, "#,##0.00")

                                grid_fatura.Col = 4
                                grid_fatura.Text = " ( " & IIf(strSQLNegoc = "", Truncate(adblDemP + adblDemFP + adblDemFP_Dif, 5) _
                                    & " x " & dblValor & "% - " & Strings.Right(ilngAnoMes_Fat, 2) & "/" & Strings.Left(ilngAnoMes_Fat, 4), strSQLNegoc) & ")"

                                ' This branch only lowers the total; the amount is always positive
                                ' at this point.
                                vlrTotal = vlrTotal - dblValor_Cobr

                                '-------------------------------------------------------------------------
                                'CALCULA BASE ICMS ISENTA - PORTARIA 344/2019

                                If CInt(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) < glngPortaria_Sef_344_2019 Then

                                    ' When read demands exist, the amount is recomputed from them
                                    ' for the tax calculation only. The invoice line and vlrTotal
                                    ' above keep the value based on the billed demands.
                                    If adblDemLidaP + adblDemLidaFP > 0 Then
                                        dblValor_Cobr = Truncate((adblDemLidaP + adblDemLidaFP) * (dblValor / 100), 2)
                                    End If

                                    ' The amount is divided by acoefTribIcms before the tax is
                                    ' applied, so a coefficient of 0 would make this division fail
                                    ' or produce an infinite base.
                                    dblDemanda_Base = Truncate(dblValor_Cobr / acoefTribIcms, 2)

                                    If adblDemLidaP + adblDemLidaFP > 0 Then
                                        ' The exempt portion is the ICMS on the billed-demand
                                        ' amount minus the ICMS on the read-demand amount. It is
                                        ' added to abaseICMSisenta and recorded in Item_Fatura as
                                        ' an entry of the form code?value; using a decimal point.
                                        dblIcmsCobrar = Truncate((adblDemP + adblDemFP) * (dblValor / 100), 2)
                                        dblIcmsCobrar = Truncate(dblIcmsCobrar / acoefTribIcms, 2)
                                        dblIcmsCobrar = Arredondar(Calc_ICMS(dblIcmsCobrar, gstrEmpresa_UF, aliq, 5) - Calc_ICMS(dblDemanda_Base, gstrEmpresa_UF, aliq, 5), 2)

                                        abaseICMSisenta = abaseICMSisenta + dblIcmsCobrar

                                        Item_Fatura = Trim(Item_Fatura & "0302030021" & "?" & Replace(dblIcmsCobrar, ",", ".") & ";")
                                    End If

                                    ' The tax on the discount base is negated so that adding it to
                                    ' BaseICMS reduces that base.
                                    dblDemanda_Base = Calc_ICMS(dblDemanda_Base, gstrEmpresa_UF, aliq, 5) * (-1)

                                    BaseICMS = Arredondar(BaseICMS + dblDemanda_Base, 2)

                                End If

                            End If

                        End If

                        '-----------------------------------------------------------------------------
                        'CONSUMO ENERGIA ATIVA

                        If strCodigo = "0302010055" Then

                            ' Holds the row's percentage; the calculation below reads dblValor
                            ' directly.
                            dblConsumo_P = IIf(IsDBNull(objDataRow("valor")), 0, objDataRow("valor"))

                            ' Same month check as the demand branch: an earlier reference month
                            ' clears adblDemP for the rest of this call and asks GetDemandasLivre
                            ' for that month's figures.
                            If intMesAno_Ref <> CInt(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) Then
                                adblDemP = 0
                                GetDemandasLivre(intMesAno_Ref, astrZona, astrLivro, astrConta, alngUnidId, adblDemFP, adblConsumoP, dblDemCobrar)
                            End If

                            ' Persists the consumption figures used for this reference month on
                            ' the matching row, converting the decimal separator as in the demand
                            ' update.
                            strSQL = ""
                            strSQL = strSQL + "UPDATE `descontoprovisorio` "
                            strSQL = strSQL + "   SET consumo_p = " & Replace(adblConsumoP, ",", ".") & ", "
                            strSQL = strSQL + "       consumo_fp = " & Replace(adblConsumoFP, ",", ".") & " "
                            strSQL = strSQL + " WHERE zona       = '" & astrZona & "' "
                            strSQL = strSQL + "   AND livro      = '" & astrLivro & "' "
                            strSQL = strSQL + "   AND conta      = '" & astrConta & "' "
                            strSQL = strSQL + "   AND mesano     = " & CInt(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) & " "
                            strSQL = strSQL + "   AND referencia = " & intMesAno_Ref & " "
                            strSQL = strSQL + "   AND codigo     = '0302010055' "
                            objEntidade.QUERY_NAME = strSQL
                            objRepositorio.Consultar(objEntidade)

                            ' The amount is the quantity times the difference between the two
                            ' consumption tariffs, times the percentage. For example, 1000 × (0.30
                            ' − 0.50) × 10/100 = −20, which the next line turns into 20.
                            dblValor_Cobr = Truncate(adblConsumoP_Q * (idblTarConsumo_fp - idblTarConsumo_p) * (dblValor / 100), 2)

                            ' The tariff difference can be negative depending on which tariff is
                            ' higher, so the sign is dropped and the line is always a reduction.
                            If dblValor_Cobr < 0 Then dblValor_Cobr = dblValor_Cobr * (-1)

                            If dblValor_Cobr > 0 Then

                                row_grid = row_grid + 1
                                grid_fatura.Rows = row_grid + 1
                                grid_fatura.Row = row_grid

                                grid_fatura.Col = 0
                                grid_fatura.Text = "0302020055"

                                grid_fatura.Col = 1
                                ' The description computes the difference the other way round
                                ' (ponta minus fora ponta). With the numbers above this gives 1000
                                ' × 0.20 = 200, so the shown quantity is positive when the ponta
                                ' tariff is the higher one.
                                grid_fatura.Text = Trim(codTodescri("0302020055")) & " ( " & IIf(strSQLNegoc = "", Arredondar(adblConsumoP_Q * (idblTarConsumo_p - idblTarConsumo_fp), 2) _
                                    & " x " & Truncate(dblValor, 6) & "% - " & Strings.Right(ilngAnoMes_Fat, 2) & "/" & Strings.Left(ilngAnoMes_Fat, 4), strSQLNegoc) & ")"

                                grid_fatura.Col = 2
                                grid_fatura.Text = ""

                                grid_fatura.Col = 3
                                grid_fatura.Text = VB6.Format(dblValor_Cobr, "#,##0.00")

                                grid_fatura.Col = 4
                                grid_fatura.Text = " ( " & IIf(strSQLNegoc = "", Truncate(adblConsumoP_Q * (idblTarConsumo_p - idblTarConsumo_fp), 5) _
                                    & " x " & dblValor & "% - " & Strings.Right(ilngAnoMes_Fat, 2) & "/" & Strings.Left(ilngAnoMes_Fat, 4), strSQLNegoc) & ")"

                                ' Like the demand branch, this only subtracts from the total.
                                vlrTotal = vlrTotal - dblValor_Cobr

                                '------------------------------------------------------------------------------
                                'CALCULA BASE ICMS ISENTA - PORTARIA 344/2019

                                If CInt(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) < glngPortaria_Sef_344_2019 Then

                                    ' The ICMS base reduction follows the same pattern: divide by
                                    ' the tax coefficient, apply Calc_ICMS and negate before
                                    ' adding.
                                    dblConsumo_Base = Truncate(dblValor_Cobr / acoefTribIcms, 2)
                                    dblConsumo_Base = Calc_ICMS(dblConsumo_Base, gstrEmpresa_UF, aliq, 5) * (-1)

                                    BaseICMS = Arredondar(BaseICMS + dblConsumo_Base, 2)

                                End If

                            End If

                        End If

                        '-----------------------------------------------------------------------------
                        'COBERT. DEF. DEM. FORA PONTA

                        If strCodigo = "0302010052" Then

                            ' Reads the stored demand figures for this same code and reference
                            ' month. These items are processed independently of the outer row,
                            ' though they share dblValor from it.
                            strSQL = ""
                            strSQL = strSQL + "SELECT codigo, valor, demanda_p, demanda_fp, demanda_fp_ant  "
                            strSQL = strSQL + "  FROM `descontoprovisorio` "
                            strSQL = strSQL + " WHERE zona = """ & astrZona & """ "
                            strSQL = strSQL + "   AND livro = """ & astrLivro & """ "
                            strSQL = strSQL + "   AND conta = """ & astrConta & """ "
                            strSQL = strSQL + "   AND codigo = '0302010052' "
                            strSQL = strSQL + "   AND mesano     = " & CInt(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) & " "
                            strSQL = strSQL + "   AND referencia = " & intMesAno_Ref & " "
                            objEntidade.QUERY_NAME = strSQL
                            objRecordSetItens = objRepositorio.Consultar(objEntidade)

                            With objRecordSetItens
                                If .Rows.Count <> 0 Then
                                    For Each objDataRowItem As DataRow In .Rows

                                        dblTaxa_Negoc = IIf(IsDBNull(objDataRowItem("valor")), 0, objDataRowItem("valor"))
                                        dblDemanda_P_Fat = IIf(IsDBNull(objDataRowItem("demanda_p")), 0, objDataRowItem("demanda_p"))
                                        dblDemanda_FP_Fat = IIf(IsDBNull(objDataRowItem("demanda_fp")), 0, objDataRowItem("demanda_fp"))
                                        dblDemanda_FP_Ant = IIf(IsDBNull(objDataRowItem("demanda_fp_ant")), 0, objDataRowItem("demanda_fp_ant"))

                                        ' The stored demands are used as they are only when both
                                        ' are non-zero. Otherwise BuscaDemandasDescProv is asked
                                        ' to fill the demands, read demands, limit, discount rate
                                        ' and the dblDemCobrar flag.
                                        If dblDemanda_P_Fat = 0 Or dblDemanda_FP_Fat = 0 Then

                                            ' BUSCA DEMANDAS DE PONTA E FORA PONTA
                                            BuscaDemandasDescProv(astrZona, astrLivro, astrConta, alngConsId, alngUnidId, dblDemanda_P_Fat, dblDemanda_FP_Fat, intMesAno_Ref,
                                                                   dblDemanda_FP_Ant, dblDemandaP_Lida, dblDemandaFP_Lida, dblLimiteP, dblTXDesc, dblDemCobrar, dblDemanda_FP_Mes)
                                        End If

                                        ' With dblDemCobrar equal to 1, the previous-period value
                                        ' is taken as stored. For example, with demanda_fp_ant 50,
                                        ' read demand 400, limit 1.05 and rate 10, the result is
                                        ' 50 − 400 × 1.05 × 10/100 = 50 − 42 = 8. A zero outer
                                        ' percentage gives no amount.
                                        If dblDemCobrar = 1 Then
                                            If dblValor <> 0 Then
                                                dblValor_Cobr = Truncate(dblDemandaFP_Lida * dblLimiteP * dblTaxa_Negoc / 100, 2)
                                                dblValor_Cobr = Arredondar(dblDemanda_FP_Ant - dblValor_Cobr, 2)
                                            Else
                                                dblValor_Cobr = 0
                                            End If
                                        Else
                                            If dblValor <> 0 Then
                                                ' Otherwise the previous-period value is first
                                                ' recomputed as the billed plus monthly fora ponta
                                                ' demand times the outer percentage. The same
                                                ' subtraction then follows.
                                                dblDemanda_FP_Ant = Truncate((dblDemanda_FP_Fat + dblDemanda_FP_Mes) * dblValor / 100, 2)
                                                dblValor_Cobr = Truncate(dblDemandaFP_Lida * dblLimiteP * dblTaxa_Negoc / 100, 2)
                                                dblValor_Cobr = Arredondar(dblDemanda_FP_Ant - dblValor_Cobr, 2)
                                            Else
                                                dblValor_Cobr = 0
                                            End If
                                        End If

                                        ' The sign decides the output: a negative result becomes
                                        ' code 0302020053, shown as a positive amount, and a
                                        ' positive one becomes 0302020054. A result of exactly
                                        ' zero adds no grid row.
                                        If dblValor_Cobr < 0 Then

                                            row_grid = row_grid + 1
                                            grid_fatura.Rows = row_grid + 1
                                            grid_fatura.Row = row_grid

                                            grid_fatura.Col = 0
                                            grid_fatura.Text = "0302020053"

                                            grid_fatura.Col = 1
                                            If dblDemCobrar = 1 Then
                                                grid_fatura.Text = Trim(codTodescri("0302020053")) & " ( " & Truncate(dblValor, 6) & "% - " & Strings.Right(intMesAno_Ref, 2) & "/" & Strings.Left(intMesAno_Ref, 4) & ")"
                                            Else
                                                grid_fatura.Text = "COB.DEF.DEM.F.PONTA ( " & Truncate(dblValor, 6) & "% - " & Strings.Right(intMesAno_Ref, 2) & "/" & Strings.Left(intMesAno_Ref, 4) & ")"
                                            End If

                                            grid_fatura.Col = 3
                                            grid_fatura.Text = VB6.Format(dblValor_Cobr * (-1), "#,##0.00")
                                            grid_fatura.Col = 4
                                            grid_fatura.Text = " ( " & Truncate(dblValor, 5) & "% - " & Strings.Right(intMesAno_Ref, 2) & "/" & Strings.Left(intMesAno_Ref, 4) & ")"

                                        ElseIf dblValor_Cobr > 0 Then

                                            row_grid = row_grid + 1
                                            grid_fatura.Rows = row_grid + 1
                                            grid_fatura.Row = row_grid

                                            grid_fatura.Col = 0
                                            grid_fatura.Text = "0302020054"

                                            grid_fatura.Col = 1
                                            If dblDemCobrar = 1 Then
                                                grid_fatura.Text = Trim(codTodescri("0302020054")) & " ( " & Truncate(dblValor, 6) & "% - " & Strings.Right(intMesAno_Ref, 2) & "/" & Strings.Left(intMesAno_Ref, 4) & ")"
                                            Else
                                                grid_fatura.Text = "COB.DEF.DEM.F.PONTA(" & Truncate(dblValor, 6) & "% - " & Strings.Right(intMesAno_Ref, 2) & "/" & Strings.Left(intMesAno_Ref, 4) & ")"
                                            End If

                                            grid_fatura.Col = 3
                                            grid_fatura.Text = VB6.Format(dblValor_Cobr, "#,##0.00")
                                            grid_fatura.Col = 4
                                            grid_fatura.Text = " ( " & Truncate(dblValor, 5) & "% - " & Strings.Right(intMesAno_Ref, 2) & "/" & Strings.Left(intMesAno_Ref, 4) & ")"

                                        End If
                                        ' Column 2 of the currently selected grid row is cleared
                                        ' after either kind of line is added.
                                        grid_fatura.Col = 2
                                        grid_fatura.Text = ""

                                        ' Here the signed amount is added, so a negative result
                                        ' lowers the total and a positive one raises it, unlike
                                        ' the two branches above.
                                        vlrTotal = vlrTotal + dblValor_Cobr

                                        If CInt(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) < glngPortaria_Sef_344_2019 Then

                                            ' The tax is computed on the absolute value and the
                                            ' sign is restored afterwards, so BaseICMS moves in
                                            ' the same direction as the amount.
                                            dblConsumo_Base = Truncate(IIf(dblValor_Cobr < 0, dblValor_Cobr * (-1), dblValor_Cobr) / acoefTribIcms, 2)

                                            dblConsumo_Base = Calc_ICMS(dblConsumo_Base, gstrEmpresa_UF, aliq, 5)

                                            If dblValor_Cobr < 0 Then dblConsumo_Base = dblConsumo_Base * (-1)

                                            BaseICMS = Arredondar(BaseICMS + dblConsumo_Base, 2)

                                        End If

                                    Next
                                End If
                            End With

                        End If

                        '-----------------------------------------------------------------------------
                        'COBERT. DEF. DEM. PONTA

                        If strCodigo = "0302010056" Then

                            ' For this code the demand lookup runs every time, before the row is
                            ' read. This is the branch that supplies dblDemCobrar, the read ponta
                            ' demand and dblTXDesc for the calculation below.
                            BuscaDemandasDescProv(astrZona, astrLivro, astrConta, alngConsId, alngUnidId, dblDemanda_P_Fat, dblDemanda_FP_Fat, intMesAno_Ref,
                                     dblDemanda_FP_Ant, dblDemandaP_Lida, dblDemandaFP_Lida, dblLimiteP, dblTXDesc, dblDemCobrar, dblDemanda_FP_Mes)

                            strSQL = ""
                            strSQL = strSQL + "Select codigo, valor, consumo_p, consumo_fp, consumo_p_ant "
                            strSQL = strSQL + "  FROM `descontoprovisorio` "
                            strSQL = strSQL + " WHERE zona = """ & astrZona & """ "
                            strSQL = strSQL + "   And livro = """ & astrLivro & """ "
                            strSQL = strSQL + "   And conta = """ & astrConta & """ "
                            strSQL = strSQL + "   And codigo = '0302010056' "
                            strSQL = strSQL + "   AND mesano     = " & CInt(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) & " "
                            strSQL = strSQL + "   AND referencia = " & intMesAno_Ref & " "
                            objEntidade.QUERY_NAME = strSQL
                            objRecordSetItens = objRepositorio.Consultar(objEntidade)

                            With objRecordSetItens
                                If .Rows.Count <> 0 Then
                                    For Each objDataRowItem As DataRow In .Rows

                                        dblTaxa_Negoc = IIf(IsDBNull(objDataRowItem("valor")), 0, objDataRowItem("valor"))
                                        dblConsumo_P_Fat = IIf(IsDBNull(objDataRowItem("consumo_p")), 0, objDataRowItem("consumo_p"))
                                        dblConsumo_FP_Fat = IIf(IsDBNull(objDataRowItem("consumo_fp")), 0, objDataRowItem("consumo_fp"))
                                        dblConsumo_P_Ant = IIf(IsDBNull(objDataRowItem("consumo_p_ant")), 0, objDataRowItem("consumo_p_ant"))

                                        ' Stored consumption is used only when both values are
                                        ' non-zero; otherwise BuscaEnergiaDescProv is asked to
                                        ' supply them along with the previous-period consumption.
                                        If dblConsumo_P_Fat = 0 Or dblConsumo_FP_Fat = 0 Then

                                            BuscaEnergiaDescProv(astrZona, astrLivro, astrConta, alngConsId, alngUnidId, dblConsumo_P_Fat, dblConsumo_FP_Fat, intMesAno_Ref, dblConsumo_P_Ant)

                                        End If
                                        ' The fora ponta consumption is cleared after the lookup
                                        ' and is not used in the amount below.
                                        dblConsumo_FP_Fat = 0

                                        ' When dblDemCobrar is 1, the amount is the previous ponta
                                        ' consumption minus the billed ponta consumption times the
                                        ' item rate. For example, with 80 stored and 500 × 10/100
                                        ' = 50, the amount is 30.
                                        If dblDemCobrar = 1 Then

                                            If dblValor <> 0 Then
                                                dblValor_Cobr = Truncate(dblConsumo_P_Fat * dblTaxa_Negoc / 100, 2)
                                                dblValor_Cobr = Arredondar(dblConsumo_P_Ant - dblValor_Cobr, 2)
                                            Else
                                                dblValor_Cobr = 0
                                            End If
                                        Else
                                            ' In the other case the amount is based on demand: the
                                            ' billed ponta demand times the outer percentage,
                                            ' minus the read ponta demand times dblTXDesc times
                                            ' the item rate. dblDemanda_FP_Ant is reused to hold
                                            ' the first term, and there is no zero-percentage
                                            ' shortcut on this path.
                                            dblDemanda_FP_Ant = Truncate((dblDemanda_P_Fat * dblValor / 100), 2)
                                            dblValor_Cobr = Truncate((dblDemandaP_Lida * dblTXDesc) * dblTaxa_Negoc / 100, 2)
                                            dblValor_Cobr = Arredondar(dblDemanda_FP_Ant - dblValor_Cobr, 2)
                                        End If

                                        ' As in the fora ponta branch, a negative result is shown
                                        ' as a positive 0302020057 line and a positive result as
                                        ' 0302020058, and zero adds nothing.
                                        If dblValor_Cobr < 0 Then

                                            row_grid = row_grid + 1
                                            grid_fatura.Rows = row_grid + 1
                                            grid_fatura.Row = row_grid

                                            grid_fatura.Col = 0
                                            grid_fatura.Text = "0302020057"

                                            grid_fatura.Col = 1
                                            If dblDemCobrar = 1 Then
                                                grid_fatura.Text = Trim(codTodescri("0302020057")) & " ( " & Truncate(dblValor, 6) & "% - " & Strings.Right(intMesAno_Ref, 2) & "/" & Strings.Left(intMesAno_Ref, 4) & ")"
                                            Else
                                                grid_fatura.Text = "COB.DEF.DEM.PONTA ( " & Truncate(dblValor, 6) & "% - " & Strings.Right(intMesAno_Ref, 2) & "/" & Strings.Left(intMesAno_Ref, 4) & ")"
                                            End If

                                            grid_fatura.Col = 3
                                            grid_fatura.Text = VB6.Format(dblValor_Cobr * (-1), "#,##0.00")
                                            grid_fatura.Col = 4
                                            grid_fatura.Text = " ( " & Truncate(dblValor, 5) & "% - " & Strings.Right(intMesAno_Ref, 2) & "/" & Strings.Left(intMesAno_Ref, 4) & ")"

                                        ElseIf dblValor_Cobr > 0 Then

                                            row_grid = row_grid + 1
                                            grid_fatura.Rows = row_grid + 1
                                            grid_fatura.Row = row_grid

                                            grid_fatura.Col = 0
                                            grid_fatura.Text = "0302020058"

                                            grid_fatura.Col = 1
                                            If dblDemCobrar = 1 Then
                                                grid_fatura.Text = Trim(codTodescri("0302020058")) & " ( " & Truncate(dblValor, 6) & "% - " & Strings.Right(intMesAno_Ref, 2) & "/" & Strings.Left(intMesAno_Ref, 4) & ")"
                                            Else
                                                grid_fatura.Text = "COB.DEF.DEM.PONTA ( " & Truncate(dblValor, 6) & "% - " & Strings.Right(intMesAno_Ref, 2) & "/" & Strings.Left(intMesAno_Ref, 4) & ")"
                                            End If

                                            grid_fatura.Col = 3
                                            grid_fatura.Text = VB6.Format(dblValor_Cobr, "#,##0.00")
                                            grid_fatura.Col = 4
                                            grid_fatura.Text = " ( " & Truncate(dblValor, 5) & "% - " & Strings.Right(intMesAno_Ref, 2) & "/" & Strings.Left(intMesAno_Ref, 4) & ")"

                                        End If
                                        grid_fatura.Col = 2
                                        grid_fatura.Text = ""

                                        ' The signed amount feeds vlrTotal, and the same
                                        ' absolute-value tax step adjusts BaseICMS for months
                                        ' before the cutoff.
                                        vlrTotal = vlrTotal + dblValor_Cobr

                                        If CInt(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) < glngPortaria_Sef_344_2019 Then

                                            dblConsumo_Base = Truncate(IIf(dblValor_Cobr < 0, dblValor_Cobr * (-1), dblValor_Cobr) / acoefTribIcms, 2)

                                            dblConsumo_Base = Calc_ICMS(dblConsumo_Base, gstrEmpresa_UF, aliq, 5)

                                            If dblValor_Cobr < 0 Then dblConsumo_Base = dblConsumo_Base * (-1)

                                            BaseICMS = Arredondar(BaseICMS + dblConsumo_Base, 2)

                                        End If

                                    Next
                                End If
                            End With

                        End If

                    Next

                End If

            End With

            ' The return value carries no result; callers read the ByRef arguments and the
            ' form-level grid and totals instead.
            CobrarDescontoProvisorio = 0

        Catch ex As Exception
            ' The exception is rethrown with its original stack, so any rows already added to the
            ' grid and updates already run stay in place for the caller to deal with.
            Throw
        End Try

    End Function

End Class
