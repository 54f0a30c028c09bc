Imports dalmera.BLL.Repositorio

Partial Public Class frmExportaNF3E
    Inherits System.Windows.Forms.Form

    ' Builds the screen's controls (InitializeComponent, in the designer piece).
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>The folder where the XML files are written; cmdArquivo fills the older txtArquivo the same way.</summary>
    Private Sub btnDiretorio_Click(sender As Object, e As EventArgs) Handles btnDiretorio.Click, cmdArquivo.Click
        Try
            fbd1.Description = "Selecione um diretório para realizar a geração"
            fbd1.ShowNewFolderButton = True
            If fbd1.ShowDialog() = DialogResult.OK Then
                If sender Is cmdArquivo Then txtArquivo.Text = fbd1.SelectedPath Else txtDiretorio.Text = fbd1.SelectedPath
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btnDiretorio_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btLimparTipoLogradouro_Click(sender As Object, e As EventArgs) Handles btLimparTipoLogradouro.Click
        txtDiretorio.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Lists the invoices of the group and month in the NF3e table (temp_fatura_nf3e_a or _b, which
    ''' GeraFaturaGrupoA/B fill) with their state and the authority's reply; enviadas filters on
    ''' the state. Clears the selection.
    ''' </summary>
    Private Sub ListaNF3e(Optional enviadas As Boolean? = Nothing)
        Dim dt As DataTable = repositorioBase.ConsultarTabela(
            "SELECT `numnf`, `anomes_fat`, CONCAT(`zona`, `livro`, `conta`) AS `zlc`, `nomecons`, `valortot`, IFNULL(`enviadonf3e`, 0) AS `enviadonf3e`, `jsondadossefaz` " &
            "FROM `" & If(opbGrupoA.Checked, "temp_fatura_nf3e_a", "temp_fatura_nf3e_b") & "` WHERE `anomes_fat` = @anomes_fat" &
            If(enviadas.HasValue, " AND IFNULL(`enviadonf3e`, 0) = @enviado", "") & " ORDER BY `zona`, `livro`, `conta`",
            New With {.anomes_fat = dtpMesAno.Value.ToString("yyyyMM"), .enviado = If(enviadas.GetValueOrDefault(), 1, 0)})

        lvwEnviarNF3e.Items.Clear()
        lvwEnviarNF3e.Columns.Clear()
        For Each titulo As String In {"Número da Nota Fiscal", "Mês/Ano", "Identificação", "Nome", "Valor Total", "Situação", "Mensagem retorno"}
            lvwEnviarNF3e.Columns.Add(titulo, 120)
        Next
        For Each linha As DataRow In dt.Rows
            Dim item As ListViewItem = lvwEnviarNF3e.Items.Add(Convert.ToString(linha("numnf")))
            item.SubItems.Add(Convert.ToString(linha("anomes_fat")))
            item.SubItems.Add(Convert.ToString(linha("zlc")))
            item.SubItems.Add(Convert.ToString(linha("nomecons")))
            item.SubItems.Add(Convert.ToString(linha("valortot")))
            item.SubItems.Add(If(Convert.ToInt32(linha("enviadonf3e")) = 0, "Não Autorizada", "Autorizada"))
            item.SubItems.Add(Convert.ToString(linha("jsondadossefaz")))
        Next
        listNF3eSelecionada = String.Empty
    End Sub

    Private Sub cmdFiltrar_Click(sender As Object, e As EventArgs) Handles cmdFiltrar.Click
        Try
            ListaNF3e(opbSim.Checked)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdFiltrar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sends to the authority, with the XML in the chosen folder: the invoice of the detail panel
    ''' (cmdExporta), else the rows picked in the list, else every invoice of the month not yet
    ''' authorized, after GeraFaturaGrupoA/B has put the month in the NF3e table. The list then
    ''' shows each reply.
    ''' </summary>
    Private Sub btn_Exportar_Click(sender As Object, e As EventArgs) Handles btn_Exportar.Click, cmdExporta.Click
        Try
            If txtDiretorio.Text = String.Empty Then
                MsgBox("Favor escolha o local do arquivo!")
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor

            Dim numeros As New List(Of String)
            If sender Is cmdExporta Then
                numeros.Add(txtNF.Text.Trim())
            ElseIf listNF3eSelecionada <> String.Empty Then
                numeros.AddRange(listNF3eSelecionada.Split(","c))
            Else
                If opbGrupoA.Checked Then GeraFaturaGrupoA(0) Else GeraFaturaGrupoB(0)
                ListaNF3e(False)
                For Each item As ListViewItem In lvwEnviarNF3e.Items
                    numeros.Add(item.Text)
                Next
            End If

            lngArquivoComErro = 0
            For Each numnf As String In numeros
                ExportaXMLNF3eNader(txtDiretorio.Text, "XML_" & numnf & "_" & DateTime.Now.ToString("ddMMyyyyhhmmss") & ".xml", numnf, dtpMesAno.Value.ToString("yyyyMM"))
            Next
            ListaNF3e()
            Me.Cursor = Cursors.Default

            If numeros.Count = 0 Then
                MsgBox("Fatura NF3e não localizada!", vbExclamation + vbOKOnly, "Faturamento")
            ElseIf lngArquivoComErro > 0 Then
                MsgBox("Arquivo(s) XML gerado(s), porém " & lngArquivoComErro & " retornou(aram) erro do Sefaz!", vbExclamation + vbOKOnly, "Faturamento")
            Else
                MsgBox("Arquivo(s) XML gerado(s) com sucesso.", vbInformation + vbOKOnly, "Faturamento")
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btn_Exportar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>The rows picked in the list are the invoices btn_Exportar sends.</summary>
    Private Sub lvwEnviarNF3e_Click(sender As Object, e As EventArgs) Handles lvwEnviarNF3e.Click
        listNF3eSelecionada = String.Join(",", lvwEnviarNF3e.SelectedItems.Cast(Of ListViewItem)().Select(Function(item) item.Text))
    End Sub

    Private Sub lvwEnviarNF3e_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles lvwEnviarNF3e.ColumnClick
        lvwEnviarNF3e.ListViewItemSorter = New ListViewItemComparer(e.Column)
        lvwEnviarNF3e.Sort()
    End Sub

    ''' <summary>The detail panel with the invoice's number and the authority's reply.</summary>
    Private Sub lvwEnviarNF3e_DoubleClick(sender As Object, e As EventArgs) Handles lvwEnviarNF3e.DoubleClick
        If lvwEnviarNF3e.FocusedItem Is Nothing Then Exit Sub
        txtNF.Text = lvwEnviarNF3e.FocusedItem.Text
        txtMensagem.Text = lvwEnviarNF3e.FocusedItem.SubItems(6).Text
        SetaFrameDados(True)
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click, cmdFechar.Click
        SetaFrameDados(False)
    End Sub

End Class
