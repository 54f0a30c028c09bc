' Looks up one complaint by protocol and code when the list button is clicked and fills the form
' with what it finds. The handler builds a SELECT text, hands it to the shared
' objAtualizaBancoDados object, and gets a DataTable back from
' repositorioAtualizaBancoDados.Consultar. It copies each column of the row into the text boxes,
' combos, checkboxes and date pickers, with a default for each null column. The resolvida column
' then decides which date, time and text columns fill the action panel and which flags go to
' LigDesBotoes. Any exception is caught and shown in an error box.
Imports dalmera.Dao
Imports dalmera.Util.Enums
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports dalmera.Entidades
Imports dalmera.Util
Imports dalmera.SuiteClient
Imports dalmera.BLL
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmReclam
    Inherits System.Windows.Forms.Form

    Private Sub cmdListar_Click(sender As System.Object, e As System.EventArgs) Handles cmdListar.Click
        Try
            ' Only a protocol of exactly 14 characters is accepted. An empty box (length 0), or
            ' one of 13 or 15 characters, goes to the message at the Else branch and no query
            ' runs.
            If Len(txtProtocolo.Text) = 14 Then
                Dim intCont As Int16, intCont2 As Short
                Dim strInstrucao2 As String
                strInstrucao2 = ""
                strInstrucao2 = strInstrucao2 & "SELECT * " & vbCrLf
                strInstrucao2 = strInstrucao2 & "  FROM `reclamacao` " & vbCrLf
                ' Backslashes and single quotes are doubled before the value is put inside the
                ' quoted literal, so an input of a'b is written as 'a''b'.
                strInstrucao2 = strInstrucao2 & " WHERE `reclamacao`.`protocolo` = '" & Replace(Replace(txtProtocolo.Text, "\", "\\"), "'", "''") & "'"
                ' The code typed in txtCod also filters the query. It is overwritten from the row
                ' later, once a match is found.
                strInstrucao2 = strInstrucao2 & "   AND `reclamacao`.`cod` = '" & Replace(Replace(txtCod.Text, "\", "\\"), "'", "''") & "'"
                objAtualizaBancoDados.QUERY_NAME = strInstrucao2
                ' dt is not declared in this method, so the result is kept in a member of the
                ' class and stays there after the handler returns.
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt.Rows.Count > 0 Then
                    Dim hora As Object, horaAcao As Object
                    ' Every returned row writes to the same controls, so if more than one row
                    ' matches, the last one is what the form shows.
                    For Each linha As DataRow In dt.Rows
                        ' A null avulsa is treated as checked (1). Only an unchecked state (0)
                        ' leaves zona, livro and conta editable.
                        chkAvulso.CheckState = IIf(IsDBNull(linha.Item("avulsa")), 1, linha.Item("avulsa"))
                        txtZona.Enabled = If(chkAvulso.CheckState = 0, True, False)
                        txtLivro.Enabled = If(chkAvulso.CheckState = 0, True, False)
                        txtConta.Enabled = If(chkAvulso.CheckState = 0, True, False)
                        ' Going through CInt and back to text normalises the code, for example
                        ' "007" becomes "7". A null column gives "0".
                        txtCod.Text = CStr(CInt(IIf(IsDBNull(linha.Item("cod")), "0", linha.Item("cod"))))
                        txtZona.Text = IIf(IsDBNull(linha.Item("zona")), "", linha.Item("zona"))
                        txtLivro.Text = IIf(IsDBNull(linha.Item("livro")), "", linha.Item("livro"))
                        txtConta.Text = IIf(IsDBNull(linha.Item("conta")), "", linha.Item("conta"))
                        txtRota.Text = IIf(IsDBNull(linha.Item("rota")), "", linha.Item("rota"))
                        ilngUnidId = IIf(IsDBNull(linha.Item("unid_id")), 0, linha.Item("unid_id"))
                        ilngConsId = IIf(IsDBNull(linha.Item("cons_id")), 0, linha.Item("cons_id"))
                        ' TravaRotaRegiao is called after rota and both id fields are filled from
                        ' this row, and before the remaining fields are loaded.
                        Call TravaRotaRegiao()
                        txtNome.Text = IIf(IsDBNull(linha.Item("nome")), "", linha.Item("nome"))
                        txtNomeSol.Text = Trim(CStr(IIf(IsDBNull(linha.Item("nomesol")), "", linha.Item("nomesol"))))
                        ' Trim runs first, so a requester name made only of spaces also falls back
                        ' to the holder's name.
                        If txtNomeSol.Text = "" Then txtNomeSol.Text = txtNome.Text
                        txtCpf.Text = IIf(IsDBNull(linha.Item("cpf_cnpj")), "", linha.Item("cpf_cnpj"))
                        txtRg.Text = IIf(IsDBNull(linha.Item("rg_ie")), "", linha.Item("rg_ie"))
                        txtDdd.Text = IIf(IsDBNull(linha.Item("ddd")), "", linha.Item("ddd"))
                        txtTelefone.Text = IIf(IsDBNull(linha.Item("fone")), "", linha.Item("fone"))
                        txtEnd.Text = IIf(IsDBNull(linha.Item("end")), "", linha.Item("end"))
                        txtNumero.Text = IIf(IsDBNull(linha.Item("numero")), "", linha.Item("numero"))
                        txtComplement.Text = IIf(IsDBNull(linha.Item("complement")), "", linha.Item("complement"))
                        txtLote.Text = IIf(IsDBNull(linha.Item("lote")), "", linha.Item("lote"))
                        txtQuadra.Text = IIf(IsDBNull(linha.Item("quadra")), "", linha.Item("quadra"))
                        txtBairro.Text = IIf(IsDBNull(linha.Item("bairro")), "", linha.Item("bairro"))
                        txtCidade.Text = IIf(IsDBNull(linha.Item("cidade")), "", linha.Item("cidade"))
                        txtCep.Text = IIf(IsDBNull(linha.Item("cep")), "", linha.Item("cep"))
                        txtDistrito.Text = IIf(IsDBNull(linha.Item("distrito")), "", linha.Item("distrito"))
                        txtUf.Text = IIf(IsDBNull(linha.Item("uf")), "", linha.Item("uf"))
                        ' A null complaint type is read as 17. Type 3 is the only value that
                        ' disables the scheduling checkbox on the next line.
                        intCont = IIf(IsDBNull(linha.Item("tipo_reclamacao")), 17, linha.Item("tipo_reclamacao"))
                        chkAgendamento.Enabled = If(intCont = 3, False, True)
                        ' The combo is searched by each item's ItemData, not by its position. If
                        ' no item matches, SelectedIndex is left as it was.
                        For intCont2 = 0 To cmbTipoReclamacao.Items.Count - 1
                            If VB6.GetItemData(cmbTipoReclamacao, CInt(intCont2)) = intCont Then
                                cmbTipoReclamacao.SelectedIndex = intCont2
                                ' Setting the counter to the last index makes the Next step end
                                ' the loop right after the first match.
                                intCont2 = cmbTipoReclamacao.Items.Count - 1
                            End If
                        Next intCont2
                        ' A null request date is given as the text "1900-01-01", which is
                        ' implicitly converted to the picker's Date value.
                        dtpSolicitacao.Value = IIf(IsDBNull(linha.Item("dt_solicitacao")), "1900-01-01", linha.Item("dt_solicitacao"))
                        ' The request time stays in an Object until it is converted to a string
                        ' further down and shown. A null time shows as "00:00:00".
                        hora = IIf(IsDBNull(linha.Item("hr_solicitacao")), "00:00:00", linha.Item("hr_solicitacao"))
                        txtReclam.Text = IIf(IsDBNull(linha.Item("txt_reclamacao")), "", linha.Item("txt_reclamacao"))
                        txtRemediacao.Text = IIf(IsDBNull(linha.Item("txt_remediacao")), "", linha.Item("txt_remediacao"))
                        txtComunicacao.Text = IIf(IsDBNull(linha.Item("txt_comunicacao")), "", linha.Item("txt_comunicacao"))
                        dtpDiaAgenda.Value = IIf(IsDBNull(linha.Item("dt_agenda")), Date.Now, linha.Item("dt_agenda"))
                        ' Only "S" checks the technical-visit box. Null, "N" or any other value
                        ' leaves it unchecked.
                        chkAgendamento.CheckState = IIf(IIf(IsDBNull(linha.Item("visita_tecnica")), "N", linha.Item("visita_tecnica")) = "S", 1, 0)
                        ' The stored column value is used directly as the combo index, so it must
                        ' be below that combo's item count. The same holds for origem and regiao.
                        ' A null value selects the first item.
                        cmbPriori.SelectedIndex = IIf(IsDBNull(linha.Item("prioridade")), 0, linha.Item("prioridade"))
                        cmbSolicit.SelectedIndex = IIf(IsDBNull(linha.Item("origem")), 0, linha.Item("origem"))
                        cmbRegiao.SelectedIndex = IIf(IsDBNull(linha.Item("regiao")), 0, linha.Item("regiao"))
                        ' procedente is upper-cased first, so "n" and "N" both mark it not valid
                        ' and "s" or "S" marks it valid. Null or any other value sets both options
                        ' to False.
                        OpbImprocedente.Checked = IIf(IsDBNull(linha.Item("procedente")), 0, IIf(UCase(linha.Item("procedente")) = "N", 1, 0))
                        OpbProcede.Checked = IIf(IsDBNull(linha.Item("procedente")), 0, IIf(UCase(linha.Item("procedente")) = "S", 1, 0))
                        lblExecut.Text = IIf(IsDBNull(linha.Item("atendente")), "", linha.Item("atendente"))
                        hora = Convert.ToString(hora)
                        txtHoraSolicitacao.Text = hora
                        ' resolvida 1, 2 and 3 load the conclusion, cancellation or reversal
                        ' columns. Null, 0 or any other number shows the record as open.
                        Select Case CShort(IIf(IsDBNull(linha.Item("resolvida")), 0, linha.Item("resolvida")))
                            Case 1
                                txtSituacao.Text = "1 - Concluída"
                                ' Cases 1 and 2 pass the same flags. Case 3 and the open case
                                ' differ only in the fifth flag.
                                Call LigDesBotoes(True, False, False, False, True, False, True, True, True)
                                dtpAcao.Value = IIf(IsDBNull(linha.Item("dt_conclusao")), Date.Now, linha.Item("dt_conclusao"))
                                horaAcao = IIf(IsDBNull(linha.Item("hr_conclusao")), "00:00:00", linha.Item("hr_conclusao"))
                                horaAcao = Convert.ToString(horaAcao)
                                txtHoraAcao.Text = horaAcao
                                txtAcao.Text = IIf(IsDBNull(linha.Item("txt_conclusao")), "", linha.Item("txt_conclusao"))
                                fmeAcao.Text = "Conclusão"
                                OpbImprocedente.Checked = IIf(IsDBNull(linha.Item("procedente")), 0, IIf(UCase(linha.Item("procedente")) = "N", 1, 0))
                                OpbProcede.Checked = IIf(IsDBNull(linha.Item("procedente")), 0, IIf(UCase(linha.Item("procedente")) = "S", 1, 0))
                            Case 2
                                txtSituacao.Text = "2 - Cancelada"
                                Call LigDesBotoes(True, False, False, False, True, False, True, True, True)
                                dtpAcao.Value = IIf(IsDBNull(linha.Item("dt_cancelada")), Date.Now, linha.Item("dt_cancelada"))
                                horaAcao = IIf(IsDBNull(linha.Item("hr_cancelada")), "00:00:00", linha.Item("hr_cancelada"))
                                horaAcao = Convert.ToString(horaAcao)
                                txtHoraAcao.Text = horaAcao
                                txtAcao.Text = IIf(IsDBNull(linha.Item("txt_cancelada")), "", linha.Item("txt_cancelada"))
                                fmeAcao.Text = "Motivo do Cancelamento"
                                OpbImprocedente.Checked = IIf(IsDBNull(linha.Item("procedente")), 0, IIf(UCase(linha.Item("procedente")) = "N", 1, 0))
                                OpbProcede.Checked = IIf(IsDBNull(linha.Item("procedente")), 0, IIf(UCase(linha.Item("procedente")) = "S", 1, 0))
                            Case 3
                                txtSituacao.Text = "3 - Estornada"
                                Call LigDesBotoes(True, True, False, True, False, True, True, True, True)
                                dtpAcao.Value = IIf(IsDBNull(linha.Item("dt_estorno")), Date.Now, linha.Item("dt_estorno"))
                                horaAcao = IIf(IsDBNull(linha.Item("hr_estorno")), "00:00:00", linha.Item("hr_estorno"))
                                horaAcao = Convert.ToString(horaAcao)
                                txtHoraAcao.Text = horaAcao
                                txtAcao.Text = IIf(IsDBNull(linha.Item("txt_estorno")), "", linha.Item("txt_estorno"))
                                fmeAcao.Text = "Motivo do Estorno"
                                OpbImprocedente.Checked = IIf(IsDBNull(linha.Item("procedente")), 0, IIf(UCase(linha.Item("procedente")) = "N", 1, 0))
                                OpbProcede.Checked = IIf(IsDBNull(linha.Item("procedente")), 0, IIf(UCase(linha.Item("procedente")) = "S", 1, 0))
                            Case Else
                                txtSituacao.Text = "0 - Aberta"
                                Call LigDesBotoes(True, True, False, True, True, True, True, True, True)
                                ' For an open complaint, no action columns are read. The date and
                                ' time are set to now and the action text is cleared.
                                dtpAcao.Value = Date.Now
                                txtHoraAcao.Text = VB6.Format(Date.Now, "HH:MM")
                                txtAcao.Text = ""
                                fmeAcao.Text = "Conclusão"
                        End Select
                    Next
                Else
                    ' Reached when the query returns zero rows for this protocol and code.
                    MsgBox("Não existe reclamação com este protocolo!", MsgBoxStyle.OkOnly + MsgBoxStyle.DefaultButton1, "Mensagem do Sistema")
                End If
            Else
                MsgBox("Você deve informar o número do protocolo válido!", MsgBoxStyle.OkOnly + MsgBoxStyle.DefaultButton1, "Mensagem do Sistem")
                ' Focus returns to the protocol box so the user can correct it.
                txtProtocolo.Focus()
            End If
        Catch ex As Exception
            ' The message is built from Err.Description and the routine's name, so the user sees
            ' which handler failed.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdListar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
