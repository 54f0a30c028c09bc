' Builds the printed-report rows for group B into AUX_SAMP_NOVO_IMPRESSAOB in two passes, first
' for records with refaturado 0 and then for refaturado 1. In each pass it sums the source table
' per class and writes one row per class. Just before the first class whose order number is 30 or
' higher, it also writes two subtotal rows, "Total Bx.Renda" and "Total Residencial". Each class's
' figures are added into three buckets chosen by its order number, and the subtotals are read from
' those buckets. The source table name comes from the form field istrTabela, and query results
' land in the form's dt field.
Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmRelSampNovo
    Inherits System.Windows.Forms.Form

    Private Sub GeraImpressaoGrupoB()

        ' Pass value, 0 or 1, used both to filter the source on refaturado and as the
        ' REFATURAMENTO value of every row written in that pass.
        Dim intREF As Int16
        ' Order number of the current class, with null read as 0; it picks the bucket and decides
        ' when the subtotal rows are written.
        Dim intOrdem As Int16

        Dim strDsClasse As String
        Dim intColuna As Int16

        ' Hold one row's figures in this order: consumer count, kWh, kWh value, flag value,
        ' revenue, reverse kWh, reverse value, ICMS, PIS, COFINS; the subtotal rows reuse the same
        ' variables.
        Dim uconscls, utensc, uuconsc, ubandc, ufatsc, ufioc, utenra, icms, pis, cofins As Double

        ' Each accumulator has three slots: 0 for orders 11 to 29, 1 for order 10, and 2 for any
        ' other order.
        Dim ntotercbx(2) As Double
        Dim ntotrkwhbx(2) As Double
        Dim ntotvkwhbx(2) As Double
        Dim ntotvkwhbxBand(2) As Double
        Dim ntotvreceitabx(2) As Double
        Dim ntotvkreversobx(2) As Double
        Dim ntotvrevenseiabx(2) As Double
        Dim ntotvicmsbx(2) As Double
        Dim ntotvpisbx(2) As Double
        Dim ntotvcofinsbx(2) As Double


        ' Stays True until the subtotal rows are written, so they appear at most once per pass.
        Dim blnTotalBxRenda As Boolean

        Dim strSql As String

        Try

            '* acc atualizada para Field: Refaturamento ou não
            For intREF = 0 To 1
                ' Reset at the start of each pass so the refaturado 0 sums never reach the
                ' refaturado 1 subtotals.
                blnTotalBxRenda = True
                For intColuna = 0 To 2
                    ntotercbx(intColuna) = 0
                    ntotrkwhbx(intColuna) = 0
                    ntotvkwhbx(intColuna) = 0
                    ntotvkwhbxBand(intColuna) = 0
                    ntotvreceitabx(intColuna) = 0
                    ntotvkreversobx(intColuna) = 0
                    ntotvrevenseiabx(intColuna) = 0
                    ntotvicmsbx(intColuna) = 0
                    ntotvpisbx(intColuna) = 0
                    ntotvcofinsbx(intColuna) = 0

                Next intColuna

                Dim str As String = ""
                str &= "  SELECT " & vbCrLf
                str &= "        `ord_classe`, " & vbCrLf
                str &= "        `ds_classe`, " & vbCrLf
                ' Counts the class's rows whose qkwh_fat is not negative, while the other columns
                ' sum every row.
                str &= "        SUM(if(`qkwh_fat` < 0, 0, 1)) `ncons`, " & vbCrLf
                str &= "        SUM(`qkwh_fat`) `qkwh_fat`, " & vbCrLf
                str &= "        SUM(`vkwh_fat`) `vkwh_fat`, " & vbCrLf
                str &= "        SUM(`vkwh_fat_ban`) `vkwh_fat_ban`, " & vbCrLf
                str &= "        SUM(`receita_fp`) `vreceita`, " & vbCrLf
                str &= "        SUM(`qkwh_reverso`) `qkwh_reverso`, " & vbCrLf
                str &= "        SUM(`vkwh_reverso`) `vkwh_reverso`, " & vbCrLf
                str &= "        SUM(`icms`) `icms`, " & vbCrLf
                str &= "        SUM(`pis`) `pis`, " & vbCrLf
                str &= "        SUM(`cofins`) `cofins` " & vbCrLf
                str &= "    FROM " & istrTabela & " " & vbCrLf
                str &= "   WHERE `grupo` = 'B' " & vbCrLf
                str &= "     AND `refaturado` = " & intREF & " " & vbCrLf
                ' Records with usinas, irrigacao_aquicultura or tarifa_branca equal to 1 are left
                ' out of every sum below.
                str &= "     AND `usinas` <> 1 " & vbCrLf
                str &= "     AND `irrigacao_aquicultura` <> 1 " & vbCrLf
                str &= "     AND `tarifa_branca` <> 1 " & vbCrLf
                ' The ascending order on ord_classe is what the subtotal logic depends on. Every
                ' row of order 10 to 29 has already been added to the buckets when the first row
                ' of order 30 or more arrives.
                str &= "GROUP BY `ord_classe`, `ds_classe` " & vbCrLf
                str &= "ORDER BY `ord_classe` ASC, `ds_classe` ASC "

                objAtualizaBancoDados.QUERY_NAME = str
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                ' A pass with no matching rows writes nothing, not even the subtotal rows.
                If dt.Rows.Count > 0 Then
                    For Each reg As DataRow In dt.Rows
                        intOrdem = CShort(IIf(IsDBNull(reg.Item("ord_classe")), 0, reg.Item("ord_classe")))
                        ' Fires only on the first row with order 30 or more; if a pass has no such
                        ' row, neither subtotal row is written for it.
                        If (intOrdem >= 30) And blnTotalBxRenda = True Then
                            strDsClasse = "Total Bx.Renda"
                            ' These subtotal values go out before the current row's own figures and
                            ' class name are read into these variables.
                            uconscls = VB6.Format(ntotercbx(0), "###,###,###,##0")
                            utensc = VB6.Format(ntotrkwhbx(0), "#,###0.000")
                            uuconsc = VB6.Format(ntotvkwhbx(0), "#,##0.00")
                            ubandc = VB6.Format(ntotvkwhbxBand(0), "#,##0.00")
                            ufatsc = VB6.Format(ntotvreceitabx(0), "#,##0.00")
                            ufioc = VB6.Format(ntotvkreversobx(0), "#,###0.000")
                            utenra = VB6.Format(ntotvrevenseiabx(0), "#,##0.00")
                            icms = VB6.Format(ntotvicmsbx(0), "#,##0.00")
                            pis = VB6.Format(ntotvpisbx(0), "#,##0.00")
                            cofins = VB6.Format(ntotvcofinsbx(0), "#,##0.00")
                            ' The statement is built by concatenation. Only the class name has its
                            ' single quotes doubled, and each numeric value is wrapped in quotes
                            ' as text.
                            strSql = "INSERT INTO AUX_SAMP_NOVO_IMPRESSAOB SET "
                            strSql = strSql & "CLASSE = '" & Replace(strDsClasse, "'", "''") & "' ,"
                            strSql = strSql & "NCONS = '" & uconscls & "',"
                            strSql = strSql & "KWH = '" & utensc & "',"
                            strSql = strSql & "KWHRS = '" & uuconsc & "',"
                            strSql = strSql & "BANDEIRARS = '" & ubandc & "',"
                            strSql = strSql & "RECEITA = '" & ufatsc & "',"
                            strSql = strSql & "REVERSO = '" & ufioc & "',"
                            strSql = strSql & "REVRS = '" & utenra & "',"
                            strSql = strSql & "ICMS = '" & icms & "',"
                            strSql = strSql & "PIS = '" & pis & "',"
                            strSql = strSql & "COFINS = '" & cofins & "',"
                            strSql = strSql & "REFATURAMENTO = '" & intREF & "'"
                            objExecAtualizaBancoDados.QUERY_NAME = strSql
                            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                            strDsClasse = "Total Residencial"
                            ' The residential total adds slot 1 (order 10) to slot 0 (orders 11 to
                            ' 29). For example, 500 consumers at order 10 and 200 across orders 11
                            ' to 29 give 700 here, while the row above shows 200.
                            uconscls = VB6.Format(ntotercbx(0) + ntotercbx(1), "###,###,###,##0")
                            utensc = VB6.Format(ntotrkwhbx(0) + ntotrkwhbx(1), "#,###0.000")
                            uuconsc = VB6.Format(ntotvkwhbx(0) + ntotvkwhbx(1), "#,##0.00")
                            ubandc = VB6.Format(ntotvkwhbxBand(0) + ntotvkwhbxBand(1), "#,##0.00")
                            ufatsc = VB6.Format(ntotvreceitabx(0) + ntotvreceitabx(1), "#,##0.00")
                            ufioc = VB6.Format(ntotvkreversobx(0) + ntotvkreversobx(1), "#,###0.000")
                            utenra = VB6.Format(ntotvrevenseiabx(0) + ntotvrevenseiabx(1), "#,##0.00")
                            icms = VB6.Format(ntotvicmsbx(0) + ntotvicmsbx(1), "#,##0.00")
                            pis = VB6.Format(ntotvpisbx(0) + ntotvpisbx(1), "#,##0.00")
                            cofins = VB6.Format(ntotvcofinsbx(0) + ntotvcofinsbx(1), "#,##0.00")
                            strSql = "INSERT INTO AUX_SAMP_NOVO_IMPRESSAOB SET "
                            strSql = strSql & "CLASSE = '" & Replace(strDsClasse, "'", "''") & "' ,"
                            strSql = strSql & "NCONS = '" & uconscls & "',"
                            strSql = strSql & "KWH = '" & utensc & "',"
                            strSql = strSql & "KWHRS = '" & uuconsc & "',"
                            strSql = strSql & "BANDEIRARS = '" & ubandc & "',"
                            strSql = strSql & "RECEITA = '" & ufatsc & "',"
                            strSql = strSql & "REVERSO = '" & ufioc & "',"
                            strSql = strSql & "REVRS = '" & utenra & "',"
                            strSql = strSql & "ICMS = '" & icms & "',"
                            strSql = strSql & "PIS = '" & pis & "',"
                            strSql = strSql & "COFINS = '" & cofins & "',"
                            strSql = strSql & "REFATURAMENTO = '" & intREF & "'"
                            objExecAtualizaBancoDados.QUERY_NAME = strSql
                            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                            ' Cleared only after both subtotal inserts have run, so a failure
                            ' between them leaves the flag set, although the Catch ends the whole
                            ' routine anyway.
                            blnTotalBxRenda = False

                        End If

                        ' Read after the subtotal block, so the row that triggered the subtotals
                        ' still gets its own row written after them.
                        strDsClasse = CStr(IIf(IsDBNull(reg.Item("ds_classe")), "", reg.Item("ds_classe")))
                        uconscls = CDbl(IIf(IsDBNull(reg.Item("ncons")), 0, reg.Item("ncons")))
                        utensc = CDbl(IIf(IsDBNull(reg.Item("qkwh_fat")), 0, reg.Item("qkwh_fat")))
                        uuconsc = CDbl(IIf(IsDBNull(reg.Item("vkwh_fat")), 0, reg.Item("vkwh_fat")))
                        ubandc = CDbl(IIf(IsDBNull(reg.Item("vkwh_fat_ban")), 0, reg.Item("vkwh_fat_ban")))
                        ufatsc = CDbl(IIf(IsDBNull(reg.Item("vreceita")), 0, reg.Item("vreceita")))
                        ufioc = CDbl(IIf(IsDBNull(reg.Item("qkwh_reverso")), 0, reg.Item("qkwh_reverso")))
                        utenra = CDbl(IIf(IsDBNull(reg.Item("vkwh_reverso")), 0, reg.Item("vkwh_reverso")))
                        icms = CDbl(IIf(IsDBNull(reg.Item("icms")), 0, reg.Item("icms")))
                        pis = CDbl(IIf(IsDBNull(reg.Item("pis")), 0, reg.Item("pis")))
                        cofins = CDbl(IIf(IsDBNull(reg.Item("cofins")), 0, reg.Item("cofins")))


                        ' For example, order 10 goes to slot 1, order 15 to slot 0, and order 30
                        ' or a null order read as 0 to slot 2.
                        Select Case intOrdem
                            Case 10
                                intColuna = 1
                            Case 11 To 29
                                intColuna = 0
                            Case Else
                                intColuna = 2
                        End Select


                        ' The row's values are added before its insert, so a later subtotal
                        ' includes this class.
                        ntotercbx(intColuna) += uconscls
                        ntotrkwhbx(intColuna) += utensc
                        ntotvkwhbx(intColuna) += uuconsc
                        ntotvkwhbxBand(intColuna) += ubandc
                        ntotvreceitabx(intColuna) += ufatsc

                        ntotvkreversobx(intColuna) += ufioc
                        ntotvrevenseiabx(intColuna) += utenra
                        ntotvicmsbx(intColuna) += icms
                        ntotvpisbx(intColuna) += pis
                        ntotvcofinsbx(intColuna) += cofins
                        ' One row per class, carrying the raw summed values of the query rather
                        ' than the formatted text used for the subtotals.
                        strSql = "INSERT INTO AUX_SAMP_NOVO_IMPRESSAOB SET "
                        strSql = strSql & "CLASSE = '" & Replace(strDsClasse, "'", "''") & "' ,"
                        strSql = strSql & "NCONS = '" & uconscls & "',"
                        strSql = strSql & "KWH = '" & utensc & "',"
                        strSql = strSql & "KWHRS = '" & uuconsc & "',"
                        strSql = strSql & "BANDEIRARS = '" & ubandc & "',"
                        strSql = strSql & "RECEITA = '" & ufatsc & "',"
                        strSql = strSql & "REVERSO = '" & ufioc & "',"
                        strSql = strSql & "REVRS = '" & utenra & "',"
                        strSql = strSql & "ICMS = '" & icms & "',"
                        strSql = strSql & "PIS = '" & pis & "',"
                        strSql = strSql & "COFINS = '" & cofins & "',"
                        strSql = strSql & "REFATURAMENTO = '" & intREF & "'"
                        objExecAtualizaBancoDados.QUERY_NAME = strSql
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                    Next

                End If

            Next intREF

            ' Drops the reference to the last query result once both passes are done.
            dt = Nothing
        Catch ex As Exception
            ' Any failure stops the remaining passes and only shows a message box. Rows already
            ' inserted stay in the auxiliary table.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GeraImpressaoGrupoB" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

End Class
