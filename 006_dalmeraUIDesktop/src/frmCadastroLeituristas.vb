' Windows Forms screen for creating, editing and deleting reader (leiturista) records through
' repositorioLeiturista. Saving checks three required text boxes, then inserts when
' txtCodigoPrincipal is empty and updates otherwise. SetaCodigo is the public loader: it fills the
' boxes from a stored record and sets vCodigo, which lUpdate later uses as the record id.
' SetaParametros disables the calling form and the FormClosed handler enables it again, so the two
' must be used as a pair. Handlers turn any exception into a generic error message or a silent
' exit, and lInsert, lUpdate and lDelete report failure as False.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio


Public Class frmCadastroLeituristas
    Private mItem As ListViewItem
    ''' <summary>
    ''' Id of the record last loaded by SetaCodigo, kept as text; lUpdate converts it back to the id
    ''' and uses 0 when it is empty.
    ''' </summary>
    Private vCodigo As String
    ''' <summary>
    ''' Holds the button result of the delete confirmation, compared against vbYes and vbCancel.
    ''' </summary>
    Private vResp As Int16
    Private vNew As Boolean
    Private i As Integer

    ''' <summary>
    ''' Also called directly after a successful insert or delete to apply the access rules again and
    ''' reset the form.
    ''' </summary>
    Private Sub frmCadastroLeituristas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Limited accounts get the Novo, Salvar and Excluir buttons disabled, and the keyboard
            ' shortcuts below only click those buttons.
            If vUsuario.TIPOACESSO = "Limitado" Then
                Call lHabilitaDesabilitaCampo(False)
                MessageBox.Show("Sua conta é limitada!" & vbNewLine & vbNewLine &
                                "Você não pode efetuar alterações no cadastro de leituristas.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Call lHabilitaDesabilitaCampo(True)
            End If
            txtCodigoFinal.Focus()
            vNew = True

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Try
            Call lClose()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btNovo_Click(sender As Object, e As EventArgs) Handles btNovo.Click
        Try
            Call lNew()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btSalvar_Click(sender As Object, e As EventArgs) Handles btSalvar.Click
        Dim vLeiturista As New entidadeLeiturista
        Dim vRepositorio As New repositorioLeiturista
        Try
            ' The checks run in this order and stop at the first empty box, which gets focus;
            ' because of Trim, a box holding only spaces counts as empty.
            If txtCodigoFinal.Text.Trim() = String.Empty Then
                MessageBox.Show("Por favor, digite o codigo do leiturista!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtCodigoFinal.Select()
                Exit Sub
            ElseIf txtNomeCompleto.Text.Trim() = String.Empty Then
                MessageBox.Show("Por favor, digite o nome do leiturista!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtNomeCompleto.Select()
                Exit Sub
            ElseIf txtObservacao.Text.Trim() = String.Empty Then
                MessageBox.Show("Por favor, digite o observação do leiturista!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtObservacao.Select()
                Exit Sub
            Else
                ' An empty principal code means the record is new; SetaCodigo is what fills this
                ' box for an existing one.
                If txtCodigoPrincipal.Text = String.Empty Then
                    If lInsert() = True Then
                        ' The new record is found again by its code in upper case, while lInsert
                        ' saved the trimmed text as typed: "ab12" is saved as "ab12" and searched
                        ' for as "AB12".
                        vLeiturista.CodigoLeiturista = txtCodigoFinal.Text.ToUpper
                        Dim vDados As Object = vRepositorio.Select(vLeiturista)
                        If vDados.Count > 0 Then
                            For Each vDataRow As entidadeLeiturista In vDados
                                ' When several rows match, the loop leaves the id of the last one;
                                ' a DBNull id gives 0.
                                txtCodigoPrincipal.Text = CInt(IIf(IsDBNull(vDataRow.IdLeiturista), 0, vDataRow.IdLeiturista))
                            Next
                            ' Reloads the saved record by id, which also sets vCodigo; lClear
                            ' empties the boxes again after the success message.
                            Call SetaCodigo("leiturista", txtCodigoPrincipal.Text)
                        End If
                        MessageBox.Show("Leiturista criado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Call lClear()
                        Call frmCadastroLeituristas_Load(Me, New System.EventArgs)
                    Else
                        MessageBox.Show("Leiturista não pode ser criado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Else
                    ' Always true in this branch, because the empty case was handled above.
                    If txtCodigoPrincipal.Text <> String.Empty Then
                        If lUpdate() = True Then
                            ' Reloads the record so the boxes show the stored values, with the id
                            ' padded to five digits.
                            Call SetaCodigo("leiturista", txtCodigoPrincipal.Text)
                            MessageBox.Show("Leiturista atualizado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            MessageBox.Show("Leiturista não pode ser atualizado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btPesquisar_Click(sender As Object, e As EventArgs) Handles btPesquisar.Click
        Try
            ' Passes the table name, the window title and this form, so the search screen has a
            ' form to report back to.
            frmLocalizadorGeral.SetParametros("leiturista", "Pesquisar Leituristas", Me, "")
            frmLocalizadorGeral.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btExcluir_Click(sender As Object, e As EventArgs) Handles btExcluir.Click
        Dim vLeiturista As New entidadeLeiturista
        Try
            ' "0" and an empty box both mean no record is loaded; only the empty case shows a
            ' message, and "0" does nothing.
            If Trim(txtCodigoPrincipal.Text) <> "0" AndAlso Trim(txtCodigoPrincipal.Text) <> String.Empty Then
                ' YesNoCancel is used, but No and Cancel both just leave without deleting.
                vResp = MessageBox.Show("Esta operação não possui retorno!" & vbNewLine & vbNewLine &
                "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If vResp = vbYes Then
                    ' Convert.ToInt32 accepts the zero-padded text from SetaCodigo, so "00012"
                    ' becomes 12; non-numeric text throws and reaches the generic error message.
                    vLeiturista.IdLeiturista = Convert.ToInt32(txtCodigoPrincipal.Text)
                    If lDelete(vLeiturista) = False Then
                        MessageBox.Show("Leiturista não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Leiturista excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Call lClear()
                        Call frmCadastroLeituristas_Load(Me, New System.EventArgs)
                    End If
                ElseIf vResp = vbCancel Then
                    Exit Sub
                Else
                    Exit Sub
                End If
            ElseIf Trim(txtCodigoPrincipal.Text) = String.Empty Then
                MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCadastroUsuarios_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Enables the caller that SetaParametros disabled; when no caller was registered,
            ' nothing changes.
            If vfrmOld IsNot Nothing Then
                vfrmOld.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Esc closes the form and Ctrl+N, Ctrl+S, Ctrl+E and Ctrl+L click Novo, Salvar, Excluir and
    ''' Pesquisar; each test is e.Control combined with a Boolean key comparison, since = binds
    ''' tighter than And.
    ''' </summary>
    Private Sub TratamentoTeclasDeAtalho(sender As Object, e As System.Windows.Forms.KeyEventArgs) _
        Handles Me.KeyUp
        Try
            If e.KeyCode = Keys.Escape Then
                ' PerformClick raises no Click on a disabled button, so shortcuts keep the limits
                ' set by lHabilitaDesabilitaCampo.
                btFechar.PerformClick()
            ElseIf (e.Control And e.KeyCode = Keys.N) Then
                btNovo.PerformClick()
            ElseIf (e.Control And e.KeyCode = Keys.S) Then
                btSalvar.PerformClick()
            ElseIf (e.Control And e.KeyCode = Keys.E) Then
                btExcluir.PerformClick()
            ElseIf (e.Control And e.KeyCode = Keys.L) Then
                btPesquisar.PerformClick()
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Stores the caller and disables it until this form closes; any failure is ignored.
    ''' </summary>
    Public Sub SetaParametros(ByRef frmOld As Form)
        Try
            vfrmOld = frmOld
            vfrmOld.Enabled = False
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Only the table name "LEITURISTA", in any case, is handled, and only alngId_A is used as the
    ''' id to look up; the other ids are ignored.
    ''' </summary>
    Public Sub SetaCodigo(ByVal astrTabela As String, ByVal alngId_A As Integer, Optional ByVal alngId_B As Integer = 0,
                          Optional ByVal alngId_C As Integer = 0, Optional ByVal alngId_D As Integer = 0)
        Dim vLeiturista As New entidadeLeiturista
        Dim vRepositorio As New repositorioLeiturista
        Dim vDados As Object
        Try
            If astrTabela.ToUpper() = "LEITURISTA" Then
                vLeiturista.IdLeiturista = alngId_A
                ' Select_1 is looked up by id only; any exception exits silently and can leave the
                ' boxes partly filled.
                vDados = vRepositorio.Select_1(vLeiturista)
                If vDados.Count > 0 Then
                    For Each vDataRow As entidadeLeiturista In vDados
                        ' The integer id goes into vCodigo as text, which is later read by
                        ' lUpdate.
                        vCodigo = IIf(IsDBNull(vDataRow.IdLeiturista), 0, vDataRow.IdLeiturista)
                        ' Format pads the id to five digits, so 42 is shown as "00042".
                        txtCodigoPrincipal.Text = IIf(IsDBNull(Format(vDataRow.IdLeiturista, "00000")), 0, Format(vDataRow.IdLeiturista, "00000"))
                        txtCodigoFinal.Text = IIf(IsDBNull(vDataRow.CodigoLeiturista), String.Empty, vDataRow.CodigoLeiturista)
                        txtNomeCompleto.Text = IIf(IsDBNull(vDataRow.NomeLeiturista), String.Empty, vDataRow.NomeLeiturista)
                        txtObservacao.Text = IIf(IsDBNull(vDataRow.ObservacaoLeiturista), String.Empty, vDataRow.ObservacaoLeiturista)
                    Next
                Else
                    ' When no record matches, the boxes keep whatever they held before.
                    MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub lNew()
        Try
            ' Sets the flag and blanks the boxes, so the next save takes the insert path.
            vNew = True
            Call lClear()
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub lClose()
        Try
            Me.Close()
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' vCodigo is left as is; only the text boxes are blanked, and an empty principal code is what
    ''' makes the next save insert.
    ''' </summary>
    Private Sub lClear()
        Try
            txtCodigoPrincipal.Text = String.Empty
            txtCodigoFinal.Text = String.Empty
            txtNomeCompleto.Text = String.Empty
            txtObservacao.Text = String.Empty
            txtCodigoFinal.Focus()
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Switches only the three buttons that change data; Fechar and Pesquisar stay available.
    ''' </summary>
    Private Sub lHabilitaDesabilitaCampo(ByVal Campos As Boolean)
        Try
            btNovo.Enabled = Campos
            btSalvar.Enabled = Campos
            btExcluir.Enabled = Campos
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Private Function lInsert() As Boolean
        Dim vLeiturista As New entidadeLeiturista
        Dim vRepositorio As New repositorioLeiturista
        Try
            ' Each value is trimmed, with IIf mapping a null or empty box to String.Empty first,
            ' so "  Ana " is saved as "Ana".
            vLeiturista.CodigoLeiturista = Convert.ToString(Trim(IIf(String.IsNullOrEmpty(txtCodigoFinal.Text), String.Empty, txtCodigoFinal.Text)))
            vLeiturista.NomeLeiturista = Convert.ToString(Trim(IIf(String.IsNullOrEmpty(txtNomeCompleto.Text), String.Empty, txtNomeCompleto.Text)))
            vLeiturista.ObservacaoLeiturista = Convert.ToString(Trim(IIf(String.IsNullOrEmpty(txtObservacao.Text), String.Empty, txtObservacao.Text)))

            ' Any exception from the repository is caught below and reported as False, which the
            ' caller shows as "não pode ser criado".
            vRepositorio.Insert(vLeiturista)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function lUpdate() As Boolean
        Dim vLeiturista As New entidadeLeiturista
        Dim vRepositorio As New repositorioLeiturista
        Try
            ' The id comes from vCodigo rather than the principal box; an empty vCodigo gives id
            ' 0.
            vLeiturista.IdLeiturista = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vCodigo), "0", vCodigo)))
            vLeiturista.CodigoLeiturista = Convert.ToString(Trim(IIf(String.IsNullOrEmpty(txtCodigoFinal.Text), String.Empty, txtCodigoFinal.Text)))
            vLeiturista.NomeLeiturista = Convert.ToString(Trim(IIf(String.IsNullOrEmpty(txtNomeCompleto.Text), String.Empty, txtNomeCompleto.Text)))
            vLeiturista.ObservacaoLeiturista = Convert.ToString(Trim(IIf(String.IsNullOrEmpty(txtObservacao.Text), String.Empty, txtObservacao.Text)))

            ' Any exception is reported as False, and btSalvar then leaves the boxes as they are.
            vRepositorio.Update(vLeiturista)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Only IdLeiturista is set on the entity the caller passes in; any exception becomes False.
    ''' </summary>
    Private Function lDelete(ByRef objLeiturista As entidadeLeiturista) As Boolean
        Dim vRepositorio As New repositorioLeiturista
        Try
            vRepositorio.Delete(objLeiturista)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
