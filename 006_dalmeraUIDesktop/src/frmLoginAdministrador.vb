''' <summary>
''' Lets a user open a screen reserved for administrators, with this form acting as a gate between a
''' calling form and the form to open. SetParametros must run first: it stores the form to open in
''' vfrmNew and the calling form in vfrmOld, and disables the caller. On OK, two built-in logins are
''' accepted against the stored passwords vSenha_admin and vSenha_selteza. Any other login is looked
''' up through the user repository, its password is checked, and the user must be an administrator.
''' For that user, the last access is saved, a tracking record is inserted and the shared vUsuario
''' is filled. Cancel and every successful login re-enable the caller and close this form.
''' </summary>
Friend Class frmLoginAdministrador
    Inherits System.Windows.Forms.Form

#Region "Private Sub"

    ''' <summary>
    ''' Clears both fields, so the form always opens with an empty login and password.
    ''' </summary>
    Private Sub frmLoginAdministrador_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            lClear()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Dim oEntidade As New ENTIDADE.entidadeUsuario
        Dim oBll As New BLL.Repositorio.repositorioUsuario
        Dim oRastreamento As New ENTIDADE.entidadeRastreamento
        Dim oRastreamentoRepositorio As New BLL.Repositorio.repositorioRastreamento
        ' Late-bound holder for the result of the repository Select; the code below relies only on
        ' its Count and on enumerating entidadeUsuario items.
        Dim obj

        Try
            ' Trim makes a login or password made only of spaces count as blank; the login is
            ' checked before the password, so at most one warning is shown.
            If txtLogin.Text.Trim = "" Then
                MessageBox.Show("Por favor, digite o nome do usuário.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            ElseIf txtSenha.Text.Trim = "" Then
                MessageBox.Show("Por favor, digite a senha.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' The login is matched case-insensitively through LCase, but the password must match
            ' exactly. The built-in accounts skip the repository, so no last-access update, no
            ' tracking record and no vUsuario assignment happen for them.
            If LCase(txtLogin.Text) = "admin" And txtSenha.Text = vSenha_admin Then
                oEntidade.ID = 0
                oEntidade.LOGIN = "admin"
                oEntidade.SENHA = vSenha_admin
                oEntidade.NOME = "Administrador"
                oEntidade.ADMINISTRADOR = UsuarioAdministrador.Administrador
                oEntidade.PERFIL_MENU = 0

                If oEntidade.ADMINISTRADOR = UsuarioAdministrador.NaoAdministrador Then
                    MessageBox.Show("O usuário não pode acessar a tela pois o mesmo não é administrador do sistema.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                ' Re-enables the caller before closing this form, then shows the target and brings
                ' it to the front so it ends up above the caller.
                vfrmOld.Enabled = True
                vfrmNew.Show()
                Me.Close()
                vfrmNew.BringToFront()
                Exit Sub
            ElseIf LCase(txtLogin.Text) = "selteza" And txtSenha.Text = vSenha_selteza Then
                oEntidade.ID = 999
                oEntidade.LOGIN = "selteza"
                oEntidade.SENHA = vSenha_selteza
                oEntidade.NOME = "Usuário SELTEZA"
                oEntidade.ADMINISTRADOR = UsuarioAdministrador.Administrador
                oEntidade.PERFIL_MENU = 0

                If oEntidade.ADMINISTRADOR = UsuarioAdministrador.NaoAdministrador Then
                    MessageBox.Show("O usuário não pode acessar a tela pois o mesmo não é administrador do sistema.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                vfrmOld.Enabled = True
                vfrmNew.Show()
                Me.Close()
                vfrmNew.BringToFront()
                Exit Sub
            Else
                ' The login is passed to Select exactly as typed, without Trim or LCase.
                oEntidade.LOGIN = txtLogin.Text
                obj = oBll.Select(oEntidade)

                If obj.Count <> 0 Then
                    For Each oDomain As ENTIDADE.entidadeUsuario In obj
                        ' The typed password is run through Crypt and compared with the stored
                        ' SENHA, so stored passwords must already be in Crypt's output form. A
                        ' mismatch on the first returned record exits at once.
                        If oDomain.SENHA = Crypt(txtSenha.Text) Then
                            oEntidade.ID = oDomain.ID
                            oEntidade.LOGIN = oDomain.LOGIN
                            oEntidade.SENHA = oDomain.SENHA
                            oEntidade.NOME = oDomain.NOME
                            oEntidade.ADMINISTRADOR = oDomain.ADMINISTRADOR
                            ' A database null in PERFIL_MENU is stored as -1 rather than copied.
                            If IsDBNull(oDomain.PERFIL_MENU) = True Then
                                oEntidade.PERFIL_MENU = -1
                            Else
                                oEntidade.PERFIL_MENU = oDomain.PERFIL_MENU
                            End If
                            ' This timestamp is what oBll.Update persists as the user's last
                            ' access.
                            oEntidade.ULTIMO_ACESSO = Date.Now

                            ' A non-administrator is rejected before anything is written to the
                            ' database.
                            If oEntidade.ADMINISTRADOR = UsuarioAdministrador.NaoAdministrador Then
                                MessageBox.Show("O usuário não pode acessar a tela pois o mesmo não é administrador do sistema.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub
                            Else
                                oBll.Update(oEntidade) 'Passar Usuario pela CamadaBLL para poder salvar o ultimo acesso
                                oRastreamento.DATA = Date.Now
                                ' ValidaBandeira's result is kept in the shared
                                ' vValidacaoBandeira. A tracking description is set only when it
                                ' returns False; otherwise DESCRICAO is left unset.
                                If ValidaBandeira() = False Then
                                    vValidacaoBandeira = False
                                    oRastreamento.DESCRICAO = "Autorizando o usuário" + vUsuario.NOME + " a entrar na tela , mesmo que a bandeira seja diferente ."
                                Else
                                    vValidacaoBandeira = True
                                End If
                                oRastreamento.COD_USUARIO = oDomain.ID
                                oRastreamento.LOGIN_USUARIO = oDomain.LOGIN
                                ' Machine name, MAC address and application version identify where
                                ' and with which build the access happened.
                                oRastreamento.NOME_COMPUTADOR = My.Computer.Name
                                oRastreamento.MAC_ADDRESS = GetMacAddress()
                                oRastreamento.VERSAO = Application.ProductVersion
                                oRastreamentoRepositorio.Insert(oRastreamento)
                                ' Copies the user into the shared vUsuario, which other code reads
                                ' as the logged-in user.
                                vUsuario.ID = oEntidade.ID
                                vUsuario.LOGIN = oEntidade.LOGIN
                                vUsuario.SENHA = oEntidade.SENHA
                                vUsuario.NOME = oEntidade.NOME
                                ' IIf treats ADMINISTRADOR as a Boolean, so any non-zero value
                                ' gives "Administrador".
                                vUsuario.TIPOACESSO = IIf(oEntidade.ADMINISTRADOR, "Administrador", "Limitado")
                                vUsuario.PERFIL_MENU = oEntidade.PERFIL_MENU

                                vfrmOld.Enabled = True
                                vfrmNew.Show()
                                Me.Close()
                                vfrmNew.BringToFront()
                            End If
                        Else
                            MessageBox.Show("A senha digitada está incorreta!", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                    Next
                Else
                    MessageBox.Show("Usuário não encontrado!", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            ' Any exception in the login path, including repository failures, ends with this
            ' generic message; the exception details are not shown.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Try
            ' Cancel re-enables the caller and closes this form without opening vfrmNew.
            lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Private Functions"

    Private Sub lClear()
        ' Any exception while clearing the fields is ignored.
        Try
            txtLogin.Text = String.Empty
            txtSenha.Text = String.Empty
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lClose()
        Try
            ' If SetParametros was never called, vfrmOld is Nothing. The resulting exception is
            ' swallowed before Me.Close, so the form stays open.
            vfrmOld.Enabled = True
            Me.Close()
            vfrmOld.BringToFront()
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Sets"

    Public Sub SetParametros(ByVal afrmQuemChama1 As Form, ByVal afrmQuemChama2 As Form)
        Try
            ' The first argument is the form opened on success and the second is the caller.
            ' Disabling the caller keeps the user on this login until OK succeeds or Cancel is
            ' pressed.
            vfrmNew = afrmQuemChama1
            vfrmOld = afrmQuemChama2
            vfrmOld.Enabled = False
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
