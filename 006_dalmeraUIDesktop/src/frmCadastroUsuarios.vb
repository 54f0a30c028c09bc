''' <summary>
''' Form for maintaining user accounts and each user's per-company access. A user is loaded by code
''' into the fields, then saved as an insert or an update, or deleted. Each of these also writes a
''' tracking log entry. The company checkboxes come from a list rebuilt by lAtualizaList, and
''' SetaCodigo ticks the entries stored for the loaded user. Shared state ties the steps together:
''' vNew and txtCodigoPrincipal choose insert or update. vCodigo, filled by SetaCodigo, is the ID
''' that lUpdate writes back, so a record must be loaded before an update. After a successful save,
''' SetaCodigo runs again to reload the form from the database.
''' </summary>
Public Class frmCadastroUsuarios
    ''' <summary>
    ''' Receives, through AddListItem's ByRef parameter, the last ListViewItem added to lvEmpresas.
    ''' </summary>
    Dim mItem As ListViewItem
    ''' <summary>
    ''' ID of the record last loaded by SetaCodigo, kept as text; lUpdate converts it back to Int32
    ''' and uses "0" when it is empty.
    ''' </summary>
    Dim vCodigo As String
    ''' <summary>
    ''' Holds the MessageBox result in btExcluir_Click, compared against vbYes and vbCancel.
    ''' </summary>
    Dim vResp As Short
    ''' <summary>
    ''' Set True by lNew and False by SetaCodigo; together with an empty txtCodigoPrincipal it sends
    ''' btSalvar_Click down the insert path.
    ''' </summary>
    Dim vNew As Boolean
    ''' <summary>
    ''' Running count shared by CarregarGrid, which resets and increments it, and AddListItem, which
    ''' uses i - 1 as the image index of the added item.
    ''' </summary>
    Dim i As Integer

#Region "Eventos do Form"
    ''' <summary>
    ''' Runs in a fixed order: the company list first, then the profile combo, then the access-type
    ''' check. btExcluir_Click also calls this handler directly after a delete, so everything here
    ''' must be safe to run again on an open form.
    ''' </summary>
    Private Sub frmCadastroUsuarios_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'buscar empresas da infra
            Call lAtualizaList()

            'Preencher o ComboBox de perfil de menu
            Call PreencheCombobox()

            'Desabilita a alteração cadastral para usuários com tipo de acesso limitados
            If vUsuario.TIPOACESSO = "Limitado" Then
                ' Only lvEmpresas and the New, Save and Delete buttons are switched off; the text
                ' boxes stay editable.
                Call lHabilitaDesabilitaCampo(False)
                MessageBox.Show("Sua conta é limitada!" & vbNewLine & vbNewLine & "Você não pode efetuar alterações no cadastro de usuários.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Call lHabilitaDesabilitaCampo(True)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtNomeCompleto_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNomeCompleto.GotFocus
        Try
            'seleciona o texto presente no controle inteiro ou apenas parte do texto selecionado anteriormente
            txtNomeCompleto.SelectAll()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub txtLogin_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLogin.GotFocus
        Try
            'seleciona o texto presente no controle inteiro ou apenas parte do texto selecionado anteriormente
            txtLogin.SelectAll()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtSenha_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSenha.GotFocus
        Try
            'seleciona o texto presente no controle inteiro ou apenas parte do texto selecionado anteriormente
            txtSenha.SelectAll()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtConfirmacaoSenha_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConfirmacaoSenha.GotFocus
        Try
            'seleciona o texto presente no controle inteiro ou apenas parte do texto selecionado anteriormente
            txtConfirmacaoSenha.SelectAll()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtUltimoAcesso_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUltimoAcesso.GotFocus
        Try
            'seleciona o texto presente no controle inteiro ou apenas parte do texto selecionado anteriormente
            txtUltimoAcesso.SelectAll()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub txtCodigo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        Try
            ' The typed character is handed to SomenteInteger together with the sending box, which
            ' filters what may be entered in the code field.
            Call SomenteInteger(e.KeyChar, sender, False)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enter loads the record whose code is typed, and F3 opens the general locator instead of
    ''' typing a code.
    ''' </summary>
    Private Sub txtCodigo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigo.KeyDown
        Try
            'Tecla Enter
            If e.KeyCode = Keys.Return Then
                'Impede que a tecla entre na caixa de texto
                e.SuppressKeyPress = True
                ' Skipping empty text matters because the code is passed to SetaCodigo's Integer
                ' parameter and converted implicitly; for example "00012" arrives as 12.
                If txtCodigo.Text <> "" Then
                    Call SetaCodigo("usuarios", txtCodigo.Text)
                End If
            End If
            'Tecla F3
            If e.KeyCode = Keys.F3 Then
                ' Multiplos argumentos são necessários, passar opções vazias para os demais argumentos restantes.
                frmLocalizadorGeral.SetParametros("usuarios", "Pesquisar Usuários", Me, "")
                frmLocalizadorGeral.Show()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btFechar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Try
            ' Closing raises FormClosed, which re-enables the form stored by SetaParametros.
            Call lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btNovo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btNovo.Click
        Try
            ' Marks the form as new and clears every field, so the next save takes the insert
            ' path.
            Call lNew()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btSalvar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSalvar.Click
        ' Validates the fields in screen order, saves through lInsert or lUpdate, and then
        ' rewrites the user's company rows. It then logs the action and reloads the record through
        ' SetaCodigo. The first failing check shows a message, focuses its control and exits
        ' before anything is written.
        Dim objUsuario As New ENTIDADE.entidadeUsuario
        Dim objRepositorioUsuario As New BLL.Repositorio.repositorioUsuario
        Dim objRastreamento As New ENTIDADE.entidadeRastreamento
        Dim objRepositorioRastreamento As New BLL.Repositorio.repositorioRastreamento
        Dim objUsuarioEmpresa As New ENTIDADE.entidadeUsuarioEmpresa
        Dim objRepositorioUsuarioEmpresa As New BLL.Repositorio.repositorioUsuarioEmpresa
        Dim objlstUsuario As Object
        ' lngCodigoInserido receives the ID found by re-reading the user by login; dr walks the
        ' rows of lvEmpresas.
        Dim lngCodigoInserido As Integer, dr As Integer

        Try
            'Nome do Usuário
            If txtNomeCompleto.Text.Trim = String.Empty Then
                MessageBox.Show("Por favor, digite o nome do usuário!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtNomeCompleto.Select()
                Exit Sub
            End If
            'Login do Usuário
            If txtLogin.Text.Trim = String.Empty Then
                MessageBox.Show("Por favor, digite o login do usuário!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtLogin.Select()
                Exit Sub
            End If
            'Senha do Usuário
            If txtSenha.Text.Trim = String.Empty Then
                MessageBox.Show("Por favor, digite a senha do usuário!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtSenha.Select()
                Exit Sub
            End If
            'Confirmação da Senha
            If txtConfirmacaoSenha.Text.Trim = String.Empty Then
                MessageBox.Show("Por favor, digite a confirmação de senha do usuário!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtConfirmacaoSenha.Select()
                Exit Sub
            End If
            'Perfil de Acesso do Usuário
            If cbPerfilMenu.SelectedIndex = 0 Then
                MessageBox.Show("Por favor, selecione o perfil de acesso aos menus do sistema!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cbPerfilMenu.Select()
                Exit Sub
            End If
            'Validação da confirmação de Senha
            If txtSenha.Text <> txtConfirmacaoSenha.Text Then
                MessageBox.Show("A senha digitada é diferente da confirmação de senha." & vbNewLine & vbNewLine & "Por favor, tente novamente.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtSenha.Text = String.Empty
                txtConfirmacaoSenha.Text = String.Empty
                txtSenha.Select()
                Exit Sub
            End If
            'verifica se é inserção ou alteração
            If vNew = True OrElse txtCodigoPrincipal.Text = String.Empty Then
                'caso seja inserção vamos gerar um novo código
                'verifica se o login digitado já existe
                If txtCodigoPrincipal.Text = String.Empty Then
                    ' The lookup entity carries only the upper-cased login; an empty result is
                    ' taken to mean the login is free. lInsert stores the trimmed login with its
                    ' case kept.
                    objUsuario.LOGIN = txtLogin.Text.ToUpper
                    objlstUsuario = objRepositorioUsuario.Select(objUsuario)
                    If objlstUsuario.Count = 0 Then
                        If lInsert() = True Then
                            'verifica qual o último código para exibi-lo no
                            'componente de referência
                            objUsuario.LOGIN = txtLogin.Text.ToUpper
                            ' lInsert returns only a Boolean, so the new ID is found by selecting
                            ' again by login. If several rows come back, the loop leaves the last
                            ' row's ID in place.
                            objlstUsuario = objRepositorioUsuario.Select(objUsuario)
                            If objlstUsuario.Count > 0 Then
                                For Each objUsuarioResult As ENTIDADE.entidadeUsuario In objlstUsuario
                                    ' A DBNull ID becomes 0. The Integer is written to txtCodigo
                                    ' unpadded (12 becomes "12") and is reformatted to "00012"
                                    ' when SetaCodigo reloads the record.
                                    lngCodigoInserido = CInt(IIf((IsDBNull(objUsuarioResult.ID)), 0, objUsuarioResult.ID))
                                    txtCodigo.Text = lngCodigoInserido
                                Next
                                'inserir várias empresas
                                objUsuarioEmpresa.ID_USUARIO = CInt(txtCodigo.Text)
                                objUsuarioEmpresa.ID_SISTEMA = vintIdSistema
                                ' This Delete runs with only the user and the system set, before
                                ' any EMPRESA is assigned. Every row of the list is then inserted,
                                ' whether it is checked or not.
                                objRepositorioUsuarioEmpresa.Delete(objUsuarioEmpresa)
                                For dr = 0 To lvEmpresas.Items.Count - 1
                                    objUsuarioEmpresa.ID_USUARIO = CInt(txtCodigo.Text)
                                    objUsuarioEmpresa.ID_SISTEMA = vintIdSistema
                                    objUsuarioEmpresa.EMPRESA = lvEmpresas.Items(dr).Text
                                    ' The Checked Boolean is stored as the permission; SetaCodigo
                                    ' later reads an ID_PERMISSAO of 0 as unchecked and any other
                                    ' value as checked.
                                    objUsuarioEmpresa.ID_PERMISSAO = lvEmpresas.Items(dr).Checked
                                    objRepositorioUsuarioEmpresa.Insert(objUsuarioEmpresa)
                                Next
                                'gerando log de inserção usuário
                                objRastreamento.DATA = Date.Now
                                ' Each log entry records the action text with the target login,
                                ' the acting user from vUsuario, the machine name, the MAC address
                                ' and the application's ProductVersion.
                                objRastreamento.DESCRICAO = "Criou o usuário - " & txtLogin.Text.ToUpper
                                objRastreamento.COD_USUARIO = vUsuario.ID
                                objRastreamento.LOGIN_USUARIO = vUsuario.LOGIN
                                objRastreamento.NOME_COMPUTADOR = My.Computer.Name
                                objRastreamento.MAC_ADDRESS = GetMacAddress()
                                objRastreamento.VERSAO = Application.ProductVersion
                                Call objRepositorioRastreamento.Insert(objRastreamento)
                                ' The reload pads the code and sets vCodigo and vNew False. It
                                ' also locks the login box and rebuilds the company list from the
                                ' stored rows.
                                Call SetaCodigo("usuarios", txtCodigo.Text)
                            End If
                            MessageBox.Show("Usuário criado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            MessageBox.Show("Usuário não pode ser criado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show("O login digitado já existe." & vbNewLine & vbNewLine & "Por favor, selecione um login diferente.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txtLogin.Select()
                        txtLogin.SelectAll()
                        Exit Sub
                    End If
                End If
            Else
                'caso seja atualização
                If txtCodigoPrincipal.Text <> String.Empty Then
                    'atualizar registro
                    If lUpdate() = True Then
                        'verifica qual o último código para exibi-lo no
                        'componente de referência
                        objUsuario.LOGIN = txtLogin.Text.ToUpper
                        objlstUsuario = objRepositorioUsuario.Select(objUsuario)
                        If objlstUsuario.Count > 0 Then
                            For Each objUsuarioResult As ENTIDADE.entidadeUsuario In objlstUsuario
                                lngCodigoInserido = CInt(IIf((IsDBNull(objUsuarioResult.ID)), 0, objUsuarioResult.ID))
                                txtCodigo.Text = lngCodigoInserido
                            Next
                            'inserir várias empresas (regrava só as empresas da lista)
                            For dr = 0 To lvEmpresas.Items.Count - 1
                                objUsuarioEmpresa.ID_USUARIO = CInt(txtCodigo.Text)
                                objUsuarioEmpresa.ID_SISTEMA = vintIdSistema
                                objUsuarioEmpresa.EMPRESA = lvEmpresas.Items(dr).Text
                                ' The permission is reset before each Delete so the previous row's
                                ' value is not carried into the delete entity; it is set from the
                                ' checkbox right after.
                                objUsuarioEmpresa.ID_PERMISSAO = Nothing
                                objRepositorioUsuarioEmpresa.Delete(objUsuarioEmpresa)
                                objUsuarioEmpresa.ID_PERMISSAO = lvEmpresas.Items(dr).Checked
                                objRepositorioUsuarioEmpresa.Insert(objUsuarioEmpresa)
                            Next
                            'gerando log de alteração usuário
                            objRastreamento.DATA = Date.Now
                            objRastreamento.DESCRICAO = "Alterou o cadastro do usuário - " & txtLogin.Text.ToUpper
                            objRastreamento.COD_USUARIO = vUsuario.ID
                            objRastreamento.LOGIN_USUARIO = vUsuario.LOGIN
                            objRastreamento.NOME_COMPUTADOR = My.Computer.Name
                            objRastreamento.MAC_ADDRESS = GetMacAddress()
                            objRastreamento.VERSAO = Application.ProductVersion
                            Call objRepositorioRastreamento.Insert(objRastreamento)
                            Call SetaCodigo("usuarios", txtCodigo.Text)
                        End If
                        MessageBox.Show("Usuário atualizado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Usuário não pode ser atualizado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btPesquisar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btPesquisar.Click
        Try
            ' Multiplos argumentos são necessários, passar opções vazias para os demais argumentos restantes.
            frmLocalizadorGeral.SetParametros("usuarios", "Pesquisar Usuários", Me, "")
            frmLocalizadorGeral.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btListarPerfisAcesso_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btListarPerfisAcesso.Click
        Try
            'Preencher o ComboBox de perfil de menu
            Call PreencheCombobox()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btExcluir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btExcluir.Click
        'exclusão de usuário
        Dim objUsuario As New ENTIDADE.entidadeUsuario
        Dim objRastreamento As New ENTIDADE.entidadeRastreamento
        Dim objRepositorioRastreamento As New BLL.Repositorio.repositorioRastreamento

        Try
            ' Only the literal "0" is excluded. An empty box passes this check, and
            ' Convert.ToInt32 then throws, which the Catch reports with the generic error.
            If Trim(txtCodigo.Text) <> "0" Then
                vResp = MessageBox.Show("Esta operação não possui retorno!" & vbNewLine & vbNewLine & "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                ' DialogResult.Yes and vbYes share the value 6, so the Short result compares
                ' correctly; No falls through without action, just as Cancel does.
                If vResp = vbYes Then
                    'convertendo para int32
                    objUsuario.ID = Convert.ToInt32(txtCodigo.Text)
                    'excluindo o registro
                    If lDelete(objUsuario) = False Then
                        MessageBox.Show("Usuario não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        'gerando log de exclusão usuário
                        objRastreamento.DATA = Date.Now
                        ' The log takes the login from the form before lClear empties it.
                        objRastreamento.DESCRICAO = "Excluiu o usuário - " & txtLogin.Text.ToUpper
                        objRastreamento.COD_USUARIO = vUsuario.ID
                        objRastreamento.LOGIN_USUARIO = vUsuario.LOGIN
                        objRastreamento.NOME_COMPUTADOR = My.Computer.Name
                        objRastreamento.MAC_ADDRESS = GetMacAddress()
                        objRastreamento.VERSAO = Application.ProductVersion
                        Call objRepositorioRastreamento.Insert(objRastreamento)
                        MessageBox.Show("Usuario excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        'Limpar os campos
                        'reinicia os componentes
                        Call lClear()
                        ' lClear already rebuilds the list and the combo; calling the Load handler
                        ' again also reapplies the limited-account switches to the controls.
                        Call frmCadastroUsuarios_Load(Me, New System.EventArgs)
                    End If
                ElseIf vResp = vbCancel Then
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCadastroUsuarios_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            ' Both conditions are evaluated, since And does not short-circuit. Only when the
            ' logged-in user's ID is 0 does F10 show txtSenhaDescrip with the contents of the
            ' password box.
            If vUsuario.ID = 0 And e.KeyCode = Keys.F10 Then
                txtSenhaDescrip.Visible = True
                txtSenhaDescrip.Text = txtSenha.Text
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCadastroUsuarios_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' vfrmOld is set by SetaParametros, which also disabled that form; the Nothing check
            ' covers this form being opened without that call.
            If vfrmOld IsNot Nothing Then
                vfrmOld.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Func/sub"
    'atualiza o listview adicionando as empresas das quais irão
    'interar com o sistema
    Private Sub lAtualizaList()
        ' The company filter's NOME is the configured main database prefix; the results are shown
        ' by CarregarGrid. The first item is then selected, focused and scrolled into view. Errors
        ' are swallowed here without a message.
        Dim objEmpresa As New ENTIDADE.entidadeEmpresa

        Try
            objEmpresa.NOME = System.Configuration.ConfigurationManager.AppSettings("prefixo_bd_principal")
            Call CarregarGrid(objEmpresa)
            If lvEmpresas.Items.Count <> 0 Then
                lvEmpresas.Focus()
                lvEmpresas.Items(0).Selected = True
                lvEmpresas.FocusedItem = lvEmpresas.Items(0)
                lvEmpresas.Items(0).EnsureVisible()
            End If
        Catch ex As Exception
        End Try
    End Sub

    'prepara o ListView com parametros antes de carregá-lo
    Public Sub PrepararListView()
        ' Removes items and columns before reloading, so repeated calls do not duplicate entries;
        ' a single untitled 100-pixel column holds the company names.
        Try
            lvEmpresas.Items.Clear()
            lvEmpresas.Columns.Clear()


            lvEmpresas.Columns.Add(String.Empty, String.Empty, 100)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub CarregarGrid(ByRef objEmpresa As ENTIDADE.entidadeEmpresa)
        Try
            ' Resetting i before the loop keeps the image indexes starting at 0 on every reload.
            i = 0
            'carregar listview
            Call PrepararListView()
            Dim objRepositorioEmpresa As New BLL.Repositorio.repositorioEmpresa

            ' i counts every returned row, including those AddListItem skips, so i - 1 is the
            ' row's position in the result.
            For Each objEmpresaResult As ENTIDADE.entidadeEmpresa In objRepositorioEmpresa.SelectOthersTables(objEmpresa)
                i += 1
                ' mItem is passed ByRef and ends up holding the last item actually added.
                Call AddListItem(mItem, objEmpresaResult)
            Next
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'adiciona várias empresas ao listview
    Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef objEmpresa As ENTIDADE.entidadeEmpresa)
        Try
            'alimentando o listview do grupo empresas
            If objEmpresa.NOME.ToString.ToUpper = System.Configuration.ConfigurationManager.AppSettings("table_fat") Then
                ' Mid starts one character past the prefix plus a separator, so the prefix and
                ' separator are dropped from the displayed name. For example, with a 3-character
                ' prefix the text starts at position 5, and "ABC_DEF" shows as "DEF". The second
                ' argument is the image index.
                xItem = lvEmpresas.Items.Add(UCase(Microsoft.VisualBasic.Mid(objEmpresa.NOME, Microsoft.VisualBasic.Len(System.Configuration.ConfigurationManager.AppSettings("prefixo_bd_principal")) + 2)), (i - 1))
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PreencheCombobox()
        Try
            'carregando os itens do combo
            PreencherPerfilMenu(cbPerfilMenu)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TratamentoTeclasDeAtalho(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        Try
            'tratamento para tecla de atalho (keyup)
            If e.KeyCode = Keys.Escape Then
                ' Shortcuts go through PerformClick, so a button disabled by
                ' lHabilitaDesabilitaCampo does not run.
                Me.btFechar.PerformClick()
            ElseIf e.Control = True And e.KeyCode = Keys.N Then
                Me.btNovo.PerformClick()
            ElseIf e.Control = True And e.KeyCode = Keys.S Then
                Me.btSalvar.PerformClick()
            ElseIf e.Control = True And e.KeyCode = Keys.E Then
                Me.btExcluir.PerformClick()
            ElseIf e.Control = True And e.KeyCode = Keys.L Then
                Me.btPesquisar.PerformClick()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the calling form and disables it while this one is open;
    ''' frmCadastroUsuarios_FormClosed enables it again.
    ''' </summary>
    Public Sub SetaParametros(ByRef frmOld As Form)
        Try
            vfrmOld = frmOld
            vfrmOld.Enabled = False
        Catch ex As Exception
        End Try
    End Sub

    '******************************************************************************************
    '* PROCESSO...: Procurar Código
    '* DATA.......: 01/04/2016
    '* PARAMETROS.: astrTabela= Tabela, alngId_A= ID 1, alngId_B= ID 2, alngId_C= ID 3, alngId_D= ID 4
    '* RETORNO....: Não há.
    '* OBSERVAÇÃO: Caso inclusão de mais tabelas deve alterar sub e frmLocalizadorGeral, por 
    '*             exemplo a tabela 'nfs' retorna numero nota, serie, razão da empresa, chave acesso
    '*             informações diferentes, podendo ser utilizado outro grid.
    '******************************************************************************************
    Public Sub SetaCodigo(ByVal astrTabela As String, ByVal alngId_A As Integer, Optional ByVal alngId_B As Integer = 0, Optional ByVal alngId_C As Integer = 0, Optional ByVal alngId_D As Integer = 0)
        ' Only the "usuarios" table is handled, matched case-insensitively and keyed by alngId_A.
        ' The user row fills every field, then the company list is rebuilt and ticked from the
        ' stored user-company rows. Any error shows the generic message and clears the form.
        Dim objUsuario As New ENTIDADE.entidadeUsuario
        Dim objRepositorioUsuario As New BLL.Repositorio.repositorioUsuario

        'entidades e repositórios da tabela Usuario_Empresa
        Dim objUsuarioEmpresa As New ENTIDADE.entidadeUsuarioEmpresa
        Dim objRepositorioUsuarioEmpresa As New BLL.Repositorio.repositorioUsuarioEmpresa
        ' Untyped; first holds the user rows and is then reused for the user-company rows.
        Dim mCount

        Try
            'tabela usuários
            If astrTabela.ToUpper = "USUARIOS" Then
                objUsuario.ID = alngId_A
                mCount = objRepositorioUsuario.Select_1(objUsuario)
                'onde o código for preenchido, exibir os outros campos
                If mCount.Count > 0 Then
                    For Each objUsuarioResult As ENTIDADE.entidadeUsuario In mCount
                        ' This is the ID that lUpdate later writes back to.
                        vCodigo = IIf((IsDBNull(objUsuarioResult.ID)), 0, objUsuarioResult.ID)
                        ' Format pads the ID to five digits, so ID 12 shows as "00012"; txtCodigo
                        ' gets the same text.
                        txtCodigoPrincipal.Text = IIf((IsDBNull(Format(objUsuarioResult.ID, "00000"))), 0, Format(objUsuarioResult.ID, "00000"))
                        txtCodigo.Text = txtCodigoPrincipal.Text
                        txtNomeCompleto.Text = IIf((IsDBNull(objUsuarioResult.NOME)), String.Empty, objUsuarioResult.NOME)
                        txtLogin.Text = IIf((IsDBNull(objUsuarioResult.LOGIN)), String.Empty, objUsuarioResult.LOGIN)
                        ' The stored SENHA goes through Crypt, the same routine lInsert and
                        ' lUpdate apply to typed text before storing. The result fills both boxes,
                        ' so saving without touching them passes the confirmation check.
                        txtSenha.Text = IIf((IsDBNull(Crypt(objUsuarioResult.SENHA))), String.Empty, Crypt(objUsuarioResult.SENHA))
                        txtConfirmacaoSenha.Text = IIf((IsDBNull(Crypt(objUsuarioResult.SENHA))), String.Empty, Crypt(objUsuarioResult.SENHA))
                        ' A missing last-access value shows today's date.
                        txtUltimoAcesso.Text = CDate(IIf((IsDBNull(objUsuarioResult.ULTIMO_ACESSO)), Date.Now.ToShortDateString, objUsuarioResult.ULTIMO_ACESSO))

                        ' PERFIL_MENU is used directly as the combo index; a value outside the
                        ' loaded items throws, and the Catch then clears the form.
                        cbPerfilMenu.SelectedIndex = IIf((IsDBNull(objUsuarioResult.PERFIL_MENU)), 0, objUsuarioResult.PERFIL_MENU)
                        If objUsuarioResult.ADMINISTRADOR = 1 Then
                            chkAdministrador.Checked = True
                        Else
                            chkAdministrador.Checked = False
                        End If

                        'forçar preenchimento do login
                        txtLogin.Enabled = False
                        vNew = False

                        'atualiza o listview adicionando as empresas das quais irão
                        'interar com o sistema
                        Call lAtualizaList()

                        'preenchendo as empresas pertencentes ao usuário selecionado
                        'vamos buscar todas as empresas do usuário
                        objUsuarioEmpresa.ID_SISTEMA = vintIdSistema
                        objUsuarioEmpresa.ID_USUARIO = IIf((IsDBNull(objUsuarioResult.ID)), 0, objUsuarioResult.ID)
                        objUsuarioEmpresa.EMPRESA = gstrEmpresa_Sigla
                        mCount = objRepositorioUsuarioEmpresa.Select(objUsuarioEmpresa)
                        'onde o código for preenchido, exibir os outros campos
                        If mCount.Count <> 0 Then
                            For Each objUsuarioEmpresaResult As ENTIDADE.entidadeUsuarioEmpresa In mCount
                                'selecionando a empresa em que o usuário está cadastrado
                                If lvEmpresas.Items.Count <> 0 Then
                                    For T = 0 To lvEmpresas.Items.Count - 1
                                        ' Item texts are upper-cased by AddListItem, so the stored
                                        ' company name is upper-cased too before comparing.
                                        If lvEmpresas.Items(T).Text = objUsuarioEmpresaResult.EMPRESA.ToString.ToUpper Then
                                            If objUsuarioEmpresaResult.ID_PERMISSAO = 0 Then
                                                lvEmpresas.Items(T).Checked = False
                                            Else
                                                lvEmpresas.Items(T).Checked = True
                                            End If
                                        End If
                                    Next T
                                End If
                            Next
                        End If
                    Next
                Else
                    MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call lClear()
        End Try
    End Sub

    Private Sub lNew()
        Try
            ' vNew is set before the clear, so the insert path is chosen on the next save.
            vNew = True
            Call lClear()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lClose()
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Resets every input and rebuilds the company list with nothing checked; chkAdministrador and
    ''' vCodigo keep their previous values. The combo index is set before the combo is reloaded by
    ''' PreencheCombobox.
    ''' </summary>
    Private Sub lClear()
        Try
            txtCodigoPrincipal.Text = String.Empty
            txtCodigo.Text = String.Empty
            txtNomeCompleto.Text = String.Empty
            txtLogin.Text = String.Empty
            txtSenha.Text = String.Empty
            txtConfirmacaoSenha.Text = String.Empty
            txtUltimoAcesso.Text = String.Empty
            cbPerfilMenu.SelectedIndex = 0

            'liberando o campo login
            txtLogin.Enabled = True

            'atualiza o listview adicionando as empresas das quais irão
            'interar com o sistema
            Call lAtualizaList()

            'buscando o perfil de acesso
            Call PreencheCombobox()

            'posiciona o focus no txtcódigo
            txtCodigo.Select()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lHabilitaDesabilitaCampo(ByVal Campos As Boolean)
        Try
            ' Only lvEmpresas and the three action buttons are toggled.
            lvEmpresas.Enabled = Campos
            btNovo.Enabled = Campos
            btSalvar.Enabled = Campos
            btExcluir.Enabled = Campos
        Catch ex As Exception
        End Try
    End Sub

    'inserção de usuario
    Private Function lInsert() As Boolean
        ' Builds the entity from trimmed text, runs the password through Crypt, and takes the
        ' profile from the combo index and the flag from chkAdministrador. Any exception from the
        ' repository yields False, with no message of its own.
        Dim objUsuario As New ENTIDADE.entidadeUsuario
        Dim objRepositorioUsuario As New BLL.Repositorio.repositorioUsuario

        Try
            objUsuario.NOME = Convert.ToString(Microsoft.VisualBasic.Trim(IIf(String.IsNullOrEmpty(txtNomeCompleto.Text), String.Empty, txtNomeCompleto.Text)))
            objUsuario.LOGIN = Convert.ToString(Microsoft.VisualBasic.Trim(IIf(String.IsNullOrEmpty(txtLogin.Text), String.Empty, txtLogin.Text)))
            'SENHA
            objUsuario.SENHA = Convert.ToString(Microsoft.VisualBasic.Trim(IIf(String.IsNullOrEmpty(Crypt(txtSenha.Text)), String.Empty, Crypt(txtSenha.Text))))
            objUsuario.PERFIL_MENU = cbPerfilMenu.SelectedIndex
            objUsuario.ADMINISTRADOR = Convert.ToBoolean(chkAdministrador.Checked)
            Call objRepositorioUsuario.Insert(objUsuario)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    'atualização de usuario
    Private Function lUpdate() As Boolean
        ' Same mapping as lInsert, plus the ID from vCodigo ("0" when empty), sent through
        ' Update_1; any exception yields False.
        Dim objUsuario As New ENTIDADE.entidadeUsuario
        Dim objRepositorioUsuario As New BLL.Repositorio.repositorioUsuario

        Try
            objUsuario.ID = Convert.ToInt32(Microsoft.VisualBasic.Trim(IIf(String.IsNullOrEmpty(vCodigo), "0", vCodigo)))
            objUsuario.NOME = Convert.ToString(Microsoft.VisualBasic.Trim(IIf(String.IsNullOrEmpty(txtNomeCompleto.Text), String.Empty, txtNomeCompleto.Text)))
            objUsuario.LOGIN = Convert.ToString(Microsoft.VisualBasic.Trim(IIf(String.IsNullOrEmpty(txtLogin.Text), String.Empty, txtLogin.Text)))
            'SENHA
            objUsuario.SENHA = Convert.ToString(Microsoft.VisualBasic.Trim(IIf(String.IsNullOrEmpty(Crypt(txtSenha.Text)), String.Empty, Crypt(txtSenha.Text))))
            objUsuario.PERFIL_MENU = cbPerfilMenu.SelectedIndex
            objUsuario.ADMINISTRADOR = Convert.ToBoolean(chkAdministrador.Checked)
            Call objRepositorioUsuario.Update_1(objUsuario)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    'exclusão de usuário
    Private Function lDelete(ByRef objUsuario As ENTIDADE.entidadeUsuario) As Boolean
        ' The caller sets only the ID on the entity; any exception from the repository yields
        ' False.
        Dim objRepositorioUsuario As New BLL.Repositorio.repositorioUsuario

        Try
            Call objRepositorioUsuario.Delete(objUsuario)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

End Class
