' Tidies the consumer form's personal, contact and unit fields as focus leaves each box. Name,
' address and other free-text boxes are raised to upper case. Six date boxes pass through
' ValidaData, phones through FormataTel, postal codes through FormataCep, and three numeric codes
' are zero-padded with VB6.Format. CPF and CNPJ boxes are stripped of separators, checked, and
' only re-masked when the check passes. Each handler wraps its work in Try/Catch and reports an
' exception in a message box that names the routine; only the trial-period check box reaches
' beyond its own control, by emptying two demand boxes.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.SharedClass

Partial Friend Class frmCadastroConsumidor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Leave fires on every departure of focus, whether or not the text changed, so the handler may
    ''' run many times on one value; upper-casing text that is already upper case leaves it as it
    ''' is.
    ''' </summary>
    Private Sub txtConjuge_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConjuge.Leave
        Try
            ' UCase follows the current culture's casing rules. Accented letters keep their accent
            ' when raised, so "ç" becomes "Ç".
            txtConjuge.Text = UCase(txtConjuge.Text)
        Catch exError As Exception
            ' Inside a Catch block the VB Err object holds the caught exception, so
            ' Err.Description matches exError.Message. The vbNullString at the end adds nothing to
            ' the text. The error is reported and the field keeps its previous text.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConjuge_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as txtConjuge_Leave. The new text is assigned only after UCase returns, so an
    ''' exception leaves the box as typed.
    ''' </summary>
    Private Sub txtNomePaiC_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNomePaiC.Leave
        Try
            ' An empty box gives an empty string from UCase, so a blank field stays blank and is
            ' not flagged.
            txtNomePaiC.Text = UCase(txtNomePaiC.Text)
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtNomePaiC_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Upper-cased like the other name boxes in this file, so the text written back never depends
    ''' on how the user typed the case.
    ''' </summary>
    Private Sub txtNomeMaeC_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNomeMaeC.Leave
        Try
            txtNomeMaeC.Text = UCase(txtNomeMaeC.Text)
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtNomeMaeC_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Six date boxes in this file call ValidaData, so they all share one rule for accepted input.
    ''' A change to that function changes every one of them at once.
    ''' </summary>
    Private Sub txtDtNasctoC_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDtNasctoC.Leave
        Try
            ' The text returned by ValidaData replaces the entry as it is, so whatever that
            ' function returns for a bad date is what the field shows.
            txtDtNasctoC.Text = ValidaData(txtDtNasctoC.Text)
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDtNasctoC_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Three phone boxes call FormataTel: txtCelC, txtTelContatoC and txtFoneU. They therefore end
    ''' in one layout.
    ''' </summary>
    Private Sub txtCelC_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCelC.Leave
        Try
            ' This runs on every exit from the field, including one where nothing changed.
            ' FormataTel is therefore fed its own earlier output and must return it unchanged.
            txtCelC.Text = FormataTel(txtCelC.Text)
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtCelC_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Leave cannot cancel the move of focus, so when the check fails the user has already left the
    ''' box. The typed text stays in place, and nothing in this handler stops it from being kept.
    ''' </summary>
    Private Sub txtCgcC_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCgcC.Leave
        Try
            ' The separators ".-/ " and spaces are removed before the 14-character cut. A masked
            ' entry such as "12.345.678/0001-00" therefore reaches ValidaCNPJ as "12345678000100".
            ' Characters past the fourteenth are dropped without notice. Leave fires every time
            ' focus departs, so the stripping also lets this handler run safely on text it already
            ' formatted.
            Dim cgc As String = Strings.Left(Str_Retira(txtCgcC.Text, ".-/ ", ""), 14)
            ' ValidaCNPJ sees the stripped, cut text, not what the user typed. Any separators that
            ' Str_Retira is not given stay in cgc and take part in the check.
            If ValidaCNPJ(cgc) Then
                ' The mask is rebuilt from cgc, not from the original entry. "12345678000100" and
                ' "12.345.678/0001-00" therefore end as the same text when valid.
                txtCgcC.Text = FormataCNPJ(cgc)
            Else
                ' An Information icon is used here rather than the error icon used in the Catch
                ' block. The box keeps the user's entry so it can be corrected.
                MessageBox.Show("C.N.P.J. Inválido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtCgcC_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtInscC_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtInscC.Leave
        Try
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtInscC_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Contact name is upper-cased like the other name boxes, so "maria" is written back as
    ''' "MARIA".
    ''' </summary>
    Private Sub txtNomeContatoC_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNomeContatoC.Leave
        Try
            txtNomeContatoC.Text = UCase(txtNomeContatoC.Text)
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtNomeContatoC_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Second of the three FormataTel boxes. Its result replaces the text even when nothing was
    ''' typed, so FormataTel's answer for an empty string is what the box shows.
    ''' </summary>
    Private Sub txtTelContatoC_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTelContatoC.Leave
        Try
            txtTelContatoC.Text = FormataTel(txtTelContatoC.Text)
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtTelContatoC_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtZonaU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZonaU.Leave
        Try
            ' VB6.Format pads numeric text with leading zeros to at least three digits, so "7"
            ' becomes "007". A mask of zeros widens but never cuts, so "1234" stays "1234".
            txtZonaU.Text = VB6.Format(txtZonaU.Text, "000")
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZonaU_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The three padded boxes use widths of three, two and six digits. Each mask affects only the
    ''' box it is applied to.
    ''' </summary>
    Private Sub txtLivroU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivroU.Leave
        Try
            ' Two-digit pad, so "3" becomes "03".
            txtLivroU.Text = VB6.Format(txtLivroU.Text, "00")
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivroU_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Six digits is the widest pad here. "12" becomes "000012", and a seven-digit entry keeps all
    ''' seven.
    ''' </summary>
    Private Sub txtContaU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtContaU.Leave
        Try
            ' Six-digit pad, so "1234" becomes "001234".
            txtContaU.Text = VB6.Format(txtContaU.Text, "000000")
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtContaU_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtRotaU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRotaU.Leave
        Try
            txtRotaU.Text = txtRotaU.Text
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtRotaU_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtUnidIDU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtUnidIDU.Leave
        Try
            txtUnidIDU.Text = txtUnidIDU.Text
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtUnidIDU_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Date boxes on the unit side use the same call as txtDtNasctoC_Leave. A bad date is therefore
    ''' shown in whatever form ValidaData returns.
    ''' </summary>
    Private Sub txtDataLigacaoU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDataLigacaoU.Leave
        Try
            txtDataLigacaoU.Text = ValidaData(txtDataLigacaoU.Text)
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDataLigacaoU_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtDataEntradaU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDataEntradaU.Leave
        Try
            txtDataEntradaU.Text = ValidaData(txtDataEntradaU.Text)
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDataEntradaU_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' UCase also reaches letter suffixes in number boxes, so "12a" becomes "12A".
    ''' </summary>
    Private Sub txtNumeroU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNumeroU.Leave
        Try
            txtNumeroU.Text = UCase(txtNumeroU.Text)
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtNumeroU_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Upper-cased like the address boxes around it. Digits and punctuation pass through unchanged.
    ''' </summary>
    Private Sub txtComplementU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtComplementU.Leave
        Try
            txtComplementU.Text = UCase(txtComplementU.Text)
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtComplementU_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' An entry such as "b2" becomes "B2". Only letters change case.
    ''' </summary>
    Private Sub txtQuadraU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtQuadraU.Leave
        Try
            txtQuadraU.Text = UCase(txtQuadraU.Text)
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtQuadraU_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same rule as txtQuadraU_Leave, so the two boxes agree in case.
    ''' </summary>
    Private Sub txtLoteU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLoteU.Leave
        Try
            txtLoteU.Text = UCase(txtLoteU.Text)
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLoteU_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the CPF and CNPJ boxes, no check or message happens here. Whatever FormataCep returns
    ''' is written straight back.
    ''' </summary>
    Private Sub txtCepU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCepU.Leave
        Try
            ' This runs again on each Leave, so FormataCep must accept text it has already
            ' formatted.
            txtCepU.Text = FormataCep(txtCepU.Text)
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtCepU_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Third FormataTel box, and the same rule applies: this handler runs again on every exit, on
    ''' text FormataTel has already produced.
    ''' </summary>
    Private Sub txtFoneU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFoneU.Leave
        Try
            txtFoneU.Text = FormataTel(txtFoneU.Text)
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtFoneU_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The delivery address boxes that follow are all upper-cased, matching the main address boxes.
    ''' </summary>
    Private Sub txtEndEntregaU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEndEntregaU.Leave
        Try
            txtEndEntregaU.Text = UCase(txtEndEntregaU.Text)
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtEndEntregaU_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' UCase raises any letters in a delivery number, as with txtNumeroU_Leave.
    ''' </summary>
    Private Sub txtNumEntregaU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNumEntregaU.Leave
        Try
            txtNumEntregaU.Text = UCase(txtNumEntregaU.Text)
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtNumEntregaU_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' City text keeps its accents when raised, so "são paulo" becomes "SÃO PAULO".
    ''' </summary>
    Private Sub txtCidEntregaU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCidEntregaU.Leave
        Try
            txtCidEntregaU.Text = UCase(txtCidEntregaU.Text)
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtCidEntregaU_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Last of the delivery text boxes that are upper-cased, so the delivery address is stored in
    ''' one case.
    ''' </summary>
    Private Sub txtBaiEntregaU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBaiEntregaU.Leave
        Try
            txtBaiEntregaU.Text = UCase(txtBaiEntregaU.Text)
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtBaiEntregaU_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The meter date boxes use ValidaData like every other date on this form.
    ''' </summary>
    Private Sub txtDtaInstMedidorU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDtaInstMedidorU.Leave
        Try
            txtDtaInstMedidorU.Text = ValidaData(txtDtaInstMedidorU.Text)
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDtaInstMedidorU_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same call as txtDtaInstMedidorU_Leave. Nothing here compares the two meter dates with each
    ''' other.
    ''' </summary>
    Private Sub txtDtaFabMedidorU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDtaFabMedidorU.Leave
        Try
            txtDtaFabMedidorU.Text = ValidaData(txtDtaFabMedidorU.Text)
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDtaFabMedidorU_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The delivery postal code uses the same FormataCep call as txtCepU_Leave, so both boxes end
    ''' in one format.
    ''' </summary>
    Private Sub txtCepEntregaU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCepEntregaU.Leave
        Try
            txtCepEntregaU.Text = FormataCep(txtCepEntregaU.Text)
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtCepEntregaU_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtCpfU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCpfU.Leave
        Try
            ' Same stripping as the CNPJ handlers, but the cut is at 11 characters. For example,
            ' "123.456.789-00" becomes "12345678900" before ValidaCPF sees it.
            Dim cpf As String = Strings.Left(Str_Retira(txtCpfU.Text, ".-/ ", ""), 11)
            ' A CPF that fails the check keeps the user's text and only shows a message. Focus has
            ' already moved on by the time the message appears.
            If ValidaCPF(cpf) Then
                ' Re-masked from the stripped eleven characters. A valid entry therefore ends in
                ' the same layout whether or not it was typed with separators.
                txtCpfU.Text = FormataCPF(cpf)
            Else
                ' The wording and case of this message differ from the CNPJ message. The two
                ' checks only look alike.
                MessageBox.Show("Cpf Inválido ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtCpfU_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtCnpjU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCnpjU.Leave
        Try
            ' Mirrors txtCgcC_Leave for the unit's CNPJ field. Any change to the stripping, length
            ' or message should be made in both handlers.
            Dim cgc As String = Strings.Left(Str_Retira(txtCnpjU.Text, ".-/ ", ""), 14)
            ' Like txtCgcC_Leave, a failing check leaves the typed text in the box.
            If ValidaCNPJ(cgc) Then
                txtCnpjU.Text = FormataCNPJ(cgc)
            Else
                MessageBox.Show("C.N.P.J. Inválido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtCnpjU_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtInscEstadU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtInscEstadU.Leave
        Try
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtInscEstadU_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The contracted demand date is checked the same way as the other dates, without looking at
    ''' chkPeriodoTeste.
    ''' </summary>
    Private Sub txtDtDemandaContrU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDtDemandaContrU.Leave
        Try
            txtDtDemandaContrU.Text = ValidaData(txtDtDemandaContrU.Text)
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDtDemandaContrU_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Upper-cased so a value such as "abc" becomes "ABC" whatever case the user typed it in.
    ''' </summary>
    Private Sub txtMarcaU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMarcaU.Leave
        Try
            txtMarcaU.Text = UCase(txtMarcaU.Text)
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtMarcaU_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same upper-case rule as txtMarcaU_Leave.
    ''' </summary>
    Private Sub txtLacreU_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLacreU.Leave
        Try
            txtLacreU.Text = UCase(txtLacreU.Text)
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLacreU_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' UCase raises the whole text, across every line. Line breaks and spacing in the observation
    ''' box are kept.
    ''' </summary>
    Private Sub txtObservacao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtObservacao.Leave
        Try
            txtObservacao.Text = UCase(txtObservacao.Text)
        Catch exError As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtObservacao_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkPeriodoTeste_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkPeriodoTeste.CheckStateChanged
        Try
            ' Only Unchecked clears the fields; Checked and Indeterminate leave them alone.
            ' CheckStateChanged also fires when the state is set from code. If a record is loaded
            ' by filling the two demand boxes before unticking the box, those values are wiped.
            If chkPeriodoTeste.CheckState = CheckState.Unchecked Then

                ' Both earlier contracted demand values are cleared together, so neither is kept
                ' without the other once the trial period is off.
                txtDemandaAnteriorContrPU.Text = String.Empty
                ' This box is cleared after txtDemandaAnteriorContrPU. If the first assignment
                ' throws, this one is skipped and the error box names this routine.
                txtDemandaAnteriorContrFPU.Text = String.Empty
            End If
        Catch exError As Exception
            ' The check box has already changed state when this runs. An error here reports the
            ' failure but does not restore the earlier state.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkPeriodoTeste_CheckStateChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
