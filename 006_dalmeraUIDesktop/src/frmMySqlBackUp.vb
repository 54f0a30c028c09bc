' Lists the tables of the database in vMySqlDataBase in a checked list, all checked at first. It
' then runs mysqldump for the checked tables into a timestamped .sql file in a folder the user
' picks. The connection values and vfrmOld are shared variables, not owned by this form. Escape
' goes through the close button, and closing re-enables vfrmOld. Most event handlers show the same
' generic error box for any exception.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Public Class frmMySqlBackUp

    Private Sub frmMySqlBackUp_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' lAtualizaListaSchemaMySql already shows its own error box, so this catch only covers
            ' failures outside it.
            lAtualizaListaSchemaMySql()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmMySqlBackUp_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Try
            If e.Control Then
                Select Case e.KeyCode
                End Select
            Else
                Select Case e.KeyCode
                    ' Escape reuses the close button's click path, and SuppressKeyPress keeps the
                    ' key from reaching the focused control.
                    Case Keys.Escape
                        e.SuppressKeyPress = True
                        btFechar.PerformClick()
                End Select
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkSelTodas_CheckedChanged(sender As Object, e As EventArgs) Handles chkSelTodas.CheckedChanged
        Try
            If chkSelTodas.Checked Then
                checkAllListBoxItens(lstSchema)
            Else
                unCheckAllListBoxItens(lstSchema)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Try
            lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btBackUp_Click(sender As Object, e As EventArgs) Handles btBackUp.Click
        Try
            ' mysqldump gets only the checked table names, so an empty selection is refused here.
            If lstSchema.CheckedItems.Count > 0 Then
                lBackupBD()
            Else
                MessageBox.Show("Você precisa selecionar pelo menos uma tabela!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmMySqlBackUp_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' This runs however the form was closed, including Escape and the window's close box.
            If Not vfrmOld Is Nothing Then vfrmOld.Enabled = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "Rotinas"

    Private Sub lClose()
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lBackupBD()
        Try
            'Verifica se existe mysqldump.exe na pasta
            If Not System.IO.File.Exists("mysqldump.exe") Then
                MessageBox.Show("O arquivo `mysqldump.exe` não foi encontrado na pasta do sistema." & vbNewLine & vbNewLine & _
                                "Sem esse arquivo é impossível realizar o back-up do banco de dados.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If openDialog.ShowDialog() <> DialogResult.OK Then
                Exit Sub
            End If

            ' A dialog that returns OK with no folder still aborts here.
            If openDialog.SelectedPath = String.Empty Then
                Exit Sub
            End If

            ' The file name is the upper-cased company name, a space, then an eight-digit date and
            ' a six-digit 24-hour time, e.g. "ACME 20240305 140709.sql".
            Dim vstrDirectorioSql As String = openDialog.SelectedPath & "\" & UCase(vstrNomeEmpresa) & " " & Format(Now, "yyyyMMdd HHmmss") & ".sql"
            ' The password is glued to -p with no space because mysqldump does not read a separate
            ' token after -p as the password. Each value is quoted by lArgumento.
            Dim vstrComandoBackup As String = "mysqldump.exe -h " & lArgumento(vMySqlHostName) & " -u " & lArgumento(vMySqlUserName) & " -p" & lArgumento(vMySqlPassWord) & " " & lArgumento(vMySqlDataBase) & " "

            Dim vintComando As Integer

            ' Table names follow the database name, one space apart, with no space after the last
            ' one.
            For vintComando = 0 To lstSchema.CheckedItems.Count - 1
                vstrComandoBackup = vstrComandoBackup & lArgumento(CStr(lstSchema.CheckedItems(vintComando)))
                If vintComando < lstSchema.CheckedItems.Count - 1 Then
                    vstrComandoBackup = vstrComandoBackup & " "
                End If
            Next vintComando

            ' --result-file makes mysqldump write the dump itself. The "mysqldump.exe " prefix
            ' built into this string is cut off with Substring below, so only the arguments are
            ' passed.
            vstrComandoBackup = vstrComandoBackup & " --result-file=" & Chr(34) & vstrDirectorioSql & Chr(34)

            ' WaitForExit blocks here until mysqldump exits, so the message below comes only after
            ' the process ends.
            Using vProcesso As Process = Process.Start(New ProcessStartInfo("mysqldump.exe", vstrComandoBackup.Substring("mysqldump.exe ".Length)) With {.WindowStyle = ProcessWindowStyle.Hidden})
                vProcesso.WaitForExit()
                ' A nonzero exit code counts as failure. Exit Sub inside Using still disposes the
                ' process.
                If vProcesso.ExitCode <> 0 Then
                    MessageBox.Show("Não foi possível realizar o back-up do banco de dados.", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End Using

            ' This is reached only when mysqldump exited with code 0.
            MessageBox.Show("Back-up realizado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception

        End Try
    End Sub

    'Coloca o valor entre aspas para que seja passado como um único argumento
    Private Function lArgumento(ByVal valor As String) As String
        ' Quotes one value by Windows command-line parsing rules. Backslashes are counted until
        ' the next non-backslash. Before a quote they are doubled plus one, so the quote stays
        ' literal. Before any other character they are kept as-is. At the end they are doubled so
        ' the closing quote is not escaped. Example: a\"b becomes "a\\\"b", and C:\d\ becomes
        ' "C:\d\\".
        Dim vstrArgumento As New System.Text.StringBuilder("""")
        Dim vintBarras As Integer = 0

        ' A Nothing value becomes an empty quoted argument "".
        For Each vchrCaractere As Char In If(valor, String.Empty)
            If vchrCaractere = "\"c Then
                vintBarras += 1
            ElseIf vchrCaractere = """"c Then
                vstrArgumento.Append("\"c, vintBarras * 2 + 1)
                vstrArgumento.Append(vchrCaractere)
                vintBarras = 0
            Else
                vstrArgumento.Append("\"c, vintBarras)
                vstrArgumento.Append(vchrCaractere)
                vintBarras = 0
            End If
        Next

        vstrArgumento.Append("\"c, vintBarras * 2)
        vstrArgumento.Append(""""c)
        Return vstrArgumento.ToString()
    End Function

    Private Sub lAtualizaListaSchemaMySql()
        Dim vMySql As New entidadeConsultaAlteracoes
        Dim vMySqlHnd As New repositorioConsultaAlteracoes
        Dim vDados As Object

        Try
            ' The list is cleared first so a reload does not duplicate entries.
            lstSchema.Items.Clear()

            ' An empty TABLE_NAME together with the schema selects the rows whose TABLE_NAME
            ' values fill the list.
            vMySql.TABLE_SCHEMA = vMySqlDataBase
            vMySql.TABLE_NAME = String.Empty
            vDados = vMySqlHnd.Select(vMySql)

            ' vDados is late-bound, so Count and the loop rely on whatever collection Select
            ' returns; a Nothing result throws here and lands in the catch.
            If vDados.Count > 0 Then
                For Each item As entidadeConsultaAlteracoes In vDados
                    lstSchema.Items.Add(item.TABLE_NAME)
                    ' The item just added is at Count - 1, so every table starts checked.
                    lstSchema.SetItemChecked(lstSchema.Items.Count - 1, True)
                Next
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

#End Region

End Class
