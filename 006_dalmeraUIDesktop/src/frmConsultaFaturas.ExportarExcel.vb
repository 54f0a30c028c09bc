' Filters the invoice grid dgvFaturas by one column and an operator, and exports its current rows
' either to a Crystal Reports document or to an .xlsx file through GemBox.Spreadsheet.
' FiltrarLinhas rebuilds the grid from pLinhasDataGridView and stores a readable description of
' the filter in pFiltroRelatorio, which lPrintRel later appends to the report title. Both button
' handlers pass their work to FrmBarraProgressoGenerica as an Action and show it modally. The
' report path runs GeraRelatorio, which loads company data before lPrintRel fills a DataTable. The
' Excel path runs ExportXLS_GemBox after the chosen folder is saved in pPastaSelecionada. Both
' outputs read whatever rows dgvFaturas holds at that moment, so an earlier filter narrows them.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports GemBox.Spreadsheet

Partial Public Class frmConsultaFaturas
    Inherits System.Windows.Forms.Form
    Implements ILocalizavel

#Region "Filtra linhas"
    ''' <summary>
    ''' Applies the operator named by tipo to the column selected in cmbColumns, matching against
    ''' the rows in pLinhasDataGridView rather than against the rows currently in dgvFaturas. When
    ''' nothing matches, the grid keeps its earlier contents.
    ''' </summary>
    Public Function FiltrarLinhas(ByVal tipo As String) As Boolean
        ' The filter text is upper-cased here and each cell is upper-cased below, so the text
        ' operators ignore case. pDouble falls back to 0.0 when the text is not numeric. With that
        ' fallback, "MaiorIgual" keeps every row with a cell value of 0 or more.
        Dim entidade = New With {
       .pFiltro = txtFiltroColuna.Text.ToUpperInvariant(),
       .pColuna = CInt(cmbColunas.SelectedItem.ItemData),
       .pDouble = If(IsNumeric(txtFiltroColuna.Text), CDbl(txtFiltroColuna.Text), 0.0)
        }

        ' The query is lazy. Count, ToArray and Sum further down each run it again over
        ' pLinhasDataGridView.
        Dim resultadoLinha As IEnumerable(Of DataGridViewRow)

        Select Case tipo
            ' Substring match on the upper-cased cell text. For example, a filter of "sil" matches
            ' a cell holding "Silva".
            Case "Contém"
                resultadoLinha = pLinhasDataGridView _
                                 .Cast(Of DataGridViewRow)() _
                                 .Select(Function(row1) New With {
                                     .row = row1,
                                     .celula = row1.Cells(entidade.pColuna).Value.ToString().ToUpperInvariant()
                                 }) _
                                 .Where(Function(e) e.celula.Contains(entidade.pFiltro)) _
                                 .Select(Function(e) e.row)

            ' Exact match on the whole upper-cased cell text.
            Case "Igual"
                resultadoLinha = pLinhasDataGridView _
                                 .Cast(Of DataGridViewRow)() _
                                 .Select(Function(row1) New With {
                                     .row = row1,
                                     .celula = row1.Cells(entidade.pColuna).Value.ToString().ToUpperInvariant()
                                 }) _
                                 .Where(Function(e) e.celula = entidade.pFiltro) _
                                 .Select(Function(e) e.row)

            ' Keeps every row whose cell text is not exactly the filter text.
            Case "Diferente"
                resultadoLinha = pLinhasDataGridView _
                                 .Cast(Of DataGridViewRow)() _
                                 .Select(Function(row1) New With {
                                     .row = row1,
                                     .celula = row1.Cells(entidade.pColuna).Value.ToString().ToUpperInvariant()
                                 }) _
                                 .Where(Function(e) e.celula <> entidade.pFiltro) _
                                 .Select(Function(e) e.row)

            ' CDbl needs every cell in the chosen column to be numeric text. The comparison is
            ' against entidade.pDouble, the typed filter text read as a number.
            Case "MaiorIgual"
                resultadoLinha = pLinhasDataGridView _
                                 .Cast(Of DataGridViewRow)() _
                                 .Select(Function(row1) New With {
                                     .row = row1,
                                     .celula = row1.Cells(entidade.pColuna).Value.ToString().ToUpperInvariant()
                                 }) _
                                 .Where(Function(e) CDbl(e.celula) >= entidade.pDouble) _
                                 .Select(Function(e) e.row)

            ' Same numeric conversion as "MaiorIgual", but keeps cells less than or equal to the
            ' typed number.
            Case "MenorIgual"
                resultadoLinha = pLinhasDataGridView _
                                 .Cast(Of DataGridViewRow)() _
                                 .Select(Function(row1) New With {
                                     .row = row1,
                                     .celula = row1.Cells(entidade.pColuna).Value.ToString().ToUpperInvariant()
                                 }) _
                                 .Where(Function(e) CDbl(e.celula) <= entidade.pDouble) _
                                 .Select(Function(e) e.row)

            Case Else
        End Select

        ' Returns before the grid is cleared, so the rows and the pFiltroRelatorio text from the
        ' previous filter stay in place.
        If resultadoLinha.Count = 0 Then
            MsgBox("Nenhum dado para o filtro informado, dados mantidos conforme filtro anterior!")

            Try
                ' Scrolls the grid back to the top. Any exception, such as one raised when the
                ' grid has no rows, is swallowed.
                dgvFaturas.FirstDisplayedScrollingRowIndex = 0
            Catch
            End Try

            Exit Function
        End If
        ' The operator wording comes from the radio buttons, not from tipo, so the description
        ' follows whichever radio button is checked.
        pFiltroRelatorio = " - Filtrado por " & cmbColunas.Text & " que "

        pFiltroRelatorio += IIf(rdbContem.Checked, "contém ",
                                                          IIf(rdbIgual.Checked, "seja Igual à",
                                                          IIf(rdbDiferente.Checked, "seja Diferente de",
                                                          IIf(rdbAcima.Checked, "seja Maior ou Igual à", "seja Menor ou Igual à "))))

        ' Builds a phrase such as " - Filtrado por <column> que contém 'ABC'", which lPrintRel
        ' appends to the report title.
        pFiltroRelatorio += "'" & txtFiltroColuna.Text.ToUpper & "'"
        dgvFaturas.Rows.Clear()
        ' ToArray materializes the matching rows before they are added to the emptied grid.
        dgvFaturas.Rows.AddRange(resultadoLinha.ToArray())

        ' Strips the "R$" prefix from each cValorTotal cell and parses the remainder with
        ' Convert.ToDecimal under the current culture. The decimal sum is then stored as a Double.
        Dim pTotal As Double = resultadoLinha.Sum(Function(row) Convert.ToDecimal(row.Cells("cValorTotal").Value.ToString().Replace("R$", "").Trim()))

        lblQtdFaturas.Text = resultadoLinha.Count & "."
        ' The total is shown with the default Double-to-String formatting, not a currency format.
        lblTotFaturas.Text = "R$" & pTotal & "."

    End Function
#End Region

#Region "Exportar para Excel"
    ''' <summary>
    ''' Pads stringValor on the left until "R$" (padded to 10 characters) plus the value, measured
    ''' in Tahoma 8.25 on PictureBox1, reaches tamanhoColuna pixels. PadLeft(n) leaves the string
    ''' unchanged while n is no larger than its length. For example, an 8-character value only
    ''' starts gaining spaces once iCoLuna reaches 9.
    ''' </summary>
    Public Function VoltaTextoComAlinhamento(ByVal tamanhoColuna As Integer,
                                             ByVal stringValor As String) As String
        Dim iCoLuna As Object = 0
        Dim vCElCorM As Object = "R$"
        Dim vCelGran = PictureBox1.CreateGraphics
        Dim vFonte = New Font("Tahoma", 8.25F)
        Dim tamanhoString As Integer = 0
        Try
            Do
                iCoLuna += 1
                tamanhoString = vCelGran.MeasureString(vCElCorM.PadRight(10) & stringValor.PadLeft(iCoLuna), vFonte).Width
                ' When one more space makes the text overshoot, the loop steps back one, so the
                ' returned text stays within the column. The loop condition then ends the loop. An
                ' exact fit keeps the last count.
                If tamanhoString > tamanhoColuna Then
                    iCoLuna -= 1
                End If
            Loop While tamanhoString < tamanhoColuna
        Finally
            ' The Graphics and Font objects are disposed in Finally, so they are released even if
            ' measuring throws.
            vCelGran.Dispose()
            vFonte.Dispose()
        End Try
        Return vCElCorM.PadRight(10) & stringValor.PadLeft(iCoLuna)
    End Function
    ''' <summary>
    ''' Must run before lPrintRel, which reads sNomeEmpresa and the other company fields as report
    ''' parameters, and LImagem as the image column of every row.
    ''' </summary>
    Private Sub GeraRelatorio()
        ModuloGlobal.sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa,
                                   sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")
        lPrintRel("rptRelFaturas_Filtro")
    End Sub
    ''' <summary>
    ''' Copies every row of dgvFaturas into a DataTable, feeds it to rptRelFaturas_Filtro with
    ''' company parameters and a title, and shows the result modally. Any other vNomeRPT value does
    ''' nothing.
    ''' </summary>
    Private Sub lPrintRel(ByVal vNomeRPT As String)
        Dim dt As DataTable
        Dim ds As DataSet

        Dim Empresa As New entidadeEmpresa
        Dim repositorioEmpresa As New repositorioEmpresa
        Dim vTitulo As String
        Try
            Dim mesAno = GetConfig("mes.ano.faturamento", Nothing, Nothing, "").ToString.Substring(3, 4) & GetConfig("mes.ano.faturamento", Nothing, Nothing, "").ToString.Substring(0, 2)

            Dim rptDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
            ' The title combines the period from the two date pickers with the filter text that
            ' FiltrarLinhas last stored.
            vTitulo = pNomeRelatorio & " (" & dtpMesAnoDe.Text & " até " & dtpMesAnoAte.Text & ")" & pFiltroRelatorio
            If vNomeRPT = "rptRelFaturas_Filtro" Then
                dt = New DataTable
                dt.Columns.Add("ZLC", GetType(System.String))
                dt.Columns.Add("ROTA", GetType(System.String))
                dt.Columns.Add("SEQUENCIA", GetType(System.String))
                dt.Columns.Add("NOME", GetType(System.String))
                dt.Columns.Add("MES_ANO", GetType(System.String))
                dt.Columns.Add("NUMNF", GetType(System.String))
                dt.Columns.Add("SITUACAO", GetType(System.String))
                dt.Columns.Add("DT_SITUACAO", GetType(System.String))
                dt.Columns.Add("MTV_CANCELAMENTO", GetType(System.String))
                dt.Columns.Add("USUARIO_CANCELAMENTO", GetType(System.String))
                dt.Columns.Add("MICROGERACAO", GetType(System.String))
                dt.Columns.Add("MICROGERACAO_D", GetType(System.String))
                dt.Columns.Add("CONSUMO_LIDO", GetType(System.String))
                dt.Columns.Add("CONSUMO_FATURADO", GetType(System.String))
                dt.Columns.Add("CONSUMO_MEDIO", GetType(System.String))
                dt.Columns.Add("GRUPO", GetType(System.String))
                dt.Columns.Add("NOTA_CANCELADA", GetType(System.String))
                dt.Columns.Add("ANO_MES_CANCELADA", GetType(System.String))
                ' The values in dt.Rows.Add below are positional, so their order must match the
                ' column order defined here.
                dt.Columns.Add("VALOR_TOTAL", GetType(System.String)).ToString.Trim()
                dt.Columns.Add("IMAGEM", GetType(Byte()))

                ds = New DataSet
                If dgvFaturas.Rows.Count > 0 Then
                    For Each row As DataGridViewRow In dgvFaturas.Rows

                        ' DT_SITUACAO shows the cancellation date for "Cancelada", the payment
                        ' date for "Paga" and "-" for any other status. For the consumption
                        ' columns, group "B" takes the single value, and every other group adds
                        ' the Ponta and FPonta cells. IIf evaluates both branches, so those sums
                        ' are computed even for group "B" rows.
                        dt.Rows.Add(row.Cells(cZLC.Index).Value,
                                  row.Cells(cRota.Index).Value,
                                  row.Cells(cSequencia.Index).Value,
                                  row.Cells(cNome.Index).Value,
                                  row.Cells(cMesAnoFaturamento.Index).Value,
                                  row.Cells(cNumNF.Index).Value,
                                  row.Cells(cSituacao.Index).Value,
                                  IIf(row.Cells(cSituacao.Index).Value = "Cancelada", row.Cells(cDataCancelamento.Index).FormattedValue, IIf(row.Cells(cSituacao.Index).Value = "Paga", row.Cells(cDataPagamento.Index).FormattedValue, "-")),
                                  row.Cells(cMotivoCancelamento.Index).Value,
                                  row.Cells(cUsuarioCancelamento.Index).Value,
                                  row.Cells(cMicrogeracao.Index).Value,
                                  row.Cells(cMicrogeracaoDistribuida.Index).Value,
                                  IIf(row.Cells(cGrupo.Index).Value = "B", row.Cells(cConsumoLidoKWh.Index).Value,
                                              row.Cells(cConsumoLidoPontaKWh.Index).Value + row.Cells(cConsumoLidoFPontaKWh.Index).Value),
                                  IIf(row.Cells(cGrupo.Index).Value = "B", row.Cells(cConsumoFaturadoKWh.Index).Value,
                                              row.Cells(cConsumoFaturadoPontaKWh.Index).Value + row.Cells(cConsumoFaturadoFPontaKWh.Index).Value),
                                  IIf(row.Cells(cGrupo.Index).Value = "B", row.Cells(cMediaLida.Index).Value,
                                                                          row.Cells(cMediaLidaPonta.Index).Value + row.Cells(cMediaLidaFPonta.Index).Value),
                                  row.Cells(cGrupo.Index).Value,
                                    row.Cells(cRefaturadaNF.Index).Value,
                                    row.Cells(cMesAnoRefaturada.Index).Value,
                                  row.Cells(cValorTotal.Index).Value.ToString().Replace("R$", "").Trim(), LImagem)
                    Next
                    ds.Tables.Add(dt)
                    ' The report's data table is named REL_FATURAS_FILTROS.
                    ds.Tables(0).TableName = "REL_FATURAS_FILTROS"

                    rptDoc = New rptRelFaturas_Filtro
                    rptDoc.SetDataSource(ds)
                    rptDoc.SetParameterValue("nomeempresa", sNomeEmpresa)
                    rptDoc.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                    rptDoc.SetParameterValue("cepempresa", sCepEmpresa)
                    rptDoc.SetParameterValue("ufempresa", sUFempresa)
                    rptDoc.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                    rptDoc.SetParameterValue("bairroempresa", sBairroEmpresa)
                    rptDoc.SetParameterValue("foneempresa", sFoneEmpresa)
                    rptDoc.SetParameterValue("websiteempresa", sWebEmpresa)
                    rptDoc.SetParameterValue("TipoRelatorio", vTitulo)

                    ' ShowDialog blocks until the viewer closes, so the report is closed and
                    ' disposed only after the user has finished with it.
                    frmViewRelatorios.rpt = rptDoc
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório"
                    frmViewRelatorios.WindowState = FormWindowState.Maximized
                    frmViewRelatorios.ShowDialog()
                    rptDoc.Close()
                    rptDoc.Dispose()
                Else
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

            End If
        Catch ex As Exception
            ' Err.Description reports the message of the exception caught here.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrintRel", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Runs GeraRelatorio through the progress form. The same label and message text is set on both
    ''' of its properties before showing it.
    ''' </summary>
    Private Sub btnRelatorio_Click(sender As Object, e As EventArgs) Handles btnRelatorio.Click
        Dim funcaoProgress As Action = Sub() GeraRelatorio()
        Dim frmProgress = New FrmBarraProgressoGenerica(funcaoProgress)
        frmProgress.Label2.Text = "Gerando Relatório"
        frmProgress.pMensagem = "Gerando Relatório"
        frmProgress.ShowDialog()
    End Sub
    ''' <summary>
    ''' Asks for a destination folder and then runs ExportXLS_GemBox through the progress form. If
    ''' the grid is empty or no folder is chosen, nothing is written.
    ''' </summary>
    Private Sub btnExportaExcel_Click(sender As Object, e As EventArgs) Handles btnExportaExcel.Click
        Try
            If dgvFaturas.Rows.Count = 0 Then
                MessageBox.Show("Nenhum dado para ser importado!", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Opens at the last folder used. Cancelling the dialog or an empty path is treated as
            ' no selection.
            fbdExportar.SelectedPath = pPastaSelecionada
            If fbdExportar.ShowDialog() <> DialogResult.OK Then Exit Sub

            If fbdExportar.SelectedPath = "" Then
                MessageBox.Show("É necessário selecionar uma pasta para salvar o arquivo!", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' Stored before the export starts, because ExportXLS_GemBox builds the file path from
            ' pPastaSelecionada rather than from the dialog.
            pPastaSelecionada = fbdExportar.SelectedPath
            Dim funcaoProgress As Action = Sub() ExportXLS_GemBox()
            Dim frmProgress = New FrmBarraProgressoGenerica(funcaoProgress)
            frmProgress.Label2.Text = "Gerando Arquivo xls"
            frmProgress.pMensagem = "Gerando Arquivo xls"
            frmProgress.ShowDialog()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdPasta_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes a header row and every grid row into a single worksheet, auto-fits the used columns
    ''' and saves it as .xlsx in pPastaSelecionada.
    ''' </summary>
    Public Sub ExportXLS_GemBox()
        ' Both pickers must show text in "MM/yyyy" form. Rewriting it as "MM_yyyy" keeps slashes
        ' out of the file name.
        Dim mesInicio = DateTime.ParseExact(dtpMesAnoDe.Text, "MM/yyyy", Nothing).ToString("MM_yyyy")
        Dim mesFim = DateTime.ParseExact(dtpMesAnoAte.Text, "MM/yyyy", Nothing).ToString("MM_yyyy")
        Dim periodo = $"{mesInicio}_ate_{mesFim}"

        ' GemBox gives font sizes in twentieths of a point, so 220 means 11-point Calibri.
        Dim ef As New ExcelFile With {
        .DefaultFontName = "Calibri",
        .DefaultFontSize = 220
    }

        ef.Worksheets.Add("Plan1")

        ' Row 0 holds bold headers for every grid column, visible or not. Each column's number
        ' format follows the grid's N0, N2 or N5 format, and any other format makes the column
        ' text ("@").
        For col As Integer = 0 To dgvFaturas.Columns.Count - 1
            ef.Worksheets(0).Cells(0, col).Style.Font.Weight = ExcelFont.BoldWeight
            ef.Worksheets(0).Cells(0, col).Value = dgvFaturas.Columns.Item(col).HeaderText
            Select Case dgvFaturas.Columns(col).DefaultCellStyle.Format
                Case "N0"
                    ef.Worksheets(0).Columns(col).Style.NumberFormat = "#,##0"
                Case "N2"
                    ef.Worksheets(0).Columns(col).Style.NumberFormat = "#,##0.00"
                Case "N5"
                    ef.Worksheets(0).Columns(col).Style.NumberFormat = "#,##0.00000"
                Case Else
                    ef.Worksheets(0).Columns(col).Style.NumberFormat = "@"
            End Select
        Next
        For row As Integer = 0 To dgvFaturas.Rows.Count - 1
            For col As Integer = 0 To dgvFaturas.Columns.Count - 1
                ' Data starts at row 1, below the headers. Each cell is written as the grid's
                ' formatted display string.
                ef.Worksheets(0).Cells(row + 1, col).Value = dgvFaturas.Rows.Item(row).Cells(col).FormattedValue.ToString()
            Next
        Next

        Dim ws As Object = ef.Worksheets(0)
        Dim ColInicial As Object = ws.CalculateMaxUsedColumns()

        ' CalculateMaxUsedColumns counts the columns that hold data, so only those are
        ' auto-fitted.
        For c As Integer = 0 To ColInicial - 1
            ws.Columns(c).AutoFit()
        Next
        Try
            ' The file name combines the folder, "Faturas", "_Em_Arrecadacao" when rdbFaturadas is
            ' checked or "_Em_Faturamento" otherwise, and the period. An example is
            ' "Faturas_Em_Faturamento_MM_yyyy_ate_MM_yyyy.xlsx".
            ef.SaveXlsx(
            pPastaSelecionada & "\Faturas" &
                                        If(rdbFaturadas.Checked, "_Em_Arrecadacao", "_Em_Faturamento") & "_" & periodo & ".xlsx"
                )
            MsgBox("Concluído!", MsgBoxStyle.Information)
        Catch ex As Exception
            ' Save failures are caught here and shown with the exception message instead of
            ' propagating to the caller.
            MsgBox($"Ocorreu um erro ao gravar o arquivo!{vbCrLf}{vbCrLf}{ex.Message}", MsgBoxStyle.Exclamation)
            Exit Sub
        End Try


#End Region
    End Sub
End Class
