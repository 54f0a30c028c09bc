' Runs the list and button side of the agreements, fees and miscellaneous entries screen. The list
' view is the working copy of the records: CarregarGrid rebuilds it from repositorioCodigo.Select
' and AddListItem packs each record into fifteen cells, of which only five have visible columns.
' PreencherValoresList then copies one row back into the edit fields by cell position and sets
' vCodOld, which the delete handler later relies on. Save and delete share one recovery sequence
' on success: hide and disable Frame1, re-enable Frame4, leave only cmdNovo enabled, lock the
' fields, clear them and reload the list. Which of four option buttons is checked picks the record
' group for both listing and next-code generation.
Partial Friend Class frmCadastroConvenios
    Inherits System.Windows.Forms.Form

    Private Sub cmdLocDebFat_Click(sender As Object, e As EventArgs) Handles cmdLocDebFat.Click
        ' Five form-level flags record which account field the lookup is for. All five are
        ' rewritten, not just the true one, because a flag left true by an earlier lookup would
        ' otherwise stay set.
        Try
            vresultCreditoAssoc = False
            vresultCreditoNAssoc = False
            vresultCreditoArrec = False
            vresultDebitoArrec = False
            vresultDebitoFat = True
            ' The lookup is limited to chart-of-accounts rows with GRAU 7 and TIPO 'A', newest ID
            ' first. Me is passed as the caller, so the lookup form holds a reference back to this
            ' form.
            frmPesquisaSimples.SetParametros("PLANO_CONTAS", "Plano Conta", Me, String.Empty, "GRAU = 7 AND TIPO = 'A'", "ID DESC", String.Empty)
            frmPesquisaSimples.Show()
        Catch ex As Exception
            ' Err.Description is filled in by the Catch, so it carries the same text as
            ' ex.Message. Every handler in this class reports errors this way and names its own
            ' routine in the message.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLocDebFat_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click
        Try
            lNew()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdNovo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdEditar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditar.Click
        Try
            lEdit()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdEditar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
        Try
            ' vNew selects insert or update. It is form state and must be set before Save is
            ' pressed.
            If vNew = True Then
                If lInsert() = True Then
                    MessageBox.Show("Convênios, Taxas e Diversos criado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' The edit frame is closed only after a successful insert. The failure branch
                    ' returns first, so the user's input stays in place for correction.
                    Frame1.Visible = False
                    Frame1.Enabled = False
                    Frame4.Enabled = True
                    cmdNovo.Enabled = True
                    cmdEditar.Enabled = False
                    cmdSalvar.Enabled = False
                    cmdExcluir.Enabled = False
                    desativaCampos(2)
                    lClear()
                    lAtualizaList()
                Else
                    ' lInsert returned False without throwing, so this is an informational message
                    ' and not the error dialog.
                    MessageBox.Show("Convênios, Taxas e Diversos não pode ser criado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                If lUpdate() = True Then
                    MessageBox.Show("Convênios, Taxas e Diversos atualizado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' This is the same reset as the insert branch. The two blocks must be kept in
                    ' step if the list-mode layout changes.
                    Frame1.Visible = False
                    Frame1.Enabled = False
                    Frame4.Enabled = True
                    cmdNovo.Enabled = True
                    cmdEditar.Enabled = False
                    cmdSalvar.Enabled = False
                    cmdExcluir.Enabled = False
                    desativaCampos(2)
                    lClear()
                    lAtualizaList()
                Else
                    MessageBox.Show("Convênios, Taxas e Diversos não pode ser atualizado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSalvar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancelar.Click
        Try
            lCancel()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdCancelar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
        Dim objBaseCodigo As New ENTIDADE.entidadeCodigo
        Try
            ' The code shown and deleted is vCodOld, which PreencherValoresList set from the
            ' selected row. It is not taken from txtCodigo, so editing the code box does not
            ' change which record is removed.
            vResp = MessageBox.Show("Deseja Realmente Excluir Este Convênios, Taxas e Diversos: " & vCodOld & " ?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            ' Of the three buttons, only Yes deletes. No falls out of the If without any action,
            ' and Cancel exits explicitly, so both leave the form as it was.
            If vResp = vbYes Then
                ' Only NUM is filled on the entity passed to lDelete. That code is the key the
                ' delete works from here.
                objBaseCodigo.NUM = vCodOld
                If lDelete(objBaseCodigo) = True Then
                    MessageBox.Show("Convênios, Taxas e Diversos excluída com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Frame1.Visible = False
                    Frame1.Enabled = False
                    Frame4.Enabled = True
                    cmdNovo.Enabled = True
                    cmdEditar.Enabled = False
                    cmdSalvar.Enabled = False
                    cmdExcluir.Enabled = False
                    desativaCampos(2)
                    lClear()
                    lAtualizaList()
                Else
                    MessageBox.Show("Convênios, Taxas e Diversos não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            ElseIf vResp = vbCancel Then
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExcluir_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSair.Click
        Try
            lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSair_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub FrmCadConvenio_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            ' The Escape key arrives here as character 27, which equals the Keys.Escape value, so
            ' the comparison works on the KeyPress character.
            If KeyAscii = System.Windows.Forms.Keys.Escape Then
                ' Escape means cancel while the edit frame is both enabled and visible. In any
                ' other state it closes the whole form.
                If (Frame1.Enabled = True) And (Frame1.Visible = True) Then
                    cmdCancelar_Click(cmdCancelar, New System.EventArgs())
                Else
                    Me.Close()
                End If
            End If
            ' The character is written back to the event, and a zero value would mark the key as
            ' handled. KeyAscii is not changed anywhere in this handler.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmCadConvenio_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lAtualizaList()
        Dim objCodigo As New ENTIDADE.entidadeCodigo
        Try
            ' The group option sets NUM to a group code and the sort option sets DESCRI to "S" (by
            ' description) or "N" (by code). For example, OpTaxa with optPorDescricao sends NUM
            ' "9040" and DESCRI "S".
            If OpConvenio.Checked = True Then
                If optPorCodigo.Checked = True Then
                    objCodigo.NUM = "9030"
                    objCodigo.DESCRI = "N"
                ElseIf optPorDescricao.Checked = True Then
                    objCodigo.NUM = "9030"
                    objCodigo.DESCRI = "S"
                End If
            ElseIf OpTaxa.Checked = True Then
                ' If a group is checked but neither sort option is, NUM and DESCRI keep the
                ' entity's initial values.
                If optPorCodigo.Checked = True Then
                    objCodigo.NUM = "9040"
                    objCodigo.DESCRI = "N"
                ElseIf optPorDescricao.Checked = True Then
                    objCodigo.NUM = "9040"
                    objCodigo.DESCRI = "S"
                End If
            ElseIf OpDiversos.Checked = True Then
                If optPorCodigo.Checked = True Then
                    objCodigo.NUM = "9080"
                    objCodigo.DESCRI = "N"
                ElseIf optPorDescricao.Checked = True Then
                    objCodigo.NUM = "9080"
                    objCodigo.DESCRI = "S"
                End If
            ElseIf OpDevolucoes.Checked = True Then
                If optPorCodigo.Checked = True Then
                    objCodigo.NUM = "9070"
                    objCodigo.DESCRI = "N"
                ElseIf optPorDescricao.Checked = True Then
                    objCodigo.NUM = "9070"
                    objCodigo.DESCRI = "S"
                End If
            Else
                ' With no group checked, the query receives an empty NUM and code ordering.
                objCodigo.NUM = String.Empty
                objCodigo.DESCRI = "N"
            End If
            CarregarGrid(objCodigo)

            ' After a non-empty load, the first row is selected, focused and scrolled into view,
            ' so the list opens on a known record.
            If lvwConvenios.Items.Count <> 0 Then
                lvwConvenios.Focus()
                lvwConvenios.Items(0).Selected = True
                lvwConvenios.FocusedItem = lvwConvenios.Items(0)
                lvwConvenios.Items(0).EnsureVisible()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lAtualizaList", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub PrepararListView()
        Try
            ' Columns are cleared together with items. This keeps repeated reloads from stacking
            ' duplicate headers.
            lvwConvenios.Items.Clear()
            lvwConvenios.Columns.Clear()
            ' Only five headers exist, for the text and the first four cells. The ten account
            ' cells that AddListItem appends are stored on each item but have no column to show
            ' them.
            lvwConvenios.Columns.Add(String.Empty, "Código", 80)
            lvwConvenios.Columns.Add(String.Empty, "Descrição", 200)
            lvwConvenios.Columns.Add(String.Empty, "Valor", 100)
            lvwConvenios.Columns.Add(String.Empty, "Data", 100)
            lvwConvenios.Columns.Add(String.Empty, "ICMS", 100)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PrepararListView", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Every call rebuilds the list from scratch. Each entity returned by Select is appended in the
    ''' order the repository yields it.
    ''' </summary>
    Public Sub CarregarGrid(ByRef objCodigo As ENTIDADE.entidadeCodigo)
        Try
            PrepararListView()
            For Each entidadeCodigo As ENTIDADE.entidadeCodigo In New BLL.Repositorio.repositorioCodigo().Select(objCodigo)
                ' mItem is passed ByRef, so after the loop it refers to the last item added. It
                ' stays unchanged if nothing was returned.
                AddListItem(mItem, entidadeCodigo)
            Next
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "CarregarGrid", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef objCodigo As ENTIDADE.entidadeCodigo)
        Try
            ' NUM is used both as the item key, which becomes its Name, and as its text.
            ' PreencherValoresList finds a row by comparing Name with the code.
            xItem = lvwConvenios.Items.Add(objCodigo.NUM.ToString(), objCodigo.NUM, String.Empty)
            ' Missing values are stored as a single space rather than left out. This keeps every
            ' item at exactly fifteen cells, so the fixed indices used by PreencherValoresList
            ' always exist.
            If String.IsNullOrEmpty(objCodigo.DESCRI) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objCodigo.DESCRI)
            End If
            If String.IsNullOrEmpty(objCodigo.VALOR) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objCodigo.VALOR)
            End If
            If Not objCodigo.DATANOVA.HasValue Then
                xItem.SubItems.Add(Space(1))
            Else
                ' The date is turned into text with the current culture and cut to its first ten
                ' characters. A value whose text starts with 01/01/0001, such as the default
                ' minimum date, is shown as blank.
                If Convert.ToString(objCodigo.DATANOVA).Substring(0, 10) = "01/01/0001" Then
                    xItem.SubItems.Add(Space(1))
                Else
                    xItem.SubItems.Add(Convert.ToString(objCodigo.DATANOVA).Substring(0, 10))
                End If
            End If
            If String.IsNullOrEmpty(objCodigo.FLGCASC) Then
                xItem.SubItems.Add(Space(1))
            Else
                ' Only "S" becomes "SIM". Any other non-empty flag becomes "NÃO", and
                ' PreencherValoresList maps these two words back to chkIcms.
                If objCodigo.FLGCASC = "S" Then
                    xItem.SubItems.Add("SIM")
                Else
                    xItem.SubItems.Add("NÃO")
                End If
            End If
            ' Cells 5 to 9 hold the five account codes. They are read back in this same order.
            If String.IsNullOrEmpty(objCodigo.CTA_CRED_REC_ASS) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objCodigo.CTA_CRED_REC_ASS)
            End If
            If String.IsNullOrEmpty(objCodigo.CTA_CRED_REC_NASS) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objCodigo.CTA_CRED_REC_NASS)
            End If
            If String.IsNullOrEmpty(objCodigo.CTA_CRE_ARRE) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objCodigo.CTA_CRE_ARRE)
            End If
            If String.IsNullOrEmpty(objCodigo.CTA_DEB_ARRE) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objCodigo.CTA_DEB_ARRE)
            End If
            If String.IsNullOrEmpty(objCodigo.CTA_DEB_FAT) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objCodigo.CTA_DEB_FAT)
            End If

            ' Cells 10 to 14 hold the matching account IDs, in the same order as the codes.
            ' Reordering any of these blocks requires changing the indices in
            ' PreencherValoresList.
            If String.IsNullOrEmpty(objCodigo.ID_CTA_CRED_REC_ASS) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objCodigo.ID_CTA_CRED_REC_ASS)
            End If
            If String.IsNullOrEmpty(objCodigo.ID_CTA_CRED_REC_NASS) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objCodigo.ID_CTA_CRED_REC_NASS)
            End If
            If String.IsNullOrEmpty(objCodigo.ID_CTA_CRE_ARRE) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objCodigo.ID_CTA_CRE_ARRE)
            End If
            If String.IsNullOrEmpty(objCodigo.ID_CTA_DEB_ARRE) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objCodigo.ID_CTA_DEB_ARRE)
            End If
            If String.IsNullOrEmpty(objCodigo.ID_CTA_DEB_FAT) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objCodigo.ID_CTA_DEB_FAT)
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddListItem", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PreencherValoresList(ByRef Items As String)
        ' vCodigo is set before the Try, so it holds the requested code even if filling the fields
        ' fails.
        vCodigo = Items
        Try
            ' All items are scanned rather than stopping at the first match. If two rows shared a
            ' Name, the last one would fill the fields.
            For Each obj As ListViewItem In lvwConvenios.Items
                If obj.Name = vCodigo Then
                    txtCodigo.Text = IIf(String.IsNullOrEmpty(obj.Text), Space(1), CStr(obj.Text))
                    vCodOld = IIf(String.IsNullOrEmpty(obj.Text), Space(1), CStr(obj.Text))
                    txtDescricao.Text = IIf(String.IsNullOrEmpty(obj.SubItems(1).Text), Space(1), CStr(obj.SubItems(1).Text))
                    txtValor.Text = IIf(String.IsNullOrEmpty(obj.SubItems(2).Text), Space(1), CStr(obj.SubItems(2).Text))
                    txtDataNova.Text = IIf(String.IsNullOrEmpty(obj.SubItems(3).Text), Space(1), CStr(obj.SubItems(3).Text))
                    ' A blank ICMS cell matches neither word, so chkIcms keeps whatever state it
                    ' had before.
                    If obj.SubItems(4).Text = "SIM" Then
                        chkIcms.Checked = True
                    ElseIf obj.SubItems(4).Text = "NÃO" Then
                        chkIcms.Checked = False
                    End If
                    mskCCAssociado.Text = IIf(String.IsNullOrEmpty(obj.SubItems(5).Text), Space(1), CStr(obj.SubItems(5).Text))
                    mskCCNaoAssociado.Text = IIf(String.IsNullOrEmpty(obj.SubItems(6).Text), Space(1), CStr(obj.SubItems(6).Text))
                    mskCCArrecadacao.Text = IIf(String.IsNullOrEmpty(obj.SubItems(7).Text), Space(1), CStr(obj.SubItems(7).Text))
                    mskCDArrecadacao.Text = IIf(String.IsNullOrEmpty(obj.SubItems(8).Text), Space(1), CStr(obj.SubItems(8).Text))
                    mskCDFaturamento.Text = IIf(String.IsNullOrEmpty(obj.SubItems(9).Text), Space(1), CStr(obj.SubItems(9).Text))
                    ' AddListItem stores a single space for a missing ID. A missing ID therefore
                    ' arrives here as a space, not as an empty string, and the 0 fallback applies
                    ' only to a truly empty cell.
                    txtCredAssoc.Text = IIf(String.IsNullOrEmpty(obj.SubItems(10).Text), 0, obj.SubItems(10).Text)
                    txtCredNAssoc.Text = IIf(String.IsNullOrEmpty(obj.SubItems(11).Text), 0, obj.SubItems(11).Text)
                    txtCredArrec.Text = IIf(String.IsNullOrEmpty(obj.SubItems(12).Text), 0, obj.SubItems(12).Text)
                    txtDebArrec.Text = IIf(String.IsNullOrEmpty(obj.SubItems(13).Text), 0, obj.SubItems(13).Text)
                    txtDebFat.Text = IIf(String.IsNullOrEmpty(obj.SubItems(14).Text), 0, obj.SubItems(14).Text)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencherValoresList", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub codigolivre()
        Dim objBaseCodigo As New ENTIDADE.entidadeCodigo
        Dim repositorioCodigo As New BLL.Repositorio.repositorioCodigo
        Dim vTabela As String
        Dim vRegistros As Object
        Try
            ' The group codes match the ones lAtualizaList uses. If no option is checked, vTabela
            ' stays Nothing and is sent as NUM.
            If OpConvenio.Checked = True Then
                vTabela = "9030"
            ElseIf OpTaxa.Checked = True Then
                vTabela = "9040"
            ElseIf OpDiversos.Checked = True Then
                vTabela = "9080"
            ElseIf OpDevolucoes.Checked = True Then
                vTabela = "9070"
            End If
            objBaseCodigo.NUM = vTabela
            ' SelectMax receives the group code in NUM and returns records whose NUM holds the
            ' current highest number in that group.
            vRegistros = repositorioCodigo.SelectMax(objBaseCodigo)
            For Each objBaseCodigo2 As ENTIDADE.entidadeCodigo In vRegistros
                If IsDBNull(objBaseCodigo2.NUM) Then
                    objBaseCodigo2.NUM = "1"
                Else
                    ' The next code is the maximum plus one, zero-padded to six digits behind the
                    ' group code. For example, group "9040" with a maximum of "12" gives 13 and
                    ' "9040000013", and a DBNull maximum gives "9040000001".
                    objBaseCodigo2.NUM = Convert.ToString(Convert.ToInt32(objBaseCodigo2.NUM) + 1)
                End If
                ' txtCodigo is assigned inside the loop, so if SelectMax returned several records,
                ' the last one decides the code.
                txtCodigo.Text = vTabela & Format(Convert.ToInt32(objBaseCodigo2.NUM), "000000")
            Next
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: codigolivre", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ativaCampos(ByRef modo As Short)
        Try
            ' Mode 1 only unlocks the description, value, date and five account fields. Mode 2
            ' unlocks the same fields and also recolors them, and any other value changes nothing.
            If modo = 1 Then
                txtDescricao.ReadOnly = False
                txtValor.ReadOnly = False
                txtDataNova.ReadOnly = False
                mskCCArrecadacao.ReadOnly = False
                mskCCAssociado.ReadOnly = False
                mskCCNaoAssociado.ReadOnly = False
                mskCDArrecadacao.ReadOnly = False
                mskCDFaturamento.ReadOnly = False
            ElseIf modo = 2 Then
                txtDescricao.ReadOnly = False
                txtValor.ReadOnly = False
                txtDataNova.ReadOnly = False
                mskCCArrecadacao.ReadOnly = False
                mskCCAssociado.ReadOnly = False
                mskCCNaoAssociado.ReadOnly = False
                mskCDArrecadacao.ReadOnly = False
                mskCDFaturamento.ReadOnly = False
                ' The code box gets a different system color from the editable fields, and its
                ' ReadOnly setting is not changed here.
                txtCodigo.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000004)
                txtDescricao.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
                txtValor.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
                txtDataNova.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
                mskCCArrecadacao.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
                mskCCAssociado.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
                mskCCNaoAssociado.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
                mskCDArrecadacao.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
                mskCDFaturamento.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ativaCampos", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
