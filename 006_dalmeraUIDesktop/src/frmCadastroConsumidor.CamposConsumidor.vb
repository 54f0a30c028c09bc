' Loads the consumer registration form and tidies or checks each field's text as the user leaves
' it. The load handler sets the test-period dates to the current month and reads the edit-mode
' setting. It then fills and configures the controls and, only in mode "C", turns on the creation,
' deletion, save and history flags. Leave handlers rewrite text in place: uppercase, zero padding,
' postal code, phone and CPF formatting, and the two time fields. Meter fields go to
' VerificaMedidor with a type letter. Every handler catches its own exceptions and shows a message
' box, so nothing propagates to the caller.
Imports BarcodeLib
Imports dalmera.Domain
Imports dalmera.Domain.Extensions
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmCadastroConsumidor
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Declared WithEvents so that Handles clauses elsewhere in the partial class can attach to
	''' these controls' events.
	''' </summary>
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents txtUCID As System.Windows.Forms.TextBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents txtSeqU As System.Windows.Forms.TextBox
	Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents txtConst As System.Windows.Forms.TextBox

	Private Sub FrmCadConsumidor_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
            ' Converting today's short date string back to DateTime drops the time of day, so the
            ' start picker holds midnight of the current date.
            dtpPTesteMesAnoIni.Value = Convert.ToDateTime(DateTime.Now.ToShortDateString)
            ' The end date is built as text, "day/MM/yyyy", from the day number UltimoDiaMes
            ' returns for the start month and year. For example, a return of 30 for a June 2024
            ' start gives "30/06/2024". CDate parses it with the current culture, so the day-first
            ' order must match that culture.
            dtpPTesteMesAnoFim.Value = CDate(CStr(UltimoDiaMes(dtpPTesteMesAnoIni.Value.Month, dtpPTesteMesAnoIni.Value.Year)) & "/" & VB6.Format(dtpPTesteMesAnoIni.Value, "MM/yyyy"))

            ' Group A controls start disabled; Group B is selected further down.
            Me.FrameGrupoAB.Enabled = False

            ' Read once per load. Only the value "C" is tested below; any other value leaves those
            ' permission flags as they were.
            Me.smodoAlteracao = CStr(GetConfig("modo.alteracao.cad.consumidor", Nothing, Nothing, ""))

            ' Order matters: the combo boxes are filled before the main bank is selected, and
            ' field protection and tab positions are set before the parameter and reading fields
            ' are defined.
            PreencheCombobox()
            SelecionaBancoPrincipal()
            ProtegeCampos(False, True)
            TabConsum.SelectedIndex = 0
            TabUnidCons.SelectedIndex = 0
            vLocaliza = "U"

            opbGrupoB.Checked = True
            Dim sDefinir As String = ""
            LigDesBotoes(sDefinir)

            'Ajusta os campos p/ ficarem como parametro 
            DefineCamposParametros()

            DefineCamposLeiturasGrupoB()
            DefineCamposLeiturasGrupoA()

            ' The unit save flag is set in every mode, unlike the flags below, which change only
            ' in mode "C".
            vUsuarioUnidadeConsumidoraSalvar = True

            If Me.smodoAlteracao = "C" Then
                vUsuarioConsumidorCriarNovo = True
                vUsuarioUnidadeConsumidoraCriarNovo = True
                vUsuarioUnidadeConsumidoraExcluir = True
                vUsuarioConsumidorSalvar = True
                vUsuarioAtendimentoComercialSalvar = True
                vUsuarioUnidadeConsumidoraHistorico = True
            End If

		Catch ex As Exception
			' Inside a Catch block VB sets the Err object from the caught exception, so
			' Err.Description carries its message. Every handler in this form reports errors this
			' way, with its own routine name.
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmCadConsumidor_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub txtAgrupaConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAgrupaConta.Leave
		Try
			' VB6.Format pads numeric text to six digits, so "42" becomes "000042". Longer numbers
			' are not truncated: "1234567" stays seven digits.
			Me.txtAgrupaConta.Text = VB6.Format(Me.txtAgrupaConta.Text, "000000")
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtAgrupaConta_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub txtAgrupaLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAgrupaLivro.Leave
		Try
			' Two-digit padding: "5" becomes "05".
			Me.txtAgrupaLivro.Text = VB6.Format(Me.txtAgrupaLivro.Text, "00")
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtAgrupaLivro_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub txtAgrupaZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAgrupaZona.Leave
		Try
			' Three-digit padding: "7" becomes "007".
			Me.txtAgrupaZona.Text = VB6.Format(Me.txtAgrupaZona.Text, "000")
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtAgrupaZona_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub txtCdCnae_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCdCnae.Leave
		Try
			' Runs on every leave, even when the code is blank, passing 0 together with the typed
			' text.
			SetaCnae(0, Me.txtCdCnae.Text)
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtCdCnae_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub txtDtCadastroC_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDtCadastroC.Leave
		Try
			' The extra parentheses pass the text as an expression, so even a ByRef parameter
			' cannot change the box directly. Only ValidaData's return value is written back.
			Me.txtDtCadastroC.Text = ValidaData((Me.txtDtCadastroC.Text))
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDtCadastroC_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub txtDtCadastroC_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtDtCadastroC.MouseUp
		' Integer division maps WinForms flags onto VB6 codes: the left button (&H100000) gives 1,
		' and Shift alone (&H10000) gives 1. Shift with Ctrl gives &H30000, which divides to 3, so
		' the test below fails.
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
		Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
		Try
			' Shift plus a left click unlocks the read-only date field. Nothing in this handler
			' locks it again.
			If Shift = 1 And Button = 1 Then
				Me.txtDtCadastroC.ReadOnly = False
			End If

		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDtCadastroC_MouseUp", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' On entry the colon is removed and input is limited to four digits (HHMM). MaxLength does not
	''' cut text that is already there.
	''' </summary>
	Private Sub txtIrr_hr_fim_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIrr_hr_fim.Enter
		Try
			With Me.txtIrr_hr_fim
				.Text = Replace(.Text, ":", "")
				.MaxLength = 4
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtIrr_hr_fim_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' The limit returns to five characters so the formatted "HH:MM" fits.
	''' </summary>
	Private Sub txtIrr_hr_fim_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIrr_hr_fim.Leave
		Try
			With Me.txtIrr_hr_fim
				.MaxLength = 5
				' A blank field becomes "00:00", which the check below rejects, so leaving this
				' field empty always shows the message.
				If .Text = "" Then
					.Text = "00:00"
				End If
				.Text = Replace(.Text, ":", "")
				' Two digits are read as hours: "08" becomes "0800" and then "08:00".
				If Len(.Text) = 2 Then
					.Text = .Text & "00"
				End If
				' Three digits get a trailing zero, not a leading one. "930" becomes "9300" and
				' then "93:00", which the hour check rejects.
				If Len(.Text) = 3 Then
					.Text = .Text & "0"
				End If
				' Format places the colon before the last two digits: "0830" becomes "08:30", and
				' a single digit "8" becomes "00:08".
				.Text = VB6.Format(.Text, "00:00")
				' The hour and minute substrings are compared with numbers through late-bound
				' conversion. Hour 24 passes only as "24:00", and "00:00" always fails. The text
				' is kept as it is and focus goes back to the field.
				If Mid(.Text, 1, 2) > 24 Or (Mid(.Text, 1, 2) = 24 And Mid(.Text, 4, 2) > 0) Or Mid(.Text, 4, 2) > 59 Or .Text = "00:00" Then
					MessageBox.Show("Hora inválida. ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
					' On an invalid time the text is not cleared; the user is sent back to correct
					' it.
					.Focus()
				End If
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtIrr_hr_fim_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' Same entry behaviour as txtIrr_hr_fim_Enter: the colon is removed and the limit is four
	''' digits.
	''' </summary>
	Private Sub txtIrr_hr_ini_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIrr_hr_ini.Enter
		Try
			With Me.txtIrr_hr_ini
				.Text = Replace(.Text, ":", "")
				.MaxLength = 4
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtIrr_hr_ini_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub txtIrr_hr_ini_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIrr_hr_ini.Leave
		Try
			With Me.txtIrr_hr_ini
				' Same rules as txtIrr_hr_fim_Leave: the limit goes back to 5, blank becomes
				' "00:00" and is rejected, 2 digits get "00" added, 3 digits get "0" added, hour
				' 24 passes only as "24:00".
				.MaxLength = 5
				If .Text = "" Then
					.Text = "00:00"
				End If
				.Text = Replace(.Text, ":", "")
				If Len(.Text) = 2 Then
					.Text = .Text & "00"
				End If
				If Len(.Text) = 3 Then
					.Text = .Text & "0"
				End If
				.Text = VB6.Format(.Text, "00:00")
				' For example, "24:30" fails on the minute part after 24, "12:75" fails the
				' 59-minute limit, and "24:00" passes.
				If Mid(.Text, 1, 2) > 24 Or (Mid(.Text, 1, 2) = 24 And Mid(.Text, 4, 2) > 0) Or Mid(.Text, 4, 2) > 59 Or .Text = "00:00" Then
					MessageBox.Show("Hora inválida. ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
					.Focus()
				End If
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtIrr_hr_ini_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Blank or space-only text skips the meter check. The letter passed to VerificaMedidor differs
	''' per field: "R" here, "C" for kWh, "D" for kW.
	''' </summary>
	Private Sub txtMedkVArhU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMedkVArhU.Leave
		Try
			If Len(Trim(txtMedkVArhU.Text)) > 0 Then
				VerificaMedidor(Trim(txtMedkVArhU.Text), "R")
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtMedkVArhU_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Checked with type "C". txtNumU_Leave uses the same letter, so both fields go through the
	''' same check.
	''' </summary>
	Private Sub txtMedkWhU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMedkWhU.Leave
		Try
			If Len(Trim(txtMedkWhU.Text)) > 0 Then
				VerificaMedidor(Trim(txtMedkWhU.Text), "C")
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtMedkWhU_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Checked with type "D".
	''' </summary>
	Private Sub txtMedkWU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMedkWU.Leave
		Try
			If Len(Trim(txtMedkWU.Text)) > 0 Then
				VerificaMedidor(Trim(txtMedkWU.Text), "D")
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtMedkWU_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' The consumer name is uppercased and, when the unit name is blank or only spaces, copied into
	''' it cut to 85 characters. An existing unit name is never overwritten.
	''' </summary>
	Private Sub txtNomeC_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNomeC.Leave
		Try
			Me.txtNomeC.Text = UCase(Me.txtNomeC.Text)
			If Len(Trim(Me.txtNomeU.Text)) < 1 Then
				Me.txtNomeU.Text = Strings.Left(Me.txtNomeC.Text, 85)
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtNomeC_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub txtNomeU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNomeU.Leave
		Try
			Me.txtNomeU.Text = UCase(Me.txtNomeU.Text)
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtNomeU_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
    ''' <summary>
    ''' Address and note fields on this tab are simply forced to uppercase on leave. This handler
    ''' does nothing else.
    ''' </summary>
    Private Sub txtNumeroC_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNumeroC.Leave
        Try
            Me.txtNumeroC.Text = UCase(Me.txtNumeroC.Text)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtNumeroC_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtComplementC_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtComplementC.Leave
        Try
            Me.txtComplementC.Text = UCase(Me.txtComplementC.Text)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtComplementC_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same "C" meter check as txtMedkWhU_Leave, and is skipped for blank text.
    ''' </summary>
    Private Sub txtNumU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNumU.Leave
		Try
            If Len(Trim(txtNumU.Text)) > 0 Then
                VerificaMedidor(Trim(txtNumU.Text), "C")
            End If

        Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtNumU_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub txtObsCons_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtObsCons.Leave
		Try
			Me.txtObsCons.Text = UCase(Me.txtObsCons.Text)
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtObsCons_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub txtQuadraC_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtQuadraC.Leave
		Try
			Me.txtQuadraC.Text = UCase(Me.txtQuadraC.Text)
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtQuadraC_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub txtLoteC_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLoteC.Leave
		Try
			Me.txtLoteC.Text = UCase(Me.txtLoteC.Text)
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLoteC_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub txtCepC_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCepC.Leave
		Try
			' Whatever FormataCep returns replaces the typed text.
			Me.txtCepC.Text = FormataCep(Me.txtCepC.Text)
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtCepC_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub txtTelefoneC_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTelefoneC.Leave
		Try
			' Phone and fax both go through FormataTel, and its result replaces the text.
			Me.txtTelefoneC.Text = FormataTel(Me.txtTelefoneC.Text)
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtTelefoneC_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub txtFaxC_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFaxC.Leave
		Try
			Me.txtFaxC.Text = FormataTel(Me.txtFaxC.Text)
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtFaxC_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub txtCpfC_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCpfC.Leave
		Try
			Dim sCpf As String

			' Str_Retira is given the characters period, hyphen, slash and space with an empty
			' replacement. The result is cut to its first 11 characters before validation.
			sCpf = Strings.Left(Str_Retira(Me.txtCpfC.Text, ".-/ ", ""), 11)

			' Only a valid CPF is rewritten in formatted form. An invalid one keeps the typed text
			' and shows a message, and unlike the time fields, focus is not sent back. A blank
			' field also goes through ValidaCPF.
			If ValidaCPF(sCpf) = True Then
				Me.txtCpfC.Text = FormataCPF(sCpf)
			Else
				MessageBox.Show("Cpf Inválido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
			End If

		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtCpfC_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

End Class
