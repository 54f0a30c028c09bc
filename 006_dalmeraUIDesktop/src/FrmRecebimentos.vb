' Windows form that collects report filters (start and end dates, an option, a bank and
' checkboxes) and either prints the report or runs an adjustment with the same filters. Load fills
' the defaults and, when the shared sRelatorio value is "Em Aberto", switches to a single
' month/year input. The print and adjustment handlers pass the filters on to routines outside the
' form. Closing the form drops its temporary tables.
Partial Friend Class FrmRecebimentos
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region 

#Region "'Recebimento: Variáveis de interface:'"

#End Region

	Private Sub FrmRecebimentos_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try

			cmbOpcao.SelectedIndex = 0

			dtpIni.Value = DateTime.Now
			' The end date is the last day of the start date's month, built as a day/month/year
			' string; for example, UltimoDiaMes returning 30 for month 4 gives "30/4/" followed by
			' the year.
			dtpFim.Value = CStr(UltimoDiaMes(dtpIni.Value.Month, dtpIni.Value.Year)) & "/" & dtpIni.Value.Month & "/" & dtpIni.Value.Year

			Call NomeArquivo()

			' The billing month/year comes from configuration, and falls back to the current month
			' as "MM/yyyy" when the setting is empty.
			sAnoMesFat = GetConfig("mes.ano.faturamento")
			If sAnoMesFat = "" Then
				sAnoMesFat = Format(DateTime.Now, "MM/yyyy")
			End If

			' In "Em Aberto" mode only the start picker stays visible, showing month and year, so
			' the end date, option and reserve checkbox keep their load-time values.
			If sRelatorio = "Em Aberto" Then
				Me.Text = "Consumidores em Aberto no Encerramento Cart(9.6)"
				_lblAux_0.Text = "Mês Ano Base"
				dtpIni.CustomFormat = "MM/yyyy"
				chkReserva.Visible = False
				dtpFim.Visible = False
				cmbOpcao.Visible = False
				Me._lblAux_2.Visible = False
				Me._lblAux_1.Visible = False
			End If

			Call sCarregaBanco()
			' Selecting index 0 needs sCarregaBanco to have added at least one bank; on an empty
			' list the setter throws and the generic error below is shown.
			cmbbancos.SelectedIndex = 0
			sCriaTabelaAuxiliar()
		Catch ex As System.Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

		End Try
	End Sub

	Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click
		Try


			Call lPrint()
		Catch ex As System.Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

		End Try
	End Sub


	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Try

			Call lClose()
		Catch ex As System.Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

		End Try
	End Sub

	Private Sub FrmRecebimentos_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			' Esc reuses the close button's handler, and Enter is passed to TabEnter.
			If KeyAscii = 27 Then
				Call cmdFechar_Click(cmdFechar, New System.EventArgs())
			ElseIf KeyAscii = 13 Then
				Call TabEnter(KeyAscii, eventArgs)
			End If
			eventArgs.KeyChar = Chr(KeyAscii)
			' A key code that ends as 0, for example after TabEnter, is marked handled so the
			' control never receives it.
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
		Catch ex As System.Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmRecebimentos_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

		End Try
	End Sub

	Private Sub FrmRecebimentos_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Try
			' istrTabela gets a placeholder name when it is Nothing, so the cleanup call always
			' sees a non-Nothing value.
			If IsNothing(istrTabela) Then
				istrTabela = "Semtabela"
			End If

			Call ApagaTabelasTemporarias()

			Dim tabela As String = ""
			' IF EXISTS lets the drop succeed even when the table was never created, and the same
			' query object is reused for each statement.
			tabela = "DROP TABLE IF EXISTS `Temp_Diferenca`"
			objAtualizaBancoDados.QUERY_NAME = tabela
			repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

			' Apaga a tabela temporaria
			tabela = ""
			tabela = "DROP TABLE IF EXISTS `Temp_Codigos`"
			objAtualizaBancoDados.QUERY_NAME = tabela
			repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

		Catch ex As System.Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmRecebimentos_FormClosed" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

		End Try
	End Sub

	Private Sub lClose()
		Try

			' Any error raised while closing is swallowed.
			Me.Close()
		Catch ex As System.Exception

		End Try
	End Sub

	''' <summary>
	''' Enables or disables the date pickers, the option, the reserve checkbox and both buttons
	''' together.
	''' </summary>
	Private Sub LigDes(ByVal ablnMode As Boolean)
		Try
			dtpIni.Enabled = ablnMode
			dtpFim.Enabled = ablnMode
			cmbOpcao.Enabled = ablnMode
			cmdImprimir.Enabled = ablnMode
			cmdFechar.Enabled = ablnMode
			chkReserva.Enabled = ablnMode
		Catch ex As System.Exception

		End Try
	End Sub

	Private Sub cmdAjuste_Click(sender As Object, e As EventArgs) Handles cmdAjuste.Click

		Dim x As Integer
		Dim sAnoC As Integer = 2020

		If MessageBox.Show("Os ajustes serão feitos conforme filtro selecionado, deseja continuar com essa operação ?", "Aviso", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
			' The loop body runs exactly once, raising sAnoC from 2020 to 2021 before it is passed
			' as the last argument.
			For x = 1 To 1
				sAnoC += 1
				' The progress bar is set with 130 before the adjustment and reset with 0 after
				' it.
				Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 130)
				Call RelatorioPaisagemMontaTabelaRecebimentos_AJUSTE(cmbOpcao.SelectedIndex, istrTabela, ProgressBar, lblInfo, lblPerc, Nothing, Nothing, False, 0, 0, 0, 0, 0, 0, 0, 0, 0, "LDCI", 0, dtpIni.Value, dtpFim.Value, chkReserva.CheckState = CheckState.Checked, chkSomenteMiicrogeradoras.CheckState = CheckState.Checked, opbSomenteMGSefaz.Checked, opbSomenteMGNaoSefaz.Checked, sRelatorio, sAnoC)
				Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0)
			Next x

			MessageBox.Show("Pronto !")
		End If

	End Sub

End Class
