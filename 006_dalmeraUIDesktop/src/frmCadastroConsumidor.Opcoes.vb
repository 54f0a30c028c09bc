' Event handlers for the consumer and consumer-unit registration form. A checkbox turns the
' delivery-address fields on and off, and radio buttons pick the direct or indirect frames, the
' person type and tariff group A or B. In group B the tariff is chosen from the selected class
' code. Buttons open related forms with the current unit's identifiers and step back through the
' unit grid. The group handlers call LigDesGrupos first, then set the tariff combos, then call
' LigDesTabLeit, so that last call sees the new visibility. Every handler catches any exception
' and shows Err.Description with the routine name.
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.ENTIDADES
Imports dalmera.BLL
Imports dalmera.UTILITARIOS
Imports dalmera.SuiteClient

Partial Friend Class frmCadastroConsumidor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enables or disables every delivery-address input, and the address search button, from one
    ''' checkbox.
    ''' </summary>
    Private Sub chkEntregaU_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEntregaU.CheckStateChanged

        Try

            ' CheckState 1 is Checked, so Unchecked (0) and Indeterminate (2) both disable the
            ' control. IIf returns an Object that is converted back to Boolean for Enabled.
            txtEndEntregaU.Enabled = IIf(chkEntregaU.CheckState = 1, True, False)
            txtNumEntregaU.Enabled = IIf(chkEntregaU.CheckState = 1, True, False)
            txtCidEntregaU.Enabled = IIf(chkEntregaU.CheckState = 1, True, False)
            txtBaiEntregaU.Enabled = IIf(chkEntregaU.CheckState = 1, True, False)
            txtComplEntregaU.Enabled = IIf(chkEntregaU.CheckState = 1, True, False)
            txtCepEntregaU.Enabled = IIf(chkEntregaU.CheckState = 1, True, False)
            txtQuaEntregaU.Enabled = IIf(chkEntregaU.CheckState = 1, True, False)
            txtLotEntregaU.Enabled = IIf(chkEntregaU.CheckState = 1, True, False)
            cmbUfEntregaU.Enabled = IIf(chkEntregaU.CheckState = 1, True, False)
            cmdBuscaEndEntrega.Enabled = IIf(chkEntregaU.CheckState = 1, True, False)

            ' Processes pending window messages so the changed enabled states repaint before the
            ' handler returns.
            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception
            ' In a VB Catch block the Err object is filled from the caught exception, so
            ' Err.Description carries its message.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "chkEntregaU_CheckStateChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' CheckedChanged fires both for the button being set and the one being cleared, so the Checked
    ''' test limits the work to the newly selected option. eventSender.Checked is a late-bound call
    ''' on the Object parameter.
    ''' </summary>
    Private Sub opbDireta_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbDireta.CheckedChanged

        Try

            If eventSender.Checked Then

                ' The direct option disables both frames; opbIndireta_CheckedChanged enables them
                ' again.
                fmeTC.Enabled = False
                fmeTP.Enabled = False

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "opbDireta_CheckedChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The physical and legal person handlers for the consumer both pass the two current states
    ''' with "C" and an empty fourth argument. Only the handler of the newly checked button acts, so
    ''' LigDesFisJur runs once per switch.
    ''' </summary>
    Private Sub opbFisicaC_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbFisicaC.CheckedChanged

        Try

            If eventSender.Checked Then
                LigDesFisJur(opbFisicaC.Checked, opbJuridicaC.Checked, "C", "")
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "opbFisicaC_CheckedChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub opbGrupoA_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbGrupoA.CheckedChanged

        Try

            If eventSender.Checked Then

                ' LigDesGrupos runs before the combos are changed. LigDesTabLeit runs after them,
                ' once group A's tariff combo is the visible, enabled one.
                LigDesGrupos()

                cmbTarifaGrAU.Enabled = True
                cmbTarifaGrAU.Visible = True
                cmbTarifaGrBU.Enabled = False
                cmbTarifaGrBU.Visible = False

                LigDesTabLeit()

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "opbGrupoA_CheckedChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub opbGrupoB_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbGrupoB.CheckedChanged

        Try

            If eventSender.Checked Then

                LigDesGrupos()

                ' In group B the B tariff combo is shown but disabled. Its value is set from the
                ' class code in cmbClasseU_SelectedIndexChanged, not by the user.
                cmbTarifaGrAU.Enabled = False
                cmbTarifaGrAU.Visible = False
                cmbTarifaGrBU.Enabled = False
                cmbTarifaGrBU.Visible = True

                LigDesTabLeit()

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "opbGrupoB_CheckedChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub opbIndireta_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbIndireta.CheckedChanged

        Try

            If eventSender.Checked Then

                fmeTC.Enabled = True
                fmeTP.Enabled = True

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "opbIndireta_CheckedChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub opbJuridicaC_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbJuridicaC.CheckedChanged

        Try

            If eventSender.Checked Then

                LigDesFisJur(opbFisicaC.Checked, opbJuridicaC.Checked, "C", "")

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "opbJuridicaC_CheckedChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The unit variant passes "U" and the selected class index. IIf evaluates both branches, and
    ''' an index of -1 (no selection) is sent as 0.
    ''' </summary>
    Private Sub opbFisicaU_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbFisicaU.CheckedChanged

        Try
            If eventSender.Checked Then

                LigDesFisJur(opbFisicaU.Checked, opbJuridicaU.Checked, "U", IIf(cmbClasseU.SelectedIndex.ToString = "-1", 0, cmbClasseU.SelectedIndex))

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "opbFisicaU_CheckedChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub opbJuridicaU_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbJuridicaU.CheckedChanged

        Try

            If eventSender.Checked Then
                LigDesFisJur(opbFisicaU.Checked, opbJuridicaU.Checked, "U", IIf(cmbClasseU.SelectedIndex.ToString = "-1", 0, cmbClasseU.SelectedIndex))
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "opbJuridicaU_CheckedChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Moves the end date to the end of the start date's month. The day from UltimoDiaMes is joined
    ''' with "MM/yyyy", so a day of 31 and a start in month 03 give "31/03/yyyy". That string is
    ''' converted to a Date when assigned, which depends on the current culture reading day first.
    ''' </summary>
    Private Sub dtpPTesteMesAnoIni_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles dtpPTesteMesAnoIni.ValueChanged
        Try
            dtpPTesteMesAnoFim.Value = UltimoDiaMes(dtpPTesteMesAnoIni.Value.Month, dtpPTesteMesAnoIni.Value.Year) & "/" & VB6.Format(dtpPTesteMesAnoIni.Value, "MM/yyyy")
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "dtpPTesteMesAnoIni_ValueChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Forwards text edits to the selection handler, so typing in the combo also reapplies the
    ''' tariff rule.
    ''' </summary>
    Private Sub cmbClasseU_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbClasseU.TextChanged

        Try

            cmbClasseU_SelectedIndexChanged(cmbClasseU, New System.EventArgs())

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmbClasseU_TextChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Only acts in group B with a class selected. The class code is the item's data padded to four
    ''' digits.
    ''' </summary>
    Private Sub cmbClasseU_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbClasseU.SelectedIndexChanged

        Try

            If cmbClasseU.SelectedIndex >= 0 Then
                If opbGrupoB.Checked Then
                    Dim cCodCla As String = VB6.Format(VB6.GetItemData(cmbClasseU, cmbClasseU.SelectedIndex), "0000")

                    ' The first digit 9 selects tariff index 0 and 5 selects index 1; the first
                    ' two digits 64 select index 3; anything else selects index 2. For example,
                    ' 5100 gives "5100" and index 1, 6401 gives "64" and index 3, and 512 gives
                    ' "0512": its first digit 0 and first two "05" match nothing, so index 2.
                    ' Codes above 9999 keep all their digits.
                    If CDbl(Microsoft.VisualBasic.Left(cCodCla, 1)) = 9 Then
                        ' Changing SelectedIndex raises cmbTarifaGrBU_SelectedIndexChanged when
                        ' the index actually changes, which calls LigDesTabLeit again.
                        cmbTarifaGrBU.SelectedIndex = 0
                    ElseIf CDbl(Microsoft.VisualBasic.Left(cCodCla, 1)) = 5 Then
                        cmbTarifaGrBU.SelectedIndex = 1
                    ElseIf CDbl(Microsoft.VisualBasic.Left(cCodCla, 2)) = 64 Then
                        cmbTarifaGrBU.SelectedIndex = 3
                    Else
                        cmbTarifaGrBU.SelectedIndex = 2
                    End If

                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmbClasseU_SelectedIndexChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Any change of group A tariff refreshes through LigDesTabLeit, the same as the group B combo
    ''' below.
    ''' </summary>
    Private Sub cmbTarifaGrAU_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTarifaGrAU.SelectedIndexChanged

        Try

            LigDesTabLeit()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmbTarifaGrAU_SelectedIndexChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmbTarifaGrBU_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTarifaGrBU.SelectedIndexChanged

        Try

            LigDesTabLeit()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmbTarifaGrBU_SelectedIndexChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Needs a loaded unit. Both ids are converted with CType to Integer, so non-numeric consumer
    ''' text raises an error into the Catch. Each click creates a new form instance, so several
    ''' windows can be open at once.
    ''' </summary>
    Private Sub cmdAbreCadastroUnidadeConsumidoraCeg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbreCadastroUnidadeConsumidoraCeg.Click

        Try

            If txtUnidIDU.Text = "" Then

                MessageBox.Show("Para consultar um CEG é necessário consultar uma unidade consumidora", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Else

                Dim frmCeg As New frmCadastroUnidadeConsumidoraCeg
                frmCeg.PrencheDadosIniciais(CType(txtUnidIDU.Text, Integer), CType(txtConsRegC.Text, Integer), IIf(opbGrupoB.Checked, "B", "A"))
                frmCeg.Show()

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdAbreCadastroUnidadeConsumidoraCeg_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdAbreMicroGeracaoDistribuida_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbreMicroGeracaoDistribuida.Click
        Try

            ' With no class selected the read below fails into the Catch. Formatting with "0000" and
            ' assigning to Integer drops the padding again: 512 becomes "0512", then 512.
            Dim nCodClassCons As Integer = VB6.Format(VB6.GetItemData(cmbClasseU, cmbClasseU.SelectedIndex), "0000")
            Dim cClassCons As String = VB6.GetItemString(cmbClasseU, cmbClasseU.SelectedIndex)

            ' The group follows opbGrupoA. The tariff is the first two characters of the selected
            ' item text in that group's combo.
            Dim cGrupoTarifa As String = IIf(opbGrupoA.Checked = True, "A", "B")
            Dim cTarifa As String

            If cGrupoTarifa = "B" Then
                cTarifa = Microsoft.VisualBasic.Left(VB6.GetItemString(cmbTarifaGrBU, cmbTarifaGrBU.SelectedIndex), 2)
            Else
                cTarifa = Microsoft.VisualBasic.Left(VB6.GetItemString(cmbTarifaGrAU, cmbTarifaGrAU.SelectedIndex), 2)
            End If

            ' Uses the form's default instance, so SetaParametros must run before Show for the
            ' values to be there when it opens. All text values are trimmed before they are
            ' passed.
            frmCadastroMicroGeracaoDistribuida.SetaParametros(Me, Trim(txtConsRegC.Text), Trim(txtUnidIDU.Text), Trim(txtZonaU.Text), Trim(txtLivroU.Text), Trim(txtContaU.Text), Trim(txtNomeC.Text), nCodClassCons, cClassCons, cGrupoTarifa, cTarifa, vCamposParametros.VALOR, vCamposParametros.NOMECAMPO)

            frmCadastroMicroGeracaoDistribuida.Show()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdAbreMicroGeracaoDistribuida_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAnterior.Click

        Try

            ' Row 0 is the first record here, so the move is refused there. The label shows Row +
            ' 1, so moving from row 2 to row 1 reads "Registro 2 de" followed by the grid's Rows
            ' count.
            If gridUnid.Row > 0 Then
                gridUnid.Row -= 1
                labelStatus.Text = "Registro " & gridUnid.Row + 1 & " de " & gridUnid.Rows & "."
                ' Reloads the unit from the new row's cells. Column 3 must parse as an Integer;
                ' columns 4, 0, 1 and 2 are passed as text in that order.
                CarregaDadosUnidade(CInt(gridUnid.get_TextMatrix(gridUnid.Row, 3)), gridUnid.get_TextMatrix(gridUnid.Row, 4), gridUnid.get_TextMatrix(gridUnid.Row, 0), gridUnid.get_TextMatrix(gridUnid.Row, 1), gridUnid.get_TextMatrix(gridUnid.Row, 2))
            Else
                MessageBox.Show("Este é o primeiro registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdAnterior_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdCobrancaJudicial_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCobrancaJudicial.Click

        Try

            ' Convert.ToInt64 throws on empty or non-numeric id text, which ends in the Catch
            ' message before the form opens. If() is the short-circuit conditional, so only the
            ' current group's combo is read, and Left keeps its first two characters as the
            ' tariff.
            frmControleCobrancaJudicial.SetaParametros(Me, txtZonaU.Text, txtLivroU.Text, txtContaU.Text, Convert.ToInt64(txtUnidIDU.Text), Convert.ToInt64(txtConsRegC.Text), IIf(opbGrupoA.Checked = True, "A", "B"), Microsoft.VisualBasic.Left(If(opbGrupoA.Checked = True, VB6.GetItemString(cmbTarifaGrAU, cmbTarifaGrAU.SelectedIndex), VB6.GetItemString(cmbTarifaGrBU, cmbTarifaGrBU.SelectedIndex)), 2), txtNomeU.Text)
            frmControleCobrancaJudicial.Show()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdCobrancaJudicial_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the same class, group and tariff values as cmdAbreMicroGeracaoDistribuida_Click, but
    ''' passes no vCamposParametros values.
    ''' </summary>
    Private Sub cmdControleDatas_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdControleDatas.Click
        Try

            ' As in cmdAbreMicroGeracaoDistribuida_Click, with no class selected the read below fails
            ' into the Catch.
            Dim nCodClassCons As Integer = VB6.Format(VB6.GetItemData(cmbClasseU, cmbClasseU.SelectedIndex), "0000")
            Dim cClassCons As String = VB6.GetItemString(cmbClasseU, cmbClasseU.SelectedIndex)

            Dim cGrupoTarifa As String = IIf(opbGrupoA.Checked = True, "A", "B")
            Dim cTarifa As String

            If cGrupoTarifa = "B" Then
                cTarifa = Microsoft.VisualBasic.Left(VB6.GetItemString(cmbTarifaGrBU, cmbTarifaGrBU.SelectedIndex), 2)
            Else
                cTarifa = Microsoft.VisualBasic.Left(VB6.GetItemString(cmbTarifaGrAU, cmbTarifaGrAU.SelectedIndex), 2)
            End If

            ' Parameters are set on the default instance before Show, in the same order as the
            ' micro-generation form call.
            frmCadastroConsumidorDataControle.SetaParametros(Me, Trim(txtConsRegC.Text), Trim(txtUnidIDU.Text), Trim(txtZonaU.Text), Trim(txtLivroU.Text), Trim(txtContaU.Text), Trim(txtNomeC.Text), nCodClassCons, cClassCons, cGrupoTarifa, cTarifa)

            frmCadastroConsumidorDataControle.Show()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdControleDatas_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
