' Handles three button actions of the complaint form. The reverse and cancel buttons each switch
' between an action-entry mode and the normal mode, using their own caption as the switch state
' and recording the pending action in istrTipoAcao as "E", "C" or empty. The print button rebuilds
' the auxiliary report table: it deletes all its rows, inserts one row built from the form's
' current fields, with text escaped by SqlTexto, and then calls Lprint with the report name.
Imports dalmera.ModuloGlobal
Imports dalmera.ModuloOracle
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmReclam
    Inherits System.Windows.Forms.Form

    Private Sub cmdEstornar_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdEstornar.Click
        Try

            ' The frame caption is set on both branches, so it still reads "Motivo do Estorno"
            ' after returning to normal mode.
            fmeAcao.Text = "Motivo do Estorno"

            ' The caption is the only state for this switch, and the comparison includes the
            ' ampersand accelerator, so changing the caption text in the designer would send every
            ' click to the Else branch.
            If cmdEstornar.Text = "E&stornar" Then
                LigDesCampos(False, False, True)
                ' This flag pattern differs from the one in cmdCancelar_Click only in the fifth
                ' and sixth positions.
                LigDesBotoes(False, False, True, False, True, False, False, False, False)
                dtpAcao.Value = Date.Now
                ' In VB6 format strings, MM right after HH means minutes, so this yields the
                ' current time as hours:minutes, for example "14:05".
                txtHoraAcao.Text = VB6.Format(Date.Now, "HH:MM")
                cmdEstornar.Text = "&Voltar"
                ' Holds the pending action type while in action-entry mode; the Else branch resets
                ' it to an empty string.
                istrTipoAcao = "E"
                dtpAcao.Focus()
            Else
                cmdEstornar.Text = "E&stornar"
                LigDesBotoes(True, False, True, True, True, True, True, True, True)
                istrTipoAcao = ""
                LimpaCamposReclam(fmeAcao)

                LigDesCampos(False, False, False)
                txtProtocolo.Enabled = True
                ' Enabled was set to True on the line above, so the IIf always picks the Window
                ' colour here.
                txtProtocolo.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(IIf(txtProtocolo.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))
                txtProtocolo.Focus()
            End If

        Catch erro As Exception

            ' Err.Description is used instead of the caught exception, and the routine name is
            ' hard-coded into the message.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: cmdEstornar_Click" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdCancelar_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdCancelar.Click
        Try

            fmeAcao.Text = "Motivo do Cancelamento"

            ' Same caption-driven switch as cmdEstornar_Click, with "&Cancelar" as the normal-mode
            ' caption.
            If cmdCancelar.Text = "&Cancelar" Then

                LigDesCampos(False, False, True)
                LigDesBotoes(False, False, True, False, False, True, False, False, False)
                dtpAcao.Value = Date.Now
                txtHoraAcao.Text = VB6.Format(Date.Now, "HH:MM")
                cmdCancelar.Text = "&Voltar"
                ' "C" marks a pending cancellation, mirroring "E" for a reversal.
                istrTipoAcao = "C"
                dtpAcao.Focus()
            Else
                cmdCancelar.Text = "&Cancelar"
                LigDesBotoes(True, False, True, True, True, True, True, True, True)

                istrTipoAcao = ""
                LimpaCamposReclam(fmeAcao)

                LigDesCampos(False, False, False)
                txtProtocolo.Enabled = True
                txtProtocolo.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(IIf(txtProtocolo.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))
                txtProtocolo.Focus()
            End If


        Catch erro As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: cmdCancelar_Click" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function SqlTexto(valor As String) As String
        ' Backslashes are doubled first so the backslashes added for quotes are not doubled again.
        ' For example, a\'b becomes a\\\'b, and a"b becomes a\"b.
        Return Replace(Replace(Replace(valor, "\", "\\"), "'", "\'"), """", "\""")
    End Function

    Private Sub cmdImprimir_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdImprimir.Click
        Try
            Dim stabela As String
            Dim sNomeRel As String


            ' Every row is deleted first, so once the insert below runs, the table holds only this
            ' one complaint.
            stabela = "DELETE FROM `AUX_REL_RECLAMACAO` "
            objExecAtualizaBancoDados.QUERY_NAME = stabela
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


            sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")

            stabela = ""
            ' Uses the INSERT ... SET form. COD sits in single quotes while most values sit in
            ' double quotes, and SqlTexto escapes both quote kinds.
            stabela = "INSERT INTO AUX_REL_RECLAMACAO SET COD  = '" & SqlTexto(txtCod.Text) & "', "
            stabela = stabela & "PROTOCOLO      = """ & SqlTexto(txtProtocolo.Text) & """, "
            stabela = stabela & "AVULSA         = """ & IIf(chkAvulso.Checked, "1", "0") & """, "
            stabela = stabela & "ZONA           = """ & SqlTexto(Me.txtZona.Text) & """, "
            stabela = stabela & "LIVRO          = """ & SqlTexto(Me.txtLivro.Text) & """, "
            stabela = stabela & "CONTA          = """ & SqlTexto(Me.txtConta.Text) & """, "
            stabela = stabela & "NOME           = """ & SqlTexto(Me.txtNome.Text) & """, "
            stabela = stabela & "CPF_CNPJ       = """ & SqlTexto(Me.txtCpf.Text) & """, "
            stabela = stabela & "RG_IE          = """ & SqlTexto(Me.txtRg.Text) & """, "
            stabela = stabela & "DDD            = """ & SqlTexto(Me.txtDdd.Text) & """, "
            stabela = stabela & "FONE           = """ & SqlTexto(Me.txtTelefone.Text) & """, "
            stabela = stabela & "UF             = """ & SqlTexto(Me.txtUf.Text) & """, "
            stabela = stabela & "CEP            = """ & SqlTexto(Me.txtCep.Text) & """, "
            stabela = stabela & "CIDADE         = """ & SqlTexto(Me.txtCidade.Text) & """, "
            stabela = stabela & "DISTRITO       = """ & SqlTexto(Me.txtDistrito.Text) & """, "
            stabela = stabela & "BAIRRO         = """ & SqlTexto(Me.txtBairro.Text) & """, "
            stabela = stabela & "END            = """ & SqlTexto(Me.txtEnd.Text) & """, "
            stabela = stabela & "NUMERO         = """ & SqlTexto(Me.txtNumero.Text) & """, "
            stabela = stabela & "COMPLEMENT     = """ & SqlTexto(Me.txtComplement.Text) & """, "
            stabela = stabela & "QUADRA         = """ & SqlTexto(Me.txtQuadra.Text) & """, "
            stabela = stabela & "LOTE           = """ & SqlTexto(Me.txtLote.Text) & """, "
            ' In VB6 format strings, mm between dd and yyyy means month, so a date becomes
            ' something like "07/03/2024".
            stabela = stabela & "DT_SOLICITACAO = """ & VB6.Format(dtpSolicitacao.Value, "dd/mm/yyyy") & """, "
            stabela = stabela & "HR_SOLICITACAO = """ & SqlTexto(VB6.Format(txtHoraSolicitacao.Text, "HH:MM")) & """, "
            stabela = stabela & "COD_EXECUTOR   = """ & SqlTexto(lblExecut.Text) & """, "
            ' GetItemData stores the numeric item data attached to the selected entry rather than
            ' its display text; the same pattern is used for priority, origin and region below.
            stabela = stabela & "TIPO_RECLAMACAO = """ & CStr(VB6.GetItemData(cmbTipoReclamacao, cmbTipoReclamacao.SelectedIndex)) & """, "
            stabela = stabela & "TXT_RECLAMACAO = """ & SqlTexto(Me.txtReclam.Text) & """, "
            stabela = stabela & "PRIORIDADE     = """ & CStr(VB6.GetItemData(Me.cmbPriori, cmbPriori.SelectedIndex)) & """, "
            stabela = stabela & "ORIGEM          = """ & CStr(VB6.GetItemData(Me.cmbSolicit, cmbSolicit.SelectedIndex)) & """, "
            stabela = stabela & "REGIAO          = """ & CStr(VB6.GetItemData(Me.cmbRegiao, cmbRegiao.SelectedIndex)) & """, "
            ' Only the first character of the situation text is stored.
            stabela = stabela & "RESOLVIDA       = """ & SqlTexto(VB.Left(txtSituacao.Text, 1)) & """, "
            ' The action frame's date, time and text are written into the conclusion, cancellation
            ' and reversal columns alike, whichever action was entered.
            stabela = stabela & "DT_CONCLUSAO    = """ & VB6.Format(Me.dtpAcao.Value, "dd/mm/yyyy") & """, "
            stabela = stabela & "HR_CONCLUSAO    = """ & SqlTexto(VB6.Format(txtHoraAcao.Text, "HH:MM")) & """, "
            stabela = stabela & "TXT_CONCLUSAO   = """ & SqlTexto(Me.txtAcao.Text) & """, "
            stabela = stabela & "DT_CANCELADA    = """ & VB6.Format(Me.dtpAcao.Value, "dd/mm/yyyy") & """, "
            stabela = stabela & "HR_CANCELADA    = """ & SqlTexto(VB6.Format(txtHoraAcao.Text, "HH:MM")) & """, "
            stabela = stabela & "TXT_CANCELADA   = """ & SqlTexto(Me.txtAcao.Text) & """, "
            stabela = stabela & "DT_ESTORNO      = """ & VB6.Format(Me.dtpAcao.Value, "dd/mm/yyyy") & """, "
            stabela = stabela & "HR_ESTORNO      = """ & SqlTexto(VB6.Format(txtHoraAcao.Text, "HH:MM")) & """, "
            stabela = stabela & "TXT_ESTORNO     = """ & SqlTexto(Me.txtAcao.Text) & """, "
            ' These columns are always filled with empty strings.
            stabela = stabela & "PONTO_REFER     = '', "
            stabela = stabela & "UNID_ID         = '', "
            stabela = stabela & "CONS_ID         = '', "
            stabela = stabela & "UNID            = '', "
            ' Any state other than OpbImprocedente checked is recorded as "Procedente".
            stabela = stabela & "PROCEDENTE      = """ & IIf(OpbImprocedente.Checked, "Improcedente", "Procedente") & """, "
            stabela = stabela & "ATENDENTE       = '', "
            stabela = stabela & "DESCRICAOEXECUTOR = '" & SqlTexto(Me.lblExecut.Text) & "' "

            objExecAtualizaBancoDados.QUERY_NAME = stabela
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            sNomeRel = "rptReclamacaoArrec"
            ' Lprint runs only after both statements above have executed without an exception; any
            ' failure jumps to the Catch, and no report is printed.
            Lprint(sNomeRel)


        Catch erro As Exception

            ' This message names Lprint as the routine even when the DELETE or INSERT is what
            ' failed.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: Lprint" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
