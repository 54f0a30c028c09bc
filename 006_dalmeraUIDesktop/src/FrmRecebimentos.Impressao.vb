' Builds the receipts-collection output for the period between dtpIni and dtpFim, either as a
' Crystal Reports document shown in a modal viewer or as an Excel workbook saved to the path in
' txtArquivo. lPrint checks the dates, names a set of work tables after the current time, and
' passes that name to RelatorioPaisagemMontaTabelaRecebimentos. It then creates empty DataTables,
' runs the print or spreadsheet helper chosen by the form's options, and binds the tables to a
' report by table name. The form-level fields istrTabela, the istr* layout values, dt_Relatorio_1
' to dt_Relatorio_5 and the Excel objects are shared between these steps. ApagaTabelasTemporarias
' drops the work tables once output ends or an error is caught.
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Compatibility
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Class FrmRecebimentos
    Inherits System.Windows.Forms.Form

    Private Sub lPrint()

        Dim lstrTotal As String
        Dim cryRpt2 As New ReportDocument

        Dim bSomenteMGSefaz As Boolean = False
        Dim bSomenteMGNaoSefaz As Boolean = False
        Dim bExportacaoPlanilha As Boolean = False

        Try
            ' Reset on every run so that an "S" left by an earlier period does not carry over when
            ' the new month has no entry.
            lstrOficial = ""
            ' Mid reads characters 7 to 10 and then 4 to 5 of the date's text. For text of the
            ' form dd/mm/yyyy, this yields a yyyymm key for anomes.
            If VerificaExisteRegistro("relatorio_oficializado", "anomes = " + Mid(dtpIni.Value, 7, 4) + Mid(dtpIni.Value, 4, 2) & "") Then
                lstrOficial = "S"
            End If

            ' The name is suffixed with the current time formatted to the second. The later calls
            ' and ApagaTabelasTemporarias all derive their table names from istrTabela, so it must
            ' be set before either of them runs.
            istrTabela = "temp_recbtos_" & VB6.Format(Date.Now, "yyyymmddHHMMSS")


            ' This check exits before LigDes(False) and before the wait cursor is set, so there is
            ' nothing to restore here.
            If dtpIni.Value.Date > dtpFim.Value.Date Then
                MessageBox.Show("A data inicial está maior que a data final!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                dtpIni.Focus()
                Exit Sub
            End If

            Cursor = Cursors.WaitCursor

            ' Every path past this point calls LigDes(True) again: the exports, the empty-report
            ' exit, the viewer path and the Catch.
            Call LigDes(False)
            ' The microgenerators checkbox is passed as 1 when checked and 0 otherwise.
            Call RelatorioPaisagemPadraoColunas(istrTamCol, istrCabec, istrTemp, istrBranco, istrNomClass, istrCondicao, IIf(chkSomenteMiicrogeradoras.CheckState = CheckState.Checked, 1, 0), istrCondicao_Contabilidade, istrCondicao_Contabilidade_itens, istrNomClass_Contabilidade_itens)

            ' Refresh forces the label to repaint before the long synchronous call, since the work
            ' runs on the UI thread.
            lblInfo.Text = " Limpando as tabelas auxiliares..."
            lblInfo.Refresh()


            lblInfo.Text = " Localizando as faturas do período informado..."
            lblInfo.Refresh()

            'Define os parâmetros Sub e SomenteMG

            If opbSomenteMGSefaz.Checked = True Then
                bSomenteMGSefaz = True
            End If

            If opbSomenteMGNaoSefaz.Checked = True Then
                bSomenteMGNaoSefaz = True
            End If

            If chkPlanilha.Checked = True Then
                bExportacaoPlanilha = True
            End If

            ' The bank argument is 0 when the first entry of cmbbancos is selected. For any other
            ' entry, it is that entry's ItemData. bExportacaoPlanilha carries the chkPlanilha
            ' state.
            Call RelatorioPaisagemMontaTabelaRecebimentos(cmbOpcao.SelectedIndex, istrTabela, ProgressBar, lblInfo, lblPerc, Nothing, Nothing, False, 0, 0, 0, 0, 0, 0, 0, 0, 0, "LDCI", 0, dtpIni.Value, dtpFim.Value, chkReserva.CheckState = CheckState.Checked, chkSomenteMiicrogeradoras.CheckState = CheckState.Checked, opbSomenteMGSefaz.Checked, opbSomenteMGNaoSefaz.Checked, sRelatorio, If(cmbbancos.SelectedIndex > 0, VB6.GetItemData(cmbbancos, cmbbancos.SelectedIndex), 0), bExportacaoPlanilha)

            lblInfo.Text = IIf(chkPlanilha.Checked = True, "Montando Planilha...", " Montando Relatório...")
            lblInfo.Refresh()

            ds_Relatorio = New DataSet()
            ds_Relatorio_Codigos = New DataSet()

            ' Column names here and in the tables below are what the report binds to after the
            ' renaming further down. A name changed on only one side leaves that field empty in
            ' the report.
            dt_Relatorio_1 = New DataTable
            dt_Relatorio_1.Columns.Add("GRUPO101", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO102", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO103", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO104", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO105", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO106", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO107", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO108", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO109", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO110", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO111", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO112", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO113", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO114", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO115", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO116", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO117", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO118", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO119", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO120", GetType(String))
            dt_Relatorio_1.Columns.Add("CABECALHO01", GetType(String))
            dt_Relatorio_1.Columns.Add("CABECALHO02", GetType(String))
            dt_Relatorio_1.Columns.Add("CABECALHO03", GetType(String))
            dt_Relatorio_1.Columns.Add("TIPO", GetType(String))
            dt_Relatorio_1.Columns.Add("GRUPO", GetType(String))
            dt_Relatorio_1.Columns.Add("NOMEEMPRESA", GetType(String))
            dt_Relatorio_1.Columns.Add("ENDERECOEMPRESA", GetType(String))
            dt_Relatorio_1.Columns.Add("FONESITEEMPRESA", GetType(String))
            dt_Relatorio_1.Columns.Add("BANCO", GetType(String))
            dt_Relatorio_1.Columns.Add("ID_BANCO", GetType(String))
            ' IMAGE is the only binary column. Every other column in these tables is typed as
            ' String, including the values and totals.
            dt_Relatorio_1.Columns.Add("IMAGE", GetType(Byte()))
            dt_Relatorio_1.Columns.Add("SOMATORIA", GetType(String))


            dt_Relatorio_2 = New DataTable
            dt_Relatorio_2.Columns.Add("TIPO", GetType(String))
            dt_Relatorio_2.Columns.Add("CODIGO", GetType(String))
            dt_Relatorio_2.Columns.Add("DESCRICAO", GetType(String))
            dt_Relatorio_2.Columns.Add("VALOR", GetType(String))
            dt_Relatorio_2.Columns.Add("TOTAL", GetType(String))
            dt_Relatorio_2.Columns.Add("CABECALHO01", GetType(String))
            dt_Relatorio_2.Columns.Add("CABECALHO02", GetType(String))
            dt_Relatorio_2.Columns.Add("CABECALHO03", GetType(String))
            dt_Relatorio_2.Columns.Add("GRUPO", GetType(String))
            dt_Relatorio_2.Columns.Add("ID_BANCO", GetType(String))

            dt_Relatorio_3 = New DataTable
            dt_Relatorio_3.Columns.Add("CONTA", GetType(String))
            dt_Relatorio_3.Columns.Add("DESCRICAO", GetType(String))
            dt_Relatorio_3.Columns.Add("CLASSE", GetType(String))
            dt_Relatorio_3.Columns.Add("VALOR_CONTABILIDADE", GetType(String))
            dt_Relatorio_3.Columns.Add("VALOR_FATURAMENTO", GetType(String))

            dt_Relatorio_4 = New DataTable
            dt_Relatorio_4.Columns.Add("CONTA", GetType(String))
            dt_Relatorio_4.Columns.Add("DATA", GetType(String))
            dt_Relatorio_4.Columns.Add("LOTE", GetType(String))
            dt_Relatorio_4.Columns.Add("CCUSTO", GetType(String))
            dt_Relatorio_4.Columns.Add("HISTORICO", GetType(String))
            dt_Relatorio_4.Columns.Add("DEBITO", GetType(String))
            dt_Relatorio_4.Columns.Add("CREDITO", GetType(String))
            dt_Relatorio_4.Columns.Add("REGSOC", GetType(String))
            dt_Relatorio_4.Columns.Add("CLASSE", GetType(String))
            dt_Relatorio_4.Columns.Add("TIPO", GetType(String))
            dt_Relatorio_4.Columns.Add("IDBANCO", GetType(String))
            dt_Relatorio_4.Columns.Add("GRUPO", GetType(String))

            dt_Relatorio_5 = New DataTable
            dt_Relatorio_5.Columns.Add("CODIGO", GetType(String))
            dt_Relatorio_5.Columns.Add("NUMNF", GetType(String))
            dt_Relatorio_5.Columns.Add("MESANO", GetType(String))
            dt_Relatorio_5.Columns.Add("ZLC", GetType(String))

            ' bRelCodigos is read right after this call to decide whether the codes report comes
            ' first.
            fRetornaCodigosNaoCadastrados()

            ' The codes report is modal. The main run continues only after the user closes it.
            If bRelCodigos = True Then

                ds_Relatorio_Codigos.Tables.Add(dt_Relatorio_5)
                ds_Relatorio_Codigos.Tables(0).TableName = "REL_CODIGOS_ITENSSERV"

                cryRpt2 = New rptcodigos
                cryRpt2.SetDataSource(ds_Relatorio_Codigos)

                frmViewRelatorios.rpt = cryRpt2
                frmViewRelatorios.CRViewer.Zoom(150)
                frmViewRelatorios.Text = "Relatório de Arrecadação de Recebimentos"
                frmViewRelatorios.ShowDialog()
            End If


            ' chk_exportacaoDiversos takes precedence: when it is checked, chkPlanilha is never
            ' consulted. The second branch is the on-screen report, and the last is the accounting
            ' spreadsheet.
            If chk_exportacaoDiversos.Checked = True Then

                ' Missing.Value fills the optional COM parameter of Workbooks.Add.
                Dim misEx As Object = System.Reflection.Missing.Value
                ExcelAPP = New Microsoft.Office.Interop.Excel.Application
                ExcelPasta = ExcelAPP.Workbooks.Add(misEx)
                ExcelPlanilha = ExcelPasta.Worksheets.Add(Type.Missing, Type.Missing, Type.Missing, Type.Missing)
                ExcelPlanilha.Name = "Plan1"
                ExcelPlanilha.Activate()
                'END INICIO

                lblInfo.Text = " Montando Planilha"
                lblInfo.Refresh()

                sGeraPlanDiversos()


                'STARTQ: SALVAR PROCESSO
                ExcelPlanilha.SaveAs(txtArquivo.Text)
                'ENDQ: SALVAR PROCESSO

                'STARTR: FECHAR PROCESSO
                ExcelPasta.Close()
                ' After a successful save Excel is quit here. The Catch quits it again only if an
                ' exception escapes first.
                ExcelAPP.Quit()
                MessageBox.Show("Planilha gerada com sucesso !", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                'ENDR: FECHAR PROCESSO
                Call LigDes(True)

            ElseIf chkPlanilha.Checked = False Then

                ' cmbOpcao selects the layout. Index 0 prints the overall total, index 1 prints
                ' one summary per day, and any other index prints the bank total.
                If cmbOpcao.SelectedIndex = 0 Then
                    lstrTotal = CabecaRel()
                    Call ImprimeTotalGeral(lstrTotal, istrCabec, sRelatorio)

                ElseIf cmbOpcao.SelectedIndex = 1 Then
                    Dim ii As Short
                    ii = 2
                    lstrTotal = CabecaRel()

                    ' d1 counts calendar days between the pickers. With d1 = 0 the loop runs once;
                    ' with d1 = 2 it runs for i = 0 to 2.
                    Dim d1 As Integer = DateDiff(DateInterval.Day, dtpIni.Value.Date, dtpFim.Value.Date)
                    Dim dtIniRel, dtFimRel As Date
                    Dim i As Integer

                    dtIniRel = dtpIni.Value
                    dtFimRel = dtpIni.Value

                    For i = 0 To d1
                        ' dtFimRel stays at the start date and i is added to it. With a start day
                        ' X, i = 2 prints day X+2.
                        dtIniRel = DateAdd(DateInterval.Day, i, dtFimRel)
                        lblInfo.Text = " Imprimindo dia " & dtIniRel

                        lblInfo.Refresh()
                        ' DoEvents pumps pending window messages so the label repaint shows during
                        ' each day's call.
                        Application.DoEvents()
                        Call ImprimeResumoDiario(dtIniRel, lstrTotal, istrCabec)
                    Next
                Else

                    Dim ii As Short
                    ii = 2
                    lstrTotal = CabecaRel()

                    Dim d1 As Integer = DateDiff(DateInterval.Day, dtpIni.Value, dtpFim.Value)
                    Dim dtIniRel, dtFimRel As Date
                    Dim i As Integer

                    dtIniRel = dtpIni.Value
                    dtFimRel = dtpIni.Value
                    ' i has not been assigned in this branch, so it holds 0 and dtIniRel equals
                    ' the start date. ImprimeTotalGeralBancos runs once for the whole selection
                    ' rather than per day.
                    dtIniRel = DateAdd(DateInterval.Day, i, dtFimRel)

                    lblInfo.Text = " Imprimindo: " + cmbbancos.Text
                    lblInfo.Refresh()
                    Application.DoEvents()
                    Call ImprimeTotalGeralBancos(dtIniRel, lstrTotal, istrCabec)

                End If

                lblInfo.Text = " Pronto!"
                lblInfo.Refresh()

                ' Tables are renamed by position right after each Add, so the Add order fixes
                ' which name each table gets.
                ds_Relatorio.Tables.Add(dt_Relatorio_1)
                ds_Relatorio.Tables(0).TableName = "REL_ARRECADACAO_RECEBIMENTO_1"
                ds_Relatorio.Tables.Add(dt_Relatorio_2)
                ds_Relatorio.Tables(1).TableName = "REL_ARRECADACAO_RECEBIMENTO_2"
                ds_Relatorio.Tables.Add(dt_Relatorio_3)
                ds_Relatorio.Tables(2).TableName = "REL_ARRECADACAO_RECEBIMENTO_3"
                ds_Relatorio.Tables.Add(dt_Relatorio_4)
                ds_Relatorio.Tables(3).TableName = "REL_ARRECADACAO_RECEBIMENTO_4"

                ' Only the first table is tested. An empty table 0 ends the run, even if the other
                ' tables have rows.
                If ds_Relatorio.Tables(0).Rows.Count = 0 Then
                    Call LigDes(True)

                    ' The work tables are dropped before the message, because Exit Sub
                    ' skips the later calls.
                    Call ApagaTabelasTemporarias()


                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Cursor = Cursors.Default
                    Exit Sub
                End If


                If cmbOpcao.SelectedIndex = 0 Then

                    cryRpt2 = New rptArrecadacaoRecebimento
                    cryRpt2.SetDataSource(ds_Relatorio)
                    ' SubContabil is "N" only when sRelatorio is exactly "Em Aberto". Any other
                    ' value gives "S".
                    cryRpt2.SetParameterValue("SubContabil", IIf(sRelatorio = "Em Aberto", "N", "S"))

                ElseIf cmbOpcao.SelectedIndex = 1 Then

                    cryRpt2 = New rptArrecadacaoRecebimentoBanco
                    cryRpt2.SetDataSource(ds_Relatorio)
                    cryRpt2.SetParameterValue("SubContabil", IIf(sRelatorio = "Em Aberto", "N", "S"))
                    ' ImprimiContabilidade is set only for the by-day and by-bank reports. The
                    ' overall report takes just SubContabil.
                    cryRpt2.SetParameterValue("ImprimiContabilidade", IIf(chkcontabilidade.Checked = True, "S", "N"))

                Else
                    cryRpt2 = New rptArrecadacaoRecebimentoBancoGeral
                    cryRpt2.SetDataSource(ds_Relatorio)
                    cryRpt2.SetParameterValue("SubContabil", IIf(sRelatorio = "Em Aberto", "N", "S"))
                    cryRpt2.SetParameterValue("ImprimiContabilidade", IIf(chkcontabilidade.Checked = True, "S", "N"))

                End If


                ' ShowDialog blocks, so the work tables are dropped only after the
                ' viewer is closed.
                frmViewRelatorios.rpt = cryRpt2
                frmViewRelatorios.CRViewer.Zoom(150)
                frmViewRelatorios.Text = "Relatório de Arrecadação de Recebimentos"
                frmViewRelatorios.ShowDialog()
                Call LigDes(True)

            Else

                Dim ii As Short
                ii = 2
                lstrTotal = CabecaRel()

                Dim d1 As Integer = DateDiff(DateInterval.Day, dtpIni.Value, dtpFim.Value)
                Dim dtIniRel, dtFimRel As Date
                Dim i As Integer
                dtIniRel = dtpIni.Value
                dtFimRel = dtpIni.Value

                Dim misEx As Object = System.Reflection.Missing.Value
                ExcelAPP = New Microsoft.Office.Interop.Excel.Application
                ExcelPasta = ExcelAPP.Workbooks.Add(misEx)
                ExcelPlanilha = ExcelPasta.Worksheets.Add(Type.Missing, Type.Missing, Type.Missing, Type.Missing)
                ExcelPlanilha.Name = "Plan1"
                ExcelPlanilha.Activate()
                'END INICIO


                dtIniRel = DateAdd(DateInterval.Day, i, dtFimRel)
                lblInfo.Text = " Imprimindo dia " & dtIniRel

                lblInfo.Refresh()
                Application.DoEvents()
                Call sContabilizacaoPlan(dtIniRel, lstrTotal, istrCabec)

                'STARTQ: SALVAR PROCESSO
                ExcelPlanilha.SaveAs(txtArquivo.Text)
                'ENDQ: SALVAR PROCESSO

                'STARTR: FECHAR PROCESSO
                ExcelPasta.Close()
                ExcelAPP.Quit()

                MsgBox("Planilha gerada com sucesso", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Geração de Planilha da Contabilização")
                LigDes(True)
                dtpIni.Focus()
                lblInfo.Text = ""
                lblInfo.Refresh()

            End If

            ' Reached by all three branches. The only exits that skip it are the date check, which
            ' happens before any table is named, and the empty-report exit, which drops the tables
            ' itself.
            Call ApagaTabelasTemporarias()

            Cursor = Cursors.Default


            Exit Sub
        Catch ex As Exception
            Cursor = Cursors.Default
            Call LigDes(True)
            ' Each cleanup step has its own Try with an empty Catch. A failure in Quit then still
            ' lets the tables be dropped, and a failure in either still lets the original error
            ' message be shown.
            Try
                If ExcelAPP IsNot Nothing Then
                    ExcelAPP.Quit()
                End If
            Catch
            End Try
            Try
                Call ApagaTabelasTemporarias()
            Catch
            End Try
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Drops the run's three work tables: istrTabela, istrTabela_itens and
    ''' istrTabela_itensContabilidade. lPrint calls it at the end of each of its paths and after
    ''' an error, and closing the form calls it for the last run.
    ''' </summary>
    Private Sub ApagaTabelasTemporarias()

        ' Each entity carries only the table name in TABLE, and each one goes to its own
        ' repository.
        Dim lEtiqueta = New entidadeTempRecbtos
        Dim lEtiquetaItens = New entidadeTempRecbtosItens
        Dim lEtiquetaItensContabilidade = New entidadeTempRecbtosItensContabilidade

        lEtiqueta.TABLE = istrTabela
        ' The _itens and _itensContabilidade suffixes are appended to istrTabela, so these names
        ' track the one set at the start of lPrint.
        lEtiquetaItens.TABLE = istrTabela & "_itens"
        lEtiquetaItensContabilidade.TABLE = istrTabela & "_itensContabilidade"

        ' The three drops run in sequence. If one throws, the later ones are skipped and the
        ' exception reaches the caller, which in lPrint's Catch is swallowed.
        Call New repositorioTempRecbtos().Execute_1(lEtiqueta)
        Call New repositorioTempRecbtosItens().Execute_1(lEtiquetaItens)
        Call New repositorioTempRecbtosItensContabilidade().Execute_1(lEtiquetaItensContabilidade)
    End Sub

End Class
