' Lists rows of the gd_compensacao table in a grid, filtered by zone, book, account and billing
' month, and lets the user correct the amounts of one selected row. Searching and saving both end
' in PrepararDataGridViewCarregarRegistros, which fills the shared campos and regras lists, passes
' them to repositorioGDCompensacao.SelectBase and hands the result to DataGridViewGerar for
' relabelling. A double-click copies a grid row into the edit boxes and enables them.
' btnEditar_Click then turns those boxes into SET assignments and WHERE conditions for UpdateBase,
' reloads the grid and clears the edit area again. Billing months appear as "MM/yyyy" on screen
' and are swapped back to "yyyyMM" before they reach a query.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Public Class frmGDCompensacao
    ''' <summary>
    ''' Carries raw SQL text in QUERY_NAME to Consultar or Execute. Only btnEditar_Click uses this
    ''' pair and the repository below, to check for the audit columns and add them.
    ''' </summary>
    Dim objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
    ''' <summary>
    ''' WHERE fragments that are rebuilt before each query. Every entry starts with "AND " and
    ''' embeds a literal already passed through EscaparLiteral.
    ''' </summary>
    Dim regras As New List(Of String)
    ''' <summary>
    ''' Holds either the select list (search) or "column='value'" assignments (update). Both paths
    ''' clear it first, because the same list serves both.
    ''' </summary>
    Dim campos As New List(Of String)
    ''' <summary>
    ''' Grid headers, applied by position to the 15 columns selected in
    ''' PrepararDataGridViewCarregarRegistros. The order must match that select list, and the cell
    ''' indexes used on double-click depend on it too.
    ''' </summary>
    Dim camposTitulo As New List(Of String) From {"Zona", "Livro", "Conta", "Data Faturamento", "Saldo Atual", "Transf Outro", "Transf Supridora", "Recebido", "Mês/Ano Faturamento", "Injetado", "Injetado Ponta", "Injetado Fora Ponta", "Compensação Mês Ponta", "Compensação Mês Fora Ponta", "Compensação Mês"}


    ''' <summary>
    ''' Both month boxes start disabled and empty. No period filter can be typed until a period
    ''' option is chosen.
    ''' </summary>
    Private Sub frmGDCompensacao_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mskMesAno.Enabled = False
        mskMesAnoAte.Enabled = False
        mskMesAno.Text = ""
        mskMesAnoAte.Text = ""
    End Sub

    ''' <summary>
    ''' Single-month mode enables only the start box, which produces an equality filter on
    ''' anomes_fat. Each option clears both boxes so a value typed under the previous mode is not
    ''' reused.
    ''' </summary>
    Private Sub rdbMes_CheckedChanged(sender As Object, e As EventArgs) Handles rdbMes.CheckedChanged
        If rdbMes.Checked Then
            lblInicio.Text = "Mês:"
            mskMesAno.Enabled = True
            mskMesAnoAte.Enabled = False
            mskMesAno.Text = ""
            mskMesAnoAte.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Range mode enables both boxes, which feed the BETWEEN filter built in
    ''' PrepararDataGridViewCarregarRegistros.
    ''' </summary>
    Private Sub rdbPeriodo_CheckedChanged(sender As Object, e As EventArgs) Handles rdbPeriodo.CheckedChanged
        If rdbPeriodo.Checked Then
            lblInicio.Text = "Inicio:"
            mskMesAno.Enabled = True
            mskMesAnoAte.Enabled = True
            mskMesAno.Text = ""
            mskMesAnoAte.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' "All" mode disables both boxes, and the search then adds no anomes_fat condition.
    ''' </summary>
    Private Sub rdbTudo_CheckedChanged(sender As Object, e As EventArgs) Handles rdbTudo.CheckedChanged
        If rdbTudo.Checked Then
            lblInicio.Text = "Mês:"
            mskMesAno.Enabled = False
            mskMesAnoAte.Enabled = False
            mskMesAno.Text = ""
            mskMesAnoAte.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Renames the result columns by position from camposTitulo, so dt must have at least 15
    ''' columns or Columns(col) throws. With zero rows the DataSource is not reassigned and only a
    ''' warning is shown.
    ''' </summary>
    Private Sub DataGridViewGerar(ByRef dt As DataTable)
        Dim col As Integer = 0
        ' The count is written before the empty check, so a search with no matches still shows 0.
        txtTotalRegistros.Text = dt.Rows.Count

        For Each title In camposTitulo
            dt.Columns(col).ColumnName = title
            col += 1
        Next
        If dt.Rows.Count >= 1 Then
            dgvListaBuscaGDCompensacao.DataSource = dt
        Else
            MessageBox.Show("A busca não retornou registros para serem listados.", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Me.dgvListaBuscaGDCompensacao.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

    ''' <summary>
    ''' Starts a search with a fresh entity. The filters come from the form's boxes, not from the
    ''' entity.
    ''' </summary>
    Private Sub cmdBusca_Click(sender As Object, e As EventArgs) Handles cmdBusca.Click
        Dim objGDCompensacao As New entidadeGDCompensacao
        PrepararDataGridViewCarregarRegistros(objGDCompensacao)
    End Sub

    ''' <summary>
    ''' Clicks on header cells carry index -1 and are ignored. The cell indexes follow the select
    ''' order: 0–2 are the key, 4–7 and 9–14 are the amounts, and 8 is the "MM/yyyy" month that
    ''' btnEditar_Click splits back. Cell 3 (billing date) is not copied.
    ''' </summary>
    Private Sub dgvListaBuscaGDCompensacao_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvListaBuscaGDCompensacao.CellMouseDoubleClick
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            Dim row As DataGridViewRow = dgvListaBuscaGDCompensacao.Rows(e.RowIndex)
            txtVisualizarZona.Text = row.Cells(0).Value
            txtVisualizarLivro.Text = row.Cells(1).Value
            txtVisualizarConta.Text = row.Cells(2).Value
            txtVisualizarAnomesFat.Text = row.Cells(8).Value
            txtEditInjetado.Text = row.Cells(9).Value
            txtEditInjetadoPonta.Text = row.Cells(10).Value
            txtEditInjetadoForaPonta.Text = row.Cells(11).Value
            txtEditCompMesPonta.Text = row.Cells(12).Value
            txtEditCompMesForaPonta.Text = row.Cells(13).Value

            txtEditCompMes.Text = row.Cells(14).Value
            Dim valor As String = row.Cells(4).Value
            txtEditSaldoAtual.Text = valor
            txtEditTransferenciaOutro.Text = row.Cells(5).Value
            txtEditTransferenciaSupridora.Text = row.Cells(6).Value
            txtEditRecebidoTransferencia.Text = row.Cells(7).Value
            ' Unlocks the edit boxes and the save button. ResetAreaEdicao locks them again after
            ' every save or search, so an update needs a row chosen first.
            txtEditSaldoAtual.Enabled = True
            txtEditTransferenciaOutro.Enabled = True
            txtEditTransferenciaSupridora.Enabled = True
            txtEditRecebidoTransferencia.Enabled = True
            txtEditInjetado.Enabled = True
            txtEditInjetadoPonta.Enabled = True
            txtEditInjetadoForaPonta.Enabled = True
            txtEditCompMesPonta.Enabled = True
            txtEditCompMesForaPonta.Enabled = True
            txtEditCompMes.Enabled = True
            btnEditar.Enabled = True

        End If
    End Sub

    Private Sub btnEditar_Click(sender As Object, e As EventArgs) Handles btnEditar.Click
        Try
            Dim objGDCompensacao As New entidadeGDCompensacao
            Dim repositorioGDCompensacao As New repositorioGDCompensacao

            ' With the field filter, SHOW COLUMNS returns one row per audit column that exists.
            ' Zero rows means neither is present, so both are added. If exactly one already
            ' exists, the count is 1 and nothing is altered.
            Dim queryCamposUsuarioData As String = "SHOW COLUMNS FROM gd_compensacao WHERE field IN('usuario_id', 'data_alteracao')"
            objAtualizaBancoDados.QUERY_NAME = queryCamposUsuarioData
            Dim dtCamposUsuarioData = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dtCamposUsuarioData.Rows.Count = 0 Then
                ' Adds usuario_id after envio_supridora and data_alteracao after usuario_id. Both
                ' are nullable, so existing rows need no values.
                Dim queryAlterarCamposUsuarioData As String = "ALTER TABLE gd_compensacao "
                queryAlterarCamposUsuarioData += "ADD COLUMN usuario_id INT NULL AFTER envio_supridora, "
                queryAlterarCamposUsuarioData += "ADD COLUMN data_alteracao datetime NULL AFTER usuario_id"
                objAtualizaBancoDados.QUERY_NAME = queryAlterarCamposUsuarioData
                repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

            End If
            ' The row to update is identified by zone, book, account and billing month, all taken
            ' from the read-only view boxes filled on double-click.
            regras.Clear()
            regras.Add("AND zona='" & EscaparLiteral(txtVisualizarZona.Text) & "'")
            regras.Add("AND livro='" & EscaparLiteral(txtVisualizarLivro.Text) & "'")
            regras.Add("AND conta='" & EscaparLiteral(txtVisualizarConta.Text) & "'")

            ' "03/2024" splits into {"03","2024"} and becomes "202403". Text without a "/" has no
            ' element 1, so it throws, and the Catch below shows the generic message before any
            ' update runs.
            Dim splitDataFat() As String = txtVisualizarAnomesFat.Text.Split("/")
            Dim dataAnoMesFAt As String = splitDataFat(1) & splitDataFat(0)
            regras.Add("AND anomes_fat='" & EscaparLiteral(dataAnoMesFAt) & "'")

            ' The timestamp is formatted as a MySQL datetime literal. It contains only digits,
            ' dashes, colons and a space, so it is concatenated without escaping.
            Dim dataAlteracao As Date = Date.Now
            Dim dataFormatada As String = dataAlteracao.ToString("yyyy-MM-dd HH:mm:ss")
            Dim usuarioID As String = vUsuario.ID


            ' Every amount is converted from "." thousands and "," decimals (ValorDecimal), as the grid
            ' shows them.
            Dim txtSaldoAtual As String = ValorDecimal(txtEditSaldoAtual.Text)


            ' campos is reused here as SET assignments. Every value is quoted, including the
            ' amounts and usuario_id.
            campos.Clear()
            campos.Add("saldo_atual='" & EscaparLiteral(txtSaldoAtual) & "'")
            campos.Add("transferencia_outro='" & EscaparLiteral(ValorDecimal(txtEditTransferenciaOutro.Text)) & "'")
            campos.Add("transferencia_supridora='" & EscaparLiteral(ValorDecimal(txtEditTransferenciaSupridora.Text)) & "'")
            campos.Add("recebido_transferencia='" & EscaparLiteral(ValorDecimal(txtEditRecebidoTransferencia.Text)) & "'")
            campos.Add("usuario_id='" & EscaparLiteral(usuarioID) & "'")
            campos.Add("data_alteracao='" & dataFormatada & "'")
            campos.Add("injetado='" & EscaparLiteral(ValorDecimal(txtEditInjetado.Text)) & "'")
            campos.Add("injetado_ponta='" & EscaparLiteral(ValorDecimal(txtEditInjetadoPonta.Text)) & "'")
            campos.Add("injetado_foraponta='" & EscaparLiteral(ValorDecimal(txtEditInjetadoForaPonta.Text)) & "'")
            campos.Add("compensacao_mes='" & EscaparLiteral(ValorDecimal(txtEditCompMes.Text)) & "'")
            campos.Add("compensacao_mes_ponta='" & EscaparLiteral(ValorDecimal(txtEditCompMesPonta.Text)) & "'")
            campos.Add("compensacao_mes_foraponta='" & EscaparLiteral(ValorDecimal(txtEditCompMesForaPonta.Text)) & "'")

            ' Applies the assignments in campos to the rows matched by regras, through the entity
            ' passed in.
            repositorioGDCompensacao.UpdateBase(objGDCompensacao, campos, regras)

            ' Reloads the grid using the current search boxes, so the edited row appears only if
            ' it still matches them.
            PrepararDataGridViewCarregarRegistros(objGDCompensacao)

            ' PrepararDataGridViewCarregarRegistros catches its own errors and skips its reset
            ' when it fails. This call clears the edit area either way.
            ResetAreaEdicao()
        Catch ex As Exception
            MessageBox.Show("Não foi possível cumprir com a solicitação.", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdSair_Click(sender As Object, e As EventArgs) Handles cmdSair.Click
        Close()
    End Sub

    ''' <summary>
    ''' The select list below has 15 entries, matching camposTitulo in count and order. Both search
    ''' and save end here.
    ''' </summary>
    Private Sub PrepararDataGridViewCarregarRegistros(ByRef objGDCompensacao As entidadeGDCompensacao)
        Try
            campos.Clear()
            campos.Add("zona")
            campos.Add("livro")
            campos.Add("conta")
            campos.Add("data_faturamento")
            campos.Add("saldo_atual")
            campos.Add("transferencia_outro")
            campos.Add("transferencia_supridora")
            campos.Add("recebido_transferencia")
            ' Turns "202403" into "03/2024": the last two characters (month), a slash, then the
            ' first four (year).
            campos.Add("CONCAT(RIGHT(anomes_fat,2), '/' , LEFT(anomes_fat,4))")

            campos.Add("injetado")
            campos.Add("injetado_ponta")
            campos.Add("injetado_foraponta")
            campos.Add("compensacao_mes_ponta")
            campos.Add("compensacao_mes_foraponta")
            campos.Add("compensacao_mes")


            Dim regraFiltroPeriodo As String = ""
            ' Drops any highlighted row so a stale selection does not survive the reload.
            dgvListaBuscaGDCompensacao.ClearSelection()
            regras.Clear()

            ' Empty boxes add no condition. Leaving a box through its Leave handler pads it (an
            ' empty zone becomes "000"), so it then filters.
            If txtZona.Text <> "" Then regras.Add("AND zona='" & EscaparLiteral(txtZona.Text) & "'")
            If txtLivro.Text <> "" Then regras.Add("AND livro='" & EscaparLiteral(txtLivro.Text) & "'")
            If txtConta.Text <> "" Then regras.Add("AND conta='" & EscaparLiteral(txtConta.Text) & "'")

            ' Nothing is added when "All" is chosen, or when no period option has been checked
            ' yet.
            If Not rdbTudo.Checked Then
                If rdbMes.Checked Then
                    ' "03/2024" gives anomes_fat ='202403'. An empty mask leaves no element 1, so
                    ' it throws and the Catch below reports it.
                    Dim splitDataFat() As String = mskMesAno.Text.Split("/")
                    Dim dataAnoMesFAt As String = splitDataFat(1) & splitDataFat(0)
                    regraFiltroPeriodo += "AND "
                    regraFiltroPeriodo &= "anomes_fat ='" & EscaparLiteral(dataAnoMesFAt) & "'"
                    regras.Add(regraFiltroPeriodo)
                End If


                If rdbPeriodo.Checked Then

                    Dim splitDataDe() As String = mskMesAno.Text.Split("/")
                    Dim splitDataAte() As String = mskMesAnoAte.Text.Split("/")
                    Dim dataAnoMesDe As String = splitDataDe(1) & splitDataDe(0)
                    Dim dataAnoMesAte As String = splitDataAte(1) & splitDataAte(0)
                    regraFiltroPeriodo += "AND "
                    regraFiltroPeriodo += "anomes_fat "
                    ' BETWEEN includes both ends. "01/2024" to "03/2024" gives '202401' AND
                    ' '202403'. Equal-length "yyyyMM" strings compare in date order.
                    regraFiltroPeriodo &= "BETWEEN '" & EscaparLiteral(dataAnoMesDe) & "' AND '" & EscaparLiteral(dataAnoMesAte) & "'"

                    regras.Add(regraFiltroPeriodo)
                End If
            End If


            Dim dt As DataTable

            Dim rep As New repositorioGDCompensacao
            ' Runs the select built from campos and regras. The result must contain the 15 columns
            ' that DataGridViewGerar renames.
            dt = rep.SelectBase(objGDCompensacao, campos, regras)

            DataGridViewGerar(dt)

            ' Clears the edit area because the previously chosen row may no longer be in the grid.
            ResetAreaEdicao()

        Catch
            ' Err.Description carries the message of the exception that was raised in the Try
            ' block.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "PrepararDataGridViewCarregarRegistros" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' An amount as the grid shows it ("." thousands, "," decimals) in MySQL's form: "1.234,56"
    ''' becomes "1234.56".
    ''' </summary>
    Private Shared Function ValorDecimal(ByVal valor As String) As String
        Return valor.Replace(".", "").Replace(",", ".")
    End Function

    ''' <summary>
    ''' Doubles backslashes and single quotes so the value stays inside a '...' MySQL literal:
    ''' "O'Neil" becomes "O''Neil" and "a\b" becomes "a\\b". Nothing returns "".
    ''' </summary>
    Private Shared Function EscaparLiteral(ByVal valor As String) As String
        If valor Is Nothing Then Return ""
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Returns the edit area to its state before a double-click: empty boxes, locked fields and a
    ''' disabled save button.
    ''' </summary>
    Private Sub ResetAreaEdicao()
        txtVisualizarZona.Text = ""
        txtVisualizarLivro.Text = ""
        txtVisualizarConta.Text = ""
        txtVisualizarAnomesFat.Text = ""
        txtEditSaldoAtual.Text = ""
        txtEditTransferenciaOutro.Text = ""
        txtEditTransferenciaSupridora.Text = ""
        txtEditRecebidoTransferencia.Text = ""
        txtEditInjetado.Text = ""
        txtEditInjetadoPonta.Text = ""
        txtEditInjetadoForaPonta.Text = ""
        txtEditCompMesPonta.Text = ""
        txtEditCompMesForaPonta.Text = ""
        txtEditCompMes.Text = ""
        txtEditSaldoAtual.Enabled = False
        txtEditTransferenciaOutro.Enabled = False
        txtEditTransferenciaSupridora.Enabled = False
        txtEditRecebidoTransferencia.Enabled = False
        txtEditInjetado.Enabled = False
        txtEditInjetadoPonta.Enabled = False
        txtEditInjetadoForaPonta.Enabled = False
        txtEditCompMesPonta.Enabled = False
        txtEditCompMesForaPonta.Enabled = False
        txtEditCompMes.Enabled = False
        btnEditar.Enabled = False
    End Sub
    Public Sub DeciNumero(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim currText As String = sender
        Dim d As Double = 0.0 ' store the converted double value
        Try
            If currText.Contains(",") Then ' if the text already has a comma - strip out all commas
                currText = currText.Replace(",", "")
                d = Convert.ToDecimal(currText)
            Else
                e.Handled = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Lets through only digits and control keys such as Backspace. Any other character is dropped
    ''' by setting Handled, so the boxes using it cannot take "," or ".".
    ''' </summary>
    Sub ApenasNumeros(ByVal e As KeyPressEventArgs)
        Try
            If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
                e.Handled = True
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Accepts digits, "," and Backspace (character code 8). A second "," is rejected when str
    ''' already contains one.
    ''' </summary>
    Private Shared Function ApenasNumeroVisgula(ByVal e As KeyPressEventArgs, ByVal str As String) As KeyPressEventArgs
        If (Not Char.IsDigit(e.KeyChar) And e.KeyChar <> ",") And Asc(e.KeyChar) <> 8 Then
            e.Handled = True
        ElseIf e.KeyChar = "," And str.Contains(",") Then
            e.Handled = True
        End If
    End Function

    ''' <summary>
    ''' Treats every digit as cents and reformats the box. "1.234,5" is stripped to "12345", becomes
    ''' 123.45 and is shown with two decimals using the current culture. After "0,05" plus a typed
    ''' "6", "0056" loses its leading zero to give "056", which is 0.56.
    ''' </summary>
    Public Shared Sub Moeda(ByRef txt As TextBox)
        Dim num As String = String.Empty
        Dim valor As Double = 0.0
        Try
            num = txt.Text.Replace(".", "").Replace(",", "")
            If num.Equals("") Then
                num = ""
            End If
            ' Padding to three digits keeps at least one digit before the two decimals: "5"
            ' becomes "005", which is 0.05.
            num = num.PadLeft(3, "0") ' coloca zero do inicio, ate ter 3digitos
            If num.Length > 3 And num.Substring(0, 1) = "0" Then
                num = num.Substring(1, num.Length - 1) 'tira zero do inicio
            End If
            valor = Convert.ToDouble(num) / 100 ' divide por 100
            txt.Text = String.Format("{0:N}", valor) ' atribui mascara
            ' Moves the caret to the end so the next digit is appended after the reformat.
            txt.SelectionStart = txt.Text.Length ' mantem curso no final
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Turns Return into a Tab keystroke, so Enter moves focus to the next control in the tab
    ''' order.
    ''' </summary>
    Private Shared Sub ProximoCampo(e As KeyEventArgs)
        If e.KeyCode = Keys.Return Then
            SendKeys.Send("{TAB}")
        End If
    End Sub
    ''' <summary>
    ''' All four amount boxes and the three search keys accept only what ApenasNumeros allows.
    ''' </summary>
    Private Sub txtEditSaldoAtual_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEditSaldoAtual.KeyPress
        Try
            ApenasNumeros(e)
        Catch
        End Try
    End Sub

    Private Sub txtEditTransferenciaOutro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEditTransferenciaOutro.KeyPress
        ApenasNumeros(e)
    End Sub

    Private Sub txtEditRecebidoTransferencia_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEditRecebidoTransferencia.KeyPress
        ApenasNumeros(e)
    End Sub

    Private Sub txtEditTransferenciaSupridora_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEditTransferenciaSupridora.KeyPress
        ApenasNumeros(e)
    End Sub
    Private Sub txtZona_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtZona.KeyPress
        ApenasNumeros(e)
    End Sub

    Private Sub txtLivro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtLivro.KeyPress
        ApenasNumeros(e)
    End Sub

    Private Sub txtConta_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtConta.KeyPress
        ApenasNumeros(e)
    End Sub

    ''' <summary>
    ''' Entering an amount box empties it, so a value the user does not retype is saved as ''.
    ''' </summary>
    Private Sub txtEditTransferenciaOutro_Enter(sender As Object, e As EventArgs) Handles txtEditTransferenciaOutro.Enter
        txtEditTransferenciaOutro.Text = ""
    End Sub

    Private Sub txtEditSaldoAtual_Enter(sender As Object, e As EventArgs) Handles txtEditSaldoAtual.Enter
        txtEditSaldoAtual.Text = ""
    End Sub

    Private Sub txtEditRecebidoTransferencia_Enter(sender As Object, e As EventArgs) Handles txtEditRecebidoTransferencia.Enter
        txtEditRecebidoTransferencia.Text = ""
    End Sub

    Private Sub txtEditTransferenciaSupridora_Enter(sender As Object, e As EventArgs) Handles txtEditTransferenciaSupridora.Enter
        txtEditTransferenciaSupridora.Text = ""
    End Sub
    Private Sub txtMesAno_Enter(sender As Object, e As EventArgs)

        Try

        Catch
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtMesAnoAte_Enter(sender As Object, e As EventArgs)
        Try

        Catch
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Selects the whole text on entry so typing replaces the old key instead of appending to it.
    ''' </summary>
    Private Sub txtZona_Enter(sender As Object, e As EventArgs) Handles txtZona.Enter
        Try
            Dim _txt As TextBox
            _txt = txtZona
            _txt.SelectionStart = 0
            _txt.SelectionLength = Len(_txt.Text)
            _txt = Nothing

        Catch
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtLivro_Enter(sender As Object, e As EventArgs) Handles txtLivro.Enter
        Try
            Dim _txt As TextBox
            _txt = txtLivro
            _txt.SelectionStart = 0
            _txt.SelectionLength = Len(_txt.Text)
            _txt = Nothing
        Catch
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtConta_Enter(sender As Object, e As EventArgs) Handles txtConta.Enter
        Try
            Dim _txt As TextBox
            _txt = txtConta
            _txt.SelectionStart = 0
            _txt.SelectionLength = Len(_txt.Text)
            _txt = Nothing
        Catch
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Enter advances focus in the search keys, the amount boxes and both month boxes.
    ''' </summary>
    Private Sub txtZona_KeyDown(sender As Object, e As KeyEventArgs) Handles txtZona.KeyDown
        ProximoCampo(e)
    End Sub

    Private Sub txtLivro_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLivro.KeyDown
        ProximoCampo(e)
    End Sub

    Private Sub txtConta_KeyDown(sender As Object, e As KeyEventArgs) Handles txtConta.KeyDown
        ProximoCampo(e)
    End Sub
    Private Sub txtEditTransferenciaOutro_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEditTransferenciaOutro.KeyDown
        ProximoCampo(e)
    End Sub
    Private Sub txtEditSaldoAtual_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEditSaldoAtual.KeyDown
        ProximoCampo(e)
    End Sub
    Private Sub txtEditRecebidoTransferencia_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEditRecebidoTransferencia.KeyDown
        ProximoCampo(e)
    End Sub
    Private Sub txtEditTransferenciaSupridora_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEditTransferenciaSupridora.KeyDown
        ProximoCampo(e)
    End Sub

    Private Sub txtMesAno_KeyDown(sender As Object, e As KeyEventArgs)
        ProximoCampo(e)
    End Sub
    Private Sub mskMesAno_KeyDown(sender As Object, e As KeyEventArgs) Handles mskMesAno.KeyDown
        ProximoCampo(e)
    End Sub

    Private Sub mskMesAnoAte_KeyDown(sender As Object, e As KeyEventArgs) Handles mskMesAnoAte.KeyDown
        ProximoCampo(e)
    End Sub
    ''' <summary>
    ''' Pads the zone to three digits: "7" becomes "007" and an empty box becomes "000". A value
    ''' that Convert.ToInt64 cannot parse falls into the Catch.
    ''' </summary>
    Private Sub txtZona_Leave(sender As Object, e As EventArgs) Handles txtZona.Leave
        Try
            Dim _txt As TextBox
            _txt = txtZona
            _txt.Text = Format(Convert.ToInt64(IIf(String.IsNullOrEmpty(_txt.Text), "0", _txt.Text)), "000")
            _txt.Refresh()
            _txt = Nothing
        Catch
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Pads the book to two digits, so "5" becomes "05".
    ''' </summary>
    Private Sub txtLivro_Leave(sender As Object, e As EventArgs) Handles txtLivro.Leave
        Try
            Dim _txt As TextBox
            _txt = txtLivro
            _txt.Text = Format(Convert.ToInt64(IIf(String.IsNullOrEmpty(_txt.Text), "0", _txt.Text)), "00")
            _txt.Refresh()
            _txt = Nothing
        Catch
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Pads the account to six digits, so "1234" becomes "001234".
    ''' </summary>
    Private Sub txtConta_Leave(sender As Object, e As EventArgs) Handles txtConta.Leave
        Try
            Dim _txt As TextBox
            _txt = txtConta
            _txt.Text = Format(Convert.ToInt64(IIf(String.IsNullOrEmpty(_txt.Text), "0", _txt.Text)), "000000")
            _txt.Refresh()
            _txt = Nothing
        Catch
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
