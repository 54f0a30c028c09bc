' Handles the address and field-state side of the complaint form: it turns postal codes into the
' NN.NNN-NNN layout, fills the address boxes, clears or enables whole groups of controls, switches
' between linked-account and walk-in entry, and opens or closes the search panel by resizing the
' form. SetaCamposEndereco is public so another form can fill in the address, and
' cmdBuscaEndUnid_Click hands Me to the address lookup form. Before a lookup starts, istrTipoLoc
' is set to "R" or "F". The walk-in box resets ilngUnidId and ilngConsId. Each routine with a Try
' block catches any exception and shows a message box naming the routine instead of passing the
' error on.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmReclam
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the code as exactly eight characters split 2.3-3, padded on the right with zeros.
    ''' For example "1234567" becomes "12345670", which is shown as "12.345-670". Blank input gives
    ''' "". If an error is caught, the function result is never assigned, so it returns Nothing.
    ''' </summary>
    Private Function FormataCep(ByVal astrCep As String) As String
        Try
            ' Str_Retira is called with the characters "./-" and an empty replacement, and the
            ' result is cut to its first 8 characters, so 8 is the largest length the Select below
            ' has to handle.
            astrCep = Strings.Left(Str_Retira(astrCep, "./-", ""), 8)

            Dim intTamanho As Short = CShort(Len(Trim(astrCep)))

            ' A length of zero after trimming skips the padding and formatting and yields an empty
            ' string, so a blank code never shows up as "..-".
            If intTamanho > 0 Then
                ' Each case appends just enough zeros to reach eight characters. Case 8 leaves the
                ' text as it is, and no other length can reach this point.
                Select Case intTamanho
                    Case 1
                        astrCep = astrCep & "0000000"
                    Case 2
                        astrCep = astrCep & "000000"
                    Case 3
                        astrCep = astrCep & "00000"
                    Case 4
                        astrCep = astrCep & "0000"
                    Case 5
                        astrCep = astrCep & "000"
                    Case 6
                        astrCep = astrCep & "00"
                    Case 7
                        astrCep = astrCep & "0"
                    Case 8
                        astrCep = astrCep
                End Select

                ' This relies on the text now being exactly 8 characters. For "12345000": Left 2
                ' is "12", Mid(3,3) is "345" and Right 3 is "000", giving "12.345-000".
                astrCep = Strings.Left(astrCep, 2) & "." & Mid(astrCep, 3, 3) & "-" & Strings.Right(astrCep, 3)
            Else
                astrCep = ""
            End If

            FormataCep = astrCep
        Catch ex As Exception
            ' Err.Description still holds the caught error here, and the function returns Nothing
            ' to its caller.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FormataCep", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Copies the given address parts into the requester boxes, sending the postal code through
    ''' FormataCep first. It then moves focus to txtNumero, because the house number is not one of
    ''' the values passed in.
    ''' </summary>
    Public Sub SetaCamposEndereco(ByVal astrUf As String, ByVal astrCidade As String, ByVal astrDistrito As String, ByVal astrBairro As String, ByVal astrEnd As String, ByVal astrCep As String, ByVal astrCodigo As String)
        Try
            txtUf.Text = astrUf
            ' If FormataCep fails, it returns Nothing, which is what gets assigned here.
            txtCep.Text = FormataCep(astrCep)
            txtCidade.Text = astrCidade
            txtDistrito.Text = astrDistrito
            txtBairro.Text = astrBairro
            txtEnd.Text = astrEnd
            txtNumero.Focus()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaCamposEndereco", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets one group of fields, chosen by comparing the group box's Name with three fixed
    ''' strings. Any other name changes nothing, apart from the DoEvents call. Only Name is read,
    ''' even though the box is passed ByRef.
    ''' </summary>
    Private Sub LimpaCamposReclam(ByRef aframeBastidor As System.Windows.Forms.GroupBox)
        Try
            With Me
                If aframeBastidor.Name = "fmeSolicitante" Then
                    ' Clearing the requester group also puts the group option back to B. This
                    ' matters because cmdLocZlc_Click sends "B" or "A" to the unit lookup based on
                    ' this option.
                    .opbGrupoB.Checked = True
                    .txtZona.Text = ""
                    .txtLivro.Text = ""
                    .txtConta.Text = ""
                    .txtNome.Text = ""
                    .txtNomeSol.Text = ""
                    .txtCpf.Text = ""
                    .txtRg.Text = ""
                    .txtDdd.Text = ""
                    .txtTelefone.Text = ""
                    .txtEnd.Text = ""
                    .txtNumero.Text = ""
                    .txtComplement.Text = ""
                    .txtLote.Text = ""
                    .txtBairro.Text = ""
                    .txtQuadra.Text = ""
                    .txtCidade.Text = ""
                    .txtCep.Text = ""
                    .txtDistrito.Text = ""
                    .txtUf.Text = ""
                ElseIf aframeBastidor.Name = "fmeReclamacao" Then
                    ' Setting SelectedIndex to 0 needs each of these combos to hold at least one
                    ' item. If one is empty, the exception is caught and the resets after it are
                    ' skipped.
                    .cmbTipoReclamacao.SelectedIndex = 0
                    .dtpSolicitacao.Value = DateTime.Now
                    ' The request date and time are reset to now, so a cleared complaint starts
                    ' out stamped with the moment it was cleared.
                    .txtHoraSolicitacao.Text = VB6.Format(DateTime.Now, "HH:MM")
                    .txtReclam.Text = ""
                    .txtRemediacao.Text = ""
                    .txtComunicacao.Text = ""
                    .cmbPriori.SelectedIndex = 0
                    .cmbSolicit.SelectedIndex = 0
                    .cmbRegiao.SelectedIndex = 0
                ElseIf aframeBastidor.Name = "fmeAcao" Then
                    ' Clearing the action group sets the outcome back to OpbProcede and restamps
                    ' the action date and time with now.
                    .OpbProcede.Checked = True
                    .dtpAcao.Value = DateTime.Now
                    .txtHoraAcao.Text = VB6.Format(DateTime.Now, "HH:MM")
                    .txtAcao.Text = ""
                End If
                ' Lets the form process pending paint messages, so the cleared values appear
                ' before the caller goes on.
                System.Windows.Forms.Application.DoEvents()
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LimpaCamposReclam", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enables or disables the requester, complaint and action groups from one flag each. It also
    ''' gives each enabled text box the Window background and each disabled one the Control
    ''' background. fmeGrupo is disabled whatever the flags are.
    ''' </summary>
    Private Sub LigDesCampos(ByVal ablnSolicitante As Boolean, ByVal ablnReclamacao As Boolean, ByVal ablnAcao As Boolean)
        Try
            With Me
                .fmeGrupo.Enabled = False
                .cmdLocZlc.Enabled = ablnSolicitante
                ' Zona, Livro and Conta open only for a linked account, that is when chkAvulso is
                ' unchecked and the requester flag is on. txtNome below uses the opposite test, so
                ' the two ways of identifying the requester are never editable together.
                .txtZona.Enabled = IIf(.chkAvulso.CheckState = CheckState.Unchecked, ablnSolicitante, False)
                ' The colour is picked from the Enabled value just set, not from the flag. This
                ' way the walk-in rule above also decides the background.
                .txtZona.BackColor = ColorTranslator.FromOle(IIf(.txtZona.Enabled, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))
                .txtLivro.Enabled = IIf(.chkAvulso.CheckState = CheckState.Unchecked, ablnSolicitante, False)
                .txtLivro.BackColor = ColorTranslator.FromOle(IIf(.txtLivro.Enabled, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))
                .txtConta.Enabled = IIf(.chkAvulso.CheckState = CheckState.Unchecked, ablnSolicitante, False)
                .txtConta.BackColor = ColorTranslator.FromOle(IIf(.txtConta.Enabled, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))
                .txtNome.Enabled = IIf(.chkAvulso.CheckState = CheckState.Checked, ablnSolicitante, False)
                .txtNome.BackColor = ColorTranslator.FromOle(IIf(.txtNome.Enabled, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))

                .txtCpf.Enabled = ablnSolicitante
                .txtCpf.BackColor = ColorTranslator.FromOle(IIf(ablnSolicitante, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))
                .txtRg.Enabled = ablnSolicitante
                .txtRg.BackColor = ColorTranslator.FromOle(IIf(ablnSolicitante, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))
                .txtDdd.Enabled = ablnSolicitante
                .txtDdd.BackColor = ColorTranslator.FromOle(IIf(ablnSolicitante, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))
                .txtTelefone.Enabled = ablnSolicitante
                .txtTelefone.BackColor = ColorTranslator.FromOle(IIf(ablnSolicitante, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))
                .txtEnd.Enabled = ablnSolicitante
                .txtEnd.BackColor = ColorTranslator.FromOle(IIf(ablnSolicitante, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))

                .cmdBuscaEndUnid.Enabled = ablnSolicitante

                .txtNumero.Enabled = ablnSolicitante
                .txtNumero.BackColor = ColorTranslator.FromOle(IIf(ablnSolicitante, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))
                .txtComplement.Enabled = ablnSolicitante
                .txtComplement.BackColor = ColorTranslator.FromOle(IIf(ablnSolicitante, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))
                .txtLote.Enabled = ablnSolicitante
                .txtLote.BackColor = ColorTranslator.FromOle(IIf(ablnSolicitante, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))
                .txtBairro.Enabled = ablnSolicitante
                .txtBairro.BackColor = ColorTranslator.FromOle(IIf(ablnSolicitante, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))
                .txtQuadra.Enabled = ablnSolicitante
                .txtQuadra.BackColor = ColorTranslator.FromOle(IIf(ablnSolicitante, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))
                .txtCidade.Enabled = ablnSolicitante
                .txtCidade.BackColor = ColorTranslator.FromOle(IIf(ablnSolicitante, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))
                .txtCep.Enabled = ablnSolicitante
                .txtCep.BackColor = ColorTranslator.FromOle(IIf(ablnSolicitante, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))
                .txtDistrito.Enabled = ablnSolicitante
                .txtDistrito.BackColor = ColorTranslator.FromOle(IIf(ablnSolicitante, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))
                .txtUf.Enabled = ablnSolicitante
                .txtUf.BackColor = ColorTranslator.FromOle(IIf(ablnSolicitante, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))

                .cmbTipoReclamacao.Enabled = ablnReclamacao
                .lblExecut.Enabled = ablnReclamacao
                .dtpSolicitacao.Enabled = ablnReclamacao
                .txtHoraSolicitacao.Enabled = ablnReclamacao
                .txtReclam.Enabled = ablnReclamacao
                .txtReclam.BackColor = ColorTranslator.FromOle(IIf(ablnReclamacao, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))
                .txtRemediacao.Enabled = ablnReclamacao
                .txtRemediacao.BackColor = ColorTranslator.FromOle(IIf(ablnReclamacao, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))
                .txtComunicacao.Enabled = ablnReclamacao
                .txtComunicacao.BackColor = ColorTranslator.FromOle(IIf(ablnReclamacao, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))
                .cmbPriori.Enabled = ablnReclamacao
                .cmbSolicit.Enabled= ablnReclamacao
                ' When chkAvulso is checked, cmbRegiao is left untouched, so it keeps whatever
                ' enabled state it had before this call.
                If .chkAvulso.CheckState = CheckState.Unchecked Then
                    .cmbRegiao.Enabled = ablnReclamacao
                End If

                ' The action controls follow the third flag only. Of these, only txtAcao gets a
                ' background colour change.
                .dtpAcao.Enabled = ablnAcao
                .txtHoraAcao.Enabled = ablnAcao
                .OpbProcede.Enabled = ablnAcao
                .OpbImprocedente.Enabled = ablnAcao
                .txtAcao.Enabled = ablnAcao
                .txtAcao.BackColor = ColorTranslator.FromOle(IIf(ablnAcao, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))
                System.Windows.Forms.Application.DoEvents()
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDesCampos", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same walk-in rule as LigDesCampos but without the group flag. So when the box is
    ''' toggled, txtZona, txtLivro, txtConta and txtNome get their Enabled value from the check
    ''' state alone.
    ''' </summary>
    Private Sub chkAvulso_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAvulso.CheckStateChanged
        Try
            Me.txtZona.Enabled = Me.chkAvulso.CheckState = CheckState.Unchecked
            Me.txtLivro.Enabled = Me.chkAvulso.CheckState = CheckState.Unchecked
            Me.txtConta.Enabled = Me.chkAvulso.CheckState = CheckState.Unchecked
            Me.txtNome.Enabled = Me.chkAvulso.CheckState = CheckState.Checked
            Me.txtZona.BackColor = ColorTranslator.FromOle(IIf(Me.txtZona.Enabled, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))
            Me.txtLivro.BackColor = ColorTranslator.FromOle(IIf(Me.txtLivro.Enabled, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))
            Me.txtConta.BackColor = ColorTranslator.FromOle(IIf(Me.txtConta.Enabled, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))
            Me.txtNome.BackColor = ColorTranslator.FromOle(IIf(Me.txtNome.Enabled, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))
            ' txtNomeSol's enabled state is not changed here. Only its background is brought into
            ' line with whatever state it already has.
            Me.txtNomeSol.BackColor = ColorTranslator.FromOle(IIf(Me.txtNomeSol.Enabled, ColorTranslator.ToOle(SystemColors.Window), ColorTranslator.ToOle(SystemColors.Control)))
            ' Switching to walk-in clears the account fields, txtRota included, and moves focus to
            ' the name box. An Indeterminate state matches neither branch and moves focus nowhere.
            If Me.chkAvulso.CheckState = CheckState.Checked Then
                Me.txtZona.Text = ""
                Me.txtLivro.Text = ""
                Me.txtConta.Text = ""
                Me.txtRota.Text = ""
                Me.txtNome.Focus()
            ElseIf Me.chkAvulso.CheckState = CheckState.Unchecked Then
                Me.txtZona.Focus()
            End If

            ' Both ids are reset to 0 on every toggle, either way, so an earlier selection no
            ' longer applies to the new mode.
            Me.ilngUnidId = 0
            Me.ilngConsId = 0
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkAvulso_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the address lookup form and then passes it this form, False and an empty string.
    ''' SetaCamposEndereco is the public entry point this form offers for receiving an address.
    ''' </summary>
    Private Sub cmdBuscaEndUnid_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBuscaEndUnid.Click
        Try
            ifrmPreencherEnde.Show()
            ifrmPreencherEnde.SetaPreencherEnde(Me, False, "")
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdBuscaEndUnid_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLocZlc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocZlc.Click
        Try
            ' "R" is stored before the lookup opens. cmdLocReclamacao_Click stores "F", so the
            ' field records which of this form's searches was started last.
            Me.istrTipoLoc = "R"
            ifrmLocalizaUnidade.Show()
            ' The group letter sent to the lookup follows the option button: "B" when opbGrupoB is
            ' checked, otherwise "A".
            ifrmLocalizaUnidade.SetaLocalizaUnidade("U", Me, IIf(Me.opbGrupoB.Checked, "B", "A"))
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLocZlc_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets each toolbar button from its own flag. ablnConcluir drives cmdFinalizar and ablnEstonar
    ''' drives cmdEstornar.
    ''' </summary>
    Private Sub LigDesBotoes(ByVal ablnNovo As Boolean, ByVal ablnEditar As Boolean, ByVal ablnSalvar As Boolean, ByVal ablnConcluir As Boolean, ByVal ablnEstonar As Boolean, ByVal ablnCancelar As Boolean, ByVal ablnImprimir As Boolean, ByVal ablnLocReclamacao As Boolean, ByVal ablnListar As Boolean)
        Try
            With Me
                .cmdNovo.Enabled = ablnNovo
                .cmdEditar.Enabled = ablnEditar
                .cmdSalvar.Enabled = ablnSalvar
                .cmdFinalizar.Enabled = ablnConcluir
                .cmdEstornar.Enabled = ablnEstonar
                .cmdCancelar.Enabled = ablnCancelar
                .cmdImprimir.Enabled = ablnImprimir
                .cmdLocReclamacao.Enabled = ablnLocReclamacao
                .cmdListar.Enabled = ablnListar
                ' The protocol box is tied to the list button, so it can be typed in only when
                ' listing is allowed.
                .txtProtocolo.Enabled = .cmdListar.Enabled
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDesBotoes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Hides the search panel and narrows the form back to 8400 twips, turned into pixels for the
    ''' current screen. This undoes the 15300-twip width set in cmdLocReclamacao_Click.
    ''' </summary>
    Private Sub cmdFecharBusca_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFecharBusca.Click
        Try
            With Me.fmeLocalizar
                .Enabled = False
                .Visible = False
            End With
            ' The width is given in twips and converted, so the layout keeps its proportions at
            ' any screen DPI.
            Me.Width = CInt(VB6.TwipsToPixelsX(8400))
            Me.cmdLocReclamacao.Focus()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdFecharBusca_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the search panel. It marks the search as "F", widens the form to 15300 twips to fit
    ''' the panel, checks chkAux(3), rebuilds an empty grid and puts focus on the protocol filter.
    ''' </summary>
    Private Sub cmdLocReclamacao_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocReclamacao.Click
        Try
            Me.istrTipoLoc = "F"
            Me.Width = CInt(VB6.TwipsToPixelsX(15300))

            Me.chkAux(3).CheckState = CheckState.Checked

            ' The grid is rebuilt before the panel is shown, so earlier results never appear in
            ' the reopened panel.
            Call MontaGrid()

            With Me.fmeLocalizar
                .Top = 0
                ' The panel is placed at the top of the form, 75 twips from the left edge, in the
                ' area that widening the form has just revealed.
                .Left = CInt(VB6.TwipsToPixelsX(75))
                .Enabled = True
                .Visible = True
            End With
            txtFiltroProtocolo.Focus()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLocReclamacao_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the results grid to a single header row with eight columns, 0 to 7, each with its
    ''' width and caption. Code that fills rows has to use this column order: code, protocol,
    ''' request date and time, completion date and time, complaint type and name.
    ''' </summary>
    Private Sub MontaGrid()
        Try
            With Me.mfgDados
                .Clear()
                ' Rows = 1 leaves only row 0, which holds the captions set below, so no old data
                ' rows survive the rebuild.
                .Rows = 1
                .set_ColWidth(0, 1000)
                .set_ColWidth(1, 1400)
                .set_ColWidth(2, 1000)
                .set_ColWidth(3, 800)
                .set_ColWidth(4, 1000)
                .set_ColWidth(5, 800)
                .set_ColWidth(6, 4200)
                .set_ColWidth(7, 2250)
                .set_TextMatrix(0, 0, "Código")
                .set_TextMatrix(0, 1, "Protocolo")
                .set_TextMatrix(0, 2, "Solicitação")
                .set_TextMatrix(0, 3, "Hora Sol.")
                .set_TextMatrix(0, 4, "Conclusão")
                .set_TextMatrix(0, 5, "Hora Con.")
                .set_TextMatrix(0, 6, "Tipo Reclamação")
                .set_TextMatrix(0, 7, "Nome")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaGrid", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

	''' <summary>
	''' Closes the form directly. Unlike the other handlers, it has no Try block, so an exception
	''' raised while closing is not turned into a message box.
	''' </summary>
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
	End Sub
End Class
