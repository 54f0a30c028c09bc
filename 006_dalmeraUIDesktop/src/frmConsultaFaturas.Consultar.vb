' Queries invoices for a month/year range and loads them into the invoice grid in two steps, each
' behind a modal progress dialog. The Consultar button runs the database query inside the first
' dialog and stores the result in pFaturasParaExibir. When that dialog closes, CarregarFaturas
' reads the stored table and either resets the grid or fills it inside a second dialog that
' reports progress per row. The find control searches the grid forward or backward, and Ctrl+L
' moves focus to it.
Imports dalmera.UI.Desktop.Util.Printer

Partial Public Class frmConsultaFaturas
    Inherits System.Windows.Forms.Form
    Implements ILocalizavel

    Private pNomeRelatorio As String = "Relatório de Faturas"
    Private pFiltroRelatorio As String = ""
    Private pPastaSelecionada As String = ""
    Private colunasVisiveis As New List(Of String)({"cZLC", "cNome", "cRota", "cNumNF", "cMesAnoFaturamento", "cConsumoLidoKWh", "cConsumoFaturadoKWh", "cMediaLida", "cValorTotal", "cFaturaMobile"})

    Public Sub New()
        InitializeComponent()
        localizar.Localizavel = Me
        ' The searchable columns are captured once, right after InitializeComponent. Only text-box
        ' columns that are visible at that moment are included, so visibility changes made later
        ' do not alter the search set.
        Me.pColunasParaLocalizar = dgvFaturas.Columns.OfType(Of DataGridViewTextBoxColumn)().Where(Function(c) c.Visible).ToArray()
    End Sub

#Region "GRID"

    ''' <summary>
    ''' Display values are shown in upper case. The editing hook below also upper-cases typed input,
    ''' so both stay consistent.
    ''' </summary>
    Private Sub dgvFaturas_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvFaturas.CellFormatting
        FormatarGrid_ToUpper(sender, e)
    End Sub

    Private Sub dgvFaturas_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dgvFaturas.EditingControlShowing
        FormatarKeyPress_ToUpper(sender, e)
    End Sub
#End Region

    Public Function LocalizarProximo(texto As String) As Boolean Implements ILocalizavel.LocalizarProximo
        Return dgvFaturas.LocalizarProximo(pColunasParaLocalizar, texto)
    End Function
    Public Function LocalizarAnterior(texto As String) As Boolean Implements ILocalizavel.LocalizarAnterior
        Return dgvFaturas.LocalizarAnterior(pColunasParaLocalizar, texto)
    End Function

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Ctrl+L only moves focus to the find box. The key is still passed to the base class
        ' rather than consumed.
        If keyData = (Keys.Control Or Keys.L) Then
            localizar.Focus()
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

#Region "CONSULTAR (Faturas)"

    ''' <summary>
    ''' Faz a Consulta das Faturas no Banco de Dados com base nos Parâmetros selecionados pelo usário
    ''' no formulário. O Resultado da Consulta é atribuída a uma Variável de Nível de Formulário
    ''' <c>pFaturasParaExibir</c>. Isso é feito para que as Faturas possam ser exibidas na DataGridView
    ''' de Faturas, uma à uma, em uma 2a Thread. Assim, a Barra de Progresso vai sendo atualizada
    ''' conforme as Faturas são exibidas, informando ao usuário como está o andamento do Processo.
    ''' </summary>
    Private Sub btnConsultar_Click(sender As Object, e As EventArgs) Handles btnConsultar.Click
        Dim vReportaProgresso As New ReportaProgresso()
        Dim fonteFunction As Action = Sub()
                                          Popula_Data_Table_Faturas()
                                      End Sub
        Dim vfrmBarraProgresso As New FrmBarraProgressoGenerica(fonteFunction)
        vfrmBarraProgresso.pMensagem = "Consultando Faturas no Banco de Dados..."
        vfrmBarraProgresso.Label2.Text = "Consultando Faturas no Banco de Dados..."
        ' Grid loading is chained to the dialog's closing, so it starts only after the query
        ' action has finished and pFaturasParaExibir has been assigned.
        AddHandler vfrmBarraProgresso.FormClosed, AddressOf frmBarraProgresso_FormClosed
        vfrmBarraProgresso.ShowDialog()
    End Sub

    Private Sub frmBarraProgresso_FormClosed(sender As Object, e As FormClosedEventArgs)
        ' The handler detaches itself, so each query dialog triggers exactly one load.
        RemoveHandler DirectCast(sender, Form).FormClosed, AddressOf frmBarraProgresso_FormClosed
        CarregarFaturas()
    End Sub

    Private Sub Popula_Data_Table_Faturas()
        ' Each picker's text must match "MM/yyyy" exactly or ParseExact throws. The text is then
        ' rewritten as year followed by month, so "07/yyyy" becomes "yyyy07", the form the query
        ' receives.
        pFaturasParaExibir = ConsultarFaturas(DateTime.ParseExact(dtpMesAnoDe.Text, "MM/yyyy", Nothing).ToString("yyyyMM"),
                                              DateTime.ParseExact(dtpMesAnoAte.Text, "MM/yyyy", Nothing).ToString("yyyyMM"),
                                              rdbFaturadas.Checked)
    End Sub

    Private Sub CarregarFaturas()
        ' An empty result shows a message and clears the grid instead of opening the second
        ' progress dialog.
        If pFaturasParaExibir.Rows.Count = 0 Then
            MsgBox("Nenhum registro encontrado no mês ano de faturamento informado!")
            ResetarGridFaturas()
        Else
            '--- preenche grid de faturas ---------------------------------------------------------------------
            Dim vReportaProgresso As New ReportaProgresso()
            vReportaProgresso.ValorInicial = 1
            ' The progress range runs from 1 to the row count, so 250 rows give a range of 1 to
            ' 250.
            vReportaProgresso.ValorFinal = CUInt(pFaturasParaExibir.Rows.Count)
            Dim fonteFunction As Action = Sub()
                                              ' Rows are shown sorted by billing month-year in
                                              ' descending order, and progress is reported through
                                              ' the shared ReportaProgresso.
                                              MostrarDataTableEmGridView(dgvFaturas, pFaturasParaExibir, "cMesAnoFaturamento", SortOrder.Descending, vReportaProgresso)
                                          End Sub
            Dim vfrmBarraProgresso As New FrmBarraProgressoGenerica(vReportaProgresso, fonteFunction)
            vfrmBarraProgresso.Label2.Text = "Processando faturas na tela!"
            vfrmBarraProgresso.pMensagem = "Processando faturas na tela!"
            vfrmBarraProgresso.ShowDialog()
        End If
    End Sub


    ''' <summary>
    ''' Returns the screen to its no-data state: grid rows, column filter, search text, report
    ''' filter, cached row list and both totals labels.
    ''' </summary>
    Private Sub ResetarGridFaturas()
        dgvFaturas.ClearSelection()
        dgvFaturas.Rows.Clear()
        dgvFaturas.AllowUserToAddRows = False
        dgvFaturas.ReadOnly = True
        ' An index of -1 leaves the column combo with no selection.
        cmbColunas.SelectedIndex = -1
        txtFiltroColuna.Text = ""
        localizar.txtLocalizar.Text = ""
        pFiltroRelatorio = ""
        pLinhasDataGridView = New List(Of DataGridViewRow)
        lblQtdFaturas.Text = "0."
        lblTotFaturas.Text = "R$0,00."
    End Sub

#End Region


End Class
