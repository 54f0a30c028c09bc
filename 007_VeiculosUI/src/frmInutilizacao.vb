' Shows a form that records that a document was rendered unusable (inutilização) as a row with
' tipo_movto 'I' in the cancelamento table, or in modo 1 shows the row already stored. The caller
' sets id_docto, tipo_docto, modo, form_origem and metodo_origem before showing it. Processar
' validates the motive, inserts the row, calls back the origin form by method name, then closes.
Imports Modulos
Imports ADODB

Public Class frmInutilizacao

    Public id_docto As Double = 0
    Public tipo_docto As String = ""

    Public form_origem As Form
    Public metodo_origem As String = ""

    ''' <summary>
    ''' In modo 1 the Load handler replaces the defaults with the stored record; modo 0 keeps
    ''' today's date and the current user.
    ''' </summary>
    Public modo As Integer = 0 '0-Cancelar, 1-Remover

    Private Sub frmInutilizacao_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        txtData.Text = Format(Now, "dd/MM/yyyy")
        txtUsuario.Text = classPrincipal.usuario.nome

        If modo = 1 Then
            Dim strSQL As String
            Dim rst As New Recordset

            ' Filters by document id, type and tipo_movto 'I', the same values Processar writes.
            strSQL = "select data,responsavel,motivo from " & classPrincipal.strBD_Veiculos & ".cancelamento where id_docto=" & id_docto & " and tipo='" & Escapar(tipo_docto) & "' and tipo_movto='I'"

            If classMySQL.Consultar(strSQL, rst, True, True) Then
                ' With no matching row, the defaults set above stay on screen.
                If rst.RecordCount > 0 Then
                    txtData.Text = Format(rst.Fields("data").Value, "dd/MM/yyyy")
                    txtUsuario.Text = rst.Fields("responsavel").Value & ""
                    txtMotivo.Text = rst.Fields("motivo").Value & ""
                End If
            End If
        End If

    End Sub

    Private Sub Processar()

        ' An empty motive stops here, before any SQL is built.
        If txtMotivo.Text.Length < 1 Then
            MsgBox("É necessário informar o motivo.", vbExclamation, "Informação requerida")
            txtMotivo.Focus()
            Exit Sub
        End If

        Dim strSQL As String = "insert into " & classPrincipal.strBD_Veiculos & ".cancelamento set "
        strSQL &= "id=" & id_docto & ","
        strSQL &= "id_docto=" & id_docto & ","
        strSQL &= "tipo_movto='I',"
        strSQL &= "tipo='" & Escapar(tipo_docto) & "',"
        strSQL &= "data='" & Format(Now, "yyyy-MM-dd") & "',"
        strSQL &= "responsavel='" & Escapar(txtUsuario.Text) & "',"
        strSQL &= "motivo='" & Escapar(txtMotivo.Text) & "',"
        strSQL &= "id_usuario=" & classPrincipal.usuario.id

        classMySQL.Executar(strSQL, True, True, 0)

        ' Runs only after the insert. metodo_origem must name a method of form_origem that takes
        ' no arguments, or CallByName throws.
        CallByName(form_origem, metodo_origem, CallType.Method)

        Me.Close() 'fecha o form

    End Sub

    Private Function Escapar(ByVal texto As String) As String
        ' Doubles backslashes, then doubles single quotes, so "a'b\c" becomes "a''b\\c".
        Return Replace(Replace(texto, "\", "\\"), "'", "''")
    End Function

    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click
        Processar()
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' The warning shows only in modo 0; modo 1 just closes.
        If modo = 0 Then 'Usuário desistiu
            MsgBox("Processo de inutilização cancelado.", vbExclamation, "Atenção")
        End If
        Me.Close()
    End Sub

End Class
