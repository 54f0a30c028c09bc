' Lists billing routes from clsEnviarLeiturasAPP in a grid and lets the user send routes to the
' mobile app, receive their readings back, or unlock them for desktop processing, either per row
' through image columns or in bulk through the checked rows. Each action sets funcao, then runs
' its work as an Action inside a modal FrmBarraProgressoGenerica. Afterwards
' frmBarraProgresso_FormClosed reads the shared classe.erro flag, reports the outcome and resets
' the flag and funcao. Sending also takes the "PROCESSAMENTO_FATURAS" lock and passes the three
' validated billing dates and a hidden helper form to classe. The resize overrides turn maximizing
' into a full-height window that keeps its width.
Imports System.ComponentModel
Imports System.Globalization
Imports dalmera.BLL

Public Class frmEnviarRotasAPP

    ''' <summary>
    ''' Shared by every operation. Its erro flag is set by the worker loops and cleared only by
    ''' frmBarraProgresso_FormClosed, so each operation's result depends on that handler running
    ''' after it.
    ''' </summary>
    Dim classe As New clsEnviarLeiturasAPP
    ''' <summary>
    ''' Set when a maximize request has been converted into a simulated full-height window. Cleared
    ''' in OnResizeEnd once the user drags the window away from that height.
    ''' </summary>
    Dim maximizado As Boolean = False
    Dim alturaOriginal As Integer

    ''' <summary>
    ''' Index of the row whose action icons are currently shown enabled, so the next selection
    ''' change can switch them back to disabled. CarregaRotas resets it to 0.
    ''' </summary>
    Dim linhaSelecionadaAnterior As Integer = 0

    Dim column_Check_Rota As New DataGridViewCheckBoxColumn
    Dim column_Image_EnviarApp As New DataGridViewImageColumn
    Dim column_Image_BaixarAPP As New DataGridViewImageColumn
    Dim column_Image_DesbloquearAPP As New DataGridViewImageColumn
    ''' <summary>
    ''' Each action has a pair of icons: _d is shown on unselected rows and _e on the selected row.
    ''' </summary>
    Dim image_enviar_d As Image = My.Resources.enviar_rota_app_disabled_32_32
    Dim image_enviar_e As Image = My.Resources.enviar_rota_app_enabled_32_32
    Dim image_baixar_d As Image = My.Resources.receber_rota_app_disabled_32_32
    Dim image_baixar_e As Image = My.Resources.receber_rota_app_enabled_32_32
    Dim image_desbloquear_d As Image = My.Resources.desbloquear_rota_app_disabled_32_32
    Dim image_desbloquear_e As Image = My.Resources.desbloquear_rota_app_enabled_32_32

    ''' <summary>
    ''' Holds "E", "R" or "D" for the running operation, so the shared FormClosed handler can choose
    ''' its message wording.
    ''' </summary>
    Dim funcao As String = ""

    ''' <summary>
    ''' These are filled by the TryParseExact checks in txt_Leave. Enviar reads the text boxes again
    ''' with CDate rather than using these values.
    ''' </summary>
    Dim dtEmissao As DateTime
    Dim dtApresentacao As DateTime
    Dim dtProximaLeitura As DateTime

    ''' <summary>
    ''' The column names set here ("Selecionar", "Enviar", "Receber", "Desbloquear") are the keys
    ''' the click and selection handlers switch on. The headers are blank padding, and every icon
    ''' starts in its disabled version.
    ''' </summary>
    Public Sub New()

        ' Esta chamada é exigida pelo designer.
        Me.InitializeComponent()

        With column_Check_Rota
            .HeaderText = "      "
            .Name = "Selecionar"
        End With
        With column_Image_EnviarApp
            .HeaderText = "  "
            .Name = "Enviar"
            .Image = image_enviar_d
        End With
        With column_Image_BaixarAPP
            .HeaderText = "     "
            .Name = "Receber"
            .Image = image_baixar_d
        End With
        With column_Image_DesbloquearAPP
            .HeaderText = "     "
            .Name = "Desbloquear"
            .Image = image_desbloquear_d
        End With

        Dim idColumn As New DataColumn("ID", GetType(Integer))

        With idColumn
            .AutoIncrement = True
            .AutoIncrementSeed = 1
            .AutoIncrementStep = 1
        End With

    End Sub


    Private Sub frmEnviarRotasAPP_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        CenterFormByOwner(Me, Me.Owner)

        ' The month/year picker is taken from the "mes.ano.faturamento" setting. It is set before
        ' the routes load.
        dtpMesAno.Text = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")

        CarregaRotas()

        ' The defaults use the same dd/MM/yyyy pattern that txt_Leave enforces, so untouched
        ' fields pass validation.
        txtDataEmissao.Text = DateTime.Now.ToString("dd/MM/yyyy")
        txtDataApresentacao.Text = DateTime.Now.ToString("dd/MM/yyyy")
        txtDataProximaLeitura.Text = DateTime.Now.ToString("dd/MM/yyyy")

    End Sub

    ''' <summary>
    ''' Displays the reading count as a whole number with the current culture's thousands separator.
    ''' For example, 12345 shows as "12.345" under a Portuguese culture, or as "12,345" under an
    ''' English one.
    ''' </summary>
    Private Sub dgvRotas_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvRotas.CellFormatting
        ' Verificar se é a coluna de "Qtd. Leituras"
        If e.ColumnIndex = dgvRotas.Columns("Qtd. Leituras").Index AndAlso e.RowIndex >= 0 Then
            ' Obter o valor da célula como Decimal
            Dim nro_medidor As Decimal = Convert.ToDecimal(e.Value)

            ' Formatar o valor para exibir sem casas decimais e com separador de milhares
            Dim formattedNumber As String = nro_medidor.ToString("N0")

            ' Aplicar o formato desejado à célula
            e.Value = String.Format("{0}", formattedNumber)
        End If
    End Sub

    Private Sub dgvRotas_SelectionChanged(sender As Object, e As EventArgs) Handles dgvRotas.SelectionChanged

        ' Binding the DataSource raises SelectionChanged before AjustaGrid has added the image
        ' columns. This guard skips those early calls.
        If dgvRotas.Columns.Contains("Enviar") AndAlso dgvRotas.Columns.Contains("Receber") Then

            If dgvRotas.SelectedRows.Count > 0 Then

                ' Puts the previous row back to disabled icons before lighting up the new one, so
                ' only one row at a time shows enabled actions. Only the first selected row is
                ' handled.
                dgvRotas.Rows(linhaSelecionadaAnterior).Cells("Enviar").Value = image_enviar_d
                dgvRotas.Rows(linhaSelecionadaAnterior).Cells("Receber").Value = image_baixar_d
                dgvRotas.Rows(linhaSelecionadaAnterior).Cells("Desbloquear").Value = image_desbloquear_d

                With dgvRotas.SelectedRows(0)
                    .Cells("Enviar").Value = image_enviar_e
                    .Cells("Receber").Value = image_baixar_e
                    .Cells("Desbloquear").Value = image_desbloquear_e
                End With

                linhaSelecionadaAnterior = dgvRotas.SelectedRows(0).Index

            End If

        End If

    End Sub

    ''' <summary>
    ''' Wired to both content click and double click, so a double click on a cell runs the same
    ''' action as a click.
    ''' </summary>
    Private Sub dgvRotas_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvRotas.CellContentClick, dgvRotas.CellDoubleClick

        If e.RowIndex >= 0 Then

            Select Case dgvRotas.Columns(e.ColumnIndex).Name

                Case "Selecionar"

                    ' Toggles the checkbox by hand, then recomputes whether the bulk send button
                    ' should be enabled.
                    Dim currentChecked As Boolean = Convert.ToBoolean(dgvRotas.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                    dgvRotas.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Not currentChecked

                    AtivaDesativaEnviarSelecionados()

                Case "Enviar"

                    Dim linhas As List(Of DataGridViewRow) = New List(Of DataGridViewRow) From {dgvRotas.Rows(e.RowIndex)}
                    ' Enviar runs inside this Using block, so the lock object lives until the
                    ' modal progress dialog closes. If Bloquear returns False, nothing is sent.
                    ' Receber and Desbloquear do not take this lock.
                    Using regraLock As New RegraNegocio.regraNegocioLock
                        If regraLock.Bloquear("PROCESSAMENTO_FATURAS") = False Then
                            MessageBox.Show("Já existe um processamento de faturas em andamento.", "Processamento", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        Else
                            Call Enviar(linhas)
                        End If
                    End Using

                Case "Receber"

                    Dim linhas As List(Of DataGridViewRow) = New List(Of DataGridViewRow) From {dgvRotas.Rows(e.RowIndex)}
                    Call Receber(linhas)

                Case "Desbloquear"

                    If MessageBox.Show(String.Format(" Deseja realmente desbloquear a rota {0} para processamento Desktop? {1} Essa ação cancelará os QRCodePIX gerados e liberará o calculo das faturas não impressas no aplicativo no Desktop, e não poderá ser revertida!", dgvRotas.Rows(e.RowIndex).Cells("Rota").Value, vbCrLf), "Atenção", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        Dim linhas As List(Of DataGridViewRow) = New List(Of DataGridViewRow) From {dgvRotas.Rows(e.RowIndex)}
                        Call Desbloquear(linhas)
                    End If

            End Select

        End If

    End Sub

    Private Sub btnEnviarSelecionadas_Click(sender As Object, e As EventArgs) Handles btnEnviarSelecionadas.Click

        ' The button first checks that at least one row is ticked, then collects the ticked rows.
        ' Cells that are Nothing are filtered out before the Boolean conversion.
        Dim possuiAlgumSelecionado As Boolean = dgvRotas.Rows.Cast(Of DataGridViewRow)().Any(Function(row) Convert.ToBoolean(row.Cells("Selecionar").Value))

        If possuiAlgumSelecionado Then

            Dim linhasSelecionadas As List(Of DataGridViewRow) = dgvRotas.Rows.Cast(Of DataGridViewRow)().Where(Function(row) row.Cells("Selecionar").Value IsNot Nothing AndAlso Convert.ToBoolean(row.Cells("Selecionar").Value)).ToList()

            ' bloquear
            Using regraLock As New RegraNegocio.regraNegocioLock
                If regraLock.Bloquear("PROCESSAMENTO_FATURAS") = False Then
                    MessageBox.Show("Já existe um processamento de faturas em andamento.", "Processamento", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                Else
                    Call Enviar(linhasSelecionadas)
                End If
            End Using

        Else

            MessageBox.Show("É necessário selecionar ao menos uma rota para ser enviada para o aplicativo.", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End If

    End Sub

    Private Sub CarregaRotas()

        ' Clearing all columns also removes the three image columns from the last load. AjustaGrid
        ' can then add the same column instances again after rebinding.
        dgvRotas.Columns.Clear()

        dgvRotas.DataSource = classe.BuscarRotas()

        AjustaGrid()

        ' Starts with no row selected. The index resets to 0 to match the new row set.
        dgvRotas.ClearSelection()

        linhaSelecionadaAnterior = 0

    End Sub

    Private Sub AjustaGrid()

        ' The image columns are added after binding, so they appear to the right of the data
        ' columns returned by BuscarRotas. The column names used below must exist in that data.
        dgvRotas.Columns.Add(column_Image_EnviarApp)
        dgvRotas.Columns.Add(column_Image_BaixarAPP)
        dgvRotas.Columns.Add(column_Image_DesbloquearAPP)
        With dgvRotas
            .Columns("Rota").Width = 80
            .Columns("Qtd. Leituras").Width = 150
            .Columns("Qtd. Enviadas").Width = 150
            .Columns("Qtd. Realizadas").Width = 200
            .Columns("Qtd. Recebidas").Width = 200

            .Columns("Enviar").Width = 68
            .Columns("Receber").Width = 68
            .Columns("Desbloquear").Width = 68

            ' The AllCells auto-size mode takes over from the fixed widths set above for these
            ' count columns.
            .Columns("Qtd. Leituras").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns("Qtd. Enviadas").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns("Qtd. Realizadas").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns("Qtd. Recebidas").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        End With

        For Each column As DataGridViewColumn In dgvRotas.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

    End Sub

    ''' <summary>
    ''' Enables the bulk send button only while some row is ticked. An empty grid always disables
    ''' it.
    ''' </summary>
    Private Sub AtivaDesativaEnviarSelecionados()

        If dgvRotas.Rows.Count = 0 Then
            btnEnviarSelecionadas.Enabled = False
            Exit Sub
        End If

        btnEnviarSelecionadas.Enabled = dgvRotas.Rows.Cast(Of DataGridViewRow)().Any(Function(row) Convert.ToBoolean(row.Cells("Selecionar").Value))

    End Sub

    ''' <summary>
    ''' Prepares classe for sending, then runs EnviarFaturasSelecionadas inside the progress dialog
    ''' and blocks until it closes.
    ''' </summary>
    Private Sub Enviar(linhas As List(Of DataGridViewRow))

        ' CDate parses with the current culture, not the fixed dd/MM/yyyy pattern used by
        ' txt_Leave. An unparsable text throws here, before any dialog is shown.
        classe.dteEmissao = CDate(txtDataEmissao.Text)
        classe.dteApresentacao = CDate(txtDataApresentacao.Text)
        classe.dteProximaLeitura = CDate(txtDataProximaLeitura.Text)

        ' A hidden instance of frmVerifContaGBNovo is shown with zero opacity and kept out of the
        ' taskbar. It is handed to classe for use while sending, and closed once the progress
        ' dialog returns.
        Dim frmEnviarEmBackGround As New frmVerifContaGBNovo
        frmEnviarEmBackGround.SetaParamentros("N")
        frmEnviarEmBackGround.Opacity = 0
        frmEnviarEmBackGround.ShowInTaskbar = False
        frmEnviarEmBackGround.Show()
        classe.frmVerifContaGBNovo = frmEnviarEmBackGround
        classe.blnCalcularFatura = chkFaturamentoMobile.Checked
        classe.blnGerarPix = chkGerarPix.Checked

        ' Set before the dialog opens, because the FormClosed handler reads it to word the result
        ' message.
        Me.funcao = "E"

        Dim reportaProgresso As New ReportaProgresso
        Dim processamento As Action = Sub()
                                          Me.EnviarFaturasSelecionadas(linhas)
                                      End Sub

        Dim telaBarraProgresso As New FrmBarraProgressoGenerica(processamento)
        telaBarraProgresso.Label2.Text = "Enviando rota(s) selecionada(s) para o aplicativo!"
        telaBarraProgresso.pMensagem = "Enviando rota(s) selecionada(s) para o aplicativo!"
        ' The handler reports success or error when the progress dialog closes, then detaches
        ' itself.
        AddHandler telaBarraProgresso.FormClosed, AddressOf frmBarraProgresso_FormClosed
        telaBarraProgresso.TopMost = True
        telaBarraProgresso.ShowDialog(Me)

        frmEnviarEmBackGround.Close()

    End Sub

    ''' <summary>
    ''' Sends each route in order. The first exception stops the loop, so later routes are not sent.
    ''' The failure is recorded only in classe.erro for the FormClosed handler.
    ''' </summary>
    Private Sub EnviarFaturasSelecionadas(linhas As List(Of DataGridViewRow))

        Try

            For Each row As DataGridViewRow In linhas
                classe.PopularAgenciaVirtual(CStr(row.Cells("Rota").Value))
            Next

        Catch ex As Exception
            classe.erro = True

        End Try

    End Sub

    ''' <summary>
    ''' Same flow as Enviar, but it downloads readings and sets no dates, helper form or lock.
    ''' </summary>
    Private Sub Receber(linhas As List(Of DataGridViewRow))

        Me.funcao = "R"

        Dim reportaProgresso As New ReportaProgresso
        Dim processamento As Action = Sub()
                                          Me.ReceberRotasSelecionadas(linhas)
                                      End Sub

        Dim telaBarraProgresso As New FrmBarraProgressoGenerica(processamento)
        telaBarraProgresso.Label2.Text = "Baixando leituras do aplicativo para a rota selecionada!"
        telaBarraProgresso.pMensagem = "Baixando leituras do aplicativo para a rota selecionada!"
        AddHandler telaBarraProgresso.FormClosed, AddressOf frmBarraProgresso_FormClosed
        telaBarraProgresso.ShowDialog()

    End Sub

    ''' <summary>
    ''' Updates the readings for each route. As with sending, the first exception stops the loop and
    ''' only sets classe.erro.
    ''' </summary>
    Private Sub ReceberRotasSelecionadas(linhas As List(Of DataGridViewRow))

        Try

            For Each row As DataGridViewRow In linhas
                classe.AtualizarDadosLeitura(CStr(row.Cells("Rota").Value))
            Next

        Catch ex As Exception
            classe.erro = True

        End Try

    End Sub

    ''' <summary>
    ''' Runs DesbloquearRotasSelecionadas in the progress dialog. The user has already confirmed the
    ''' unlock in the click handler.
    ''' </summary>
    Private Sub Desbloquear(linhas As List(Of DataGridViewRow))

        Me.funcao = "D"

        Dim reportaProgresso As New ReportaProgresso
        Dim processamento As Action = Sub()
                                          Me.DesbloquearRotasSelecionadas(linhas)
                                      End Sub

        Dim telaBarraProgresso As New FrmBarraProgressoGenerica(processamento)
        telaBarraProgresso.Label2.Text = "Liberando rotas selecionadas do aplicativo para processamento Desktop!"
        telaBarraProgresso.pMensagem = "Liberando rotas selecionadas do aplicativo para processamento Desktop"
        AddHandler telaBarraProgresso.FormClosed, AddressOf frmBarraProgresso_FormClosed
        telaBarraProgresso.ShowDialog()

    End Sub


    ''' <summary>
    ''' Unlocks the routes one by one. An exception skips the remaining routes and sets classe.erro.
    ''' </summary>
    Private Sub DesbloquearRotasSelecionadas(linhas As List(Of DataGridViewRow))

        Try

            For Each row As DataGridViewRow In linhas
                classe.DesbloquearRota(CStr(row.Cells("Rota").Value))
            Next

        Catch ex As Exception
            classe.erro = True

        End Try

    End Sub

    Private Sub frmBarraProgresso_FormClosed(sender As Object, e As FormClosedEventArgs)
        ' The handler is detached from the dialog that raised it, so each new progress dialog
        ' reports only once.
        RemoveHandler CType(sender, Form).FormClosed, AddressOf frmBarraProgresso_FormClosed
        If classe.erro Then
            ' Only "E" gets the sending wording. "R" and "D" both use the receiving wording.
            MessageBox.Show(String.Format("Erro ao {0} aplicativo!", If(funcao = "E", "enviar dados para o", "receber dados do")), "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show(String.Format("Dados {0} com sucesso!", If(funcao = "E", "enviados", "recebidos")), "Concluído", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' Resetting the flag and funcao here means the next operation starts with no leftover
        ' error.
        classe.erro = False
        funcao = ""
    End Sub

    'Método chamado no início de um redimensionamento da janela
    Protected Overrides Sub OnResizeBegin(e As EventArgs)
        ' Records the height at the start of a user drag, so OnResizeEnd can restore it.
        MyBase.OnResizeBegin(e)
        ' Armazena a altura original da janela
        alturaOriginal = Me.Height
    End Sub

    ' Método OnResize para tratar o evento de redimensionamento
    Protected Overrides Sub OnResize(e As EventArgs)
        ' Maximizing is undone and replaced by a simulated maximize. Setting WindowState to Normal
        ' raises OnResize again, but that call no longer sees Maximized, so it does not repeat.
        MyBase.OnResize(e)

        ' Se o estado da janela estiver maximizado
        If Me.WindowState = FormWindowState.Maximized AndAlso Not maximizado Then
            ' Desmaximiza a janela para evitar ficar realmente maximizada
            Me.WindowState = FormWindowState.Normal
            ' Marca como maximizado
            maximizado = True

            SimularMaximizacao()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the current width, centers horizontally on the primary screen's working area and
    ''' stretches to its full height. Example: a 1920-wide working area and a 1000-wide form give a
    ''' left position of (1920 - 1000) \ 2 = 460.
    ''' </summary>
    Private Sub SimularMaximizacao()
        Dim telaWorkingArea = Screen.PrimaryScreen.WorkingArea
        Dim novaLargura = Me.Width  ' Mantém a largura da janela

        Dim esquerda = (telaWorkingArea.Width - novaLargura) \ 2  ' Centraliza horizontalmente
        Me.Location = New Point(esquerda, telaWorkingArea.Top)

        ' Ocupa toda a altura da área de trabalho
        Me.Height = telaWorkingArea.Height
    End Sub

    ' Método chamado no final de um redimensionamento da janela
    Protected Overrides Sub OnResizeEnd(e As EventArgs)
        ' A drag that ends at full working-area height keeps the simulated maximize. Any other
        ' height clears the flag and applies the height recorded at ResizeBegin.
        MyBase.OnResizeEnd(e)

        ' Se o estado da janela estiver maximizado
        If maximizado Then
            ' Se a altura da janela já estiver na altura da tela, não faz nada
            If Me.Height = Screen.PrimaryScreen.WorkingArea.Height Then
                Exit Sub
            Else
                ' Define o estado da janela como normal
                maximizado = False
                ' Restaura a altura original da janela
                Me.Height = alturaOriginal
            End If
        End If
    End Sub

    ''' <summary>
    ''' The billing date fields are usable only with mobile billing on. Any change of this box also
    ''' unticks the PIX option.
    ''' </summary>
    Private Sub chkFaturamentoMobile_CheckedChanged(sender As Object, e As EventArgs) Handles chkFaturamentoMobile.CheckedChanged
        tlpDatasFaturamento.Enabled = chkFaturamentoMobile.Checked
        chkGerarPix.Checked = False
    End Sub

    Private Sub txt_Enter(sender As Object, e As EventArgs) Handles txtDataApresentacao.Enter, txtDataProximaLeitura.Enter, txtDataEmissao.Enter
        Try

            Dim obj As TextBox = CType(sender, TextBox)

            ' SelectAll is deferred with BeginInvoke so it runs after the focus change finishes; a
            ' mouse click that placed the caret would otherwise undo the selection.
            BeginInvoke(Sub() obj.SelectAll())

        Catch ex As Exception
            MessageBox.Show("Erro ao processar o campo: " & ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txt_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDataApresentacao.KeyDown, txtDataProximaLeitura.KeyDown, txtDataEmissao.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves focus to the next control through a simulated Tab. SuppressKeyPress
            ' stops the key from being handled by the text box itself.
            e.SuppressKeyPress = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Each date box must match dd/MM/yyyy exactly with the invariant culture. A text like "5/3"
    ''' fails because day and month need two digits and the year four. On failure the user sees a
    ''' message and focus returns to the field.
    ''' </summary>
    Private Sub txt_Leave(sender As Object, e As EventArgs) Handles txtDataApresentacao.Leave, txtDataProximaLeitura.Leave, txtDataEmissao.Leave
        Try

            Dim tableLayoutPanel As TextBox = CType(sender, TextBox)


            'VALIDAÇÕES PARA INFORMAÇÕES DA FATURA
            Select Case tableLayoutPanel.Name
                Case "txtDataEmissao"
                    If Not DateTime.TryParseExact(tableLayoutPanel.Text, "dd/MM/yyyy", CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, dtEmissao) Then
                        MessageBox.Show("Data de emissão inválida.", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        tableLayoutPanel.Focus()
                    End If
                Case "txtDataApresentacao"
                    If Not DateTime.TryParseExact(tableLayoutPanel.Text, "dd/MM/yyyy", CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, dtApresentacao) Then
                        MessageBox.Show("Data de apresentação inválida.", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        tableLayoutPanel.Focus()
                        Exit Sub
                    End If
                Case "txtDataProximaLeitura"
                    If Not DateTime.TryParseExact(tableLayoutPanel.Text, "dd/MM/yyyy", CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, dtProximaLeitura) Then
                        MessageBox.Show("Data da próxima leitura inválida.", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        tableLayoutPanel.Focus()
                        Exit Sub
                    End If
            End Select

        Catch ex As Exception
            MessageBox.Show("Erro ao processar o campo: " & ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
