' Modal dialog that saves one generation quantity for a consumer, unit and month. The constructor
' chosen sets the mode: the three-string constructor supplies the keys directly, while the row
' constructor makes Load copy the grid row's cells into the controls and keys. Saving validates,
' asks for confirmation, builds an INSERT or UPDATE statement as text, passes it to the
' repository, then closes with OK. Closing an edited row without OK asks before discarding the
' changes.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Public Class frmCadastroGeracaoOutrasDetalhes

    Dim objBD As New entidadeAtualizaBancoDados
    Dim repBD As New repositorioAtualizaBancoDados

    Dim row As DataGridViewRow
    Dim listaTextBoxes As New List(Of TextBox)

    Dim cons_id As String
    Dim unid_id As String
    Dim mesano As String

    Public Sub New(_cons_id As String, _unid_id As String, _mesano As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.cons_id = _cons_id
        Me.unid_id = _unid_id
        Me.mesano = _mesano

    End Sub

    Public Sub New(_row As DataGridViewRow)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.row = _row

    End Sub

    Private Sub frmCadastroGeracaoOutrasDetalhes_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        CenterFormByOwner(Me, Me.Owner)

        ' ValidaDados checks every box in this list, and each box's Tag supplies the field name
        ' shown in its warning.
        listaTextBoxes.AddRange({txtAlocacao}) 'when textboxes change, we add it here
        ' Only edit mode loads cell values; otherwise the keys given to the constructor are kept.
        If row IsNot Nothing Then CarregaDados()

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click

        Me.Close()

    End Sub

    Private Sub btnSalvar_Click(sender As Object, e As EventArgs) Handles btnSalvar.Click

        If Not ValidaDados() Then Exit Sub

        Dim result As DialogResult = MessageBox.Show(String.Format("Deseja salvar as informações de geração?"), "Atenção", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If result = DialogResult.Yes Then

            SalvaDados()
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub


    Private Sub txt_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAlocacao.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter acts like Tab, and suppressing the key press keeps it from reaching the box.
            e.SuppressKeyPress = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txtDecimal_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAlocacao.KeyPress
        Dim txt As TextBox = DirectCast(sender, TextBox)

        If e.KeyChar = ChrW(Keys.Tab) Then
            e.Handled = False
        ElseIf Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> ChrW(Keys.Back) AndAlso e.KeyChar <> "," Then
            e.Handled = True
        ElseIf e.KeyChar = "," AndAlso txt.Text.Contains(",") Then
            'permite apenas uma virgula
            e.Handled = True
        End If
    End Sub

    Private Function ValidaDados() As Boolean
        For Each tb In listaTextBoxes
            If String.IsNullOrWhiteSpace(tb.Text) Then
                MessageBox.Show("É necessário preencher o campo " & tb.Tag, "Campo Obrigatório", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                tb.Focus() 'mandamos o foco para o campo em aberto
                Return False
            End If
        Next
        ' Key filtering does not cover pasted text or a lone ",", so this check rejects values
        ' like those.
        If Not IsNumeric(txtAlocacao.Text) Then
            MessageBox.Show("Valor inválido no campo " & txtAlocacao.Tag, "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtAlocacao.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub CarregaDados()

        txtId.Text = row.Cells("id").Value
        dtpReferencia.Text = row.Cells("referencia").Value
        txtAlocacao.Text = row.Cells("quantidade").Value

        ' These values overwrite the constructor keys, so saving targets the row's own consumer,
        ' unit and month.
        cons_id = row.Cells("cons_id").Value
        unid_id = row.Cells("unid_id").Value
        mesano = row.Cells("mesano").Value
    End Sub

    Private Function EscapaSql(valor As String) As String
        If valor Is Nothing Then Return valor
        ' Backslashes and single quotes are doubled so the value stays inside its quoted literal;
        ' for example, O'Neil becomes O''Neil.
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub SalvaDados()
        Dim sql As String = ""

        ' The same SET list serves both statements. An empty id gives an INSERT with no WHERE
        ' clause; any id gives an UPDATE limited to that id.
        sql &= String.Format(" {0} `leitura_autoproducao_outras` ", If(txtId.Text.Trim().Length = 0, "INSERT INTO", "UPDATE")) & vbNewLine
        sql &= String.Format(" SET `mesano` = '{0}', ", EscapaSql(Me.mesano)) & vbNewLine
        sql &= String.Format("     `cons_id` = '{0}', ", EscapaSql(Me.cons_id)) & vbNewLine
        sql &= String.Format("     `unid_id` = '{0}', ", EscapaSql(Me.unid_id)) & vbNewLine
        sql &= String.Format("     `referencia` = '{0}', ", EscapaSql(dtpReferencia.Text)) & vbNewLine
        ' CDbl parses with the current culture, and any comma in the output becomes a dot. Under a
        ' comma-decimal culture, "1,5" is written as 1.5.
        sql &= String.Format("     `quantidade` = '{0}' ", CDbl(txtAlocacao.Text).ToString().Replace(",", ".")) & vbNewLine
        sql &= String.Format("{0} ;", If(txtId.Text.Trim().Length = 0, "", String.Format(" WHERE `id` = '{0}'", EscapaSql(txtId.Text)))) & vbNewLine

        objBD.QUERY_NAME = sql
        repBD.Execute2(objBD)

    End Sub


    Private Sub frmCadastroGeracaoOutrasDetalhes_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If row IsNot Nothing Then
            ' Saving sets OK before Close, so the prompt is skipped. New records never get this
            ' prompt.
            If Not Me.DialogResult = DialogResult.OK Then
                Dim result As DialogResult = MessageBox.Show(String.Format("Deseja cancelar a edição da geração?"), "Atenção", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If Not result = DialogResult.Yes Then
                    ' Answering No cancels the close and keeps the dialog open with its edits.
                    e.Cancel = True
                End If

            End If

        End If

    End Sub
End Class
