' Gives the consumer registration form its keyboard handling and its reset routines for a new
' entry. When Enter, Shift or Tab is pressed, the form's key handlers look at the name of the
' active text box. On key down, some numeric boxes get their text reformatted to a fixed number of
' decimals. On key up, listed boxes are passed to SelTodoCampo with a True or False flag. lNewC
' and lNewU reset the tabs, fields, buttons and stored codes for a new consumer or a new unit.
Partial Friend Class frmCadastroConsumidor
    Inherits System.Windows.Forms.Form

    Private Sub FrmCadConsumidor_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' KeyCode keeps only the key without modifiers, so Enter compares as 13, Tab as 9 and
        ' ShiftKey as 16, all of which fit in a Short.
        Dim KeyCode As Short = eventArgs.KeyCode
        ' Modifier flags sit above the low 16 bits of KeyData, so integer division by &H10000
        ' moves them down: Shift gives 1, Control 2, Alt 4, and Ctrl+Shift 3.
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Try
            'se pressionado enter
            If KeyCode = System.Windows.Forms.Keys.Enter Or KeyCode = System.Windows.Forms.Keys.ShiftKey Or KeyCode = System.Windows.Forms.Keys.Tab Then
                ' Boxes are matched by their Name string, so a renamed or new text box is ignored
                ' here until its name is added to one of the lists.
                Select Case Microsoft.VisualBasic.Compatibility.VB6.Support.GetActiveControl.Name
                    'Basicos
                    Case "txtConsRegC", "txtDtCadastroC", "txtCepC", "txtTelefoneC", "txtDDDFaxC", "txtFaxC", "txtCpfC", "txtDtNasctoC",
                        "txtCelC", "txtNisDataC", "txtNisFaturadoC", "txtCgcC", "txtInscC", "txtDataLigacaoU", "txtDataEntradaU", "txtTelContatoC",
                         "txtZonaU", "txtLivroU", "txtContaU", "txtRotaU", "txtUnidIDU", "txtCepU", "txtFoneU", "txtNumU", "txtMedkWhU", "txtMedkWU", "txtMedkVArhU",
                         "txtDtaInstMedidorU", "txtDtaFabMedidorU", "txtCepEntregaU", "txtCpfU", "txtCnpjU",
                         "txtInscEstadU", "txtIdCnae", "txtDemandaContrU", "txtDemandaContrPU", "txtDemandaContrFPU", "txtDemandaAnteriorContrU",
                         "txtDemandaAnteriorContrPU", "txtDemandaAnteriorContrFPU", "txtDtDemandaContrU", "txtFpFixoU", "txtCargaU"
                        SelTodoCampo(Microsoft.VisualBasic.Compatibility.VB6.Support.GetActiveControl, True)
                    ' The two groups differ only in the flag passed to SelTodoCampo, so moving a
                    ' name between the lists changes only that argument.
                    Case "txtMatriculaC", "txtDDDTelC", "txtDDDCelC", "txtDDDTelContatoC",
                         "txtIdCcee", "txtDisjuntorU", "txtAreaU", "txtDecapDataU", "txtDDDFoneU",
                         "txtConstanteU", "txtConstKvarhU", "txtGACConstkWhU", "txtGACConstkWU", "txtGACConstkVArhU",
                         "txtGAHConstkWhPU", "txtGAHConstkWhFPU", "txtGAHConstkWPU", "txtGAHConstkWFPU", "txtGAHConstkVArhPU", "txtGAHConstkVArhFPU",
                         "txtPerdasU", "txtComprimento",
                         "txtTCRelacaoPrimaria", "txtTCRelacaoSecundaria", "txtTPRelacaoPrimaria", "txtTPRelacaoSecundaria"
                        SelTodoCampo(Microsoft.VisualBasic.Compatibility.VB6.Support.GetActiveControl, False)

                End Select
            End If 'If KeyCode = 13
        Catch ex As Exception
            ' Inside a Catch block Err() is filled from the caught exception, so Description
            ' carries its message and the routine name shows where it arose.
            MessageBox.Show("Ocorreu o Erro: " & Microsoft.VisualBasic.Err().Description & " - Rotina: FrmCadConsumidor_KeyUp" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub FrmCadConsumidor_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        Try
            'se pressionadas algumas teclas
            If KeyCode = System.Windows.Forms.Keys.Enter Or KeyCode = System.Windows.Forms.Keys.ShiftKey Or KeyCode = System.Windows.Forms.Keys.Tab Then

                'direciona ação para lostFocus
                Select Case Microsoft.VisualBasic.Compatibility.VB6.Support.GetActiveControl.Name
                    'Leituras e fator de potencia
                    Case "txtDemandaContrU", "txtDemandaContrPU", "txtDemandaContrFPU", "txtDemandaAnteriorContrU", "txtDemandaAnteriorContrPU",
                        "txtDemandaAnteriorContrFPU", "txtPerdasU"
                        ' Empty or non-numeric text is not formatted and stays as typed. -1 uses
                        ' the culture's default number of decimal digits.
                        If IsNumeric(Microsoft.VisualBasic.Compatibility.VB6.Support.GetActiveControl.Text) Then Microsoft.VisualBasic.Compatibility.VB6.Support.GetActiveControl.Text = FormatNumber(Microsoft.VisualBasic.Compatibility.VB6.Support.GetActiveControl.Text, -1)

                    ' Meter constants are written with five decimals, so an entry of 2 becomes 2
                    ' followed by five zeros after the current culture's decimal separator.
                    Case "txtConstanteU", "txtConstKvarhU", "txtGACConstkWhU", "txtGACConstkWU", "txtGACConstkVArhU", "txtGAHConstkWhPU",
                        "txtGAHConstkWhFPU", "txtGAHConstkWPU", "txtGAHConstkWFPU", "txtGAHConstkVArhPU", "txtGAHConstkVArhFPU"
                        If IsNumeric(Microsoft.VisualBasic.Compatibility.VB6.Support.GetActiveControl.Text) Then Microsoft.VisualBasic.Compatibility.VB6.Support.GetActiveControl.Text = FormatNumber(Microsoft.VisualBasic.Compatibility.VB6.Support.GetActiveControl.Text, 5)

                    Case "txtComprimento"
                        ' Length is shown with two decimals, so 3 becomes 3 with two zero decimals
                        ' and 12.345 is rounded to two places.
                        If IsNumeric(Microsoft.VisualBasic.Compatibility.VB6.Support.GetActiveControl.Text) Then Microsoft.VisualBasic.Compatibility.VB6.Support.GetActiveControl.Text = FormatNumber(Microsoft.VisualBasic.Compatibility.VB6.Support.GetActiveControl.Text, 2)
                End Select 'Microsoft.VisualBasic.Compatibility.VB6.Support.GetActiveControl.Name
            End If 'If KeyCode = 13
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Microsoft.VisualBasic.Err().Description & " - Rotina: FrmCadConsumidor_KeyDown" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub FrmCadConsumidor_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Microsoft.VisualBasic.Err().Description & " - Rotina: FrmCadConsumidor_FormClosed" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Prepares the whole form for a new consumer by going back to the first page of both tab
    ''' controls, clearing every field group ("T") and switching the buttons to the "NovoC" state.
    ''' </summary>
    Private Sub lNewC()
        Try
            'seleciona primeira aba abas
            Me.TabConsum.SelectedIndex = 0
            Me.TabUnidCons.SelectedIndex = 0
            'limpa os campos
            lClear("T")
            LigDesBotoes("NovoC")
            ' The registration number box is cleared separately from lClear, so the new record
            ' starts with an empty number.
            txtConsRegC.Text = String.Empty
            ' vEndCodC is reset together with the fields, so no code from the consumer shown
            ' before stays in the form's state.
            vEndCodC = String.Empty
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Microsoft.VisualBasic.Err().Description & " - Rotina: lNewC" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Starts a new consumer unit and leaves the consumer data in place: only the unit tab control
    ''' is reset and only the "U" field group is cleared.
    ''' </summary>
    Private Sub lNewU()
        Try
            'seleciona primeira aba abas
            Me.TabUnidCons.SelectedIndex = 0
            'limpa os campos
            lClear("U")
            LigDesBotoes("NovoU")
            ' Both unit-level codes are emptied, so the new unit carries no code from the unit
            ' shown before.
            vEndCodUC = String.Empty
            vEndCodEn = String.Empty
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Microsoft.VisualBasic.Err().Description & " - Rotina: lNewU" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
