' Links collaborators and service orders to a vehicle movement, and handles the form's buttons,
' keys and order lookups. Collaborators are stored in movto_veiculo_det and orders in
' movto_veiculo_os, both keyed by the movement code in txtCodigoPrincipal. Both save routines
' offer to call Salvar first when that code is empty. After each write, the matching list view
' (lvColaboradores or lvOS) is updated in place so it matches the database without a reload. The
' order search form fills the order fields by calling LocalizarOSMelreLia by name with two
' returned values, and SalvarOS then stores whatever those fields hold.
Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports Modulos.classPrincipal
Imports Modulos.classMySQL
Imports Modulos.modCriteria

Imports Apoio.UI.frmPesquisaSimples
Partial Public Class frmMovtoVeiculo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' For every order row linked to the current movement, inserts one os_historico entry and may
    ''' stamp the order's allocation and end dates. Nothing is written when the movement has no
    ''' linked orders or the query fails.
    ''' </summary>
    Private Sub AddHistoricoMelreLia(ByVal historico As String)
        ' The movement code is concatenated unquoted, so txtCodigoPrincipal must already hold the
        ' saved numeric code.
        Dim sql As String = "select protocolo as id,sub_protocolo as id_sub from " & strBD_Veiculos & ".movto_veiculo_os where id_movto_veiculo=" & txtCodigoPrincipal.Text
        Dim dt As New Recordset
        If Consultar(sql, dt, True, True) Then
            If dt.RecordCount > 0 Then
                While Not dt.EOF
                    sql = "insert into os_historico set "
                    sql &= "historico='" & SetStringMySql(historico, False) & "',"
                    sql &= "data = CURRENT_TIMESTAMP(),"
                    ' The three subselects read the same os row by id and id_sub, so the history
                    ' entry copies that order's unit, consumer and claimant as they are at insert
                    ' time. With no matching os row, each subselect yields NULL.
                    sql &= "id_uc=(select id_uc from os where id=" & dt.Fields("id").Value & " and id_sub=" & dt.Fields("id_sub").Value & "),"
                    sql &= "id_consumidor=(select id_consumidor from os where id=" & dt.Fields("id").Value & " and id_sub=" & dt.Fields("id_sub").Value & "),"
                    sql &= "id_reclamante=(select id_reclamante from os where id=" & dt.Fields("id").Value & " and id_sub=" & dt.Fields("id_sub").Value & "),"
                    sql &= "id_atendimento=" & dt.Fields("id").Value & ","
                    sql &= "id_sub=" & dt.Fields("id_sub").Value & ","
                    sql &= "id_usuario=" & usuario.id & ","
                    sql &= "data_hora_usuario = CURRENT_TIMESTAMP()"

                    Call Executar(sql, True, True, 0)

                    ' Excluding prompts and literals makes a blank masked time read as length
                    ' zero. The format is switched back to include literals before the box is used
                    ' again.
                    txtHoraSaida.TextMaskFormat = Windows.Forms.MaskFormat.ExcludePromptAndLiterals
                    If txtHoraSaida.Text.Length > 0 Then
                        txtHoraSaida.TextMaskFormat = Windows.Forms.MaskFormat.IncludeLiterals
                        ' Any departure time sets data_atend_alocacao. The value stored is
                        ' txtData's value (or the current moment when that is not a date),
                        ' formatted by SetDateMySql, not the typed time.
                        Call Executar("update os set data_atend_alocacao='" & SetDateMySql(CType(IIf(IsDate(txtData.Value), txtData.Value, Now), DateTime), True) & "' where id=" & dt.Fields("id").Value & " and id_sub=" & dt.Fields("id_sub").Value, True, True, 0)
                    End If
                    If txtKmSaida.Text.Length > 0 Then
                        sql &= "km_saida=" & Replace(Replace(txtKmSaida.Text, ".", ""), ",", ".") & ","
                    End If

                    txtHoraChegada.TextMaskFormat = Windows.Forms.MaskFormat.ExcludePromptAndLiterals
                    If txtHoraChegada.Text.Length > 0 Then
                        txtHoraChegada.TextMaskFormat = Windows.Forms.MaskFormat.IncludeLiterals
                        ' Any arrival time likewise sets data_atend_fim, using the same
                        ' txtData-or-now value as the allocation date.
                        Call Executar("update os set data_atend_fim='" & SetDateMySql(CType(IIf(IsDate(txtData.Value), txtData.Value, Now), DateTime), True) & "' where id=" & dt.Fields("id").Value & " and id_sub=" & dt.Fields("id_sub").Value, True, True, 0)
                    End If
                    dt.MoveNext()
                End While
            End If
        End If
    End Sub
    ''' <summary>
    ''' Adds or replaces one collaborator on the movement. It ensures the movement is saved and
    ''' checks the required fields. It then deletes any existing entry for the same collaborator,
    ''' inserts the new row, records a history line, and appends the row to the list.
    ''' </summary>
    Private Sub SalvarColaborador()
        Dim sql As String

        If txtCodigoPrincipal.Text = "" Then
            If MsgBox("É necessário salvar o documento antes de continuar." & vbNewLine & "Deseja salvar agora?", VB.MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Salvamento requerido") = VB.MsgBoxResult.No Then
                Exit Sub
            Else
                ' Salvar is expected to fill txtCodigoPrincipal. If it stays empty, the
                ' TestarCampos check below stops the routine.
                Call Salvar(False)
            End If
        End If

        Dim controles(1) As Control
        controles(0) = txtCodigoPrincipal
        controles(1) = txtCodigoColaborador
        Dim msgCampos As String
        msgCampos = TestarCampos(controles)
        If msgCampos.Length > 0 Then
            MsgBox(msgCampos, MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        ' txtCodigoPrincipalColaborador holds the resolved code (filled by selecting a list row
        ' and cleared after each add). When it is empty the collaborator is treated as not found.
        If txtCodigoPrincipalColaborador.Text.Length < 1 Then
            MsgBox("Colaborador não localizado.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        ' Codes are compared as numbers, so a list value of "00012" matches 12. Re-adding a
        ' collaborator therefore replaces the earlier entry instead of duplicating it, and the
        ' list row is dropped only when its delete succeeds.
        For Each lvi As ListViewItem In lvColaboradores.Items
            If Convert.ToDouble(lvi.SubItems(0).Text) = Convert.ToDouble(txtCodigoPrincipalColaborador.Text) Then
                sql = "DELETE FROM " & strBD_Veiculos & ".`movto_veiculo_det` WHERE `id_movto_veiculo` = " & txtCodigoPrincipal.Text _
                      & " AND `id_colaborador` = " & txtCodigoPrincipalColaborador.Text & " "
                If Executar(sql, True, True, 0) Then
                    lvi.Remove()
                End If
            End If
        Next

        ' The insert runs whether or not a previous entry was deleted. The name and user texts are
        ' passed through SetStringMySql before being quoted.
        sql = "insert " & strBD_Veiculos & ".movto_veiculo_det set "
        sql &= "id_movto_veiculo=" & txtCodigoPrincipal.Text & ", "
        sql &= "id_colaborador='" & SetStringMySql(txtCodigoColaborador.Text, False) & "', "
        sql &= "nome_colaborador='" & SetStringMySql(txtNomeColaborador.Text, False) & "', "
        sql &= "id_usuario=" & usuario.id & ", "
        sql &= "nome_usuario='" & SetStringMySql(usuario.nome, False) & "', "
        sql &= "data_usuario = CURRENT_TIMESTAMP() "
        Call Executar(sql, True, True, 0)
        AddHistorico(CDbl(txtCodigoPrincipal.Text), "INCLUSÃO DE COLABORADOR (" & txtNomeColaborador.Text & ")")
        ' The list shows the code padded to five digits, e.g. 42 becomes 00042. The name goes in
        ' the second column, which btDel_Click uses in its history text.
        lvColaboradores.Items.Add(Format(Convert.ToInt32(txtCodigoPrincipalColaborador.Text), "00000"))
        lvColaboradores.Items.Item(lvColaboradores.Items.Count - 1).SubItems.Add(txtNomeColaborador.Text)
        ' Clearing the three boxes and refocusing the code box readies the form for the next
        ' collaborator.
        txtCodigoPrincipalColaborador.Text = ""
        txtCodigoColaborador.Text = ""
        txtNomeColaborador.Text = ""

        txtCodigoColaborador.Select()
    End Sub
    ''' <summary>
    ''' Saves the order shown in the protocol fields as a link of the current movement. It inserts
    ''' when txtCodigoMovto_OS is empty and otherwise updates that link by id. When the order's
    ''' commercial class equals the configured class and the grouping setting is on, it offers to
    ''' also link the child orders grouped under it. It ends by clearing the order fields and
    ''' reloading the movement's details.
    ''' </summary>
    Private Sub SalvarOS()
        Dim item As New ListViewItem
        Dim prn As DialogResult
        Dim sqlOS As String
        Dim dtOS As New Recordset

        ' Both settings are read once per save. EncerrarOSFaltaEnergia is an Object tested
        ' directly by If, so its stored value must convert to Boolean.
        Dim EncerrarOSFaltaEnergia As Object = GetConfig("encerrar.os.falta.energia.agrupamento", Nothing, "", "")
        Dim CodClasseFaltaEnergia As Object = GetConfig("cod.class.falta.energ", Nothing, "", "")
        Dim CodClasseComercial As String

        If txtCodigoPrincipal.Text.Length < 1 Then
            If MsgBox("É necessário salvar o documento antes de continuar." & vbNewLine & "Deseja salvar agora?", VB.MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Salvamento requerido") = VB.MsgBoxResult.No Then
                Exit Sub
            Else
                Salvar(False)
            End If
        End If

        Dim controles(1) As Control
        controles(0) = txtCodigoPrincipal
        controles(1) = txtProtocoloOS
        Dim msgCampos As String
        msgCampos = TestarCampos(controles)
        If msgCampos.Length > 0 Then
            MsgBox(msgCampos, MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        ' The order's commercial class, read as text from os by protocol and sub-protocol, decides
        ' below whether child orders are offered.
        CodClasseComercial = CStr(GetValorCampoTabela("id_class_comercial", "os", String.Format(" id = '{0}' AND id_sub = '{1}' ", SetStringMySql(txtProtocoloOS.Text, False), SetStringMySql(txtSubProtocoloOS.Text, False)), "", True, ""))

        ' One SET list serves both statements. With a link id the text becomes "UPDATE ... WHERE
        ' `id` = 'n';". With an empty link id it becomes "INSERT INTO ... ;".
        sqlOS &= String.Format(" {0} `", If(txtCodigoMovto_OS.Text.Length > 0, "UPDATE", "INSERT INTO")) & strBD_Veiculos & "`.`movto_veiculo_os` " & vbNewLine
        sqlOS &= String.Format(" SET `id_movto_veiculo` = '{0}', ", txtCodigoPrincipal.Text) & vbNewLine
        sqlOS &= String.Format("     `sub_protocolo` = '{0}', ", SetStringMySql(txtSubProtocoloOS.Text, False)) & vbNewLine
        sqlOS &= String.Format("     `protocolo` = '{0}', ", SetStringMySql(txtProtocoloOS.Text, False)) & vbNewLine
        sqlOS &= String.Format("     `descricao` = '{0}', ", SetStringMySql(txtDescricaoOS.Text, False)) & vbNewLine
        sqlOS &= String.Format("     `id_usuario` = '{0}', ", usuario.id) & vbNewLine
        sqlOS &= String.Format("     `nome_usuario` = '{0}', ", SetStringMySql(usuario.nome, False)) & vbNewLine
        sqlOS &= "     `data_usuario` = CURRENT_TIMESTAMP() " & vbNewLine
        sqlOS &= String.Format(" {0}", If(txtCodigoMovto_OS.Text.Length > 0, String.Format(" WHERE `id` = '{0}';", SetStringMySql(txtCodigoMovto_OS.Text, False)), ";"))

        Call Executar(sqlOS, True, True, 0)

        ' After an insert, the new link id is read back for the list row. After an update, rows
        ' with the same id are removed first, so an edited link replaces its old row instead of
        ' appearing twice.
        If txtCodigoMovto_OS.Text.Length <= 0 Then
            txtCodigoMovto_OS.Text = GetLastInsertID(strBD_Veiculos & ".movto_veiculo_det")
        Else
            For Each lvi As ListViewItem In lvOS.Items
                If Convert.ToDouble(lvi.SubItems(0).Text) = Convert.ToDouble(txtCodigoMovto_OS.Text) Then
                    lvi.Remove()
                End If
            Next
        End If


        ' Column order is link id, protocol, description, sub-protocol.
        item = lvOS.Items.Add(txtCodigoMovto_OS.Text)
        item.SubItems.Add(txtProtocoloOS.Text)
        item.SubItems.Add(txtDescricaoOS.Text)
        item.SubItems.Add(txtSubProtocoloOS.Text)

        ' Child orders are only considered when the class matches the configured value and the
        ' grouping setting is true. Otherwise the routine goes straight to clearing the fields.
        If CodClasseComercial = CodClasseFaltaEnergia Then
            If EncerrarOSFaltaEnergia Then

                '///Vincular as OS filhas

                sqlOS = ""

                ' Lists the children grouped under this order as parent. The LEFT JOIN keeps a
                ' child with no os row, and its consumer then reads as an empty string through
                ' Value.ToString.
                sqlOS += " SELECT `ordem_servico_agrupamento`.`protocolo_agrupado` AS `protocolo`, " & vbNewLine
                sqlOS += "        `ordem_servico_agrupamento`.`sub_agrupado`       AS `protocolo_sub`, " & vbNewLine
                sqlOS += "        `os`.`nome`                                      AS `consumidor` " & vbNewLine
                sqlOS += " FROM `ordem_servico_agrupamento` " & vbNewLine
                sqlOS += " LEFT JOIN `os` ON `ordem_servico_agrupamento`.`protocolo_agrupado` = `os`.`id` AND `ordem_servico_agrupamento`.`sub_agrupado` = `os`.`id_sub` " & vbNewLine
                sqlOS += String.Format(" WHERE `ordem_servico_agrupamento`.`protocolo_mae` = '{0}' AND `ordem_servico_agrupamento`.`sub_mae` = '{1}'; ", SetStringMySql(txtProtocoloOS.Text, False), SetStringMySql(txtSubProtocoloOS.Text, False)) & vbNewLine

                If Consultar(sqlOS, dtOS, True, True) Then

                    If dtOS.RecordCount > 0 Then

                        ' The question is asked only when at least one child exists. Answering No
                        ' links just the parent saved above.
                        prn = MessageBox.Show("Esta ordem de serviço é uma OS Mãe, deseja vincular as OS Filhas a essa Movimentação?", "Atenção", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                        If prn = Windows.Forms.DialogResult.Yes Then
                            ' Clearing the link id makes every child take the INSERT branch.
                            ' Because it is cleared again after each row, the UPDATE branch and
                            ' the list removal inside the loop are never reached for children.
                            txtCodigoMovto_OS.Text = ""
                            While Not dtOS.EOF
                                sqlOS = ""
                                sqlOS &= String.Format(" {0} `", If(txtCodigoMovto_OS.Text.Length > 0, "UPDATE", "INSERT INTO")) & strBD_Veiculos & "`.`movto_veiculo_os` " & vbNewLine
                                sqlOS &= String.Format(" SET `id_movto_veiculo` = '{0}', ", txtCodigoPrincipal.Text) & vbNewLine
                                sqlOS &= String.Format("     `sub_protocolo` = '{0}', ", SetStringMySql(dtOS.Fields("protocolo_sub").Value.ToString, False)) & vbNewLine
                                sqlOS &= String.Format("     `protocolo` = '{0}', ", SetStringMySql(dtOS.Fields("protocolo").Value.ToString, False)) & vbNewLine
                                ' A child's consumer name is stored as its link description.
                                sqlOS &= String.Format("     `descricao` = '{0}', ", SetStringMySql(dtOS.Fields("consumidor").Value.ToString, False)) & vbNewLine
                                sqlOS &= String.Format("     `id_usuario` = '{0}', ", usuario.id) & vbNewLine
                                sqlOS &= String.Format("     `nome_usuario` = '{0}', ", SetStringMySql(usuario.nome, False)) & vbNewLine
                                sqlOS &= "     `data_usuario` = CURRENT_TIMESTAMP() " & vbNewLine
                                sqlOS &= String.Format(" {0}", If(txtCodigoMovto_OS.Text.Length > 0, String.Format(" WHERE `id` = '{0}';", SetStringMySql(txtCodigoMovto_OS.Text, False)), ";"))

                                Call Executar(sqlOS, True, True, 0)

                                If txtCodigoMovto_OS.Text.Length <= 0 Then
                                    txtCodigoMovto_OS.Text = GetLastInsertID(strBD_Veiculos & ".movto_veiculo_det")
                                Else
                                    For Each lvi As ListViewItem In lvOS.Items
                                        If Convert.ToDouble(lvi.SubItems(0).Text) = Convert.ToDouble(txtCodigoMovto_OS.Text) Then
                                            lvi.Remove()
                                        End If
                                    Next
                                End If

                                item = New ListViewItem
                                item = lvOS.Items.Add(txtCodigoMovto_OS.Text)
                                item.SubItems.Add(dtOS.Fields("protocolo").Value.ToString)
                                item.SubItems.Add(dtOS.Fields("consumidor").Value.ToString)
                                item.SubItems.Add(dtOS.Fields("protocolo_sub").Value.ToString)


                                txtCodigoMovto_OS.Text = ""

                                dtOS.MoveNext()

                            End While
                        End If
                    End If
                End If
            End If
        End If

        ' The order fields are cleared for the next entry, and LocalizarDetMovtoVeiculo reloads
        ' the movement's details by its code.
        txtCodigoMovto_OS.Text = ""
        txtProtocoloOS.Text = ""
        txtDescricaoOS.Text = ""
        txtSubProtocoloOS.Text = ""
        txtSequenciaOS.Text = ""
        Call LocalizarDetMovtoVeiculo(txtCodigoPrincipal.Text)

    End Sub
    Private Sub btAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click
        Call SalvarColaborador()
    End Sub

    ''' <summary>
    ''' In conclusion mode, all four departure and arrival times must be filled before saving. The
    ''' mask formats are switched so a blank box reads as empty, and they are restored before the
    ''' warning is shown.
    ''' </summary>
    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
        If tela_Conclusao Then
            txtHoraSaida.TextMaskFormat = Windows.Forms.MaskFormat.ExcludePromptAndLiterals
            txtHoraChegadaLocal.TextMaskFormat = Windows.Forms.MaskFormat.ExcludePromptAndLiterals
            txtHoraSaidaLocal.TextMaskFormat = Windows.Forms.MaskFormat.ExcludePromptAndLiterals
            txtHoraChegada.TextMaskFormat = Windows.Forms.MaskFormat.ExcludePromptAndLiterals
            If txtHoraChegadaLocal.Text.Length = 0 Or txtHoraSaidaLocal.Text.Length = 0 Or txtHoraSaida.Text.Length = 0 Or txtHoraChegada.Text.Length = 0 Then
                txtHoraSaida.TextMaskFormat = Windows.Forms.MaskFormat.IncludeLiterals
                txtHoraChegadaLocal.TextMaskFormat = Windows.Forms.MaskFormat.IncludeLiterals
                txtHoraSaidaLocal.TextMaskFormat = Windows.Forms.MaskFormat.IncludeLiterals
                txtHoraChegada.TextMaskFormat = Windows.Forms.MaskFormat.IncludeLiterals
                MsgBox("Para realizar uma conclusão de OS é necessário que todos os campos de Data e Hora de Chegada e Saída sejam preenchidos.", MsgBoxStyle.Information, "Aviso")
                Exit Sub
            End If
        End If
        Call Salvar(False)
        ' In conclusion mode the form closes with OK only when SalvouLC reports success. A failed
        ' save leaves it open.
        If tela_Conclusao Then
            If SalvouLC = True Then
                DialogResult = Windows.Forms.DialogResult.OK
                Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Selecting all text on focus lets a new value overwrite the old one instead of being inserted
    ''' into it.
    ''' </summary>
    Private Sub txtHoraSaida_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHoraSaida.GotFocus
        txtHoraSaida.SelectAll()
    End Sub

    Private Sub txtKmSaida_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKmSaida.GotFocus
        txtKmSaida.SelectAll()
    End Sub

    Private Sub txtHoraChegada_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHoraChegada.GotFocus
        txtHoraChegada.SelectAll()
    End Sub

    Private Sub txtKmChegada_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKmChegada.GotFocus
        txtKmChegada.SelectAll()
    End Sub

    ''' <summary>
    ''' Opens the movement search. The "Localizar" argument names the method it calls back on this
    ''' form.
    ''' </summary>
    Private Sub btPesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisar.Click
        PesquisarMovtoVeiculo(Me, "Localizar", "")
    End Sub

    ''' <summary>
    ''' Each selected collaborator is deleted on its own. The history line, the list removal and the
    ''' success message all happen only when that delete succeeds. The edit boxes are cleared once
    ''' after the loop whenever the user confirms.
    ''' </summary>
    Private Sub btDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDel.Click
        Dim sql As String

        If MsgBox("Deseja excluir o registro selecionado?", VB.MsgBoxStyle.YesNo + VB.MsgBoxStyle.Question, "Exclusão") = VB.MsgBoxResult.Yes Then
            For Each lv As ListViewItem In lvColaboradores.SelectedItems
                ' The padded code from the first column is used as a numeric literal, so "00042"
                ' matches id_colaborador 42.
                sql = "DELETE FROM " & strBD_Veiculos & ".`movto_veiculo_det` WHERE `id_movto_veiculo` = " & txtCodigoPrincipal.Text _
                      & " AND `id_colaborador` = " & lv.SubItems(0).Text & " "
                If Executar(sql, True, True, 0) Then
                    AddHistorico(CDbl(txtCodigoPrincipal.Text), "EXCLUSÃO DE COLABORADOR (" & lv.SubItems(1).Text & ")")
                    lv.Remove()
                    MsgBox("Registro excluído com sucesso.", MsgBoxStyle.Information, "Excluído")
                End If
            Next
            txtCodigoPrincipalColaborador.Clear()
            txtCodigoColaborador.Clear()
            txtNomeColaborador.Clear()
        End If
    End Sub

    ''' <summary>
    ''' F3 opens the movement search. Enter with text loads that movement by its numeric code.
    ''' </summary>
    Private Sub txtCodigo_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigo.KeyDown
        If e.KeyCode = Keys.F3 Then
            PesquisarMovtoVeiculo(Me, "Localizar", "")
        ElseIf e.KeyCode = Keys.Enter And txtCodigo.Text.Length > 0 Then
            Localizar(CDbl(txtCodigo.Text))
        End If
    End Sub

    Private Sub txtCodigo_KeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        Call SomenteInteger(e.KeyChar, txtCodigo, False)
    End Sub

    ''' <summary>
    ''' Exactly one selected row copies its code into both code boxes and its name into the name
    ''' box. Any other selection count clears them, so SalvarColaborador reports "not found" until a
    ''' row is selected again.
    ''' </summary>
    Private Sub lv_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvColaboradores.SelectedIndexChanged
        If lvColaboradores.SelectedItems.Count = 1 Then
            txtCodigoPrincipalColaborador.Text = lvColaboradores.SelectedItems.Item(0).SubItems(0).Text
            txtCodigoColaborador.Text = lvColaboradores.SelectedItems.Item(0).SubItems(0).Text
            txtNomeColaborador.Text = lvColaboradores.SelectedItems.Item(0).SubItems(1).Text
        Else
            txtCodigoPrincipalColaborador.Clear()
            txtCodigoColaborador.Clear()
            txtNomeColaborador.Clear()
        End If
    End Sub

    ''' <summary>
    ''' The ODD check box is hidden and unchecked with the order fields, so its state does not carry
    ''' over to the next order.
    ''' </summary>
    Private Sub btLimparOrdem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparOrdem.Click
        txtCodigoOrdem.Clear()
        txtOrdem.Clear()
        txtSubOrdem.Clear()
        txtDescricaoOrdem.Clear()
        txtTipoOrdem.Clear()
        chkODD.Visible = False
        chkODD.Checked = False
    End Sub

    Private Sub btLimparOS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txtProtocoloOS.Clear()
    End Sub

    ''' <summary>
    ''' Searches table os for orders with neither a completion nor a cancellation date, newest
    ''' first. The chosen order's two values are passed to LocalizarOSMelreLia, which is named by a
    ''' string, so renaming it breaks the search without a compile error.
    ''' </summary>
    Private Sub btPesqOS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesqOS.Click
        Dim form As New DorvoLia.Frm_Pesquisa_Simples
        form.pFrm_Owner = Me
        form.pstr_Method_Owner = "LocalizarOSMelreLia"
        form.pstr_Table_Name = "os"
        form.pstr_Criterion_Optional = "isnull(data_conclusao) and isnull(data_cancelamento)"
        form.pstr_Order_By = "data desc"
        form.pstr_Columns_Friends = p6OS_lc
        form.pstr_Columns_Names = p7OS_lc
        form.pstr_Column_Filters = p8OS_lc
        form.pbln_Result_Return = True
        form.pint_Quantity_Of_Return = 2
        form.Show(Me)

    End Sub

    ''' <summary>
    ''' Enter never looks up a typed protocol; it only points the user to the search button, which
    ''' F3 also triggers.
    ''' </summary>
    Private Sub txtCodigoOS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProtocoloOS.KeyDown
        If e.KeyCode = Keys.F3 Then
            btPesqOS.PerformClick()
        ElseIf e.KeyCode = Keys.Enter And txtProtocoloOS.Text.Length > 0 Then
            MsgBox("Utilize a lupa para pesquisar.", MsgBoxStyle.Information, "Atenção")
        End If
    End Sub

    ''' <summary>
    ''' Looks up a billing request by its code in solserv, in the database named by the
    ''' bd.integracao.faturamento setting. The given id becomes the sub-protocol. The description
    ''' box is not cleared first, so an id with no row keeps the previous description.
    ''' </summary>
    Public Sub LocalizarOS(ByVal id As Double)
        Dim sql As String = "select protocolo,descr_serv from " & GetConfig("bd.integracao.faturamento", Nothing, "", "") & ".solserv where cod=" & id
        Dim dt As New Recordset
        txtProtocoloOS.Text = ""
        txtSubProtocoloOS.Text = ""
        If Consultar(sql, dt, True, True) Then
            If dt.RecordCount > 0 Then
                txtSubProtocoloOS.Text = id
                txtProtocoloOS.Text = dt.Fields("protocolo").Value
                txtDescricaoOS.Text = dt.Fields("descr_serv").Value.ToString
            End If
        End If
        txtProtocoloOS.Select()
        txtProtocoloOS.SelectAll()
    End Sub

    ''' <summary>
    ''' Fills the order fields from the two values returned by the search. Protocol and sub-protocol
    ''' come from the parameters, while name and sequence come from the os row. An id_sub of zero or
    ''' less drops the sub filter, e.g. id 500 with id_sub 0 matches any sub of order 500 and shows
    ''' 0 as the sub-protocol.
    ''' </summary>
    Public Sub LocalizarOSMelreLia(ByVal id As Double, ByVal id_sub As Double)
        Dim sql As String = "SELECT `nome`, `data_atend_chegada`, `data_atend_desalocacao`, `sequencia_os` FROM `os` WHERE `id`= " & id & IIf(id_sub > 0, " AND id_sub = " & id_sub, "")
        Dim dt As New Recordset
        txtProtocoloOS.Text = ""
        txtDescricaoOS.Text = ""
        txtSubProtocoloOS.Text = ""
        txtSequenciaOS.Text = ""
        If Consultar(sql, dt, True, True) Then
            If dt.RecordCount > 0 Then
                txtSubProtocoloOS.Text = id_sub
                txtProtocoloOS.Text = id
                txtDescricaoOS.Text = dt.Fields("nome").Value.ToString
                txtSequenciaOS.Text = dt.Fields("sequencia_os").Value.ToString
            End If
        End If
        txtProtocoloOS.Select()
        txtProtocoloOS.SelectAll()
    End Sub

End Class
