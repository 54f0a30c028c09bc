' Manual return entries for the duplicate-payment report are kept in the mfgPagtoManualDados grid
' and written to the devolucao_manual table. The Novo button checks the entry fields, asks
' JaExisteGrade whether an identical row is already in the grid, and appends a row whose columns 0
' to 17 map onto table fields. The Grava button walks every data row, builds one MySQL UPDATE or
' INSERT ... SET statement per row with text passed through EscaparTexto, and runs each statement
' on its own. Column 15 links a grid row to its table row, so a row saved once is updated on later
' saves.
Imports dalmera.SuiteClient
Imports MetroFramework
Imports Microsoft.VisualBasic.Compatibility

Partial Class frmRelDuplicidadePagto
    Inherits System.Windows.Forms.Form

    Private Sub cmdPagtoManualGrava_Click(sender As Object, e As EventArgs) Handles cmdPagtoManualGrava.Click
        Try
            Dim SQLPagtoManual As String
            Dim fl_Erro As Boolean = False
            Dim llngColuna As Integer
            Dim llngIdDevolucao As Integer
            ' Row 0 is not read; data rows run from 1 to Rows - 1, so a grid with only row 0 saves
            ' nothing.
            For llngColuna = 1 To mfgPagtoManualDados.Rows - 1
                ' Column 15 holds the id of an existing record; a blank or non-numeric id becomes
                ' 0 and the row is inserted. Rows added by the Novo button get their id there once
                ' inserted, so a later save updates them.
                llngIdDevolucao = IIf(IsNumeric(mfgPagtoManualDados.TextMatrix(llngColuna, 15)), mfgPagtoManualDados.TextMatrix(llngColuna, 15), 0)
                SQLPagtoManual = ""
                If llngIdDevolucao > 0 Then
                    SQLPagtoManual &= "UPDATE "
                Else
                    SQLPagtoManual &= "INSERT INTO "
                End If

                ' MySQL accepts SET after INSERT INTO as well as after UPDATE, so both cases share
                ' the same field list and differ only in the WHERE clause added later.
                SQLPagtoManual &= ModuloGlobal.gstrDataBase & ".`devolucao_manual` SET "
                SQLPagtoManual &= "`numnf`     =  " & CDbl(IIf(IsNumeric(mfgPagtoManualDados.TextMatrix(llngColuna, 0)), mfgPagtoManualDados.TextMatrix(llngColuna, 0), 0)) & ", "

                ' --- Ano/Mês (mesano) ---
                SQLPagtoManual &= "`mesano`    = '" & EscaparTexto(Trim(mfgPagtoManualDados.TextMatrix(llngColuna, 1))) & "', "
                ' CDbl text follows the current culture, so under a comma-decimal culture 1234,5
                ' would come out as "1234,5"; swapping the comma gives the 1234.5 that SQL needs.
                SQLPagtoManual &= "`valor`     =  " & Replace(CDbl(IIf(IsNumeric(mfgPagtoManualDados.TextMatrix(llngColuna, 2)), mfgPagtoManualDados.TextMatrix(llngColuna, 2), 0)), ",", ".") & ", "
                ' Dates go out as yyyy-MM-dd; text that is not a date falls back to a fixed early
                ' date, so the statement is always complete.
                SQLPagtoManual &= "`devolucao` = '" & VB6.Format(CDate(IIf(IsDate(mfgPagtoManualDados.TextMatrix(llngColuna, 3)), mfgPagtoManualDados.TextMatrix(llngColuna, 3), "01/01/1900")), "yyyy-MM-dd") & "', "
                SQLPagtoManual &= "`devolvido` =  " & Replace(CDbl(IIf(IsNumeric(mfgPagtoManualDados.TextMatrix(llngColuna, 4)), mfgPagtoManualDados.TextMatrix(llngColuna, 4), 0)), ",", ".") & ", "

                SQLPagtoManual &= "`zona`      = '" & EscaparTexto(Trim(mfgPagtoManualDados.TextMatrix(llngColuna, 5))) & "', "
                SQLPagtoManual &= "`livro`     = '" & EscaparTexto(Trim(mfgPagtoManualDados.TextMatrix(llngColuna, 6))) & "', "
                SQLPagtoManual &= "`conta`     = '" & EscaparTexto(Trim(mfgPagtoManualDados.TextMatrix(llngColuna, 7))) & "', "

                SQLPagtoManual &= "`nome`      = '" & EscaparTexto(Trim(mfgPagtoManualDados.TextMatrix(llngColuna, 8))) & "', "

                SQLPagtoManual &= "`anomes`    =  " & CInt(IIf(IsNumeric(mfgPagtoManualDados.TextMatrix(llngColuna, 9)), mfgPagtoManualDados.TextMatrix(llngColuna, 9), 0)) & ", "
                SQLPagtoManual &= "`cons_id`   =  " & CInt(IIf(IsNumeric(mfgPagtoManualDados.TextMatrix(llngColuna, 10)), mfgPagtoManualDados.TextMatrix(llngColuna, 10), 0)) & ", "
                SQLPagtoManual &= "`unid_id`   =  " & CInt(IIf(IsNumeric(mfgPagtoManualDados.TextMatrix(llngColuna, 11)), mfgPagtoManualDados.TextMatrix(llngColuna, 11), 0)) & ", "
                SQLPagtoManual &= "`vecto`     = '" & VB6.Format(CDate(IIf(IsDate(mfgPagtoManualDados.TextMatrix(llngColuna, 12)), mfgPagtoManualDados.TextMatrix(llngColuna, 12), "01/01/1900")), "yyyy-MM-dd") & "', "
                SQLPagtoManual &= "`pagto`     = '" & VB6.Format(CDate(IIf(IsDate(mfgPagtoManualDados.TextMatrix(llngColuna, 13)), mfgPagtoManualDados.TextMatrix(llngColuna, 13), "01/01/1900")), "yyyy-MM-dd") & "', "
                SQLPagtoManual &= "`grupo`     = '" & EscaparTexto(Trim(mfgPagtoManualDados.TextMatrix(llngColuna, 14))) & "', "
                ' The value is written without quotes; Novo fills column 16 from
                ' chkCancelar.Checked, so it holds True or False.
                SQLPagtoManual &= "`cancelado` = " & Trim(mfgPagtoManualDados.TextMatrix(llngColuna, 16)) & ", "
                SQLPagtoManual &= "`motivo_cancelamento` = '" & EscaparTexto(Trim(mfgPagtoManualDados.TextMatrix(llngColuna, 17))) & "', "
                ' The trimmed text is converted to Boolean here: True writes a cancellation date,
                ' False writes null. The cancellation date is taken from the return date in column
                ' 3.
                If Trim(mfgPagtoManualDados.TextMatrix(llngColuna, 16)) Then
                    SQLPagtoManual &= "`dt_cancelamento` = '" & VB6.Format(CDate(IIf(IsDate(mfgPagtoManualDados.TextMatrix(llngColuna, 3)), mfgPagtoManualDados.TextMatrix(llngColuna, 3), "01/01/1900")), "yyyy-MM-dd") & "' "
                Else
                    SQLPagtoManual &= "`dt_cancelamento` = null "
                End If
                If llngIdDevolucao > 0 Then
                    SQLPagtoManual &= " WHERE `id` = " & llngIdDevolucao & " "
                End If

                objExecAtualizaBancoDados.QUERY_NAME = SQLPagtoManual
                ' Each row runs as its own statement, so if a later row throws, rows already
                ' executed stay written.
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                If llngIdDevolucao = 0 Then
                    ' This runs straight after the insert so it returns the id of the row just
                    ' inserted; storing it in column 15 makes the next save an UPDATE.
                    objAtualizaBancoDados.QUERY_NAME = "SELECT LAST_INSERT_ID()"
                    mfgPagtoManualDados.TextMatrix(llngColuna, 15) = CStr(repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados).Rows(0)(0))
                End If
            Next

            If Not fl_Erro Then
                MsgBox("Gravação das devoluções manuais realizado com sucesso.", vbInformation, "Mensagem do Sistema")
            End If

        Catch ex As Exception
            ' Any exception ends the loop, so the rows after the failing one are not saved.
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: cmdPagtoManualGrava_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdPagtoManualNovo_Click(sender As Object, e As EventArgs) Handles cmdPagtoManualNovo.Click
        Try
            If txtPagtoManualFatura.Text = String.Empty Then
                MessageBox.Show("Preencha os dados da Fatura", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtPagtoManualFatura.Focus()
            Else
                ' The four values are compared against every grid row; the invoice text is
                ' converted to Double for the call.
                If Not JaExisteGrade(txtPagtoManualFatura.Text, txtPagtoManualMesAno.Text, CDbl(txtPagtoManualDevolvido.Text), dtpPagtoManualDevolucao.Value.Date) Then
                    ' The return date must lie inside the month chosen in dtpMesAno, from day 01
                    ' up to the day UltimoDiaMes returns for that month and year.
                    If (dtpPagtoManualDevolucao.Value.Date < CDate("01/" & VB6.Format(dtpMesAno.Value, "MM/yyyy"))) Or (dtpPagtoManualDevolucao.Value.Date > CDate(moduleGlobal.UltimoDiaMes(Month(dtpMesAno.Value), Year(dtpMesAno.Value)) & "/" & VB6.Format(dtpMesAno.Value, "MM/yyyy"))) Then
                        MsgBox("Data informada não pode ser menor ou maior que a referência de " & VB6.Format(dtpMesAno.Value, "MM/yyyy") & "!", vbExclamation + vbOKOnly, "Mensagem do Sistema")
                    ElseIf IIf(IsNumeric(txtPagtoManualValor.Text), CDbl(txtPagtoManualValor.Text), 0) < IIf(IsNumeric(txtPagtoManualDevolvido.Text), CDbl(txtPagtoManualDevolvido.Text), 0) Then
                        MsgBox("O valor informado não pode ser maior que o valor " & VB6.Format(txtPagtoManualValor.Text, "#,##0.00") & "!", vbExclamation + vbOKOnly, "Mensagem do Sistema")
                    Else
                        With mfgPagtoManualDados
                            .Rows = .Rows + 1
                            .TextMatrix(.Rows - 1, 0) = txtPagtoManualFatura.Text
                            .TextMatrix(.Rows - 1, 1) = txtPagtoManualMesAno.Text
                            .TextMatrix(.Rows - 1, 2) = txtPagtoManualValor.Text
                            .TextMatrix(.Rows - 1, 3) = dtpPagtoManualDevolucao.Value.Date
                            .TextMatrix(.Rows - 1, 4) = txtPagtoManualDevolvido.Text
                            ' The ZLC text is split by position: for "123-45-678901", Left gives
                            ' zona "123", Mid from 5 gives livro "45", and Right 6 gives conta
                            ' "678901".
                            .TextMatrix(.Rows - 1, 5) = Microsoft.VisualBasic.Left(txtPagtoManualZLC.Text, 3)
                            .TextMatrix(.Rows - 1, 6) = Mid(txtPagtoManualZLC.Text, 5, 2)
                            .TextMatrix(.Rows - 1, 7) = Microsoft.VisualBasic.Right(txtPagtoManualZLC.Text, 6)
                            .TextMatrix(.Rows - 1, 8) = txtPagtoManualNome.Text
                            .TextMatrix(.Rows - 1, 9) = txtPagtoManualAnoMes.Text
                            .TextMatrix(.Rows - 1, 10) = txtPagtoManualCons_Id.Text
                            .TextMatrix(.Rows - 1, 11) = txtPagtoManualUnid_Id.Text
                            .TextMatrix(.Rows - 1, 12) = txtPagtoManualVecto.Text
                            .TextMatrix(.Rows - 1, 13) = txtPagtoManualPagto.Text
                            .TextMatrix(.Rows - 1, 14) = txtPagtoManualGrupo.Text
                            ' Column 15 is left blank, so Grava inserts this row.
                            .TextMatrix(.Rows - 1, 16) = chkCancelar.Checked
                            .TextMatrix(.Rows - 1, 17) = txtMotivoCancelamento.Text
                            ' Rows > 1 means at least one data row below row 0, which both buttons
                            ' need.
                            cmdPagtoManualExclui.Enabled = .Rows > 1
                            cmdPagtoManualGrava.Enabled = .Rows > 1
                        End With
                    End If
                Else
                    MsgBox("Este registro já foi informado!", vbExclamation + vbOKOnly, "Mensagem do Sistema")
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: cmdPagtoManualNovo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function JaExisteGrade(adblNumNf As Double,
                                   astrMesAno As String,
                                   adblDevolvido As Double,
                                   adteDevolucao As Date) As Boolean
        Try

            Dim fl_Erro As Boolean = False
            Dim dblNumNf As Double
            Dim strMesAno As String
            Dim dblDevolvido As Double
            Dim dteDevolucao As Date
            Dim llngColuna As Integer
            With mfgPagtoManualDados
                ' All four fields must match for a row to count as a duplicate; a row that differs
                ' in any one is accepted.
                For llngColuna = 1 To .Rows - 1
                    ' Grid text is converted implicitly to Double and Date; a cell that fails to
                    ' convert throws, and the method then returns False.
                    dblNumNf = .TextMatrix(llngColuna, 0)
                    strMesAno = .TextMatrix(llngColuna, 1)
                    dteDevolucao = .TextMatrix(llngColuna, 3)
                    dblDevolvido = .TextMatrix(llngColuna, 4)
                    If dblNumNf = adblNumNf And strMesAno = astrMesAno And dblDevolvido = adblDevolvido And dteDevolucao = adteDevolucao Then
                        fl_Erro = True
                        ' Setting the counter to the last row makes Next end the loop after the
                        ' first match.
                        llngColuna = .Rows - 1
                    End If
                Next
            End With
            JaExisteGrade = fl_Erro
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: JaExisteGrade", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Function EscaparTexto(ByVal valor As String) As String
        ' Backslashes are doubled before quotes are escaped; the other order would double the
        ' backslash just added before each quote. For example, O'Brien becomes O\'Brien and a\b
        ' becomes a\\b.
        Return Replace(Replace(valor, "\", "\\"), "'", "\'")
    End Function
End Class
