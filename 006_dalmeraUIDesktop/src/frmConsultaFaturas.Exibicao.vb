Partial Public Class frmConsultaFaturas
    Inherits System.Windows.Forms.Form
    Implements ILocalizavel

    ' ############################
    ' ## DECLARAÇÃO DE VARIÁVEIS ##
    ' ############################

    ' Variáveis do Form


    ' Declaração da lista para armazenar as colunas que devem ser exibidas

    ' Cache do estado do grid antes do filtro MOBILE

#Region "Métodos"

    Public Sub ExportToXLS()
        Try

            Dim objExcel = New Microsoft.Office.Interop.Excel.Application()
            Dim objWorkBook As Microsoft.Office.Interop.Excel.Workbook = objExcel.Workbooks.Add(Type.Missing)
            Dim objWorkSheet As Microsoft.Office.Interop.Excel.Worksheet
            Dim pDataPeriodo As String

            objWorkSheet = CType(objWorkBook.Sheets(1), Microsoft.Office.Interop.Excel.Worksheet)

            ' Both pickers must read as MM/yyyy under the current culture. Otherwise ParseExact
            ' throws and the catch below shows the error. The result has the form
            ' MM_yyyy_ate_MM_yyyy.
            pDataPeriodo = DateTime.ParseExact(dtpMesAnoDe.Text, "MM/yyyy", Nothing).ToString("MM_yyyy") + "_ate_" + DateTime.ParseExact(dtpMesAnoAte.Text, "MM/yyyy", Nothing).ToString("MM_yyyy")

            'GridView para Excel
            'Carregar cabeçalho das colunas do GridView 
            For iColIndex As Integer = 1 To dgvFaturas.Columns.Count
                ' Excel cells are 1-based. Headers go in row 1, so data starts at row 2.
                objWorkSheet.Cells(1, iColIndex) = dgvFaturas.Columns(iColIndex - 1).HeaderText
            Next

            'Preenchendo as linhas 
            For iRowIndex As Integer = 0 To dgvFaturas.Rows.Count - 1
                For iColIndex As Integer = 0 To dgvFaturas.Columns.Count - 1
                    ' Every column is written, hidden ones too. A cell whose Value is Nothing
                    ' is written as an empty string.
                    objWorkSheet.Cells(iRowIndex + 2, iColIndex + 1) = Convert.ToString(dgvFaturas.Rows(iRowIndex).Cells(iColIndex).Value).Replace("R$", "").Trim
                Next
            Next

            objWorkBook.SaveAs(Me.pPastaSelecionada + "\Faturas" + If(rdbFaturadas.Checked, "_Em_Arrecadacao", "_Em_Faturamento") + "_" + pDataPeriodo + ".xls", Microsoft.Office.Interop.Excel.XlFileFormat.xlWorkbookNormal)
            objWorkBook.Close()
            objExcel.Quit()

            'Release com.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(objWorkSheet)
            System.Runtime.InteropServices.Marshal.ReleaseComObject(objWorkBook)
            System.Runtime.InteropServices.Marshal.ReleaseComObject(objExcel)

            MsgBox("Dados exportados para Excel!")

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: cmdPasta_Click" + "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Hand)

        End Try

    End Sub

    ''' <summary>
    ''' Controla as colunas visíveis no grid com base no CheckBox
    ''' </summary>
    Private Sub chkRelatorioConferenciaMensal_CheckedChanged(sender As Object, e As EventArgs) Handles chkRelatorioConferenciaMensal.CheckedChanged

        Dim column As DataGridViewColumn

        If chkRelatorioConferenciaMensal.Checked = True Then
            ' Quando o CheckBox está marcado, exibir apenas as colunas na lista de colunas visíveis
            For Each column In dgvFaturas.Columns
                ' Matching uses the column Name, case-sensitive, not the header text.
                If colunasVisiveis.Contains(column.Name) Then
                    column.Visible = True
                Else
                    column.Visible = False
                End If
            Next
        Else
            ' Quando o CheckBox não está marcado, exibir todas as colunas, menos a que contém a chave cAnoMesFaturamento
            For Each column In dgvFaturas.Columns
                ' cAnoMesFaturamento is hidden in the full view. In report mode it shows only if
                ' it is listed.
                column.Visible = If(column.Name = "cAnoMesFaturamento", False, True)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Filtro MOBILE (SIM, NAO) — requer a coluna cFaturaMobile no grid.
    ''' </summary>
    Private Sub chkMobile_CheckedChanged(sender As Object, e As EventArgs) Handles chkMobileSIM.CheckedChanged, chkMobileNAO.CheckedChanged
        ' Cria cache na primeira chamada
        If pLinhasAntesFiltroMobile Is Nothing Then
            ' The snapshot is taken only on the first change of either box and every later filter
            ' starts from it. The placeholder new row is left out, so it never reaches the count
            ' or the total.
            pLinhasAntesFiltroMobile = (From r As DataGridViewRow In dgvFaturas.Rows
                                        Where Not r.IsNewRow
                                        Select r).ToArray()
        End If

        ' When both boxes or neither are checked, every cached row is shown again.
        Dim seqLinhas As IEnumerable(Of DataGridViewRow) = pLinhasAntesFiltroMobile

        ' Aplica filtro apenas se exatamente um dos dois estiver marcado
        If (chkMobileSIM.Checked Xor chkMobileNAO.Checked) Then
            ' The trimmed cell text is matched to "S" or "N" ignoring case. An empty cell becomes
            ' an empty string and never matches.
            Dim vAlvo = If(chkMobileSIM.Checked, "S", "N")
            seqLinhas = seqLinhas.Where(
            Function(r) String.Equals(
                Convert.ToString(r.Cells("cFaturaMobile").Value).Trim(),
                vAlvo, StringComparison.OrdinalIgnoreCase))
        End If

        ' Materializa antes de alterar o grid
        Dim vLinhas As DataGridViewRow() = seqLinhas.ToArray()

        ' Repinta o grid
        dgvFaturas.Rows.Clear()
        dgvFaturas.Rows.AddRange(vLinhas)

        ' Recalcula qtd e total
        Dim total As Decimal = vLinhas.Sum(Function(r) Convert.ToDecimal(Convert.ToString(r.Cells("cValorTotal").Value).Replace("R$", "").Trim()))
        ' The total above parses each cell with the current culture after removing "R$". An empty
        ' or non-numeric value throws, and nothing here catches it.
        lblQtdFaturas.Text = vLinhas.Length.ToString & "."
        lblTotFaturas.Text = "R$" & total.ToString("N2") & "."
    End Sub

#End Region

End Class
