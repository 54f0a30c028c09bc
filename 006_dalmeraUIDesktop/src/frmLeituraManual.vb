' Sets up the manual meter-reading form: the load handler shows a wait cursor and disables input,
' hides five option panels, reads the billing month and thresholds from configuration into form
' fields, then fills the grid and combo boxes before turning input back on. The window's close
' button is switched off through its window class style. Enter in the cut-off checkbox is handed
' to TabEnter for keyboard navigation.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmLeituraManual
	Inherits System.Windows.Forms.Form

#Region "Código gerado pelo Windows Form Designer "
	''' <summary>
	''' Controls of the injected-energy panel (fmeTarifaBrancaGD) hold previous and current readings
	''' and kWh per tariff period (peak, intermediate, off-peak); the load handler starts that panel
	''' hidden and disabled.
	''' </summary>
	Public WithEvents chkLigados As System.Windows.Forms.CheckBox
	Friend WithEvents chkpercentual As System.Windows.Forms.CheckBox
	Friend WithEvents chkpercentualbaixo As System.Windows.Forms.CheckBox
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Public WithEvents chkLeituraZerada As System.Windows.Forms.CheckBox
	Public WithEvents chkAntMaiorAtual As System.Windows.Forms.CheckBox
	Friend WithEvents chkMicroGeracao As System.Windows.Forms.CheckBox
	Public WithEvents cmdFotoEvidencia As System.Windows.Forms.Button
	Public WithEvents _fmeAux_2 As System.Windows.Forms.Panel
	Public WithEvents _fmeAux_1 As System.Windows.Forms.Panel
	Public WithEvents lblSelecionarOcorrencia As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents chkBloqueadasFM As System.Windows.Forms.CheckBox
	Public WithEvents fmeTarifaBrancaGD As System.Windows.Forms.Panel
	Public WithEvents Panel2 As System.Windows.Forms.Panel
	Public WithEvents cmdFecharBrancaGD As System.Windows.Forms.Button
	Public WithEvents cmdOkBrancaGD As System.Windows.Forms.Button
	Public WithEvents txtResInjPonta As System.Windows.Forms.TextBox
	Public WithEvents txtkWhInjPonta As System.Windows.Forms.TextBox
	Public WithEvents txtLeitAtualInjPonta As System.Windows.Forms.TextBox
	Public WithEvents txtLeitAnterInjPonta As System.Windows.Forms.TextBox
	Public WithEvents txtLeitAnterInjIntermediario As System.Windows.Forms.TextBox
	Public WithEvents txtLeitAtualInjIntermediario As System.Windows.Forms.TextBox
	Public WithEvents txtResInjIntermediario As System.Windows.Forms.TextBox
	Public WithEvents txtkWhInjIntermediario As System.Windows.Forms.TextBox
	Public WithEvents txtLeitAnterInjForaPonta As System.Windows.Forms.TextBox
	Public WithEvents txtLeitAtualInjForaPonta As System.Windows.Forms.TextBox
	Public WithEvents txtResInjForaPonta As System.Windows.Forms.TextBox
	Public WithEvents txtkWhInjForaPonta As System.Windows.Forms.TextBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Label9 As System.Windows.Forms.Label
	Public WithEvents Label10 As System.Windows.Forms.Label
#End Region

	Protected Overrides ReadOnly Property CreateParams() As CreateParams
		Get
			Dim cp As CreateParams = MyBase.CreateParams
			' The flag is OR'ed in so the class styles the base form already set are kept.
			cp.ClassStyle = cp.ClassStyle Or &H200 'Disable Closing
			Return cp
		End Get
	End Property

	Private Sub FrmLeituraManual_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load


		Try

			' The form is made visible and DoEvents is run so the wait cursor and the status text
			' paint before the slow loading below starts.
			Visible = True
			Cursor = Cursors.WaitCursor
			Application.DoEvents()

			' Fields stay disabled until the end of the Try; on an exception the Catch re-enables
			' them and resets the cursor.
			Me.HabilitaCampo(False)
			Application.DoEvents()
			lblInfo.Text = " Aguarde buscando as informações"
			lblInfo.Refresh()
			With fmeOcorrencias
				.Visible = False
				.Enabled = False
			End With
			With fmeReverso
				.Visible = False
				.Enabled = False
			End With
			With fmeIrrigante
				.Visible = False
				.Enabled = False
			End With
			With fmeTarifaBranca
				.Visible = False
				.Enabled = False
			End With
			With fmeTarifaBrancaGD
				.Visible = False
				.Enabled = False
			End With

			'-- Desabilita a Barra de Progresso...
			BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, 1, "")
			' A config value of "-1" means no billing month is set; the next line then builds
			' "MM/yyyy" from gDtBcoDados, with the month zero-padded to two digits and the year to
			' four.
			istrMesAno = Trim(GetConfig("mes.ano.faturamento", , , ""))
			istrMesAno = IIf(istrMesAno = "-1", VB6.Format(Month(gDtBcoDados), "00") & "/" & VB6.Format(Year(gDtBcoDados), "0000"), istrMesAno)

			' The string "01/MM/yyyy" is converted to a date on assignment, so both pickers start
			' on the first day of the billing month. Text that does not convert throws and lands
			' in the Catch.
			dtpLeitura.Value = "01/" & istrMesAno
			dtpLeituraAnt.Value = "01/" & VB6.Format(dtpLeitura.Value.ToShortDateString, "MM/yyyy")
			' Configured as a whole percentage: 30 becomes 0.3. Non-numeric text makes CDbl throw,
			' so the rest of the setup is skipped.
			idblPercentual = CDbl(GetConfig("percentual.media", , , "")) / 100
			iblnMostrarCortado = IIf(GetConfig("caderno.leitura.cortado", , , "") = "S", True, False)

			MontarGrid()
			PreencheCombobox()
			' Index 1 is chosen for all three route combos, so index 0 is never the default. With
			' one item or none they stay unselected.
			If cmbRota.Items.Count > 1 Then
				cmbRota.SelectedIndex = 1
				cmbRotaIni.SelectedIndex = 1
				cmbRotaFim.SelectedIndex = 1
			End If
			' SelectedIndex 0 throws if a combo is empty; the Catch then reports the error.
			cmbOcorrencia.SelectedIndex = 0
			cmbOcorMedia.SelectedIndex = 0
			cmbDiaVenc.SelectedIndex = 0
			iblnConfirmaForaMedia = (GetConfig("leitura.confirma.foramedia", , , "") = "S")
			lblInfo.Text = ""
			lblInfo.Refresh()
			Cursor = Cursors.Default
			Me.HabilitaCampo(True)
			' The stored fraction is scaled back for display: 0.3 becomes "Acima dos 30%".
			chkpercentual.Text = "Acima dos " & (idblPercentual * 100) & "%"
			chkpercentualbaixo.Text = "Abaixo dos " & (idblPercentual * 100) & "%"
			chkLeituraZerada.Text = "Leitura Anterior ou" & vbCrLf & "Leitura Atual = 0"
		Catch ex As Exception
			' Restores the cursor and input even though setup failed, so the form stays usable
			' after the message.
			Cursor = Cursors.Default
			Me.HabilitaCampo(True)
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! " & vbCrLf & ex.Message, "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub chkCortados_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chkCortados.KeyPress
		' KeyAscii is set back into KeyChar after TabEnter. If it is then 0, the keystroke is
		' marked handled and never reaches the checkbox.
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			If KeyAscii = 13 Then
				Call TabEnter(KeyAscii, eventArgs)
			End If
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
End Class
