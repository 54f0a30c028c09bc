' A dialog names a connection profile, either a new one or a rename of an existing one, depending
' on fields the caller sets before showing it. On confirm, it looks up the entered name among the
' value names under a subkey of the current user's registry. If the name is free, it hands the
' trimmed name to frmMySqlConfig to insert or rename, then closes. Closing brings the owner form
' forward and disposes the dialog.
Imports Microsoft.Win32


Public Class frmMySqlConfigEdit

    ''' <summary>
    ''' This flag picks the title, the prefilled name and which frmMySqlConfig method confirm calls.
    ''' Its default of True gives a new-profile dialog when the caller sets nothing.
    ''' </summary>
    Friend vInserindo As Boolean = True
    Friend vNomeAnterior As String = String.Empty
    ''' <summary>
    ''' This value is joined directly to "conexoes" to form the subkey path, so the caller must
    ''' include any separator.
    ''' </summary>
    Friend vKeyValue As String = String.Empty

    Private Sub frmMySqlConfigNew_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Both Load and FormClosed use Owner, so the dialog must be shown with an owner set.
            CenterFormByOwner(Me, Me.Owner)

            If vInserindo Then
                Me.Text = "Nova Conexão"
                txtNome.Text = "NovaConexão"
            Else
                Me.Text = "Renomear Conexão"
                txtNome.Text = vNomeAnterior
            End If


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub btConfirmar_Click(sender As Object, e As EventArgs) Handles btConfirmar.Click
        Try

            If PerfilExiste(txtNome.Text) Then
                MessageBox.Show("Já existe um perfil com este nome! ", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtNome.Focus()
                txtNome.SelectAll()
            Else
                If vInserindo Then
                    ' The name is trimmed before it is passed on, matching the trimmed text the
                    ' duplicate check compared.
                    frmMySqlConfig.InserirPerfil(txtNome.Text.Trim)
                Else
                    frmMySqlConfig.RenomearPerfil(vNomeAnterior, txtNome.Text.Trim)
                End If
                ' The dialog closes only on success, so after a duplicate warning it stays open
                ' for another try.
                Me.Close()
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub btCancelar_Click(sender As Object, e As EventArgs) Handles btCancelar.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub frmMySqlConfigNew_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            Me.Owner.BringToFront()
            ' After disposal this instance can't be shown again, so each use needs a new one.
            Me.Dispose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Function PerfilExiste(ByVal pPerfil As String) As Boolean
        ' The key opens read-only. A missing subkey gives Nothing, which counts as no saved
        ' profiles.
        Dim Key As RegistryKey = Registry.CurrentUser.OpenSubKey(vKeyValue & "conexoes", False)

        Try
            If Not Key Is Nothing Then
                ' The match is against the trimmed box text, as the name is saved, and ignores case,
                ' as registry value names do. An unchanged name on rename also counts as a
                ' duplicate; the old name in other letter case does not, so a rename may change
                ' only the case.
                For Each value As String In Key.GetValueNames()
                    If String.Equals(value, txtNome.Text.Trim, StringComparison.OrdinalIgnoreCase) AndAlso
                        (vInserindo OrElse value <> vNomeAnterior OrElse value = txtNome.Text.Trim) Then
                        Return True
                    End If
                Next
            End If
            Return False
        Catch ex As Exception
            ' Any registry read error counts as no duplicate, so confirm goes ahead.
            Return False ' Nunca Existiu
        Finally
            If Not Key Is Nothing Then Key.Close()
        End Try
    End Function


End Class
