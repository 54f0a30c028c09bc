' Builds the Group B print tables for this report form from the source table named by istrTabela:
' one table for micro-generation consumers (AUX_SAMP_NOVO_IMPRESSAOB_MG) and one for
' irrigation/aquaculture consumers (AUX_SAMP_NOVO_IMPRESSAOB_IA). Each routine makes two passes,
' first over records with refaturado = 0 and then over records with refaturado = 1. Each pass runs
' a grouped query ordered by ord_classe and writes one INSERT per returned group, tagged with the
' pass number. Both routines share the form's query objects, repositories and dt field, and both
' set dt to Nothing when they finish. The micro-generation routine also writes two subtotal rows
' per pass, just before the first class whose ord_classe is 30 or more, so it depends on the
' ascending order of its query.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports CrystalDecisions.Shared
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports Microsoft.SqlServer.Server
Imports MimeKit.Cryptography
Imports dalmera.Facade
Imports dalmera.Util

Partial Friend Class frmRelSampNovo
    Inherits System.Windows.Forms.Form


  
    ''' <summary>
    ''' Writes micro-generation Group B rows into AUX_SAMP_NOVO_IMPRESSAOB_MG, one per class group
    ''' in each pass, plus the "Total Bx.Renda" and "Total Residencial" subtotal rows. Each of the
    ''' subtotal rows is written at most once per pass.
    ''' </summary>
    Private Sub GeraImpressaoGrupoBMicroGeracao()
        Try
            ' Index 0 holds ord_classe 20 to 29, index 1 holds ord_classe 10, and index 2 holds
            ' everything else. These are declared outside the i loop and are cleared before the
            ' pass with i = 1.
            Dim qNcons_Residencial_Rural(0 To 2) As Double
            Dim qkwh_lid_Residencial_Rural(0 To 2) As Double
            Dim qkwh_fat_Residencial_Rural(0 To 2) As Double
            Dim qkwh_rs_Residencial_Rural(0 To 2) As Double
            Dim qbandeira_Residencial_Rural(0 To 2) As Double
            Dim qrevkwh_Residencial_Rural(0 To 2) As Double
            Dim qrev_Residencial_Rural(0 To 2) As Double
            Dim qreceita_Residencial_Rural(0 To 2) As Double
            Dim qICMS_Residencial_Rural(0 To 2) As Double
            Dim qPIS_Residencial_Rural(0 To 2) As Double
            Dim qCOFINS_Residencial_Rural(0 To 2) As Double
            Dim i As Short
            Dim i_pos As Short
            Dim desc_classe As String
            Dim ord_classe As Short
            Dim ncons As Double
            Dim qkwh_lid As Double
            Dim qkwh_fat As Double
            Dim qkwh_rs As Double
            Dim qbandeira As Double
            Dim qrevkwh As Double
            Dim qrev As Double
            Dim qreceita As Double
            Dim qICMS As Double
            Dim qPIS As Double
            Dim qCOFINS As Double
            Dim qTotal As Boolean
            Dim ind_pos As Short
            Dim uf, uaa, uab As String


            ' i is used both in the WHERE filter on refaturado and in the REFATURAMENTO column, so
            ' rows from the two passes share one table and differ only in that column.
            For i = 0 To 1

                ' qTotal is re-armed at the start of each pass, so each pass can write its own
                ' pair of subtotal rows once.
                qTotal = True
                ' Dim already zeroes the arrays for the first pass, so only the second pass needs
                ' this loop. Without it, the pass 1 subtotals would also include the pass 0 sums.
                If i = 1 Then
                    For ind_pos = 1 To 3
                        qNcons_Residencial_Rural(ind_pos - 1) = 0
                        qkwh_lid_Residencial_Rural(ind_pos - 1) = 0
                        qkwh_fat_Residencial_Rural(ind_pos - 1) = 0
                        qkwh_rs_Residencial_Rural(ind_pos - 1) = 0
                        qbandeira_Residencial_Rural(ind_pos - 1) = 0
                        qrevkwh_Residencial_Rural(ind_pos - 1) = 0
                        qrev_Residencial_Rural(ind_pos - 1) = 0
                        qreceita_Residencial_Rural(ind_pos - 1) = 0
                        qICMS_Residencial_Rural(ind_pos - 1) = 0
                        qPIS_Residencial_Rural(ind_pos - 1) = 0
                        qCOFINS_Residencial_Rural(ind_pos - 1) = 0
                    Next
                End If

                uaa = ""

                ' ncons counts source records whose qkwh_fat is not negative, because IF gives 0
                ' for negatives and 1 otherwise. For example, records with qkwh_fat of -5, 0 and
                ' 12 give ncons 2. The other columns are plain sums per group.
                uaa = uaa & "  SELECT " & vbNewLine
                uaa = uaa & "        `ord_classe`, " & vbNewLine
                uaa = uaa & "        `ds_classe`, " & vbNewLine
                uaa = uaa & "        SUM(if(qkwh_fat<0,0,1)) `ncons`, " & vbNewLine
                uaa = uaa & "        SUM(qkwh_cons) `qkwh_lid`, " & vbNewLine
                uaa = uaa & "        SUM(qkwh_fat) `qkwh_fat`, " & vbNewLine
                uaa = uaa & "        SUM(vkwh_fat) `vkwh_fat`, " & vbNewLine
                uaa = uaa & "        SUM(vkwh_fat_ban) `vkwh_fat_ban`, " & vbNewLine
                uaa = uaa & "        SUM(receita_fp) `vreceita`, " & vbNewLine
                uaa = uaa & "        SUM(qkwh_reverso) `qkwh_reverso`, " & vbNewLine
                uaa = uaa & "        SUM(vkwh_reverso) `vkwh_reverso`, " & vbNewLine
                uaa = uaa & "        SUM(icms) `icms`, " & vbNewLine
                uaa = uaa & "        SUM(pis) `pis`, " & vbNewLine
                uaa = uaa & "        SUM(cofins) `cofins` " & vbNewLine
                uaa = uaa & "    FROM " & istrTabela & " " & vbNewLine
                uaa = uaa & "   WHERE `grupo` = 'B' " & vbNewLine
                uaa = uaa & "     AND `refaturado` = " & i & " " & vbNewLine
                uaa = uaa & "     AND `micro_geracao` = 1 " & vbNewLine
                ' The ascending ord_classe order matters to the subtotal logic below: every group
                ' with ord_classe under 30 arrives, and is accumulated, before the first group at
                ' 30 or above.
                uaa = uaa & "GROUP BY `ord_classe`, `ds_classe` " & vbNewLine
                uaa = uaa & "ORDER BY `ord_classe` ASC, `ds_classe` ASC "

                objAtualizaBancoDados.QUERY_NAME = uaa
                ' dt is a form-level field and is replaced by each pass's result.
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                ' An empty result writes nothing for that pass, not even the subtotal rows.
                If dt.Rows.Count > 0 Then

                    For Each dR As DataRow In dt.Rows

                        ' Each null column becomes 0 or "" before conversion to the local type. A
                        ' null ord_classe therefore becomes 0 and falls into index 2 below.
                        ord_classe = IIf(IsDBNull(dR.Item("ord_classe")), 0, dR.Item("ord_classe"))
                        desc_classe = IIf(IsDBNull(dR.Item("ds_classe")), "", dR.Item("ds_classe"))
                        ncons = IIf(IsDBNull(dR.Item("ncons")), 0, dR.Item("ncons"))
                        qkwh_lid = IIf(IsDBNull(dR.Item("qkwh_lid")), 0, dR.Item("qkwh_lid"))
                        qkwh_fat = IIf(IsDBNull(dR.Item("qkwh_fat")), 0, dR.Item("qkwh_fat"))
                        ' Source columns map to locals as follows: vkwh_fat to qkwh_rs,
                        ' vkwh_fat_ban to qbandeira, vreceita to qreceita, qkwh_reverso to qrevkwh
                        ' and vkwh_reverso to qrev.
                        qkwh_rs = IIf(IsDBNull(dR.Item("vkwh_fat")), 0, dR.Item("vkwh_fat"))
                        qbandeira = IIf(IsDBNull(dR.Item("vkwh_fat_ban")), 0, dR.Item("vkwh_fat_ban"))
                        qreceita = IIf(IsDBNull(dR.Item("vreceita")), 0, dR.Item("vreceita"))
                        qrevkwh = IIf(IsDBNull(dR.Item("qkwh_reverso")), 0, dR.Item("qkwh_reverso"))
                        qrev = IIf(IsDBNull(dR.Item("vkwh_reverso")), 0, dR.Item("vkwh_reverso"))
                        qICMS = IIf(IsDBNull(dR.Item("icms")), 0, dR.Item("icms"))
                        qPIS = IIf(IsDBNull(dR.Item("pis")), 0, dR.Item("pis"))
                        qCOFINS = IIf(IsDBNull(dR.Item("cofins")), 0, dR.Item("cofins"))


                        ' ord_classe 10 goes to index 1 and 20 to 29 go to index 0. Any other
                        ' value, such as 0, 15 or 30, goes to index 2, which none of the subtotal
                        ' rows read.
                        If ord_classe = 10 Then
                            i_pos = 1
                        Else
                            If (ord_classe >= 20) And (ord_classe < 30) Then
                                i_pos = 0
                            Else
                                i_pos = 2
                            End If
                        End If
                        ' These running sums per bucket are what the subtotal rows use. They grow
                        ' over every group in the current pass.
                        qNcons_Residencial_Rural(i_pos) = qNcons_Residencial_Rural(i_pos) + ncons
                        qkwh_lid_Residencial_Rural(i_pos) = qkwh_lid_Residencial_Rural(i_pos) + qkwh_lid
                        qkwh_fat_Residencial_Rural(i_pos) = qkwh_fat_Residencial_Rural(i_pos) + qkwh_fat
                        qkwh_rs_Residencial_Rural(i_pos) = qkwh_rs_Residencial_Rural(i_pos) + qkwh_rs
                        qbandeira_Residencial_Rural(i_pos) = qbandeira_Residencial_Rural(i_pos) + qbandeira
                        qrevkwh_Residencial_Rural(i_pos) = qrevkwh_Residencial_Rural(i_pos) + qrevkwh
                        qrev_Residencial_Rural(i_pos) = qrev_Residencial_Rural(i_pos) + qrev
                        qreceita_Residencial_Rural(i_pos) = qreceita_Residencial_Rural(i_pos) + qreceita
                        qICMS_Residencial_Rural(i_pos) = qICMS_Residencial_Rural(i_pos) + qICMS
                        qPIS_Residencial_Rural(i_pos) = qPIS_Residencial_Rural(i_pos) + qPIS
                        qCOFINS_Residencial_Rural(i_pos) = qCOFINS_Residencial_Rural(i_pos) + qCOFINS

                        ' Fires on the first group at ord_classe 30 or more. Example: groups 10
                        ' (ncons 5), 21 (ncons 3) and 30 (ncons 2) give Total Bx.Renda 3, then
                        ' Total Residencial 8, then the row for class 30 with 2. If no group
                        ' reaches 30, neither subtotal is written.
                        If ord_classe >= 30 Then
                            If qTotal Then
                                ' Total Bx.Renda uses only index 0, meaning the groups with
                                ' ord_classe 20 to 29.
                                desc_classe = "Total Bx.Renda"
                                uaa = "INSERT INTO AUX_SAMP_NOVO_IMPRESSAOB_MG SET "
                                uaa = uaa & "CLASSE = '" & desc_classe & "' ,"
                                uaa = uaa & "NCONS = '" & qNcons_Residencial_Rural(0) & "',"
                                uaa = uaa & "KWHLIDO = '" & qkwh_lid_Residencial_Rural(0) & "',"
                                uaa = uaa & "KWHFAT = '" & qkwh_fat_Residencial_Rural(0) & "',"
                                uaa = uaa & "KWHRS = '" & qkwh_rs_Residencial_Rural(0) & "',"
                                uaa = uaa & "BANDEIRARS = '" & qbandeira_Residencial_Rural(0) & "',"
                                uaa = uaa & "RECEITA = '" & qreceita_Residencial_Rural(0) & "',"
                                uaa = uaa & "REVERSO = '" & qrevkwh_Residencial_Rural(0) & "',"
                                uaa = uaa & "REVERSOKWH = '" & qrev_Residencial_Rural(0) & "',"
                                uaa = uaa & "RECEITAREV = '" & qrev_Residencial_Rural(0) & "',"

                                uaa = uaa & "ICMS = '" & qICMS_Residencial_Rural(0) & "',"
                                uaa = uaa & "PIS = '" & qPIS_Residencial_Rural(0) & "',"
                                uaa = uaa & "COFINS = '" & qCOFINS_Residencial_Rural(0) & "',"
                                uaa = uaa & "REFATURAMENTO = '" & i & "'"
                                objExecAtualizaBancoDados.QUERY_NAME = uaa
                                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                                ' Total Residencial adds index 0 and index 1, meaning the groups
                                ' with ord_classe 10 and 20 to 29.
                                desc_classe = "Total Residencial"
                                uaa = "INSERT INTO AUX_SAMP_NOVO_IMPRESSAOB_MG SET "
                                uaa = uaa & "CLASSE = '" & desc_classe & "' ,"
                                ' In VB, + binds tighter than &, so each pair is summed as numbers
                                ' before it is concatenated into the SQL text.
                                uaa = uaa & "NCONS = '" & qNcons_Residencial_Rural(0) + qNcons_Residencial_Rural(1) & "',"
                                uaa = uaa & "KWHLIDO = '" & qkwh_lid_Residencial_Rural(0) + qkwh_lid_Residencial_Rural(1) & "',"
                                uaa = uaa & "KWHFAT = '" & qkwh_fat_Residencial_Rural(0) + qkwh_fat_Residencial_Rural(1) & "',"
                                uaa = uaa & "KWHRS = '" & qkwh_rs_Residencial_Rural(0) + qkwh_rs_Residencial_Rural(1) & "',"
                                uaa = uaa & "BANDEIRARS = '" & qbandeira_Residencial_Rural(0) + qbandeira_Residencial_Rural(1) & "',"
                                uaa = uaa & "RECEITA = '" & qreceita_Residencial_Rural(0) + qreceita_Residencial_Rural(1) & "',"
                                uaa = uaa & "REVERSO = '" & qrevkwh_Residencial_Rural(0) + qrevkwh_Residencial_Rural(1) & "',"
                                uaa = uaa & "REVERSOKWH = '" & qrev_Residencial_Rural(0) + qrev_Residencial_Rural(1) & "',"
                                uaa = uaa & "RECEITAREV = '" & qrev_Residencial_Rural(0) + qrev_Residencial_Rural(1) & "',"

                                uaa = uaa & "ICMS = '" & qICMS_Residencial_Rural(0) + qICMS_Residencial_Rural(1) & "',"
                                uaa = uaa & "PIS = '" & qPIS_Residencial_Rural(0) + qPIS_Residencial_Rural(1) & "',"
                                uaa = uaa & "COFINS = '" & qCOFINS_Residencial_Rural(0) + qCOFINS_Residencial_Rural(1) & "',"
                                uaa = uaa & "REFATURAMENTO = '" & i & "'"
                                objExecAtualizaBancoDados.QUERY_NAME = uaa
                                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                                ' The subtotal labels overwrote desc_classe, so this restores the
                                ' group's own class name for the detail row written next.
                                desc_classe = IIf(IsDBNull(dR.Item("ds_classe")), "", dR.Item("ds_classe"))
                                ' Clearing the flag keeps later groups at 30 or above from writing
                                ' the subtotals again in this pass.
                                qTotal = False
                            End If
                        End If

                        ' A detail row is written for every group. When subtotals fire, they are
                        ' inserted just before the first group at 30 or above.
                        uaa = "INSERT INTO AUX_SAMP_NOVO_IMPRESSAOB_MG SET "
                        ' Doubling apostrophes keeps a class name such as one containing ' inside
                        ' the quoted SQL literal. The numeric values are placed into quotes
                        ' through their default string form.
                        uaa = uaa & "CLASSE = '" & Replace(desc_classe, "'", "''") & "' ,"
                        uaa = uaa & "NCONS = '" & ncons & "',"
                        uaa = uaa & "KWHLIDO = '" & qkwh_lid & "',"
                        uaa = uaa & "KWHFAT = '" & qkwh_fat & "',"
                        uaa = uaa & "KWHRS = '" & qkwh_rs & "',"
                        uaa = uaa & "BANDEIRARS = '" & qbandeira & "',"
                        uaa = uaa & "RECEITA = '" & qreceita & "',"
                        uaa = uaa & "REVERSO = '" & qrevkwh & "',"
                        uaa = uaa & "REVERSOKWH = '" & qrevkwh & "',"
                        uaa = uaa & "RECEITAREV = '" & qrev & "',"

                        uaa = uaa & "ICMS = '" & qICMS & "',"
                        uaa = uaa & "PIS = '" & qPIS & "',"
                        uaa = uaa & "COFINS = '" & qCOFINS & "',"
                        ' REFATURAMENTO records the pass (0 or 1) that produced the row.
                        uaa = uaa & "REFATURAMENTO = '" & i & "'"
                        objExecAtualizaBancoDados.QUERY_NAME = uaa
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


                    Next ' -----> next de dr

                End If

            Next ' ----------------------> next de i

            ' Drops the form's reference to the last query result once both passes are done.
            dt = Nothing

        Catch ex As Exception
            ' Any exception ends the routine and is shown with its message. Rows already inserted
            ' in earlier iterations are not removed by this code.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GeraImpressaoGrupoBMicroGeracao" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Writes irrigation/aquaculture Group B rows into AUX_SAMP_NOVO_IMPRESSAOB_IA, one per class
    ''' group in each of the two refaturado passes. No subtotal rows are written here.
    ''' </summary>
    Private Sub GeraImpressaoGrupoBIrrigacaoAquicultura()
        Try
            Dim qNcons_Residencial_Rural(0 To 2) As Double
            Dim qkwh_fat_Residencial_Rural(0 To 2) As Double
            Dim qkwh_rs_Residencial_Rural(0 To 2) As Double
            Dim qbandeira_Residencial_Rural(0 To 2) As Double
            Dim qkwh_n_fat_Residencial_Rural(0 To 2) As Double
            Dim qreceita_n_Residencial_Rural(0 To 2) As Double
            Dim qbandeira_n_Residencial_Rural(0 To 2) As Double
            Dim qkwh_r_fat_Residencial_Rural(0 To 2) As Double
            Dim qreceita_r_Residencial_Rural(0 To 2) As Double
            Dim qbandeira_r_Residencial_Rural(0 To 2) As Double
            Dim qICMS_Residencial_Rural(0 To 2) As Double
            Dim qPIS_Residencial_Rural(0 To 2) As Double
            Dim qCOFINS_Residencial_Rural(0 To 2) As Double
            Dim i As Short
            Dim i_pos As Short
            Dim desc_classe As String
            Dim ord_classe As Short
            Dim ncons As Double
            Dim qkwh_fat As Double
            Dim qkwh_rs As Double
            Dim qbandeira As Double
            Dim qkwh_n_fat As Double
            Dim kwhpnormal As Double
            Dim qbandeira_n As Double
            Dim qkwh_r_fat As Double
            Dim receitapreserva As Double
            Dim qbandeira_r As Double
            Dim qICMS As Double
            Dim qPIS As Double
            Dim qCOFINS As Double
            Dim qTotal As Boolean
            Dim ind_pos As Short
            Dim uaa, uab, uac As String


            ' Like the micro-generation routine, pass 0 reads refaturado = 0 and pass 1 reads
            ' refaturado = 1, and the pass number is stored in REFATURAMENTO.
            For i = 0 To 1

                qTotal = True
                If i = 1 Then
                    For ind_pos = 1 To 3
                    Next
                End If

                uaa = ""

                uaa = uaa & "  SELECT " & vbNewLine
                uaa = uaa & "        `ord_classe`, " & vbNewLine
                uaa = uaa & "        `ds_classe`, " & vbNewLine
                ' ncons again counts source records with non-negative qkwh_fat. Quantity, value
                ' and flag-value sums are also taken separately for the normal (nor) and reserved
                ' (res) parts.
                uaa = uaa & "        SUM(if(qkwh_fat<0,0,1)) `ncons`, " & vbNewLine
                uaa = uaa & "        SUM(qkwh_fat) `qkwh_fat`, " & vbNewLine
                uaa = uaa & "        SUM(vkwh_fat) `vkwh_fat`, " & vbNewLine
                uaa = uaa & "        SUM(vkwh_fat_ban) `vkwh_fat_ban`, " & vbNewLine

                uaa = uaa & "        SUM(qirr_nor_kwh_fat) `qkwh_n_fat`, " & vbNewLine
                uaa = uaa & "        SUM(qirr_res_kwh_fat) `qkwh_r_fat`, " & vbNewLine
                uaa = uaa & "        SUM(virr_nor_kwh_fat) `vkwh_n_fat`, " & vbNewLine
                uaa = uaa & "        SUM(virr_nor_kwh_fat_ban) `vkwh_n_fat_ban`, " & vbNewLine
                uaa = uaa & "        SUM(virr_res_kwh_fat) `vkwh_r_fat`, " & vbNewLine
                uaa = uaa & "        SUM(virr_res_kwh_fat_ban) `vkwh_r_fat_ban`, " & vbNewLine


                uaa = uaa & "        SUM(icms) `icms`, " & vbNewLine
                uaa = uaa & "        SUM(pis) `pis`, " & vbNewLine
                uaa = uaa & "        SUM(cofins) `cofins` " & vbNewLine
                uaa = uaa & "    FROM " & istrTabela & " " & vbNewLine
                uaa = uaa & "   WHERE `grupo` = 'B' " & vbNewLine
                uaa = uaa & "     AND `refaturado` = " & i & " " & vbNewLine
                ' The only filter that differs from the micro-generation query is
                ' irrigacao_aquicultura = 1 in place of micro_geracao = 1.
                uaa = uaa & "     AND `irrigacao_aquicultura` = 1 " & vbNewLine
                uaa = uaa & "GROUP BY `ord_classe`, `ds_classe` " & vbNewLine
                uaa = uaa & "ORDER BY `ord_classe` ASC, `ds_classe` ASC "

                objAtualizaBancoDados.QUERY_NAME = uaa
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt.Rows.Count > 0 Then

                    For Each dR As DataRow In dt.Rows

                        ord_classe = IIf(IsDBNull(dR.Item("ord_classe")), 0, dR.Item("ord_classe"))
                        desc_classe = IIf(IsDBNull(dR.Item("ds_classe")), "", dR.Item("ds_classe"))
                        ncons = IIf(IsDBNull(dR.Item("ncons")), 0, dR.Item("ncons"))
                        qkwh_fat = IIf(IsDBNull(dR.Item("qkwh_fat")), 0, dR.Item("qkwh_fat"))
                        qkwh_rs = IIf(IsDBNull(dR.Item("vkwh_fat")), 0, dR.Item("vkwh_fat"))
                        qbandeira = IIf(IsDBNull(dR.Item("vkwh_fat_ban")), 0, dR.Item("vkwh_fat_ban"))

                        qkwh_n_fat = IIf(IsDBNull(dR.Item("qkwh_n_fat")), 0, dR.Item("qkwh_n_fat"))
                        ' The value columns map to locals as follows: vkwh_n_fat to qbandeira_n,
                        ' vkwh_n_fat_ban to kwhpnormal, vkwh_r_fat to receitapreserva and
                        ' vkwh_r_fat_ban to qbandeira_r. The INSERT below relies on this mapping.
                        qbandeira_n = IIf(IsDBNull(dR.Item("vkwh_n_fat")), 0, dR.Item("vkwh_n_fat"))
                        kwhpnormal = IIf(IsDBNull(dR.Item("vkwh_n_fat_ban")), 0, dR.Item("vkwh_n_fat_ban"))

                        qkwh_r_fat = IIf(IsDBNull(dR.Item("qkwh_r_fat")), 0, dR.Item("qkwh_r_fat"))
                        receitapreserva = IIf(IsDBNull(dR.Item("vkwh_r_fat")), 0, dR.Item("vkwh_r_fat"))
                        qbandeira_r = IIf(IsDBNull(dR.Item("vkwh_r_fat_ban")), 0, dR.Item("vkwh_r_fat_ban"))

                        qICMS = IIf(IsDBNull(dR.Item("icms")), 0, dR.Item("icms"))
                        qPIS = IIf(IsDBNull(dR.Item("pis")), 0, dR.Item("pis"))
                        qCOFINS = IIf(IsDBNull(dR.Item("cofins")), 0, dR.Item("cofins"))

                        ' Uses the same bucketing as the micro-generation routine: class 10 goes
                        ' to index 1, 20 to 29 go to index 0, and anything else goes to index 2.
                        If ord_classe = 10 Then
                            i_pos = 1
                        Else
                            If (ord_classe >= 20) And (ord_classe < 30) Then
                                i_pos = 0
                            Else
                                i_pos = 2
                            End If
                        End If
                        qNcons_Residencial_Rural(i_pos) = qNcons_Residencial_Rural(i_pos) + ncons
                        qkwh_fat_Residencial_Rural(i_pos) = qkwh_fat_Residencial_Rural(i_pos) + qkwh_fat
                        qkwh_rs_Residencial_Rural(i_pos) = qkwh_rs_Residencial_Rural(i_pos) + qkwh_rs
                        qbandeira_Residencial_Rural(i_pos) = qbandeira_Residencial_Rural(i_pos) + qbandeira

                        qkwh_n_fat_Residencial_Rural(i_pos) = qkwh_n_fat_Residencial_Rural(i_pos) + qkwh_n_fat
                        qreceita_n_Residencial_Rural(i_pos) = qreceita_n_Residencial_Rural(i_pos) + qbandeira_n
                        qbandeira_n_Residencial_Rural(i_pos) = qbandeira_n_Residencial_Rural(i_pos) + kwhpnormal

                        qkwh_r_fat_Residencial_Rural(i_pos) = qkwh_r_fat_Residencial_Rural(i_pos) + qkwh_r_fat
                        qreceita_r_Residencial_Rural(i_pos) = qreceita_r_Residencial_Rural(i_pos) + receitapreserva
                        qbandeira_r_Residencial_Rural(i_pos) = qbandeira_r_Residencial_Rural(i_pos) + qbandeira_r

                        qICMS_Residencial_Rural(i_pos) = qICMS_Residencial_Rural(i_pos) + qICMS
                        qPIS_Residencial_Rural(i_pos) = qPIS_Residencial_Rural(i_pos) + qPIS
                        qCOFINS_Residencial_Rural(i_pos) = qCOFINS_Residencial_Rural(i_pos) + qCOFINS


                        ' Each group produces exactly one row in this table, in the ascending
                        ' ord_classe order of the query.
                        uaa = "INSERT INTO AUX_SAMP_NOVO_IMPRESSAOB_IA SET "
                        uaa = uaa & "CLASSE = '" & Replace(desc_classe, "'", "''") & "' ,"
                        uaa = uaa & "NCONS = '" & ncons & "',"
                        uaa = uaa & "KWHFAT = '" & qkwh_fat & "',"
                        uaa = uaa & "KWHRS = '" & qkwh_rs & "',"
                        uaa = uaa & "BANRS = '" & qbandeira & "',"
                        uaa = uaa & "KWHPNORMAL = '" & qkwh_n_fat & "',"
                        uaa = uaa & "BANPNORMAL = '" & kwhpnormal & "',"
                        uaa = uaa & "KWHRSPNORMAL = '" & qbandeira_n & "',"
                        ' RECEITAPNORMAL adds the normal value and its flag value. For example,
                        ' vkwh_n_fat 100 and vkwh_n_fat_ban 15 store 115.
                        uaa = uaa & "RECEITAPNORMAL = '" & qbandeira_n + kwhpnormal & "',"
                        uaa = uaa & "BANPRESERVA = '" & qbandeira_r & "',"
                        uaa = uaa & "KWHRSPRESERVA = '" & receitapreserva & "',"
                        uaa = uaa & "KWHPRESERVA = '" & qkwh_r_fat & "',"
                        ' RECEITAPRESERVA likewise adds the reserved value and its flag value. For
                        ' example, 40 and 6 store 46.
                        uaa = uaa & "RECEITAPRESERVA = '" & receitapreserva + qbandeira_r & "',"
                        uaa = uaa & "ICMS = '" & qICMS & "',"
                        uaa = uaa & "PIS = '" & qPIS & "',"
                        uaa = uaa & "COFINS = '" & qCOFINS & "',"
                        uaa = uaa & "REFATURAMENTO = '" & i & "'"
                        objExecAtualizaBancoDados.QUERY_NAME = uaa
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    Next ' -----> next de dr

                End If

            Next ' ----------------------> next de i

            ' Drops the form's reference to the last query result after the second pass.
            dt = Nothing

        Catch ex As Exception
            ' A failure stops both passes and is reported with the exception's message. Rows
            ' inserted before the failure stay in the table.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GeraImpressaoGrupoBIrrigacaoAquicultura" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
