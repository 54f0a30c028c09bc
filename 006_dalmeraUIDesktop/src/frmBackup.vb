' Backs up the billing database to a .sql file by running mysqldump. On load, the form reads the
' billing month and the backup folder from configuration. If the folder is not set, it defaults to
' the application folder and saves that setting. FormataArquivo builds the file name in lblArquivo
' from the chosen month, and for a daily backup it also adds the date. The option handlers and
' cmdOK_Click call it, so the name stays current. cmdOK_Click runs the dump and writes the folder
' back to configuration.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmBackup
	Inherits System.Windows.Forms.Form
	Dim iblnAbreTempo As Boolean

	Private Sub frmBackup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		
		Try
			
			txtData.Text = VB6.Format(Date.Now, "dd/mm/yyyy")
			' Traz o ultimo mês aberto para faturamento
			Dim mes As String = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")
			' The setting's first two characters give the month and its last four the year; the
			' day is fixed at 01, so the picker lands on the first of that month.
			DTPMesAno.Value = VB6.Format("01/" & Strings.Left(mes, 2) & "/" & Strings.Right(mes, 4), "dd/mm/yyyy")
			' Traz o caminho para o backup
			Dim stdir As String = Trim(GetConfig("dir.backup", Nothing, Nothing, ""))
			' A value of "-1" and an empty value are both handled as "no folder". Each falls back
			' to the application folder with a trailing backslash and every backslash doubled,
			' which is the form the setting stores. It is then read back, so stdir holds what was
			' saved.
			If stdir = "-1" Then
				stdir = My.Application.Info.DirectoryPath
				stdir = stdir & IIf(Strings.Right(stdir, 1) = "\", "", "\")
				stdir = Replace(stdir, "\", "\\")
				SetConfig("dir.backup", "String", stdir, stdir, "Diretório para guardar os backups realizados antes do fechamento mensal", 0)
				stdir = Trim(GetConfig("dir.backup", Nothing, Nothing, ""))
			ElseIf Len(stdir) = 0 Then
				stdir = My.Application.Info.DirectoryPath
				stdir = stdir & IIf(Strings.Right(stdir, 1) = "\", "", "\")
				stdir = Replace(stdir, "\", "\\")
				SetConfig("dir.backup", "String", stdir, stdir, "Diretório para guardar os backups realizados antes do fechamento mensal", 0)
				stdir = Trim(GetConfig("dir.backup", Nothing, Nothing, ""))
			End If
			' Network status is checked before the collapse below. A stored share path such as
			' \\\\server\\share starts with two backslashes, but a stored local path does not.
			Dim blnRede As Boolean = (Strings.Left(stdir, 2) = "\\")
			' The longest runs are replaced first, so a run of four, three or two backslashes each
			' becomes one. The share example becomes \server\share, and the next line restores
			' \\server\share.
			stdir = Replace(stdir, "\\\\", "\")
			stdir = Replace(stdir, "\\\", "\")
			stdir = Replace(stdir, "\\", "\")
			' A network share path keeps its two leading backslashes.
			If blnRede AndAlso Strings.Left(stdir, 2) <> "\\" Then stdir = "\" & stdir
			
			txtDir.Text = stdir
			
			' The flag is true only while cmdOK_Click is running a backup.
			iblnAbreTempo = False
			FormataArquivo()
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			
		End Try
	End Sub
	
	Private Sub opbDiario_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbDiario.CheckedChanged
		Try
			' CheckedChanged fires for both the option being cleared and the one being set.
			' Testing Checked rebuilds the name once, for the newly chosen option.
			If eventSender.Checked Then
				FormataArquivo()
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub opbMensal_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbMensal.CheckedChanged
		Try
			If eventSender.Checked Then
				FormataArquivo()
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub cmdSalvarArq_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvarArq.Click
		Try
			With cmdSalvarArq
				' This form is recorded in vfrmOld and disabled before frmDir is shown modally
				' with intTipo 0.
				vfrmOld = Me
				'Properties - EXECUCAO
				vfrmOld.Enabled = False
				frmDir.intTipo = 0
				frmDir.ShowDialog()
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Try
			Err.Clear()
			
			Dim stNomeArq_local As String
			Dim stDir_local As String
			Dim stMes As String
			Dim stBanco As String
			Dim stNomeArq As String
			
			iblnAbreTempo = True
			
			txtInicio.Text = VB6.Format(TimeOfDay, "hh:mm:ss")
			txtInicio.Refresh()
			
			stDir_local = txtDir.Text
			' A trailing separator is needed so that the file name appends directly to the folder.
			If Strings.Right(stDir_local, 1) <> "\" Then stDir_local = stDir_local & "\"
			
			lblInfo.Text = "  Backup em andamento, aguarde...."
			lblInfo.Refresh()
			stMes = VB6.Format(DTPMesAno.Value.Year, "0000") & VB6.Format(DTPMesAno.Value.Month, "00")
			' The name is rebuilt from the current month and option before it is read. Trim drops
			' the leading space that FormataArquivo adds.
			FormataArquivo()
			stNomeArq_local = Trim(lblArquivo.Text)
			
			' The result file path is quoted so folders with spaces stay one argument. -R also
			' dumps stored routines. The password (setting p_backup) goes to mysqldump through
			' MYSQL_PWD, which the started process inherits, not on its command line.
			Environment.SetEnvironmentVariable("MYSQL_PWD", System.Configuration.ConfigurationManager.AppSettings("p_backup"))
			stBanco = My.Application.Info.DirectoryPath & "\mysqldump.exe --host=" & System.Configuration.ConfigurationManager.AppSettings("server_fat") & " --user=backup_user -R --skip-lock-tables " & System.Configuration.ConfigurationManager.AppSettings("table_fat") & " --result-file=""" & stDir_local & stNomeArq_local & ".sql"" "
			ExecuteCmd(stBanco)
			' After ExecuteCmd returns, the password variable is cleared so processes started
			' later do not inherit it.
			Environment.SetEnvironmentVariable("MYSQL_PWD", Nothing)
			' Backslashes are doubled back into the stored form before saving.
			stDir_local = Replace(stDir_local, "\", "\\")
			SetConfig("dir.backup", "String", stDir_local, stDir_local, "Diretório para guardar os backups realizados antes do fechamento mensal", 0)
			lblInfo.Text = "  Backup realizado com sucesso..."
			lblInfo.Refresh()
			txtFim.Text = VB6.Format(TimeOfDay, "hh:mm:ss")
			txtFim.Refresh()
			
			iblnAbreTempo = False
			
			' DoEvents lets pending window messages run so the status and times repaint between
			' steps.
			System.Windows.Forms.Application.DoEvents()
			
			lblInfo.Text = "  Pronto!!!!"
			lblInfo.Refresh()
			
			System.Windows.Forms.Application.DoEvents()
			' The folder is saved again, this time from txtDir.Text as typed, without the
			' backslash appended above.
			SetConfig("dir.backup", "String", Replace(txtDir.Text, "\", "\\"), Replace(txtDir.Text, "\", "\\"), "Diretório para guardar os backups realizados antes do fechamento mensal", 0)
		Catch ex As Exception
			' Any failure in the steps above ends here with only a generic message; the exception
			' details are not shown.
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Try
			lClose()
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Exceptions from Close are swallowed here, so closing never reaches the generic error box.
	''' </summary>
	Private Sub lClose()
		Try
			Me.Close()
		Catch ex As Exception
			
		End Try
	End Sub
	
	
	
	''' <summary>
	''' The monthly name is " FatWin" followed by a four-digit year and a two-digit month. The daily
	''' name adds "_" and the txtData date as yyyymmdd. On an error the label keeps its previous
	''' text.
	''' </summary>
	Private Sub FormataArquivo()
		Try
			If opbMensal.Checked = True Then
				lblArquivo.Text = " FatWin" & VB6.Format(DTPMesAno.Value.Year, "0000") & VB6.Format(DTPMesAno.Value.Month, "00")
			Else
				lblArquivo.Text = " FatWin" & VB6.Format(DTPMesAno.Value.Year, "0000") & VB6.Format(DTPMesAno.Value.Month, "00") & "_" & VB6.Format(txtData.Text, "yyyymmdd")
			End If
		Catch ex As Exception
			
			
		End Try
	End Sub
	
End Class
