Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Public Class frmCadUniGrupos_Detalhes

    Private row As DataGridViewRow
    Private listaTextBoxes As New List(Of TextBox)
    Private objBD As New entidadeAtualizaBancoDados
    Private repBD As New repositorioAtualizaBancoDados

    '| ************************************************************************
    '| Construtores
    '| ************************************************************************

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' A row means edit mode. It must have the cells "id", "codigo_aneel", "ano" and "descricao".
    ''' </summary>
    Public Sub New(_row As DataGridViewRow)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        row = _row
    End Sub

    '| ************************************************************************
    '| GUI Events
    '| ************************************************************************

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub btnSalvar_Click(sender As Object, e As EventArgs) Handles btnSalvar.Click

        If Not ValidaDados() Then Exit Sub 'Se os dados não passarem na validação...

        Dim resp = MessageBox.Show("Deseja salvar as informações do grupo?", "Atenção", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If resp <> DialogResult.Yes Then Exit Sub

        Call SalvaDados()

        ' The caller can treat OK as "the group was saved".
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    '| ************************************************************************
    '| Base form events
    '| ************************************************************************

    Private Sub frmCadUniGrupos_Detalhes_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Preenchendo a lista de textboxes.
        listaTextBoxes.AddRange({Me.txtCodAneel, Me.txtAno, Me.txtDescricao})

        'Centraliza a Tela
        Call CenterFormByOwner(Me, Me.Owner)

        ' Se row for nulo, será uma insert. Caso contrário, será uma edição
        If Not row Is Nothing Then
            Call CarregaDados()
        End If

        'Título
        Me.Text &= If(row Is Nothing, " (Novo Grupo)", String.Format(" ({0}/{1})", row.Cells("descricao").Value, row.Cells("ano").Value))

    End Sub

    '| ************************************************************************
    '| Métodos
    '| ************************************************************************

    Private Function ValidaDados() As Boolean

        ' Fields are checked in list order, and only the first empty one is reported, using its
        ' Tag in the message.
        For Each x In listaTextBoxes
            If String.IsNullOrWhiteSpace(x.Text) Then
                MessageBox.Show("É necessário preencher o campo " & x.Tag, "Campo Obrigatório", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                x.Focus() 'joga o foco para o campo em questão
                ValidaDados = False
                Exit Function
            End If
        Next

        ValidaDados = True

    End Function

    Private Sub CarregaDados()
        txtId.Text = row.Cells("id").Value
        txtCodAneel.Text = row.Cells("codigo_aneel").Value
        txtAno.Text = row.Cells("ano").Value
        txtDescricao.Text = row.Cells("descricao").Value
    End Sub

    Private Sub SalvaDados()

        Dim strSql As String = ""

        ' An empty ID means a new group, so the statement is an INSERT; otherwise it is an UPDATE
        ' of that ID. Both forms use the MySQL-style SET list.
        strSql &= If(txtId.Text.Trim.Length = 0, " INSERT INTO", " UPDATE") & " `caduni_grupos` " & vbNewLine
        strSql &= " SET `aneel` = '" & EscapaSql(txtCodAneel.Text) & "', " & vbNewLine
        strSql &= "     `ano` = '" & EscapaSql(txtAno.Text) & "', " & vbNewLine
        strSql &= "     `descricao` = '" & EscapaSql(txtDescricao.Text) & "' " & vbNewLine
        strSql &= If(txtId.Text.Trim.Length = 0, "", " WHERE `id` = '" & EscapaSql(txtId.Text) & "'") & ";" & vbNewLine

        objBD.QUERY_NAME = strSql
        Call repBD.Execute2(objBD)

    End Sub

    Private Function EscapaSql(valor As String) As String
        If valor Is Nothing Then Return ""
        ' Backslashes are doubled as well as quotes because a MySQL string literal treats a
        ' backslash as an escape. A value ending in a backslash would otherwise escape the closing
        ' quote. A Nothing value becomes an empty string.
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' This runs on every close in edit mode, except the one after a save. Answering No keeps
    ''' the form open.
    ''' </summary>
    Private Sub frmCadUniGrupos_Detalhes_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        If row Is Nothing OrElse Me.DialogResult = DialogResult.OK Then Exit Sub

        Dim resp = MessageBox.Show("Deseja cancelar a edição do grupo?", "Atenção", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If resp <> DialogResult.Yes Then
            e.Cancel = True
        End If

    End Sub

End Class
