' Creates or edits one provisional discount record in the descontoprovisorio table. One
' constructor takes the consumer, unit, zone, book and account keys for a new record. The other
' takes a grid row, and a non-null row puts the form in edit mode, where Load copies the row's
' cells into the controls and key fields. Saving validates the amount, asks for confirmation and
' builds one INSERT or UPDATE statement, then sets DialogResult to OK so the closing prompt is
' skipped.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Public Class frmCadastroPercentualDescontoLivreDetalhes

    Private objBD As New entidadeAtualizaBancoDados
    Private repBD As New repositorioAtualizaBancoDados
    Private row As DataGridViewRow
    Private listaTextBoxes As New List(Of TextBox)
    ''' <summary>
    ''' These key fields are written on every save. In edit mode CarregaDados overwrites them from
    ''' the row.
    ''' </summary>
    Private cons_id As String
    Private unid_id As String
    Private zona As String
    Private livro As String
    Private conta As String

    ''' <summary>
    ''' This is the new-record entry point. txtId stays empty, which makes SalvaDados issue an
    ''' INSERT.
    ''' </summary>
    Public Sub New(_cons_id As String, _unid_id As String, _zona As String, _livro As String, _conta As String)
        InitializeComponent()
        Me.cons_id = _cons_id
        Me.unid_id = _unid_id
        Me.zona = _zona
        Me.livro = _livro
        Me.conta = _conta

    End Sub

    ''' <summary>
    ''' This is the edit entry point. The row must have every column read in CarregaDados, including
    ''' id, which later selects UPDATE.
    ''' </summary>
    Public Sub New(_row As DataGridViewRow)
        InitializeComponent()
        Me.row = _row
    End Sub

    Private Sub frmCadastroPercentualDescontoLivreDetalhes_Load(sender As Object, e As EventArgs) Handles Me.Load
        CenterFormByOwner(Me, Me.Owner)
        ' The date pickers expose an inner masked box. Hooking its KeyDown makes Enter move focus
        ' there as it does in the text boxes.
        AddHandler dtpFaturamento.MaskedTextBox1.KeyDown, AddressOf txt_KeyDown
        AddHandler dtpReferencia.MaskedTextBox1.KeyDown, AddressOf txt_KeyDown

        ' Only the amount is mandatory. Its Tag supplies the field name shown in ValidaDados
        ' messages.
        listaTextBoxes.AddRange(New TextBox() {txtValor})

        ' The combo is limited to four discount codes. It must be filled before CarregaDados so
        ' the stored code can be matched, and index 0 is the default for a new record.
        PreencheCombo_clsItem(cmbTipoDesconto, " SELECT `num` AS `Codigo`, `descri` AS `Descricao`, `num` AS `Apoio` FROM `codigos` WHERE `num` IN ('0302010051', '0302010052', '0302010055', '0302010056') ")
        cmbTipoDesconto.SelectedIndex = 0

        If row IsNot Nothing Then
            CarregaDados()

        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub btnSalvar_Click(sender As Object, e As EventArgs) Handles btnSalvar.Click
        If ValidaDados() Then


            Dim result As DialogResult = MessageBox.Show("Deseja salvar as informações do desconto?", "Atenção", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = DialogResult.Yes Then
                SalvaDados()
                ' Setting OK before Close lets FormClosing skip its cancel prompt and tells the
                ' caller that a save happened.
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' This handler is also reached from the date pickers' masked boxes through the AddHandler
    ''' calls in Load.
    ''' </summary>
    Private Sub txt_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTexto.KeyDown, txtValor.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True  ' Impede o som padrão
            SendKeys.Send("{TAB}")     ' Move o foco para o próximo campo
        End If
    End Sub

    Private Sub txtDecimal_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValor.KeyPress
        Dim textBox As TextBox = DirectCast(sender, TextBox)

        ' Permitir tecla Tab
        If e.KeyChar = ChrW(Keys.Tab) Then
            e.Handled = False ' Deixa o sistema processar o Tab normalmente
            Exit Sub
        End If

        ' Permitir apenas números, controle (ex.: Backspace) e vírgula
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> ChrW(Keys.Back) AndAlso e.KeyChar <> "," Then
            e.Handled = True ' Bloqueia caracteres inválidos
        ElseIf e.KeyChar = "," AndAlso textBox.Text.Contains(",") Then
            e.Handled = True ' Bloqueia mais de uma vírgula
        End If
    End Sub

    Private Function ValidaDados() As Boolean

        For Each campo As TextBox In listaTextBoxes
            If String.IsNullOrWhiteSpace(campo.Text) Then
                MessageBox.Show("É necessário preencher o campo " & campo.Tag, "Campo Obrigatório", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                campo.Focus()
                Return False
            End If
        Next

        Dim valorNumerico As Double
        ' This catches text the key filter lets through that is not a number, such as a lone ",".
        If Not Double.TryParse(txtValor.Text, valorNumerico) Then
            MessageBox.Show("Valor inválido no campo " & txtValor.Tag, "Campo Obrigatório", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtValor.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub CarregaDados()

        Me.txtId.Text = row.Cells("id").Value
        cmbTipoDesconto.FindItem(CInt(row.Cells("codigo").Value), "", "")
        Me.dtpFaturamento.Text = row.Cells("mesano").Value
        Me.dtpReferencia.Text = row.Cells("referencia").Value
        Me.txtValor.Text = row.Cells("valor").Value
        Me.txtTexto.Text = row.Cells("texto_ref").Value
        ' The key fields come from the row and replace anything the other constructor set.
        Me.cons_id = row.Cells("cons_id").Value
        Me.unid_id = row.Cells("unid_id").Value
        Me.zona = row.Cells("zona").Value
        Me.livro = row.Cells("livro").Value
        Me.conta = row.Cells("conta").Value
    End Sub

    Private Function EscapaSql(valor As String) As String
        If valor Is Nothing Then Return valor
        ' Backslashes and single quotes are doubled so the value fits between the quotes used in
        ' SalvaDados. Nothing is returned unchanged, and String.Format renders it as empty.
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub SalvaDados()
        Dim strINSERTUPDATE As String = ""

        ' An empty txtId means a new record. Both branches share the SET list, a MySQL form that
        ' INSERT accepts as well as UPDATE.
        strINSERTUPDATE &= String.Format(" {0} `descontoprovisorio` ", If(txtId.Text.Trim.Length = 0, "INSERT INTO", "UPDATE")) & vbNewLine

        strINSERTUPDATE &= String.Format(" SET `cons_id` = '{0}', ", EscapaSql(Me.cons_id)) & vbNewLine
        strINSERTUPDATE &= String.Format("     `unid_id` = '{0}', ", EscapaSql(Me.unid_id)) & vbNewLine
        strINSERTUPDATE &= String.Format("     `zona` = '{0}', ", EscapaSql(Me.zona)) & vbNewLine
        strINSERTUPDATE &= String.Format("     `livro` = '{0}', ", EscapaSql(Me.livro)) & vbNewLine
        strINSERTUPDATE &= String.Format("     `conta` = '{0}', ", EscapaSql(Me.conta)) & vbNewLine
        strINSERTUPDATE &= String.Format("     `codigo` = '{0}', ", cmbTipoDesconto.Items(cmbTipoDesconto.SelectedIndex).Text1) & vbNewLine
        ' The amount is reparsed and its decimal comma turned into a point. For example, "12,5"
        ' becomes 12.5 and is written as '12.5'.
        strINSERTUPDATE &= String.Format("     `valor` = '{0}', ", CDbl(txtValor.Text).ToString.Replace(",", ".")) & vbNewLine
        ' Only year and month are kept, as six digits in yyyyMM form, so the day of the picked
        ' date is dropped.
        strINSERTUPDATE &= String.Format("     `mesano` = '{0}', ", CDate(dtpFaturamento.Text).ToString("yyyyMM")) & vbNewLine
        strINSERTUPDATE &= String.Format("     `referencia` = '{0}', ", CDate(dtpReferencia.Text).ToString("yyyyMM")) & vbNewLine
        strINSERTUPDATE &= String.Format("     `texto_ref` = '{0}' ", EscapaSql(txtTexto.Text)) & vbNewLine

        ' The WHERE clause is added only for UPDATE, so the statement touches just the row with
        ' this id.
        strINSERTUPDATE &= String.Format("{0} ;", If(txtId.Text.Trim.Length = 0, "", String.Format(" WHERE `id` = '{0}'", EscapaSql(txtId.Text)))) & vbNewLine

        ' The whole statement reaches the repository through QUERY_NAME.
        objBD.QUERY_NAME = strINSERTUPDATE
        repBD.Execute2(objBD)

    End Sub

    Private Sub frmCadastroPercentualDescontoLivreDetalhes_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' The prompt appears only in edit mode and only when the form closes without a save, and
        ' answering No keeps the form open. New-record forms close without asking.
        If row IsNot Nothing Then
            If Me.DialogResult <> DialogResult.OK Then
                Dim result As DialogResult = MessageBox.Show("Deseja cancelar a edição do desconto?", "Atenção", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If result <> DialogResult.Yes Then
                    e.Cancel = True ' Cancela o fechamento
                End If
            End If
        End If

    End Sub

End Class
