''' <summary>
''' A dialog that creates or edits one average-price record in the `precomediolivre` table for a
''' consumer and unit pair. The id-based constructor opens an empty form for a new record, while the
''' grid-row constructor leads Load to fill every field from that row. Saving checks the price box,
''' asks for confirmation, builds one SQL statement and runs it through the repository. It then
''' closes with DialogResult.OK, which the closing handler uses to tell a save from a cancel.
''' </summary>
Public Class frmCadastroPrecoMedioLivreDetalhes

    Dim objBD As New ENTIDADE.entidadeAtualizaBancoDados
    Dim repBD As New BLL.Repositorio.repositorioAtualizaBancoDados

    Dim row As DataGridViewRow
    Dim listaTextBoxes As New List(Of TextBox)

    Dim cons_id As String
    Dim unid_id As String
    Public Sub New(_cons_id As String, _unid_id As String)
        InitializeComponent()
        cons_id = _cons_id
        unid_id = _unid_id
    End Sub
    Public Sub New(_row As DataGridViewRow)

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        row = _row

    End Sub

    Private Sub frmCadastroPrecoMedioLivreDetalhes_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        CenterFormByOwner(Me, Owner)
        ' Fields in this list are required, and each box's Tag supplies the field name in the
        ' validation message.
        listaTextBoxes.AddRange({txtPrecoMedio})

        ' Only the grid-row constructor sets row, so only edit mode copies values into the
        ' controls.
        If Not row Is Nothing Then
            CarregaDados()
        End If

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub btnSalvar_Click(sender As Object, e As EventArgs) Handles btnSalvar.Click

        If ValidaDados() Then

            Dim result = MessageBox.Show("Deseja salvar as informações do preço médio?", "Atenção", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If result <> DialogResult.Yes Then
                Return
            End If

            SalvaDados()

            ' Setting OK before Close makes the FormClosing handler skip its cancel prompt.
            Me.DialogResult = DialogResult.OK
            Me.Close()

        End If

    End Sub

    Private Sub txt_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPrecoMedio.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            ' Enter is swallowed and turned into Tab, so it moves focus to the next control.
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Allows only digits, Backspace, Tab and a single comma; pasted text is not filtered here, so
    ''' ValidaDados still parses the value.
    ''' </summary>
    Private Sub txtDecimal_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPrecoMedio.KeyPress
        Dim txt As TextBox = CType(sender, TextBox)

        If e.KeyChar = ChrW(Keys.Tab) Then
            ' Permite a ação de tabulação
            e.Handled = False
        ElseIf Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> ChrW(Keys.Back) AndAlso e.KeyChar <> ","c Then
            ' Ignora a entrada se não for um número, vírgula ou Backspace
            e.Handled = True
        ElseIf e.KeyChar = ","c AndAlso txt.Text.Contains(",") Then
            ' Ignora a entrada se já houver uma vírgula na TextBox
            e.Handled = True
        End If
    End Sub

    Private Function ValidaDados() As Boolean

        For Each tb As TextBox In listaTextBoxes
            If String.IsNullOrWhiteSpace(tb.Text) Then
                MessageBox.Show("É necessário preencher o campo " & tb.Tag, "Campo Obrigatório", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                tb.Focus()
                Return False
            End If
        Next

        Dim valorPreco As Double
        ' TryParse uses the current culture, the same one CDbl relies on later in SalvaDados.
        If Not Double.TryParse(txtPrecoMedio.Text, valorPreco) Then
            MessageBox.Show("O campo " & txtPrecoMedio.Tag & " deve conter um valor numérico válido.", "Valor Inválido", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtPrecoMedio.Focus()
            Return False
        End If

        Return True

    End Function

    Private Sub CarregaDados()

        txtId.Text = row.Cells("id").Value
        dtpReferencia.Text = row.Cells("referencia").Value
        txtPrecoMedio.Text = row.Cells("preco_medio").Value

        ' In edit mode the ids come from the row, because that constructor leaves them unset.
        cons_id = row.Cells("cons_id").Value
        unid_id = row.Cells("unid_id").Value


    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes for use inside quoted SQL literals; Nothing becomes an
    ''' empty string.
    ''' </summary>
    Private Function EscapaSql(valor As String) As String
        If valor Is Nothing Then
            Return ""
        End If
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub SalvaDados()

        Dim sql As String = ""
        ' An empty id field produces an INSERT and any other value an UPDATE; both use the same
        ' SET list.
        sql &= String.Format(" {0} `precomediolivre` ", If(txtId.Text.Trim.Length = 0, "INSERT INTO", "UPDATE")) & vbNewLine
        sql &= String.Format(" SET `cons_id` = '{0}', ", EscapaSql(cons_id)) & vbNewLine
        sql &= String.Format("     `unid_id` = '{0}', ", EscapaSql(unid_id)) & vbNewLine
        ' cnpj is filled by a subquery that reads cpf_cnpj from consum where consreg equals
        ' cons_id, with NULL turned into an empty string.
        sql &= String.Format("     `cnpj` = (SELECT IFNULL(`cpf_cnpj`, '') AS `cpf_cnpj` FROM `consum` WHERE `consreg` IN ('{0}')), ", EscapaSql(cons_id)) & vbNewLine
        ' The reference is stored as six digits, the year followed by the two-digit month, and the
        ' day is dropped.
        sql &= String.Format("     `referencia` = '{0}', ", CDate(dtpReferencia.Text).ToString("yyyyMM")) & vbNewLine
        ' With a comma-decimal culture, "12,5" becomes 12.5 and prints as "12,5", which the
        ' Replace turns into "12.5" for SQL.
        sql &= String.Format("     `preco_medio_mwh` = '{0}' ", CDbl(txtPrecoMedio.Text).ToString.Replace(",", ".")) & vbNewLine
        ' The WHERE clause on the id is added only for an update.
        sql &= String.Format("{0} ;", If(txtId.Text.Trim.Length = 0, "", String.Format(" WHERE `id` = '{0}'", EscapaSql(txtId.Text)))) & vbNewLine

        objBD.QUERY_NAME = sql
        repBD.Execute2(objBD)

    End Sub


    Private Sub frmCadastroPrecoMedioLivreDetalhes_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Only in edit mode, and only when the dialog did not save, the user is asked before
        ' closing; any answer other than Yes keeps the form open.
        If Not row Is Nothing Then
            If Me.DialogResult <> DialogResult.OK Then
                Dim result = MessageBox.Show("Deseja cancelar a edição do preço médio?", "Atenção", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If result <> DialogResult.Yes Then
                    e.Cancel = True
                End If
            End If
        End If


    End Sub


End Class
