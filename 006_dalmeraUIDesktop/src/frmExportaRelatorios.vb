' Windows Forms screen that exports billing records to a semicolon-separated file. The report
' option buttons choose which filter groups are visible and rebuild the output path in txtArquivo.
' sExporta turns the checked options and date pickers into a MySQL WHERE fragment. Plain reports
' run that fragment against a view and write the rows straight to the file. The "Diversos" reports
' instead expand each row's service-item list into per-form temporary tables in batched INSERTs,
' then dump the items table through sGeraPlanDiversos. The temporary table names are fixed at load
' and dropped again in FormClosed.
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Public Class frmExportaRelatorios


  Private objAtualizaBancoDados As New entidadeAtualizaBancoDados
  Private repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados

  ''' <summary>
  ''' Query carrier shared by sExporta and sExportaDiversos: QUERY_NAME holds the full SELECT text
  ''' that repositorioAtualizaBancoDados.Consultar runs, and its result lands in the dt field.
  ''' </summary>
  Private objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
  Private repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados

  '---Data table que vai receber o resultado da consulta
  Private dt As DataTable
  Private dt_1 As DataTable
  Private dt_2 As DataTable
  Private dt_3 As DataTable
  Private dtinterno As DataTable

  Private ExcelAPP As Microsoft.Office.Interop.Excel.Application
  Private ExcelPasta As Microsoft.Office.Interop.Excel.Workbook
  Private ExcelPlanilha As Microsoft.Office.Interop.Excel.Worksheet

  ''' <summary>
  ''' File name without folder or extension, set by NomeArquivo and reused by sPreencheNomeArquivo
  ''' when the folder dialog closes.
  ''' </summary>
  Private istrNmArq As String
  Private sExtensao As String
  ''' <summary>
  ''' Reentrancy guard for the two month pickers: copying a value into the other picker raises that
  ''' picker's change event, and this flag makes that second event return at once.
  ''' </summary>
  Dim Syncing As Boolean = False
  ''' <summary>
  ''' Names of the per-form temporary tables: the base name is set in Load and the items table adds
  ''' "_itens". CriaTabelas recreates both, sExportaDiversos fills the items table,
  ''' sGeraPlanDiversos reads it, and FormClosed drops both.
  ''' </summary>
  Private istrTabTempItens As String
  Private istrTabTemp As String
  Private istrNmArqExportacao As String

  Private LinhaPlan As Long

  ''_________________________________________ CRIAR ARQUIVOS OUTPUT COM OS DADOS __________________________________________
  Private Sub cmdArquivo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdArquivo.Click

    Try

            Call sPreencheNomeArquivo()

    Catch ex As Exception
      MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdArquivo_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

  End Sub

  ''' <summary>
  ''' Sets the starting state: CSV extension, the grupo2 filter group, a single-month "até" picker,
  ''' and a default path in the application folder.
  ''' </summary>
  Private Sub frmExportaRelatorios_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    Try

      sExtensao = "CSV"
      grupo2.Visible = True
      grupo3.Visible = False
            dtpMesAnoAte.Enabled = False
            txtArquivo.Text = My.Application.Info.DirectoryPath & "\Exportação.csv"

      ' The suffix comes from the current date and time, so each opening of the form works on its
      ' own pair of temporary tables.
      istrTabTemp = "temp_estatis_exp" & VB6.Format(Now, "yyyymmddHHMMSS")
      istrTabTempItens = istrTabTemp & "_itens"

    Catch ex As Exception
      MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdArquivo_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

  End Sub

  ''' <summary>
  ''' Single-month layout: grupo3 is shown with dtpMesAnoAte disabled, because the 96 branch of
  ''' sExporta builds its filter only from dtpMesAnoDe. The file name is then rebuilt for the new
  ''' report.
  ''' </summary>
  Private Sub opt96_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opt96.CheckedChanged

    If opt96.Checked Then
      grupo2.Visible = False
      grupo3.Visible = True
            dtpMesAnoAte.Enabled = False
            grupo7.Visible = False
      grupo6.Visible = False
      grupo5.Visible = True
      Grupo9.Visible = False
      grupo8.Visible = True

      Call NomeArquivo()
    End If

  End Sub

  ''' <summary>
  ''' Shows grupo2 in place of grupo3; the 98 branch of sExporta reads dtpInicio and dtpFinal rather
  ''' than the month pickers. dtpMesAnoAte.Enabled is left as the previous option set it.
  ''' </summary>
  Private Sub opt98_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opt98.CheckedChanged

    If opt98.Checked Then
      grupo2.Visible = True
      grupo3.Visible = False
      grupo7.Visible = False
      grupo6.Visible = False
      grupo5.Visible = True
      Grupo9.Visible = False
      grupo8.Visible = True

      Call NomeArquivo()
    End If
  End Sub

  ''' <summary>
  ''' Month-range layout: both month pickers are active, and grupo7 and grupo6 are shown instead of
  ''' grupo5.
  ''' </summary>
  Private Sub opt911_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opt911.CheckedChanged

    If opt911.Checked Then

      grupo2.Visible = False
      grupo3.Visible = True
            dtpMesAnoAte.Enabled = True
            grupo7.Visible = True
      grupo6.Visible = True
      grupo5.Visible = False
      Grupo9.Visible = False
      grupo8.Visible = True
      Call NomeArquivo()
    End If

  End Sub


  Private Sub cmd_fechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_fechar.Click
    Me.Close()
  End Sub

  ''_________________________________________ PROCEDIMENTO PRINCIPAL __________________________________________
  Private Sub cmd_exportar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_exportar.Click
    sExporta()
  End Sub

  ''' <summary>
  ''' Installment layout: only Grupo9 stays visible among the filter groups, so the month pickers
  ''' and grupo8 are hidden.
  ''' </summary>
  Private Sub optParcelamento_CheckedChanged(sender As Object, e As EventArgs) Handles optParcelamento.CheckedChanged
    If optParcelamento.Checked Then

      grupo2.Visible = False
      grupo3.Visible = False
            dtpMesAnoAte.Enabled = True
            grupo7.Visible = False
      grupo6.Visible = False
      grupo5.Visible = False
      Grupo9.Visible = True
      grupo8.Visible = False
      Call NomeArquivo()
    End If



  End Sub

  ''' <summary>
  ''' Rebuilds txtArquivo from scratch, which overwrites any path the user typed. The result is
  ''' folder + "Exportacao_" + report label + "_" + time + "." + sExtensao.
  ''' </summary>
  Private Sub NomeArquivo()
    Dim istrArq As String
    Dim istr As String
    Dim strRel As String
    Try

      ' An empty SelectedPath means the folder dialog has not been used yet (or was left blank),
      ' so the application folder is the default.
      If fbdfaturamento.SelectedPath = "" Then
                txtArquivo.Text = My.Application.Info.DirectoryPath & "\"
            Else
                txtArquivo.Text = fbdfaturamento.SelectedPath & "\"
            End If

            ' The first checked report option supplies the label, and GoTo skips the remaining
            ' tests. If none is checked, strRel stays unset and the name gets an empty label, e.g.
            ' "Exportacao__093005".
            If opt911.Checked Then strRel = Replace(Trim(opt911.Text), " ", "_") : GoTo proximo
            If opt96.Checked Then strRel = Replace(Trim(opt96.Text), " ", "_") : GoTo proximo
            If opt98.Checked Then strRel = Replace(Trim(opt98.Text), " ", "_") : GoTo proximo
            If optParcelamento.Checked Then strRel = Replace(Trim(optParcelamento.Text), " ", "_") : GoTo proximo
            If optDiversos96.Checked Then strRel = Replace(Trim(optDiversos96.Text), " ", "_") : GoTo proximo
            If optDiversos98.Checked Then strRel = Replace(Trim(optDiversos98.Text), " ", "_") : GoTo proximo
            If optDiversos911.Checked Then strRel = Replace(Trim(optDiversos911.Text), " ", "_") : GoTo proximo
proximo:

            ' Strings.Format uses .NET date patterns, so "hh" is a 12-hour clock. For example,
            ' option text "Relatorio 96" at 14:30:05 gives "Exportacao_Relatorio_96_023005", and
            ' the next line adds ".CSV".
            istrNmArq = "Exportacao_" & strRel & "_" & Format(Now, "hhmmss")
      istrArq = txtArquivo.Text

      txtArquivo.Text = istrArq & istrNmArq & "." & sExtensao

      Application.DoEvents()

    Catch ex As Exception
      MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: NomeArquivo" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

  End Sub

  ''' <summary>
  ''' The filter radio buttons and check boxes below only call NomeArquivo. The file name depends
  ''' only on the report option, so these calls just refresh the time stamp in the name.
  ''' </summary>
  Private Sub opbtodosAssoc_CheckedChanged(sender As Object, e As EventArgs) Handles opbtodosAssoc.CheckedChanged
    If opbtodosAssoc.Checked = True Then
      Call NomeArquivo()
    End If
  End Sub

  Private Sub opbAssoc_CheckedChanged(sender As Object, e As EventArgs) Handles opbAssoc.CheckedChanged
    If opbAssoc.Checked = True Then Call NomeArquivo()
  End Sub

  Private Sub opbNassoc_CheckedChanged(sender As Object, e As EventArgs) Handles opbNassoc.CheckedChanged
    If opbNassoc.Checked = True Then Call NomeArquivo()
  End Sub

  Private Sub opbGrupoAB_CheckedChanged(sender As Object, e As EventArgs) Handles opbGrupoAB.CheckedChanged
    If opbGrupoAB.Checked = True Then Call NomeArquivo()
  End Sub

  Private Sub opbgrupoA_CheckedChanged(sender As Object, e As EventArgs) Handles opbgrupoA.CheckedChanged
    If opbgrupoA.Checked = True Then Call NomeArquivo()
  End Sub

  Private Sub optNaoFaturado_CheckedChanged(sender As Object, e As EventArgs) Handles optNaoFaturado.CheckedChanged
    If optNaoFaturado.Checked = True Then Call NomeArquivo()
  End Sub

  Private Sub optNaoPAgo_CheckedChanged(sender As Object, e As EventArgs) Handles optNaoPAgo.CheckedChanged
    If optNaoPAgo.Checked = True Then Call NomeArquivo()
  End Sub


  Private Sub opbTodas_CheckedChanged(sender As Object, e As EventArgs) Handles opbTodas.CheckedChanged
    If opbTodas.Checked = True Then Call NomeArquivo()
  End Sub

  Private Sub opbsefaz_CheckedChanged(sender As Object, e As EventArgs) Handles opbsefaz.CheckedChanged
    If opbsefaz.Checked = True Then Call NomeArquivo()
  End Sub

  Private Sub opbSomenteMGNaoSefaz_CheckedChanged(sender As Object, e As EventArgs) Handles opbSomenteMGNaoSefaz.CheckedChanged
    If opbSomenteMGNaoSefaz.Checked = True Then Call NomeArquivo()
  End Sub

  Private Sub opbgrupoB_CheckedChanged(sender As Object, e As EventArgs) Handles opbgrupoB.CheckedChanged
    If opbgrupoB.Checked = True Then Call NomeArquivo()
  End Sub

  Private Sub chkSomenteMiicrogeradoras_CheckedChanged(sender As Object, e As EventArgs) Handles chkSomenteMiicrogeradoras.CheckedChanged
    Call NomeArquivo()
  End Sub

  Private Sub chkReserva_CheckedChanged(sender As Object, e As EventArgs) Handles chkReserva.CheckedChanged
    Call NomeArquivo()
  End Sub

  Private Sub chkarredacao_CheckedChanged(sender As Object, e As EventArgs) Handles chkarredacao.CheckedChanged
    Call NomeArquivo()
  End Sub

  ''' <summary>
  ''' Main export. It builds strFiltro as a chain of " AND ..." clauses appended after "WHERE 1 =
  ''' 1", picks a view, and writes the rows as semicolon-separated lines. The Diversos options are
  ''' handed to sExportaDiversos and sGeraPlanDiversos instead. Any exception is reported in one
  ''' message box, and the wait cursor is restored on every exit path.
  ''' </summary>
  Private Sub sExporta()
    Dim strLinha As String
    Dim strFiltro As String
    Dim intArq As Short
    Dim dtPrimeiroDia As Date, dtUltimoDia As Date
    Dim dtAnoMesDe As Date
    Dim dtAnoMesAte As Date
    Dim sAnoMeDe As Object
    Dim sAnoMeAte As Object


    Dim intColuna As Integer
    Dim strColuna As String

    Dim strTitulo As String
    Dim strConcorrencia As String

        Dim dtinicio As Date, dtFinal As Date

        Try
        Me.Cursor = Cursors.WaitCursor
        strFiltro = ""

        '==Buscando a data de Concorrencia de Recebimento
        strConcorrencia = GetConfig("data.corte.fatura.concorrente", , , "")

        ' Only an empty path is rejected here; a path to a missing folder fails later at FileOpen
        ' and ends up in the Catch.
        If txtArquivo.Text = "" Then
            MessageBox.Show("Favor informe o local onde será gerado o arquivo de exportação !", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            cmdArquivo.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Open-at-month-end rule: a row qualifies if it is still unpaid (FLGST empty) or was paid
        ' after the last day of the chosen month, and was billed in that month or earlier.
        If opt96.Checked = True Or optDiversos96.Checked = True Then
            dtAnoMesDe = CDate(dtpMesAnoDe.Text)
            dtAnoMesAte = CDate(dtpMesAnoAte.Text)

            sAnoMeDe = Format(dtAnoMesDe, "dd/MM/yyyy")
            ' Takes the year and month from the dd/MM/yyyy string, e.g. "15/03/2024" gives "2024"
            ' & "03" = "202403". The value is appended to the filter unquoted, as a numeric
            ' comparison on anomes_fat.
            sAnoMeAte = (Mid(sAnoMeDe, 7, 4)) & Mid(sAnoMeDe, 4, 2)


            ' Moves the date to the last day of its month by building a day/month/year string for
            ' CDate. A March 2024 date becomes 31/03/2024, which the filter writes as
            ' '2024-03-31'.
            dtAnoMesDe = CDate(UltimoDiaMes(dtAnoMesDe.Month, dtAnoMesDe.Year) & "/" & dtAnoMesDe.Month & "/" & dtAnoMesDe.Year)

            strFiltro = strFiltro & " AND (FLGST = '' OR (FLGST='P' And DATA_PAGAMENTO > '" & Format(dtAnoMesDe, "yyyy-MM-dd") & "')) And anomes_fat <=" & sAnoMeAte


        ElseIf opt98.Checked = True Or optDiversos98.Checked = True Then


            dtinicio = dtpInicio.Value
            dtFinal = dtpFinal.Value


            ' Both cases use the same payment-date window; chkReserva only switches the status
            ' from 'P' to 'R'.
            If chkReserva.Checked = False Then
                strFiltro = strFiltro & " AND FLGST = 'P' "
                strFiltro = strFiltro & " AND DATA_PAGAMENTO between '" & VB6.Format(dtinicio, "YYYY-MM-DD") & "' AND '" & VB6.Format(dtFinal, "YYYY-MM-DD") & "'"
            Else
                strFiltro = strFiltro & " AND FLGST = 'R' "
                strFiltro = strFiltro & " AND DATA_PAGAMENTO between '" & VB6.Format(dtinicio, "YYYY-MM-DD") & "' AND '" & VB6.Format(dtFinal, "YYYY-MM-DD") & "'"
            End If


            ' The parentheses keep the OR between the two micro-generation flags from swallowing
            ' the ANDs around it. The SEFAZ radio buttons apply only inside this branch; "Todas"
            ' adds no clause.
            If chkSomenteMiicrogeradoras.Checked = True Then
                strFiltro = strFiltro & " AND (MICRO_GERACAO = 1"
                strFiltro = strFiltro & " OR MICRO_GERACAO_DISTRIBUIDA = 1)"

                If opbsefaz.Checked = True Then
                    strFiltro = strFiltro & " AND MICRO_GERACAO_CONVENIO_SEFAZ = 1"
                ElseIf opbSomenteMGNaoSefaz.Checked = True Then
                    strFiltro = strFiltro & " AND MICRO_GERACAO_CONVENIO_SEFAZ = 0"
                End If

            Else
            End If

            ' Rows without a collecting bank (zero or NULL BANARREC) are always left out of this
            ' report.
            strFiltro = strFiltro & " AND BANARREC <> 0 AND BANARREC is not null "


        ElseIf opt911.Checked = True Or optDiversos911.Checked = True Then
            '***** 911
            dtAnoMesDe = CDate(dtpMesAnoDe.Text)
            dtAnoMesAte = CDate(dtpMesAnoAte.Text)

            ' Bounds of the "até" month only: for a March 2024 selection they are 2024-03-01 and
            ' 2024-03-31. They limit the cancellation clause below, while the billing range uses
            ' both pickers.
            dtPrimeiroDia = CDate(New DateTime(dtAnoMesAte.Year, dtAnoMesAte.Month, 1).ToString("yyyy-MM-dd"))
            dtUltimoDia = CDate(New DateTime(dtAnoMesAte.Year, dtAnoMesAte.Month, DateTime.DaysInMonth(dtAnoMesAte.Year, dtAnoMesAte.Month)).ToString("yyyy-MM-dd"))


            ' MATRICULA is cast to int, so values above zero count as associated and zero or
            ' negative as not; with opbtodosAssoc no clause is added.
            If opbAssoc.Checked = True Then
                strFiltro = strFiltro & " AND cast(MATRICULA as int) > 0"
            ElseIf opbNassoc.Checked = True Then
                strFiltro = strFiltro & " AND cast(MATRICULA as int) <= 0"
            End If


            ' Opens the parenthesised billing-month range, with the group test inside it; the Else
            ' closes it. For January to March 2024 the text reads anomes_fat BETWEEN '202401' AND
            ' '202403'.
            strFiltro = strFiltro & " AND (`anomes_fat` BETWEEN '" & VB6.Format(dtAnoMesDe, "YYYYMM") & "' AND '" & VB6.Format(dtAnoMesAte, "YYYYMM") & "'"

            If opbgrupoA.Checked = True Then
                strFiltro = strFiltro & " AND GRUPO = 'A')"
            ElseIf opbgrupoB.Checked = True Then
                strFiltro = strFiltro & " AND GRUPO = 'B')"
            Else
                strFiltro = strFiltro & " )"
            End If


            ' AND binds tighter than OR, so this clause is an alternative to everything before it.
            ' A row with flgst 'C', a reference month different from its cancellation month, and
            ' datast inside the "até" month is included whatever the association, group or
            ' billing-month filters say.
            strFiltro = strFiltro & " OR (`flgst` = 'C'"
            strFiltro = strFiltro & " And `MESANO_REFERENCIA` <> DATE_FORMAT(`datast`,'%Y%m') )"
            strFiltro = strFiltro & " And `datast` BETWEEN '" & VB6.Format(dtPrimeiroDia, "YYYY-MM-DD") & "' AND '" & VB6.Format(dtUltimoDia, "YYYY-MM-DD") & "'"

        ElseIf optParcelamento.Checked = True Then

            ' Not-billed installments test the flg column; the other choice accepts paid or
            ' still-empty flgst. Both share the same optional group clause.
            If optNaoFaturado.Checked = True Then

                strFiltro = strFiltro & " AND flg = ''"
                If opbgrupoA.Checked = True Then
                    strFiltro = strFiltro & " AND grupo = 'A'"
                ElseIf opbgrupoB.Checked = True Then
                    strFiltro = strFiltro & " AND grupo = 'B'"
                End If

            Else
                strFiltro = strFiltro & " AND (flgst = 'P' or flgst = '')"
                If opbgrupoA.Checked = True Then
                    strFiltro = strFiltro & " AND grupo = 'A'"
                ElseIf opbgrupoB.Checked = True Then
                    strFiltro = strFiltro & " AND grupo = 'B'"
                End If
            End If


        End If


        ' Diversos path: sExportaDiversos fills the temporary items table and sGeraPlanDiversos
        ' writes it to txtArquivo. If sExportaDiversos fails, it rethrows into this method's
        ' Catch, so the spreadsheet step and the success message are skipped.
        If optDiversos98.Checked = True Or optDiversos96.Checked = True Or optDiversos911.Checked = True Then

            Call sExportaDiversos(strFiltro)

            Call sGeraPlanDiversos()

            Me.Cursor = Cursors.Default
            MessageBox.Show("Planilha gerada com sucesso !", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            '==================================

            If optParcelamento.Checked = True And optNaoFaturado.Checked = True Then
                ' View choice for the non-Diversos reports: optNaoFaturado uses the _Faturado
                ' view, optNaoPAgo the _Pago view, and every other report reads
                ' vwexporta_faturamento_nf.
                objExecAtualizaBancoDados.QUERY_NAME = "SELECT * FROM vwexporta_Parcelamento_Faturado WHERE 1 = 1 " & strFiltro
            ElseIf optParcelamento.Checked = True And optNaoPAgo.Checked = True Then
                objExecAtualizaBancoDados.QUERY_NAME = "SELECT * FROM vwexporta_Parcelamento_Pago WHERE 1 = 1 " & strFiltro
            Else


                objExecAtualizaBancoDados.QUERY_NAME = "SELECT * FROM vwexporta_faturamento_nf WHERE 1 = 1 " & strFiltro

            End If


            ' dt is the shared field, so this result replaces whatever an earlier export left
            ' there.
            dt = repositorioAtualizaBancoDados.Consultar(objExecAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                ' OpenMode.Output creates the file or truncates an existing one at the same path,
                ' so a second export with an unchanged name overwrites the first.
                intArq = FreeFile()

                FileOpen(intArq, txtArquivo.Text, OpenMode.Output)

                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")

                '_______ CRIAR OS NOMES DAS COLUNAS ________
                strTitulo = ""
                If dt.Columns.Count > 0 Then

                    ' Header line: every column name followed by ";", so each line ends with a
                    ' trailing separator that matches the data lines.
                    For Each columns As DataColumn In dt.Columns
                        strTitulo = strTitulo & IIf(IsDBNull(columns.ColumnName), "", columns.ColumnName) & ";"
                    Next

                    PrintLine(intArq, strTitulo)

                    '_______ OS DADOS TEM QUE ESTÁVEL PARA SALVAR O ARQUIVO ________

                    For Each row As System.Data.DataRow In dt.Rows
                        strLinha = ""
                        intColuna = 0
                        ' Fields are read by position, so the header and the values stay in the
                        ' same column order. DBNull becomes an empty field, and other values are
                        ' concatenated in their default string form.
                        For Each columns As DataColumn In dt.Columns
                            strColuna = IIf(IsDBNull(row(intColuna)), "", row(intColuna)) & ";"
                            strLinha = strLinha & strColuna
                            intColuna = intColuna + 1
                        Next

                        PrintLine(intArq, strLinha)

                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                    Next row

                    ' The file is closed only after the last row, so a failure part-way leaves a
                    ' partial file on disk.
                    FileClose(intArq)
                End If

                Me.Cursor = Cursors.Default

                MsgBox("Arquivo gerado com sucesso!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Mensagem do Sistema")

            Else
                Me.Cursor = Cursors.Default
                MsgBox("Não existe registro para sua consulta!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Mensagem do Sistema")
                Exit Sub

            End If
        End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sExporta" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same layout as opt96 (single month in grupo3 with dtpMesAnoAte disabled); the export goes
    ''' through the Diversos path.
    ''' </summary>
    Private Sub optDiversos96_CheckedChanged(sender As Object, e As EventArgs) Handles optDiversos96.CheckedChanged

    If optDiversos96.Checked Then
      grupo2.Visible = False
      grupo3.Visible = True
            dtpMesAnoAte.Enabled = False
            grupo7.Visible = False
      grupo6.Visible = False
      grupo5.Visible = True
      Grupo9.Visible = False
      grupo8.Visible = True

      Call NomeArquivo()
    End If

  End Sub

  Private Sub optDiversos98_CheckedChanged(sender As Object, e As EventArgs) Handles optDiversos98.CheckedChanged

    If optDiversos98.Checked Then
      grupo2.Visible = True
      grupo3.Visible = False
      grupo7.Visible = False
      grupo6.Visible = False
      grupo5.Visible = True
      Grupo9.Visible = False
      grupo8.Visible = True

      Call NomeArquivo()
    End If

  End Sub

  Private Sub optDiversos911_CheckedChanged(sender As Object, e As EventArgs) Handles optDiversos911.CheckedChanged
    If optDiversos911.Checked Then

      grupo2.Visible = False
      grupo3.Visible = True
            dtpMesAnoAte.Enabled = True
            grupo7.Visible = True
      grupo6.Visible = True
      grupo5.Visible = False
      Grupo9.Visible = False
      grupo8.Visible = True
      Call NomeArquivo()
    End If
  End Sub


  ''' <summary>
  ''' Keeps the two month pickers in step: a change in one is copied into the other, and the Syncing
  ''' flag stops the copy from echoing back.
  ''' </summary>
  Private Sub dtpMesAno_ValueChanged(sender As Object, e As EventArgs)
    If Syncing Then Return
    Syncing = True

    Dim upDown = DirectCast(sender, NumericUpDown)
    ' The other picker is chosen by comparing the sender's parent with dtpMesAnoDe.
    Dim otherUpDown = If(upDown.Parent Is dtpMesAnoDe, dtpMesAnoAte, dtpMesAnoDe)
    ' The value goes into the other picker's inner NumericUpDown1, and that raises this handler
    ' again; the Syncing check at the top ends the second call.
    otherUpDown.NumericUpDown1.Value = upDown.Value

    Syncing = False
  End Sub

  ''' <summary>
  ''' Text counterpart of the value sync: typing in one picker's masked box copies the same text
  ''' into the other picker, guarded by Syncing.
  ''' </summary>
  Private Sub dtpMesAno_TextChanged(sender As Object, e As EventArgs)
    If Syncing Then Return
    Syncing = True

    Dim txtBox = DirectCast(sender, MaskedTextBox)
    ' Only a masked box whose direct parent is a dtpAnoMes is mirrored; other senders are ignored
    ' but still set and clear Syncing.
    Dim ph = TryCast(txtBox.Parent, dtpAnoMes)
    If ph IsNot Nothing Then
      Dim otherCtrl = If(ph Is dtpMesAnoDe, dtpMesAnoAte, dtpMesAnoDe)
      otherCtrl.Text = txtBox.Text
    End If

    Syncing = False
  End Sub

  ''' <summary>
  ''' Drops both temporary tables by their per-form names with Execute_1, the same call CriaTabelas
  ''' uses to delete them. This runs on every close, including when no Diversos export ever created
  ''' them.
  ''' </summary>
  Private Sub frmExportaRelatorios_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
    Dim objTempEstatisItens As New entidadeTempEstatisItens
    Dim repositorioTempEstatisItens As New repositorioTempEstatisItens

    Dim objTempEstatis As New entidadeTempEstatis
    Dim repositorioTempEstatis As New repositorioTempEstatis

    Try
      objTempEstatis.TABLE = istrTabTemp
      objTempEstatisItens.TABLE = istrTabTempItens

      repositorioTempEstatis.Execute_1(objTempEstatis)
      repositorioTempEstatisItens.Execute_1(objTempEstatisItens)
    Catch ex As Exception
      MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmExportaRelatorios_FormClosed" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

  End Sub

  '_______ PROTOTIPOS _______
  Private Sub sPreencheNomeArquivo()
    Dim istrArq As String

        Try

      ' NomeArquivo runs first so istrNmArq holds a fresh name before the folder is chosen.
      Call NomeArquivo()

            ' The dialog result is not checked: Cancel keeps the previous SelectedPath, and an
            ' empty one falls back to the application folder.
            fbdfaturamento.ShowDialog()

            If fbdfaturamento.SelectedPath = "" Then
                istrArq = My.Application.Info.DirectoryPath & "\"
            Else
                istrArq = fbdfaturamento.SelectedPath & "\"
            End If

            txtArquivo.Text = istrArq & istrNmArq & "." & sExtensao
        Catch ex As Exception
      MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sPreencheNomeArquivo" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

  End Sub

  ''' <summary>
  ''' Second step of the Diversos export. It reads the whole temporary items table and writes it to
  ''' txtArquivo in the same semicolon layout as sExporta. If the table is empty, no file is opened.
  ''' </summary>
  Private Sub sGeraPlanDiversos()
    Dim strSql As String
    Dim dt_1 As DataTable = New DataTable
    Dim dt_2 As DataTable = New DataTable
    Dim dt_3 As DataTable = New DataTable
    Dim dt_4 As DataTable = New DataTable

    Dim objTempRecbtos As New entidadeTempRecbtos
    Dim repositorioTempRecbtos As New repositorioTempRecbtos

    Dim objTempRecbtosContabil As New entidadeTempRecbtosItensContabilidade
    Dim repositorioTempRecbtosContabil As New repositorioTempRecbtosItensContabilidade

    Dim intCont1 As Integer
    Dim intCont As Integer
    Dim intArq As Short
    Dim dUnitario As Double
    Dim dTotal As Double
    Dim intCountTotal As Integer
    Dim strLinha As String
    Dim strLin As String
    Dim strCotaAux As String

    Try
      intCont = 1
      dUnitario = 0.0
      dTotal = 0.0
      intCountTotal = 0

      ' The complete SELECT statement is passed through the entity's TABLE property, and Execute_2
      ' returns its rows.
      strSql = "SELECT *  FROM " & istrTabTempItens & " "

      objTempRecbtosContabil.TABLE = strSql

      dt_4 = repositorioTempRecbtosContabil.Execute_2(objTempRecbtosContabil)

      If dt_4.Rows.Count > 0 Then

        ' Output mode truncates an existing file at this path, as in sExporta.
        intArq = FreeFile()
                FileOpen(intArq, txtArquivo.Text, OpenMode.Output)

        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt_4.Rows.Count, "")

        '_______ CRIAR OS NOMES DAS COLUNAS ________
                strLin = ""
                If dt_4.Columns.Count > 0 Then

          For Each columns As DataColumn In dt_4.Columns
            strLin = strLin & IIf(IsDBNull(columns.ColumnName), "", columns.ColumnName) & ";"
          Next

          PrintLine(intArq, strLin)

          '_______ OS DADOS TEM QUE ESTÁVEL PARA SALVAR O ARQUIVO ________

          For Each row As System.Data.DataRow In dt_4.Rows
                        strLinha = ""
                        intCont1 = 0
                        For Each columns As DataColumn In dt_4.Columns
                            strCotaAux = IIf(IsDBNull(row(intCont1)), "", row(intCont1)) & ";"
                            strLinha = strLinha & strCotaAux
                            intCont1 = intCont1 + 1
                        Next

                        PrintLine(intArq, strLinha)

            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                    Next row

                    FileClose(intArq)
                End If

            End If

        Catch ex As Exception
      MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sGeraPlanDiversos" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

  End Sub

    ''' <summary>
    ''' First step of the Diversos export. It reads vwexporta_faturamento_nf with the filter from
    ''' sExporta, recreates the temporary tables, and turns each row's ITENSSERV list into value
    ''' tuples for the items table. The tuples are flushed in multi-row INSERTs of 300. A wait form
    ''' is shown for the whole run and closed in Finally.
    ''' </summary>
    Private Sub sExportaDiversos(ByVal sFiltro As String)
        Dim strSqlIte As String
        Dim strSqlPri As String
        Dim strValores As String
        Dim aboolCriarTabela As Boolean
        Dim aboolCriarSqlIte As Boolean
        Dim inta As Short
        Dim intLinhas As Short
        Dim intSinal As Short
        Dim DtAux As Date
        Dim strMesAno As String
        Dim DtApuracao As Date
        Dim intMtr As Integer
        Dim vrAux As Double
        Dim strUf As String
        Dim strZonas As String
        Dim strLivro As String
        Dim strConta As String
        Dim sClasse As String
        Dim arrCodServ As Object
        Dim intCota As Integer
        Dim dAux As Object
        Dim intCount As Long
        Dim strCotaAux As String
        Dim dCotaUnitario As Double
        Dim strCotaLimpo As String
        Dim BanAux As String
        Dim DescrAux As String
        Dim Tpauxst As String
        Dim dataOrig As Date
        Dim dtpagto As Date
        Dim objTempEstatisItens As New entidadeTempEstatisItens
        Dim reposTempIte As New repositorioTempEstatisItens

        Dim objAguarde As frmAguarde

        Try

            ' Shown with Me as owner, so it stays above this form while the loop runs.
            objAguarde = New frmAguarde
            objAguarde.Show(Me)

            ' Always this view: the installment views used by sExporta are never read here.
            objExecAtualizaBancoDados.QUERY_NAME = "SELECT * FROM vwexporta_faturamento_nf WHERE 1 = 1 " & sFiltro

            dt = repositorioAtualizaBancoDados.Consultar(objExecAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")

                ' All three flags True: drop and recreate both tables, and put the INSERT header
                ' for the checked report into strSqlIte. On failure the method returns without
                ' inserting anything.
                If CriaTabelas(strSqlPri, strSqlIte, True, True, True) = False Then Exit Sub

                strValores = ""
                Tpauxst = ""
                intLinhas = 1
                For Each row As DataRow In dt.Rows
                    DtApuracao = Now
                    ' Missing values get placeholders: matrícula 0, MESANO "01/1900", DATAST
                    ' 1900-01-01, and the run time (DtApuracao) as the payment date.
                    intMtr = IIf(IsDBNull(row("MATRICULA")), 0, row("MATRICULA"))
                    strMesAno = IIf(IsDBNull(row("MESANO")), "01/1900", row("MESANO"))
                    Tpauxst = Trim(IIf(IsDBNull(row("FLGST")), "", row("FLGST")))
                    dataOrig = IIf(IsDBNull(row("DATAST")), "1900-01-01", row("DATAST"))
                    dtpagto = IIf(IsDBNull(row("data_pagamento")), DtApuracao, row("data_pagamento"))
                    ' vrAux is reset to 0 right before the test, so inta always comes out as 1; it
                    ' becomes the TIPO column of the 98 tuples.
                    vrAux = 0
                    inta = IIf(vrAux > 0, 2, 1)
                    BanAux = Trim(IIf(IsDBNull(row("BANARREC")), "000", row("BANARREC")))
                    DescrAux = moduleGlobal.BuscaNMBanco(BanAux)
                    ' A cancellation ('C') dated inside its own MESANO month drops the whole row.
                    ' For example, MESANO "03/2024" with DATAST 2024-03-10 is skipped, while
                    ' DATAST 2024-04-02 is kept and goes on to the sign test below.
                    aboolCriarTabela = True
                    '** COTA DE CONSERVAÇÃO OU USO DE ILUMINAÇÃO PÚBLICA***
                    If Tpauxst = "C" Then
                        '*** Data maior ou igual que primerio dia do mes/ano e menor do que o ultimo dia do mes/ano
                        If dataOrig >= CDate("01/" & strMesAno) And dataOrig <= CDate(UltimoDiaMes(CInt(Strings.Left(strMesAno, 2)), CInt(Strings.Right(strMesAno, 4))) & "/" & strMesAno) Then
                            aboolCriarTabela = False
                        Else
                            aboolCriarTabela = True
                        End If
                    End If
                    If aboolCriarTabela = True Then
                        strCotaLimpo = IIf(IsDBNull(row("ITENSSERV")), "", row("ITENSSERV"))
                        sClasse = IIf(IsDBNull(row("codigo_classe")), "0000", row("codigo_classe"))
                        strZonas = IIf(IsDBNull(row("ZONA")), "000", row("ZONA"))
                        strLivro = IIf(IsDBNull(row("LIVRO")), "00", row("LIVRO"))
                        strConta = IIf(IsDBNull(row("CONTA")), "000000", row("CONTA"))

                        ' Characters 3-4 of TA; the default "01B1" yields "B1". The value is
                        ' stored in the GRUPO column of both INSERT layouts.
                        strUf = Mid(IIf(IsDBNull(row("TA")), "01B1", row("TA")), 3, 2)
                        If Tpauxst = "C" Then
                            ' A cancellation up to the last day of the "até" month (where the 911
                            ' filter takes them) is subtracted; a later one still counts as billed.
                            DtAux = CDate(UltimoDiaMes(CInt(Strings.Left(dtpMesAnoAte.Text, 2)), CInt(Strings.Right(dtpMesAnoAte.Text, 4))) & "/" & dtpMesAnoAte.Text)
                            If dataOrig <= DtAux Then
                                intSinal = -1
                            Else
                                intSinal = 1
                            End If
                        Else
                            intSinal = 1
                        End If
                        ' Items are ";"-terminated "code?value" pairs, and the loop stops at
                        ' UBound - 1, so the piece after the last ";" is ignored. For
                        ' "A?1,00;B?2,00;" the split gives three pieces, and only A and B are
                        ' processed.
                        arrCodServ = Split(strCotaLimpo, ";")
                        For intCota = 0 To UBound(arrCodServ) - 1
                            aboolCriarSqlIte = True
                            dAux = Split(arrCodServ(intCota), "?")
                            CodServ = dAux(0)
                            ' Text after a "$" is dropped. The comma is turned into a dot for
                            ' IsNumeric, then back into a comma for CDbl, so in a comma-decimal
                            ' culture "12,50$x" gives 12.5. Non-numeric text gives 0.
                            intCount = InStr(1, dAux(1), "$")
                            If intCount > 0 Then
                                strCotaAux = Mid(dAux(1), 1, InStr(1, dAux(1), "$") - 1)
                                strCotaAux = strCotaAux.Replace(",", ".")
                                dCotaUnitario = CDbl(Replace(IIf(IsNumeric(strCotaAux), strCotaAux, 0), ".", ","))
                            Else
                                strCotaAux = dAux(1)
                                strCotaAux = strCotaAux.Replace(",", ".")
                                dCotaUnitario = CDbl(Replace(IIf(IsNumeric(strCotaAux), strCotaAux, 0), ".", ","))
                            End If
                            ' Negative amounts are made positive unless the code starts with 9080
                            ' or strUf is "AX"; the final sign then comes from intSinal and the
                            ' rule for the 0302020051-58 codes.
                            If dCotaUnitario < 0 And Mid(CodServ, 1, 4) <> "9080" And strUf <> "AX" Then dCotaUnitario = dCotaUnitario * (-1)

                            ' aboolCriarSqlIte starts True and only these tests set it False. Only
                            ' items that reach False are written below, so the listed codes and
                            ' prefixes are exactly the ones exported.
                            If Mid(CodServ, 1, 4) = "9040" Or Mid(CodServ, 1, 4) = "9050" Then aboolCriarSqlIte = False
                            If CodServ = "0302020032" Then aboolCriarSqlIte = False
                            If Mid(CodServ, 1, 4) = "9080" Then aboolCriarSqlIte = False
                            If Mid(CodServ, 1, 4) = "9030" And CodServ <> "90303" And CodServ <> "90304" Then aboolCriarSqlIte = False
                            If Mid(CodServ, 1, 4) = "9070" And CodServ <> "9070000088" Then aboolCriarSqlIte = False
                            If CodServ = "9070000088" Or Mid(CodServ, 1, 4) = "9090" Then aboolCriarSqlIte = False


                            ' In this code range, every code whose last digit is not 4 or 8 is
                            ' forced negative. So 0302020051 with 12.5 becomes -12.5, while
                            ' 0302020054 keeps its sign.
                            If CodServ = "0302020051" Or CodServ = "0302020052" _
                                Or CodServ = "0302020053" Or CodServ = "0302020054" _
                                Or CodServ = "0302020055" Or CodServ = "0302020056" _
                                Or CodServ = "0302020057" Or CodServ = "0302020058" Then

                                If Not CDbl(Strings.Right(CodServ, 1)) = 4 And Not CDbl(Strings.Right(CodServ, 1)) = 8 Then
                                    If dCotaUnitario > 0 Then dCotaUnitario = dCotaUnitario * (-1)
                                End If
                                aboolCriarSqlIte = False
                            End If
                            If CodServ = "0602020001" Or CodServ = "0602020002" Or CodServ = "0602020003" Then aboolCriarSqlIte = False

                            ' Tuples are added only for optDiversos98 and optDiversos911, in the
                            ' column order of the INSERT header set by CriaTabelas. The amount is
                            ' multiplied by intSinal and its decimal comma replaced with a dot for
                            ' SQL. Every tuple ends in "), ", and the last two characters are
                            ' trimmed before the INSERT runs.
                            If aboolCriarSqlIte = False Then
                                If optDiversos98.Checked Then
                                    strValores = strValores & "(" & CStr(inta) & ", '" & dtpagto & "','" & TextoSql(CodServ) & "'," & _
                                        Replace(dCotaUnitario * intSinal, ",", ".") & ",'" & TextoSql(BanAux) & "','" & TextoSql(strUf) & "','" & TextoSql(strZonas) & "', '" & TextoSql(strLivro) & "', '" & TextoSql(strConta) & "', '" & TextoSql(sClasse) & "','" & TextoSql(ModuloGlobal.codTodescri(CodServ)) & "','" & TextoSql(strMesAno) & "', '" & intMtr & "' ), "
                                ElseIf optDiversos911.Checked Then
                                    strValores = strValores & "('" & TextoSql(CodServ) & "','" & TextoSql(ModuloGlobal.codTodescri(CodServ)) & "'," & _
                                        Replace(dCotaUnitario * intSinal, ",", ".") & ",'" & TextoSql(strZonas) & "','" & TextoSql(strUf) & "', '" & TextoSql(strLivro) & "', '" & TextoSql(strConta) & "', '" & TextoSql(sClasse) & "','" & TextoSql(strMesAno) & "', '" & intMtr & "' ), "
                                End If
                                ' intLinhas starts at 1, so the batch is sent once 300 tuples are
                                ' queued. CriaTabelas is then called with only the items flag: the
                                ' tables are kept, and only the INSERT header is rebuilt for the
                                ' next batch.
                                intLinhas = intLinhas + 1
                                If intLinhas > 300 Then
                                    strSqlIte = strSqlIte & Strings.Left(strValores, Len(strValores) - 2)

                                    objTempEstatisItens.TABLE = strSqlIte
                                    reposTempIte.Execute_2(objTempEstatisItens)
                                    strSqlIte = ""
                                    If CriaTabelas(strSqlPri, strSqlIte, False, False, True) Then
                                        strValores = ""
                                        intLinhas = 1
                                    End If
                                End If
                            End If
                        Next intCota
                    End If 'aboolCriarTabela = True

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                    System.Windows.Forms.Application.DoEvents()
                Next row

                ' Sends the remaining tuples of the last partial batch; when the total is an exact
                ' multiple of 300, strValores is empty and nothing more runs.
                If intLinhas > 0 And Len(Trim(strValores)) > 0 Then
                    strSqlIte = strSqlIte & Strings.Left(strValores, Len(strValores) - 2)

                    objTempEstatisItens.TABLE = strSqlIte
                    reposTempIte.Execute_2(objTempEstatisItens)

                End If

            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sExportaDiversos" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Rethrown after the message so that sExporta's Catch stops the export before
            ' sGeraPlanDiversos runs.
            Throw
        Finally
            ' Runs on success, on early Exit Sub and on error, so the wait form never stays open.
            If objAguarde IsNot Nothing AndAlso objAguarde.Visible = True Then objAguarde.Close()
        End Try

    End Sub


    ''' <summary>
    ''' Prepares a value for a single-quoted SQL literal: backslashes are doubled and single quotes
    ''' doubled, so a'b\c becomes a''b\\c. Nothing and DBNull become "".
    ''' </summary>
    Private Function TextoSql(ByVal valor As Object) As String
        If valor Is Nothing OrElse IsDBNull(valor) Then Return ""
        Return CStr(valor).Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' All parameters are ByRef. astrSqlIte receives the INSERT header for the checked Diversos
    ''' report. The function returns True when the steps finish; if an exception is caught, a
    ''' message is shown and it returns the default False.
    ''' </summary>
    Private Function CriaTabelas(ByRef astrSqlPri As String, ByRef astrSqlIte As String, ByRef aboolCriarTabela As Boolean, ByRef aboolCriarSqlPri As Boolean, ByRef aboolCriarSqlIte As Boolean) As Boolean
        Dim boolOk As Boolean

        Dim objTemp As New entidadeTempEstatisItens, objeEstatis As New entidadeTempEstatis
        Dim reposTempIte As New repositorioTempEstatisItens, repositorioTemp As New repositorioTempEstatis

        Try
            boolOk = False
            ' Drop before create, so a repeated export in the same form starts from empty tables.
            ' The items table layout depends on the report: Execute for 98, Execute_3 for 911.
            If aboolCriarTabela = True Then
                objeEstatis.TABLE = istrTabTemp
                objTemp.TABLE = istrTabTempItens
                '=> Excluir tabelas
                repositorioTemp.Execute_1(objeEstatis)
                reposTempIte.Execute_1(objTemp)
                '=> Criar tabelas
                repositorioTemp.Execute(objeEstatis)
                If optDiversos98.Checked = True Then
                    reposTempIte.Execute(objTemp)
                ElseIf optDiversos911.Checked = True Then
                    reposTempIte.Execute_3(objTemp)
                End If
                boolOk = True
            Else
                boolOk = True
            End If

            If boolOk = True Then
                ' The two headers have different columns: 98 adds TIPO, DATAPGTO and ID_BANCO, and
                ' 911 puts NOME second. The tuples built in sExportaDiversos must follow the
                ' matching order.
                If aboolCriarSqlIte = True Then
                    If optDiversos98.Checked = True Then
                        astrSqlIte = "INSERT INTO " & istrTabTempItens & " (TIPO, DATAPGTO, CODIGO, VALOR, ID_BANCO, GRUPO, ZONA, LIVRO, CONTA, CLASSE, NOME, MESANO, MATRICULA ) VALUES "
                    ElseIf optDiversos911.Checked = True Then
                        astrSqlIte = "INSERT INTO " & istrTabTempItens & " (CODIGO, NOME, VALOR, ZONA, GRUPO, LIVRO, CONTA, CLASSE, MESANO, MATRICULA ) VALUES "
                    End If
                End If
            End If

            ' boolOk is True on both branches, so a False result comes only from an exception.
            CriaTabelas = boolOk
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CriaTabelas" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
