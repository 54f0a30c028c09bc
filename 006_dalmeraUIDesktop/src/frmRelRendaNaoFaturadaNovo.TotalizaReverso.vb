' Totals the reverse-mode ("REVERSO") unbilled revenue of one month by consumer class, builds the
' class list and the SQL class filter drawn from it, names the output spreadsheet, and drops the
' form's temporary tables on close. For the totals, the month's rows in the "_total" table are
' deleted, the detail table is summed per class name, and each group is inserted back one row at a
' time. The istrTabela… fields hold the table names that both the totals routine and the close
' handler use. CarregaClasses stores a SQL condition beside each class label, and
' MontaFiltroClasse joins the checked ones into a clause. cmdArquivo_Click calls NomeArquivo first
' and then overwrites the path text that NomeArquivo wrote.
Option Strict Off
Option Explicit On

Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports GemBox.Spreadsheet
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Friend Class frmRelRendaNaoFaturadaNovo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the totals for the month chosen in dtpMesAnoReverso only; other months in the
    ''' "_total" table are left untouched. If the month has no detail rows, the delete still runs
    ''' and the month ends with no totals.
    ''' </summary>
    Private Sub TotalizaRendaNaoFatura_REVERSO()
        Dim lintI As Integer
        Dim lstrDE As String
        Dim lstrCLASSE As String
        Dim ldblKWH As Double
        Dim ldblKWH_nao As Double
        Dim ldblFATORKWH_W As Double
        Dim ldblFATORKWH_nao_W As Double
        Dim ldblBANDEIRA_W As Double
        Dim ldblBANDEIRA_nao_W As Double

        Dim ldblKW As Double
        Dim ldblKW_nao As Double
        Dim ldblKWu As Double
        Dim ldblKWu_nao As Double
        Dim ldblFATORKW_W As Double
        Dim ldblFATORKWu_W As Double
        Dim ldblFATORKW_nao_W As Double
        Dim ldblFATORKWu_nao_W As Double
        Dim Instrucao As String
        Dim rsAUX As DataTable
        Dim rsAUX2 As DataTable
        Dim dr As DataRow

        Try
            Cursor = Cursors.WaitCursor
            lblInfo.Text = " Totalizando a renda não faturada Reverso, aguarde... "
            lblInfo.Refresh()

            Instrucao = ""
            ' Deleting first lets the routine be rerun: each run inserts one row per group, so
            ' without the delete a second run for the same month would double every total. The
            ' month is written as a six-digit year-then-month number and compared without quotes.
            Instrucao = "DELETE FROM `" & istrTabela_REVERSO & "_total` WHERE `anomes` = " & VB6.Format(dtpMesAnoReverso.Value, "yyyyMM") & " "
            objExecAtualizaBancoDados.QUERY_NAME = Instrucao
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


            Instrucao = ""
            Instrucao = Instrucao & "  SELECT `anomes`, " & vbNewLine
            If chkAbrePoderesPublicos.CheckState = CheckState.Checked Then
                Instrucao = Instrucao & "      `nmclasse`, MIN(`classe`) `classe`, " & vbNewLine
            Else
                ' When the public power box is unchecked, every class name containing 'PODER
                ' PÚBLICO' becomes that single label, so municipal, state and federal rows add up
                ' into one total. The lowest class code of the group is kept.
                Instrucao = Instrucao & "      IF(INSTR(`nmclasse`,'PODER PÚBLICO')>0,'PODER PÚBLICO',`nmclasse`) `nmclasse`, MIN(`classe`) `classe`," & vbNewLine
            End If

            Instrucao = Instrucao & "          SUM(`qtd_kwh`)     `qtd_kwh`," & vbNewLine
            Instrucao = Instrucao & "          SUM(`qtd_kwh_nao`) `qtd_kwh_nao`," & vbNewLine
            Instrucao = Instrucao & "          SUM(`vlr_kwh`)     `vlr_kwh`," & vbNewLine
            Instrucao = Instrucao & "          SUM(`vlr_kwh_nao`) `vlr_kwh_nao`," & vbNewLine
            Instrucao = Instrucao & "          SUM(`ban_kwh`)     `ban_kwh`," & vbNewLine
            Instrucao = Instrucao & "          SUM(`ban_kwh_nao`) `ban_kwh_nao`," & vbNewLine
            Instrucao = Instrucao & "          SUM(`qtd_kw`)      `qtd_kw`," & vbNewLine
            Instrucao = Instrucao & "          SUM(`qtd_kw_nao`)  `qtd_kw_nao`," & vbNewLine
            Instrucao = Instrucao & "          SUM(`vlrkw`)       `vlrkw`," & vbNewLine
            Instrucao = Instrucao & "          SUM(`vlr_kw_nao`)  `vlr_kw_nao`," & vbNewLine
            Instrucao = Instrucao & "          SUM(`qtd_kwu`)     `qtd_kwu`," & vbNewLine
            Instrucao = Instrucao & "          SUM(`qtd_kwu_nao`) `qtd_kwu_nao`," & vbNewLine
            Instrucao = Instrucao & "          SUM(`vlrkwu`)      `vlrkwu`," & vbNewLine
            Instrucao = Instrucao & "          SUM(`vlr_kwu_nao`) `vlr_kwu_nao`" & vbNewLine
            Instrucao = Instrucao & "    FROM `" & istrTabela_REVERSO & "` " & vbNewLine
            Instrucao = Instrucao & "   WHERE `anomes` = " & VB6.Format(dtpMesAnoReverso.Value, "yyyyMM") & " " & vbNewLine
            ' Position 2 is the output nmclasse expression, not the raw column. When the box is
            ' unchecked, rows are therefore grouped after the 'PODER PÚBLICO' merge. With anomes
            ' fixed by the WHERE, this yields one row per class name.
            Instrucao = Instrucao & "GROUP BY 1, 2 "
            objAtualizaBancoDados.QUERY_NAME = Instrucao
            ' dt is a form-level table that now holds the grouped rows; any other code reading dt
            ' afterwards sees this result.
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                ' The progress bar is first set up with the group count as its range, then called
                ' once per inserted row with 1 and 0.
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, " Totalizando ")
                For Each dr In dt.Rows
                    ' A NULL column becomes 0. Under Option Strict Off, that 0 turns into the
                    ' string "0" for nmclasse and classe, and into 0.0 for the sums.
                    lintI = IIf(IsDBNull(dr("anomes")), 0, dr("anomes"))
                    lstrDE = IIf(IsDBNull(dr("nmclasse")), 0, dr("nmclasse"))
                    lstrCLASSE = IIf(IsDBNull(dr("classe")), 0, dr("classe"))
                    ldblKWH = IIf(IsDBNull(dr("qtd_kwh")), 0, dr("qtd_kwh"))
                    ldblFATORKWH_W = IIf(IsDBNull(dr("vlr_kwh")), 0, dr("vlr_kwh"))
                    ldblBANDEIRA_W = IIf(IsDBNull(dr("ban_kwh")), 0, dr("ban_kwh"))
                    ldblKW = IIf(IsDBNull(dr("qtd_kw")), 0, dr("qtd_kw"))
                    ' Several variable names do not match their columns (ldblKWu holds vlrkw,
                    ' ldblFATORKW_W holds qtd_kwu). The VALUES list below writes each variable
                    ' back into the column it was read from, so the reads and the INSERT order
                    ' must be changed together.
                    ldblKWu = IIf(IsDBNull(dr("vlrkw")), 0, dr("vlrkw"))
                    ldblFATORKW_W = IIf(IsDBNull(dr("qtd_kwu")), 0, dr("qtd_kwu"))
                    ldblFATORKWu_W = IIf(IsDBNull(dr("vlrkwu")), 0, dr("vlrkwu"))
                    ldblKWH_nao = IIf(IsDBNull(dr("qtd_kwh_nao")), 0, dr("qtd_kwh_nao"))
                    ldblFATORKWH_nao_W = IIf(IsDBNull(dr("vlr_kwh_nao")), 0, dr("vlr_kwh_nao"))
                    ldblBANDEIRA_nao_W = IIf(IsDBNull(dr("ban_kwh_nao")), 0, dr("ban_kwh_nao"))
                    ldblKW_nao = IIf(IsDBNull(dr("qtd_kw_nao")), 0, dr("qtd_kw_nao"))
                    ldblKWu_nao = IIf(IsDBNull(dr("vlr_kw_nao")), 0, dr("vlr_kw_nao"))
                    ldblFATORKW_nao_W = IIf(IsDBNull(dr("qtd_kwu_nao")), 0, dr("qtd_kwu_nao"))
                    ldblFATORKWu_nao_W = IIf(IsDBNull(dr("vlr_kwu_nao")), 0, dr("vlr_kwu_nao"))

                    Instrucao = ""
                    Instrucao = Instrucao & "INSERT INTO `" & istrTabela_REVERSO & "_total` ("
                    ' The class code read as `classe` goes into the `codclasse` column of the
                    ' totals table.
                    Instrucao = Instrucao & "`anomes`,`nmclasse`,`codclasse`,"
                    Instrucao = Instrucao & "`qtd_kwh`,`qtd_kwh_nao`,`vlr_kwh`,`vlr_kwh_nao`,`ban_kwh`,`ban_kwh_nao`,"
                    Instrucao = Instrucao & "`qtd_kw`,`qtd_kw_nao`,`vlrkw`,`vlr_kw_nao`,"
                    Instrucao = Instrucao & "`qtd_kwu`,`qtd_kwu_nao`,`vlrkwu`,`vlr_kwu_nao`) VALUES ("
                    Instrucao = Instrucao & lintI & ","
                    ' Doubling single quotes keeps a class name that contains an apostrophe inside
                    ' its SQL literal, e.g. O'X becomes 'O''X'.
                    Instrucao = Instrucao & "'" & Replace(lstrDE, "'", "''") & "',"
                    Instrucao = Instrucao & "'" & Replace(lstrCLASSE, "'", "''") & "',"
                    ' Each Double becomes text in the current culture before Replace runs. Under a
                    ' culture with a decimal comma, 1234,56 turns into 1234.56, so SQL reads the
                    ' value as a number and not as two separate values. Double text carries no
                    ' thousands separators, so the only comma replaced is the decimal one.
                    Instrucao = Instrucao & Replace(ldblKWH, ",", ".") & ","
                    Instrucao = Instrucao & Replace(ldblKWH_nao, ",", ".") & ","
                    Instrucao = Instrucao & Replace(ldblFATORKWH_W, ",", ".") & ","
                    Instrucao = Instrucao & Replace(ldblFATORKWH_nao_W, ",", ".") & ","
                    Instrucao = Instrucao & Replace(ldblBANDEIRA_W, ",", ".") & ","
                    Instrucao = Instrucao & Replace(ldblBANDEIRA_nao_W, ",", ".") & ","
                    Instrucao = Instrucao & Replace(ldblKW, ",", ".") & ","
                    Instrucao = Instrucao & Replace(ldblKW_nao, ",", ".") & ","
                    Instrucao = Instrucao & Replace(ldblKWu, ",", ".") & ","
                    Instrucao = Instrucao & Replace(ldblKWu_nao, ",", ".") & ","
                    Instrucao = Instrucao & Replace(ldblFATORKW_W, ",", ".") & ","
                    Instrucao = Instrucao & Replace(ldblFATORKW_nao_W, ",", ".") & ","
                    Instrucao = Instrucao & Replace(ldblFATORKWu_W, ",", ".") & ","
                    Instrucao = Instrucao & Replace(ldblFATORKWu_nao_W, ",", ".") & ")"
                    objExecAtualizaBancoDados.QUERY_NAME = Instrucao
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " Totalizando ")
                Next
            End If

        Catch ex As Exception
            ' Any failed query or conversion stops the loop at that row and only shows a message;
            ' nothing is rethrown, so the caller carries on as if the totals had finished.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: TotalizaRendaNaoFatura_REVERSO", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Rebuilds the fixed class list from scratch on each call. The label is shown to the user, and
    ''' the SQL condition used by MontaFiltroClasse is kept in the second column.
    ''' </summary>
    Private Sub CarregaClasses(ByRef alsvAuxiliar As ListView)
        Try
            With lsvClasses
                .Items.Clear()

                ' Columns are added only while the list has at most one, so repeated calls keep
                ' the two columns. The zero width hides the condition text from the user but keeps
                ' it readable as SubItems(1).
                If .Columns.Count <= 1 Then
                    .Columns.Add("", "Descrição", CInt(VB6.TwipsToPixelsX(3100)))
                    .Columns.Add("", "Condição1", CInt(VB6.TwipsToPixelsX(0)))
                End If

                ' MontaFiltroClasse reads SubItems(1) of every item, so the second column must
                ' be kept. Codes are compared as text and must be four characters with leading
                ' zeros: '500' sorts between '4999' and '5000' and would fall in Comercial.
                .Items.Add("Residencial")
                .Items(.Items.Count - 1).SubItems.Add(" = '9101'")
                .Items.Add("Baixa Renda")
                .Items(.Items.Count - 1).SubItems.Add(" BETWEEN '9102' AND '9106'")
                .Items.Add("Industrial")
                .Items(.Items.Count - 1).SubItems.Add(" BETWEEN '0000' AND '3999'")
                .Items.Add("Comercial")
                .Items(.Items.Count - 1).SubItems.Add(" BETWEEN '4000' AND '4999'")
                .Items.Add("Rural")
                .Items(.Items.Count - 1).SubItems.Add(" BETWEEN '5000' AND '5999'")
                .Items.Add("Poder Público Municipal")
                .Items(.Items.Count - 1).SubItems.Add(" BETWEEN '6100' AND '6199'")
                .Items.Add("Poder Público Estadual")
                .Items(.Items.Count - 1).SubItems.Add(" BETWEEN '6200' AND '6299'")
                .Items.Add("Poder Público Federal")
                .Items(.Items.Count - 1).SubItems.Add(" BETWEEN '6300' AND '6399'")
                .Items.Add("Iluminação Pública")
                .Items(.Items.Count - 1).SubItems.Add(" BETWEEN '6400' AND '6499'")
                .Items.Add("Serviço Púplico")
                .Items(.Items.Count - 1).SubItems.Add(" BETWEEN '7000' AND '7999'")
                .Items.Add("Consumo Próprio")
                .Items(.Items.Count - 1).SubItems.Add(" BETWEEN '8000' AND '8999'")

                Call lsvClasses_ItemCheck(lsvClasses, New System.Windows.Forms.ItemCheckEventArgs(.Items(1).Index, CheckState.Indeterminate, .Items(1).Checked))

            End With

            ' Lets the list repaint before control returns to the caller.
            Application.DoEvents()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregaClasses", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Drops all eight temporary tables: the detail, "_total", AUX and AUX "_total" tables for both
    ''' the normal and the reverse report. IF EXISTS lets the form close without error even if no
    ''' report was run. A failure on any drop shows a message and skips the drops after it.
    ''' </summary>
    Private Sub frmRelRendaNaoFaturadaNovo_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            Dim Instrucao As String

            Instrucao = ""
            Instrucao = "DROP TEMPORARY TABLE IF EXISTS " & istrTabela
            objAtualizaBancoDados.QUERY_NAME = Instrucao
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

            Instrucao = ""
            Instrucao = "DROP TEMPORARY TABLE IF EXISTS " & istrTabela & "_total"
            objAtualizaBancoDados.QUERY_NAME = Instrucao
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

            Instrucao = ""
            Instrucao = "DROP TEMPORARY TABLE IF EXISTS " & istrTabelaAUX
            objAtualizaBancoDados.QUERY_NAME = Instrucao
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

            Instrucao = ""
            Instrucao = "DROP TEMPORARY TABLE IF EXISTS " & istrTabelaAUX & "_total"
            objAtualizaBancoDados.QUERY_NAME = Instrucao
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

            '---------REVERSO
            Instrucao = ""
            ' The reverse tables are the ones the totals routine above reads and writes.
            Instrucao = "DROP TEMPORARY TABLE IF EXISTS " & istrTabela_REVERSO
            objAtualizaBancoDados.QUERY_NAME = Instrucao
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

            Instrucao = ""
            Instrucao = "DROP TEMPORARY TABLE IF EXISTS " & istrTabela_REVERSO & "_total"
            objAtualizaBancoDados.QUERY_NAME = Instrucao
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

            Instrucao = ""
            Instrucao = "DROP TEMPORARY TABLE IF EXISTS " & istrTabelaAUX_REVERSO
            objAtualizaBancoDados.QUERY_NAME = Instrucao
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

            Instrucao = ""
            Instrucao = "DROP TEMPORARY TABLE IF EXISTS " & istrTabelaAUX_REVERSO & "_total"
            objAtualizaBancoDados.QUERY_NAME = Instrucao
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelRendaNaoFaturadaNovo_FormClosed", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdArquivo_Click(sender As Object, e As EventArgs) Handles cmdArquivo.Click
        Try
            ' NomeArquivo runs only once a folder is chosen: it sets istrNmArq, which names the
            ' file placed there, and rewrites txtArquivo, which Cancel keeps as it was.
            If fbdTsee.ShowDialog() = DialogResult.OK Then
                Call NomeArquivo()
                ' A trailing backslash is added so the file name joins the folder correctly. The
                ' text set on the next line replaces the .xlsx path that NomeArquivo wrote, so the
                ' box ends with ".XLS".
                Dim lstrCaminho As String = fbdTsee.SelectedPath & "\"
                txtArquivo.Text = lstrCaminho & istrNmArq & ".XLS"
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdArquivo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Sets istrNmArq to a name built from the spreadsheet type, gstrEmpresa_Sigla, the dtpMesAno
    ''' month and the current time to the second, so runs in different seconds get different names.
    ''' It then keeps only the folder part of a default path.
    ''' </summary>
    Private Sub NomeArquivo()
        Dim lstrTipoPlanilha As String = IIf(optNaoAssociado.Checked = True, "Não_Associados", "Associados")
        Dim lstrTipoArquivo As String
        Dim lstrAux As String
        Try
            ' This line still uses the istrNmArq left by the previous call. Only the folder part
            ' survives the trimming below, so that older name never reaches the result.
            txtArquivo.Text = My.Application.Info.DirectoryPath & "\" & istrNmArq & "." & dialArqOpen.DefaultExt
            lstrTipoArquivo = "xlsx"
            istrNmArq = "Planilha_Renda_Nao_Faturada_" & lstrTipoPlanilha & gstrEmpresa_Sigla & "_" & VB6.Format(dtpMesAno.Value, "MMYYYY") & "_" & Format(Now, "ddMMyyyyhhmmss")
            ' Reversing the path makes InStr find the last backslash. For example,
            ' "C:\App\old.xls" reversed is "slx.dlo\ppA\:C"; Mid from position 8 gives "\ppA\:C",
            ' which reverses back to "C:\App\". The new name and the "xlsx" extension are then
            ' appended.
            lstrAux = StrReverse(txtArquivo.Text)
            txtArquivo.Text = StrReverse(Mid(lstrAux, InStr(lstrAux, "\"))) & istrNmArq & "." & lstrTipoArquivo
            Application.DoEvents()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: NomeArquivo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lsvClasses_ItemCheck(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles lsvClasses.ItemCheck

    End Sub


    ''' <summary>
    ''' Returns either "" or a clause that starts with " AND ", so the result can be appended
    ''' straight to an existing WHERE. If none of the items is checked, the loop adds nothing and ""
    ''' is returned. On an exception the function returns Nothing.
    ''' </summary>
    Private Function MontaFiltroClasse() As String
        Try
            Dim iint As Short
            Dim lstrClasses As String = ""

            With lsvClasses
                ' When every item is checked, no condition is built and an empty string is
                ' returned, so no class filter applies.
                If .CheckedItems.Count < .Items.Count Then
                    For iint = 0 To .Items.Count - 1
                        If .Items(iint).Checked Then
                            ' The first condition gets no " OR " prefix. With Residencial and
                            ' Rural checked, the result is " AND ( `codclas`  = '9101' OR
                            ' `codclas`  BETWEEN '5000' AND '5999') ".
                            lstrClasses = lstrClasses & IIf(Len(Trim(lstrClasses)) > 0, " OR ", "") &
                                " `codclas` " &
                                .Items(iint).SubItems(1).Text
                        End If
                    Next
                    If lstrClasses <> "" Then
                        lstrClasses = " AND (" & lstrClasses & ") "
                    End If
                End If
            End With

            Return lstrClasses

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaFiltroClasse", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' The output-file label, button and path box are shown only while the spreadsheet option is
    ''' checked.
    ''' </summary>
    Private Sub chkPlanilha_CheckedChanged(sender As Object, e As EventArgs) Handles chkPlanilha.CheckedChanged
        If chkPlanilha.Checked = True Then
            Label1.Visible = True
            cmdArquivo.Visible = True
            txtArquivo.Visible = True
        Else
            Label1.Visible = False
            cmdArquivo.Visible = False
            txtArquivo.Visible = False
        End If
    End Sub


End Class
