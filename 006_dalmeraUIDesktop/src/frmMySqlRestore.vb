' Restores a MySQL database from a user-chosen .sql file by starting mysql.exe and streaming the
' file into its standard input. The browse button fills the path box and enables the restore
' button only for a non-blank path. The restore button then runs lRestoreBase, which builds the
' command line from vMySqlHostName, vMySqlUserName, vMySqlPassWord and vMySqlDataBase, each quoted
' by lQuoteArgument. Escape closes the form, and closing re-enables vfrmOld.
Imports System.IO
Imports System.Text.RegularExpressions


Public Class frmMySqlRestore

	' ****** Form: frmMySqlRestore ****** '
#Region "FORM - EVENTS"

	'Form Load
	Private Sub frmMySqlRestore_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		Try
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	'Control's Events
	Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
		Try
			lClose()
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub btProcurarArquivo_Click(sender As Object, e As EventArgs) Handles btProcurarArquivo.Click
		Try
			Me.openDialogSql.ShowDialog(Me)

			Me.txtArquivoSql.Text = Me.openDialogSql.FileName

			' A blank path keeps restoring disabled; lRestoreBase still checks that the file
			' exists, since it may vanish after selection.
			If Me.txtArquivoSql.Text.Trim.Length = 0 Then
				Me.btRestaurar.Enabled = False
			Else
				Me.btRestaurar.Enabled = True
			End If

		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub btRestaurar_Click(sender As Object, e As EventArgs) Handles btRestaurar.Click
		Try
			lRestoreBase()
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	'Keyboard's Events
	Private Sub frmMySqlRestore_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
		Try
			If e.Control Then
				Select Case e.KeyCode
				End Select
			Else
				Select Case e.KeyCode
					Case Keys.Escape
						' Suppressing the key stops Escape from also reaching the focused control
						' before the close runs.
						e.SuppressKeyPress = True
						btFechar.PerformClick()
					Case Else
						'None
				End Select
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

#End Region
	' ****** END FORM ****** '

	' ****** Form Events ****** '
#Region "FORM - LOAD's"

	Private Sub frmMySqlRestore_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
		Try
			' Re-enables vfrmOld when this form closes, whether by the close button, Escape or the
			' window frame.
			If vfrmOld IsNot Nothing Then vfrmOld.Enabled = True
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

#End Region
	' ****** End Form Events ****** '

	' ****** Form Auxiliar's ****** '
#Region "FORM - FORM'S"

	Private Sub lClose()
		Try
			Me.Close()
		Catch ex As Exception

		End Try
	End Sub

	Private Sub lRestoreBase()
		Try
			If Not File.Exists(Me.txtArquivoSql.Text) Then
				MessageBox.Show("O arquivo selecionado não pode ser lido." & vbCrLf & vbCrLf & "Verifique se o arquivo foi excluído ou se está em uso por outro aplicativo.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Else
				Dim restoreInfo As New ProcessStartInfo("mysql.exe")

				' The password follows -p with no space because mysql requires it attached; every
				' value goes through lQuoteArgument so spaces or quotes stay inside one argument.
				restoreInfo.Arguments = "-h " & lQuoteArgument(vMySqlHostName) & " -u " & lQuoteArgument(vMySqlUserName) & " -p" & lQuoteArgument(vMySqlPassWord) & " " & lQuoteArgument(vMySqlDataBase)
				restoreInfo.UseShellExecute = False
				restoreInfo.CreateNoWindow = True
				' Only standard input is redirected; the file is piped into it instead of being
				' passed as a command-line argument.
				restoreInfo.RedirectStandardInput = True

				Using restoreProcess As Process = Process.Start(restoreInfo)
					Using sqlStream As FileStream = File.OpenRead(Me.txtArquivoSql.Text)
						sqlStream.CopyTo(restoreProcess.StandardInput.BaseStream)
					End Using
					' Closing stdin signals end of input to mysql; without it mysql keeps waiting
					' for more input and WaitForExit never returns.
					restoreProcess.StandardInput.Close()
					restoreProcess.WaitForExit()
					' A nonzero exit code is turned into an exception so the catch below shows it,
					' and the success message is skipped.
					If restoreProcess.ExitCode <> 0 Then
						Throw New InvalidOperationException("O mysql terminou com o código " & restoreProcess.ExitCode.ToString() & ".")
					End If
				End Using
				MessageBox.Show("Back-Up restaurado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
			End If
		Catch ex As Exception
			MessageBox.Show("Não foi possível restaurar o Back-Up." & vbCrLf & vbCrLf & ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Function lQuoteArgument(ByVal value As String) As String
		Dim escaped As String = If(value, String.Empty)

		' Each quote gets a backslash, and any backslashes before it are doubled so they stay
		' literal; for example ab"c becomes ab\"c.
		escaped = Regex.Replace(escaped, "(\\*)""", "$1$1\""")
		' Trailing backslashes are doubled because the closing quote follows them; for example x\
		' becomes "x\\", which parses back to x\.
		escaped = Regex.Replace(escaped, "(\\+)$", "$1$1")
		Return """" & escaped & """"
	End Function

#End Region
	' ****** End Form Auxiliar's ****** '

End Class
