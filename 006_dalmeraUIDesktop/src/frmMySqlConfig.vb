' Lets the user pick, create, rename, delete and edit named MySQL connection profiles kept in the
' current user's registry, and makes one of them the active connection. Profile names are value
' names under the conexoes subkey, and each profile's Host, User, Pass and Port live under
' conexoes\detalhes as values named "<profile>;<field>". The active connection and the last chosen
' profile name sit directly under keyValue, as MySqlPerfil, MySqlHostName, MySqlUserName,
' MySqlPassWord and MySqlPort. CarregaConexoes fills the combo, selecting an item loads its
' details into the text boxes, and the public RenomearPerfil and InserirPerfil let another form
' change the list and reselect the result.
Imports Microsoft.Win32
Public Class frmMySqlConfig

    ''' <summary>
    ''' Tells the form what to do on exit: "frmLogin" makes Confirmar show that form, and an empty
    ''' value makes FormClosed bring the owner form to the front.
    ''' </summary>
    Public vFormQueChamou As String = String.Empty

    ''' <summary>
    ''' Root registry path under HKEY_CURRENT_USER, with a trailing backslash so subkey names such
    ''' as "conexoes" can be appended directly; built once, when the form instance is created.
    ''' </summary>
    Dim keyValue As String = "Software\CalvaBex\" & vstrNomeSistema & "\"

    ''' <summary>
    ''' Snapshot of the four text boxes as last loaded or saved; Confirmar compares against it to
    ''' detect unsaved edits.
    ''' </summary>
    Dim vHost_old As String = String.Empty
    Dim vUser_old As String = String.Empty
    Dim vPass_old As String = String.Empty
    Dim vPort_old As String = String.Empty
    ''' <summary>
    ''' Holds the answer of whichever confirmation dialog ran last; compared against the VB
    ''' constants vbYes and vbCancel, whose numeric values match the DialogResult values.
    ''' </summary>
    Dim vResp As Short

    Private Sub frmMySqlConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The combo must be filled before the saved profile name can be looked up in it.
            CarregaConexoes()

            '=> Select last desired.
            cmbConexoes.SelectedIndex = cmbConexoes.FindStringExact(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & keyValue, "MySqlPerfil", ""))
        Catch ex As Exception
            ' Any failure here leaves the form open with whatever was loaded before the error.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbConexoes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbConexoes.SelectedIndexChanged
        Try
            ' Skipped when the combo is cleared, since clearing sets SelectedIndex to -1 and
            ' raises this event too.
            If cmbConexoes.SelectedIndex > -1 Then
                txtHost.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & keyValue & "conexoes\detalhes", cmbConexoes.SelectedItem & ";Host", "")
                txtUser.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & keyValue & "conexoes\detalhes", cmbConexoes.SelectedItem & ";User", "")
                ' The stored password goes through Crypt on the way in, as it does on every write
                ' in this form.
                txtPass.Text = Crypt(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & keyValue & "conexoes\detalhes", cmbConexoes.SelectedItem & ";Pass", ""))
                txtPort.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & keyValue & "conexoes\detalhes", cmbConexoes.SelectedItem & ";Port", "")

                ' Reset the change baseline so a freshly loaded profile counts as unchanged.
                vHost_old = txtHost.Text
                vUser_old = txtUser.Text
                vPass_old = txtPass.Text
                vPort_old = txtPort.Text
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btCancelar_Click(sender As Object, e As EventArgs) Handles btCancelar.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btConfirmar_Click(sender As Object, e As EventArgs) Handles btConfirmar.Click
        Try
            ' Without a selected profile nothing is written and the form stays open.
            If cmbConexoes.SelectedIndex > -1 Then
                '=> Save on local registry the last login.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\" & keyValue, "MySqlPerfil", cmbConexoes.SelectedItem, RegistryValueKind.String)
                ' These four values hold the active connection, written from the text boxes as
                ' they stand, whether or not the profile itself is saved below.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\" & keyValue, "MySqlHostName", txtHost.Text, RegistryValueKind.String)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\" & keyValue, "MySqlUserName", txtUser.Text, RegistryValueKind.String)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\" & keyValue, "MySqlPassWord", Crypt(txtPass.Text), RegistryValueKind.String)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\" & keyValue, "MySqlPort", txtPort.Text, RegistryValueKind.String)

                ' VB's Or evaluates all four comparisons; any single difference triggers the
                ' prompt.
                If vHost_old <> txtHost.Text Or
                    vUser_old <> txtUser.Text Or
                    vPass_old <> txtPass.Text Or
                    vPort_old <> txtPort.Text Then
                    vResp = MessageBox.Show("Você alterou os detalhes da conexão." & vbCrLf & vbCrLf &
                                            "Deseja salvar as alterações?", "Confirmação de Alteração", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    ' Yes stores the edits into the profile through btSalvar's handler, No
                    ' continues without storing them, and Cancel leaves the form open with the
                    ' active values above already written.
                    If vResp = vbYes Then
                        btSalvar.PerformClick()
                    ElseIf vResp = vbCancel Then
                        Exit Sub
                    End If
                End If

                ' When opened from the login form, that form is shown again before this one
                ' closes.
                If vFormQueChamou = "frmLogin" Then
                    frmLogin.Show()
                End If
                Me.Close()
            Else
                MessageBox.Show("Selecione um perfil!", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btNova_Click(sender As Object, e As EventArgs) Handles btNova.Click
        Try
            ' No vInserindo or vNomeAnterior is set here, so the edit form receives whatever
            ' values its instance already holds for those fields.
            frmMySqlConfigEdit.vKeyValue = keyValue
            frmMySqlConfigEdit.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the text boxes into the selected profile's four detail values and moves the change
    ''' baseline, so a following Confirmar sees no edits; Ctrl+S and Confirmar's Yes answer both
    ''' reach this handler.
    ''' </summary>
    Private Sub btSalvar_Click(sender As Object, e As EventArgs) Handles btSalvar.Click
        Try
            '=> Required detail for DB.
            If cmbConexoes.SelectedIndex > -1 Then
                '=> Save on local registry the last user.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\" & keyValue & "conexoes\detalhes", cmbConexoes.SelectedItem & ";Host", txtHost.Text, RegistryValueKind.String)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\" & keyValue & "conexoes\detalhes", cmbConexoes.SelectedItem & ";User", txtUser.Text, RegistryValueKind.String)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\" & keyValue & "conexoes\detalhes", cmbConexoes.SelectedItem & ";Pass", Crypt(txtPass.Text), RegistryValueKind.String)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\" & keyValue & "conexoes\detalhes", cmbConexoes.SelectedItem & ";Port", txtPort.Text, RegistryValueKind.String)

                vHost_old = txtHost.Text
                vUser_old = txtUser.Text
                vPass_old = txtPass.Text
                vPort_old = txtPort.Text
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btRenomear_Click(sender As Object, e As EventArgs) Handles btRenomear.Click
        Try
            ' Hands the edit form the current name and the root path for a rename; nothing happens
            ' when no profile is selected.
            If cmbConexoes.SelectedIndex > -1 Then
                frmMySqlConfigEdit.vInserindo = False
                frmMySqlConfigEdit.vKeyValue = keyValue
                frmMySqlConfigEdit.vNomeAnterior = cmbConexoes.SelectedItem
                frmMySqlConfigEdit.Show(Me)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btExcluir_Click(sender As Object, e As EventArgs) Handles btExcluir.Click
        Try
            If cmbConexoes.SelectedIndex > -1 Then
                vResp = MessageBox.Show("Excluir perfil selecionado?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                ' A No answer falls through to the end exactly like Cancel, so both leave the
                ' profile untouched.
                If vResp = vbYes Then
                    '=> https://docs.microsoft.com/en-us/dotnet/visual-basic/developing-apps/programming/computer-resources/how-to-query-the-windows-registry
                    Dim myReg As Microsoft.Win32.RegistryKey
                    ' OpenSubKey with True opens the key writable; if the key is missing it
                    ' returns Nothing and the next line throws, landing in the Catch with the
                    ' generic message.
                    myReg = My.Computer.Registry.CurrentUser.OpenSubKey(keyValue & "conexoes\", True)
                    myReg.DeleteValue(cmbConexoes.SelectedItem)
                    myReg.Close()

                    myReg = My.Computer.Registry.CurrentUser.OpenSubKey(keyValue & "conexoes\detalhes\", True)
                    ' DeleteValue throws when a value does not exist, so a profile missing any of
                    ' these four entries stops here, leaving the remaining values in place.
                    myReg.DeleteValue(cmbConexoes.SelectedItem & ";Host")
                    myReg.DeleteValue(cmbConexoes.SelectedItem & ";User")
                    myReg.DeleteValue(cmbConexoes.SelectedItem & ";Pass")
                    myReg.DeleteValue(cmbConexoes.SelectedItem & ";Port")
                    myReg.Close()

                    ' Reloading clears the combo, so no profile is selected afterwards and the
                    ' text boxes are emptied to match.
                    CarregaConexoes()

                    txtHost.Clear()
                    txtUser.Clear()
                    txtPass.Clear()
                    txtPort.Clear()
                ElseIf vResp = vbCancel Then
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmMySqlConfig_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' With no named caller the form is expected to have an owner; if Owner is Nothing this
            ' line throws, the Catch shows the message and Dispose is skipped.
            If vFormQueChamou = String.Empty Then
                Me.Owner.BringToFront()
            End If
            Me.Dispose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keyboard shortcuts: Ctrl+N new, Ctrl+S save, Ctrl+E delete, F2 rename, Enter confirm, Escape
    ''' cancel; SuppressKeyPress keeps the key from also reaching the focused control, and each
    ''' shortcut runs the same handler as its button.
    ''' </summary>
    Private Sub frmMySqlConfig_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If e.Control Then
                Select Case e.KeyCode
                    Case Keys.N
                        e.SuppressKeyPress = True
                        btNova.PerformClick()
                    Case Keys.S
                        e.SuppressKeyPress = True
                        btSalvar.PerformClick()
                    Case Keys.E
                        e.SuppressKeyPress = True
                        btExcluir.PerformClick()
                End Select
            Else
                Select Case e.KeyCode
                    Case Keys.F2
                        e.SuppressKeyPress = True
                        btRenomear.PerformClick()
                    Case Keys.Enter
                        e.SuppressKeyPress = True
                        btConfirmar.PerformClick()
                    Case Keys.Escape
                        e.SuppressKeyPress = True
                        btCancelar.PerformClick()
                End Select
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Selecting the whole text on focus lets a typed value replace the old one in one step; the
    ''' three handlers below do the same for their boxes.
    ''' </summary>
    Private Sub txtHost_GotFocus(sender As Object, e As EventArgs) Handles txtHost.GotFocus
        Try
            txtHost.SelectAll()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtUser_GotFocus(sender As Object, e As EventArgs) Handles txtUser.GotFocus
        Try
            txtUser.SelectAll()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtPass_GotFocus(sender As Object, e As EventArgs) Handles txtPass.GotFocus
        Try
            txtPass.SelectAll()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtPort_GotFocus(sender As Object, e As EventArgs) Handles txtPort.GotFocus
        Try
            txtPort.SelectAll()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the combo from the value names under conexoes, one item per profile, in the order
    ''' the registry returns them.
    ''' </summary>
    Private Sub CarregaConexoes()
        Try
            Dim myReg As RegistryKey
            ' Opened read-only; a missing key gives Nothing and the combo simply stays empty.
            myReg = Registry.CurrentUser.OpenSubKey(keyValue & "conexoes", False)

            ' Clearing before the null check means a missing key also empties any list already
            ' shown.
            cmbConexoes.Items.Clear()
            If Not myReg Is Nothing Then
                For Each valueName As String In myReg.GetValueNames
                    cmbConexoes.Items.Add(valueName)
                Next
                myReg.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Renames a profile by deleting every value under the old name and writing new ones under the
    ''' new name, then reloading the combo and selecting the new entry.
    ''' </summary>
    Public Sub RenomearPerfil(pNomeAnterior As String, pNomeNovo As String)
        Try
            Dim myReg As RegistryKey

            '=> Apaga chave anterior.
            myReg = My.Computer.Registry.CurrentUser.OpenSubKey(keyValue & "conexoes\", True)
            ' Any failure, such as an old value that does not exist, stops the whole rename
            ' silently through the empty Catch, possibly with some old values already gone.
            myReg.DeleteValue(pNomeAnterior)
            myReg.Close()

            myReg = My.Computer.Registry.CurrentUser.OpenSubKey(keyValue & "conexoes\detalhes\", True)
            myReg.DeleteValue(pNomeAnterior & ";Host")
            myReg.DeleteValue(pNomeAnterior & ";User")
            myReg.DeleteValue(pNomeAnterior & ";Pass")
            myReg.DeleteValue(pNomeAnterior & ";Port")
            myReg.Close()

            '=> Cria Chave Nova.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\" & keyValue & "conexoes", pNomeNovo, "", RegistryValueKind.String)
            ' The new details come from the text boxes, not from the deleted values, so unsaved
            ' edits on screen become the renamed profile's stored details.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\" & keyValue & "conexoes\detalhes", pNomeNovo & ";Host", txtHost.Text, RegistryValueKind.String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\" & keyValue & "conexoes\detalhes", pNomeNovo & ";User", txtUser.Text, RegistryValueKind.String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\" & keyValue & "conexoes\detalhes", pNomeNovo & ";Pass", Crypt(txtPass.Text), RegistryValueKind.String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\" & keyValue & "conexoes\detalhes", pNomeNovo & ";Port", txtPort.Text, RegistryValueKind.String)

            CarregaConexoes()

            '=> Set Combo with new perfil.
            cmbConexoes.SelectedIndex = cmbConexoes.FindStringExact(pNomeNovo)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates a profile with default details, overwriting any existing profile of the same name,
    ''' then reloads the combo and selects it.
    ''' </summary>
    Public Sub InserirPerfil(pNome As String)
        Try
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\" & keyValue & "conexoes", pNome, "", RegistryValueKind.String)
            ' Defaults point at a local server on the standard MySQL port 3306 with user root.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\" & keyValue & "conexoes\detalhes", pNome & ";Host", "127.0.0.1", RegistryValueKind.String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\" & keyValue & "conexoes\detalhes", pNome & ";User", "root", RegistryValueKind.String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\" & keyValue & "conexoes\detalhes", pNome & ";Pass", "", RegistryValueKind.String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\" & keyValue & "conexoes\detalhes", pNome & ";Port", "3306", RegistryValueKind.String)

            CarregaConexoes()

            '=> Set Combo with new perfil.
            cmbConexoes.SelectedIndex = cmbConexoes.FindStringExact(pNome)
        Catch ex As Exception
        End Try
    End Sub

End Class
