' Handles the commands of the ramal form. Each locator button hands frmLocalizadorGeral a lookup
' key, a caption and this form, then shows it, while the save, delete, new and close buttons route
' through lInsert, lUpdate, lDelete, lUpdate_1, lInsert_1, lClear and lClose. The consumer-unit
' grid is rebuilt by CarregarGrid, which calls PrepararListView to reset twelve columns and then
' AddListItem once per record. Rows the user adds by hand come from
' cmdNovoUnidadeConsumdiora_Click in the same column order, with column 8 holding "N" for these
' rows and "S" for loaded ones. State shared across handlers includes vNew, which picks insert or
' update on save; txtId, where "0" means no saved record; and vResp, which holds dialog answers.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports dalmera.UI.Desktop.moduleGlobal

Partial Friend Class frmCadastroRamal
    Inherits System.Windows.Forms.Form

    ' objeto para definir o ListView e adicionar linhas

    ' definição de variavei

    Private Sub cmdLocalizarRamalFormacao_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizarRamalFormacao.Click

        Try

            ' SetParametros is called before Show, so the locator already has its key, caption and
            ' owning form (Me) when it appears; the fourth argument is passed empty here and in
            ' every other lookup handler below.
            frmLocalizadorGeral.SetParametros("ramal_formacao", "Ramal - Formação", Me, "")
            ' Show opens the locator modelessly, so this handler returns at once and both forms
            ' stay usable.
            frmLocalizadorGeral.Show()

        Catch ex As Exception
            ' Any exception while setting up or showing the locator ends in this generic box; ex
            ' itself is not displayed.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub cmdLocalizaRamalIsolacao_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizaRamalIsolacao.Click

        Try

            ' Same setup as the formation lookup, differing only in the key "ramal_isolacao" and
            ' its caption.
            frmLocalizadorGeral.SetParametros("ramal_isolacao", "Ramal - Isolação", Me, "")
            frmLocalizadorGeral.Show()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdLocalizarRamalMaterial_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizarRamalMaterial.Click

        Try

            frmLocalizadorGeral.SetParametros("ramal_material", "Ramal - Material", Me, "")
            frmLocalizadorGeral.Show()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub cmdLocalizarRamalTensaoIsolacao_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizarRamalTensaoIsolacao.Click

        Try

            ' The key here is "ramal_tensao_isolacao"; the caption is the only other difference
            ' from the sibling lookups.
            frmLocalizadorGeral.SetParametros("ramal_tensao_isolacao", "Ramal - Tensão de Isolação", Me, "")
            frmLocalizadorGeral.Show()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdLocalizarProprietario_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizarProprietario.Click

        Try

            frmLocalizadorGeral.SetParametros("proprietario", "Proprietário", Me, "")
            frmLocalizadorGeral.Show()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub cmdLocalizarSituacao_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizarSituacao.Click

        Try

            ' Same pattern with the key "situacao".
            frmLocalizadorGeral.SetParametros("situacao", "Situação", Me, "")
            frmLocalizadorGeral.Show()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub cmdLocalizarUnidadeConsumdiora_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizarUnidadeConsumdiora.Click

        Try

            ' cmdNovoUnidadeConsumdiora_Click returns focus to this button whenever
            ' txtIdUnidadeConsumidora is not numeric or the unit is already in the grid.
            frmLocalizadorGeral.SetParametros("unidade_consumidora", "Unidades Consumidoras", Me, "")
            frmLocalizadorGeral.Show()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click

        Try

            ' The Esc key also reaches this call, because frmCadRamal_KeyPress invokes this
            ' handler directly.
            lClose()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click

        ' Only ID is filled on this entity, and the same object goes to lDelete and, if that
        ' fails, to lUpdate_1.
        Dim vEntidade As New entidadeRamal

        Try

            ' A txtId of "0" means no saved record, so the handler does nothing and shows no
            ' message.
            If Not Trim(txtId.Text) = "0" Then

                ' Comparing a DialogResult with MsgBoxResult works because both enums share values
                ' (Yes = 6, Cancel = 2). Answering No falls through every branch and ends the
                ' handler, just as Cancel does.
                vResp = MessageBox.Show("Esta operação não possui retorno!" & vbNewLine & vbNewLine & "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                If vResp = MsgBoxResult.Yes Then

                    ' AllowThousands lets a grouped number parse: with a culture whose group
                    ' separator is a comma, "1,234" becomes 1234.
                    vEntidade.ID = Integer.Parse(txtId.Text, System.Globalization.NumberStyles.Integer Or System.Globalization.NumberStyles.AllowThousands)

                    ' When lDelete returns False, the user is told the record cannot be deleted
                    ' and is then offered deactivation through lUpdate_1 instead.
                    If Not lDelete(vEntidade) Then
                        MessageBox.Show("Ramal não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        vResp = MessageBox.Show("Esta operação não possui retorno!" & vbNewLine & vbNewLine & "Tem certeza de que deseja desativar este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                        If vResp = MsgBoxResult.Yes Then
                            If Not lUpdate_1(vEntidade) Then
                                MessageBox.Show("Ramal não pode ser alterado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Else
                                MessageBox.Show("Ramal alterado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' SetaCodigo gets the same arguments here as after a successful
                                ' insert or update: the key "ramal", the current ID and three
                                ' zeros.
                                Call SetaCodigo("ramal", CInt(txtId.Text), 0, 0, 0)
                            End If
                        ElseIf vResp = MsgBoxResult.Cancel Then
                            Exit Sub
                        End If

                    Else
                        MessageBox.Show("Ramal excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' After a successful delete, lClear runs so the form no longer shows the
                        ' removed record.
                        Call lClear()
                    End If
                ElseIf vResp = MsgBoxResult.Cancel Then
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click

        Dim vEntidade As New entidadeRamal
        Dim vRepositorio As New repositorioRamal

        Try

            ' A ramal needs at least one grid row, and this check comes first, so neither insert
            ' nor update runs on an empty grid.
            If lvwUnidadesConsumidoras.Items.Count > 0 Then

                If vNew = True Then

                    ' If vNew is True but txtId is not "0", nothing is saved and no message
                    ' appears; the update branch below likewise does nothing when txtId is "0".
                    If txtId.Text = "0" Then
                        If lInsert() Then
                            MessageBox.Show("Ramal criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ' The loop reuses vEntidade as its control variable and keeps
                            ' overwriting txtId. The last entity returned wins: if SelectMax
                            ' yields one entity with ID 57, txtId becomes "57", and a DBNull ID
                            ' gives "0".
                            For Each vEntidade In CType(vRepositorio.SelectMax(vEntidade), IEnumerable)
                                txtId.Text = CInt(IIf(IsDBNull(vEntidade.ID), 0, vEntidade.ID))
                            Next
                            ' These two calls must stay after the loop, because SetaCodigo reads
                            ' the new ID back from txtId.
                            Call lInsert_1()
                            Call SetaCodigo("ramal", CInt(txtId.Text), 0, 0, 0)
                        Else
                            MessageBox.Show("Ramal não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    End If
                Else

                    If Not txtId.Text = "0" Then
                        If lUpdate() Then
                            MessageBox.Show("Ramal atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ' The update path also calls lInsert_1 before SetaCodigo, in the same
                            ' order as after an insert.
                            Call lInsert_1()
                            Call SetaCodigo("ramal", CInt(txtId.Text), 0, 0, 0)
                        Else
                            MessageBox.Show("Ramal não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    End If

                End If

            Else
                MessageBox.Show("O ramal não pode ser salva sem ter ao menos uma unidade consumidora!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click

        Try

            ' lNew sets vNew before clearing, so the next save takes the insert branch.
            lNew()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdNovoUnidadeConsumdiora_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovoUnidadeConsumdiora.Click

        Dim vListItemUnidadesConsumidoras As ListViewItem

        Try

            ' Checks run in this order: membership in another ramal, then a numeric unit ID, then
            ' a duplicate within this grid. The first one that fails blocks the row.
            If VerificaUnidadeConsumidoraOutrosRamais() Then
                MessageBox.Show("Esta unidade consumidora já foi definida em outro ramal!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else

                If IsNumeric(txtIdUnidadeConsumidora.Text) Then

                    If Not GradeVerificaDuplicidade() Then
                        ' New rows get the text "0" and image index 0, whereas loaded rows carry
                        ' their record ID. The subitems below must follow PrepararListView's
                        ' column order, because SubItems(0) is the item text and the first added
                        ' subitem lands at index 1.
                        vListItemUnidadesConsumidoras = lvwUnidadesConsumidoras.Items.Add("0", 0)
                        vListItemUnidadesConsumidoras.SubItems.Add("")
                        ' A hand-added row always starts with situation code 1; its description
                        ' goes in column 2, and the same code goes in column 11 by the last Add.
                        vListItemUnidadesConsumidoras.SubItems.Add(BuscaDescricaoSituacao(1))
                        vListItemUnidadesConsumidoras.SubItems.Add(txtIdUnidadeConsumidora.Text)
                        vListItemUnidadesConsumidoras.SubItems.Add(txtZona.Text)
                        vListItemUnidadesConsumidoras.SubItems.Add(txtLivro.Text)
                        vListItemUnidadesConsumidoras.SubItems.Add(txtConta.Text)
                        vListItemUnidadesConsumidoras.SubItems.Add(txtNomeUnidadeConsumidora.Text)
                        ' Column 8 set to "N" marks the row as added in this session, which is
                        ' what allows cmdExcluiUnidadeConsumidora_Click to remove it.
                        vListItemUnidadesConsumidoras.SubItems.Add("N")
                        ' The user column shows the name looked up for the current vUsuario.ID.
                        vListItemUnidadesConsumidoras.SubItems.Add(BuscaNomeUsuario(vUsuario.ID))
                        vListItemUnidadesConsumidoras.SubItems.Add(txtIdTipoPadraoMedicao.Text)
                        ' The Integer 1 is stored as the text "1" in the situation-code column.
                        vListItemUnidadesConsumidoras.SubItems.Add(1)
                    Else
                        MessageBox.Show("Esta unidade consumidora já esta instalada nesse ramal!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.cmdLocalizarUnidadeConsumdiora.Focus()
                    End If
                Else
                    MessageBox.Show("Você deve selecionar alguma unidade consumidora!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.cmdLocalizarUnidadeConsumdiora.Focus()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdExcluiUnidadeConsumidora_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluiUnidadeConsumidora.Click

        Dim objItem As ListViewItem

        Try

            ' FocusedItem is Nothing when no row has focus; reading SubItems then throws and ends
            ' in the generic error box.
            objItem = lvwUnidadesConsumidoras.FocusedItem

            ' Only rows marked "N" are removed; a loaded "S" row is left in place without any
            ' message.
            If objItem.SubItems(8).Text = "N" Then
                lvwUnidadesConsumidoras.Items.Remove(objItem)
            End If

            objItem = Nothing

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub frmCadRamal_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        Try

            ' Closing the form re-enables vfrmOld when one was set; when it is Nothing, nothing
            ' happens.
            If Not IsNothing(vfrmOld) Then
                vfrmOld.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub frmCadRamal_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Asc turns the typed character into its code so it can be compared with the Esc (27) and
        ' Enter (13) values below.
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))

        Try
            If KeyAscii = 27 Then
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = 13 Then
                ' Enter is handed to TabEnter along with KeyAscii and the event arguments.
                TabEnter(KeyAscii, eventArgs)
            End If
            ' The code is written back into KeyChar, and a code of 0 marks the key as handled so
            ' it is not passed on.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub lAtualizaList(ByVal alngIdRamal As Integer)

        Dim entityRamalUnidadeConsumidora As New entidadeRamalUnidadeConsumidora
        Try
            ' The filter entity carries only IDRAMAL, which CarregarGrid passes to the
            ' repository's Select.
            entityRamalUnidadeConsumidora.IDRAMAL = alngIdRamal
            CarregarGrid(entityRamalUnidadeConsumidora)

            ' An empty grid exits here, because selecting Items(0) on an empty list would throw.
            If Me.lvwUnidadesConsumidoras.Items.Count = 0 Then
                Exit Sub
            End If
            ' The grid receives focus before its first row is selected and focused, so that row is
            ' the one the removal handler acts on.
            lvwUnidadesConsumidoras.Focus()
            lvwUnidadesConsumidoras.Items.Item(0).Selected = True
            lvwUnidadesConsumidoras.FocusedItem = lvwUnidadesConsumidoras.Items(0)
            lvwUnidadesConsumidoras.Items.Item(0).EnsureVisible()
        Catch ex As Exception
        End Try

    End Sub

    Public Sub PrepararListView()
        Try
            ' Both rows and columns are cleared, so each reload starts from a blank twelve-column
            ' layout.
            lvwUnidadesConsumidoras.Items.Clear()
            lvwUnidadesConsumidoras.Columns.Clear()
            With lvwUnidadesConsumidoras.Columns
                ' Columns.Add takes key, text and width. The keys are left empty, and the
                ' positions must match the subitem order in AddListItem and
                ' cmdNovoUnidadeConsumdiora_Click.
                .Add(String.Empty, "Sequencia", 50)
                .Add(String.Empty, "Lançamento", 100)
                .Add(String.Empty, "Situação", 100)
                .Add(String.Empty, "Código", 100)
                .Add(String.Empty, "Zona", 100)
                .Add(String.Empty, "Livro", 100)
                .Add(String.Empty, "Conta", 100)
                .Add(String.Empty, "Nome", 100)
                ' This column holds "S" or "N" and is read as SubItems(8) by the removal handler.
                .Add(String.Empty, "BancoDados", 100)
                .Add(String.Empty, "Usuário", 100)
                .Add(String.Empty, "Tipo do Padrão Medição", 100)
                .Add(String.Empty, "Código da situação", 100)

            End With

        Catch ex As Exception

        End Try
    End Sub

    Public Sub CarregarGrid(ByRef objRamalUnidadeConsumidora As entidadeRamalUnidadeConsumidora)

        Dim objRepositorio As New repositorioRamalUnidadeConsumidora
        Try

            ' The grid is reset before loading, so repeated calls replace rows rather than append
            ' them.
            PrepararListView()

            ' The ByRef parameter doubles as the loop variable, so the caller's variable ends
            ' pointing at the last record returned, or keeps the filter when none come back.
            ' Errors during the load are swallowed without a message.
            For Each objRamalUnidadeConsumidora In objRepositorio.Select(objRamalUnidadeConsumidora)
                ' mItem is passed ByRef, so after the loop it holds the row added last.
                AddListItem(mItem, objRamalUnidadeConsumidora)
            Next

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' The item's Name and Text are both the record ID, and the removal handler matches the
    ''' focused row. Every branch adds exactly one subitem, so column indices stay aligned, and empty
    ''' values are shown as a single space.
    ''' </summary>
    Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef objRamalUnidadeConsumidora As entidadeRamalUnidadeConsumidora)
        Try

            ' Items.Add here takes key, text and image key, so the row's Name and Text are both
            ' the ID and no image is set.
            xItem = lvwUnidadesConsumidoras.Items.Add(objRamalUnidadeConsumidora.ID.ToString, objRamalUnidadeConsumidora.ID.ToString, String.Empty)

            ' Convert.ToString turns Nothing into an empty string, so a missing LANCAMENTO shows
            ' as one space (Space(1)) instead of a blank cell.
            If String.IsNullOrEmpty(Convert.ToString(objRamalUnidadeConsumidora.LANCAMENTO)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objRamalUnidadeConsumidora.LANCAMENTO)
            End If

            ' BuscaDescricaoSituacao is called twice when the description is not empty, once to
            ' test it and once to add it.
            If String.IsNullOrEmpty(BuscaDescricaoSituacao(objRamalUnidadeConsumidora.IDSITUACAO)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(BuscaDescricaoSituacao(objRamalUnidadeConsumidora.IDSITUACAO))
            End If

            If String.IsNullOrEmpty(Convert.ToString(objRamalUnidadeConsumidora.IDUNIDADE_CONSUMIDORA)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objRamalUnidadeConsumidora.IDUNIDADE_CONSUMIDORA)
            End If

            ' Zona, Livro, Conta and Nome come from the nested entidadeUNIDADECONSUMIDORA, not
            ' from the link record itself.
            If String.IsNullOrEmpty(Convert.ToString(objRamalUnidadeConsumidora.entidadeUNIDADECONSUMIDORA.ZONA)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objRamalUnidadeConsumidora.entidadeUNIDADECONSUMIDORA.ZONA)
            End If

            If String.IsNullOrEmpty(Convert.ToString(objRamalUnidadeConsumidora.entidadeUNIDADECONSUMIDORA.LIVRO)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objRamalUnidadeConsumidora.entidadeUNIDADECONSUMIDORA.LIVRO)
            End If

            If String.IsNullOrEmpty(Convert.ToString(objRamalUnidadeConsumidora.entidadeUNIDADECONSUMIDORA.CONTA)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objRamalUnidadeConsumidora.entidadeUNIDADECONSUMIDORA.CONTA)
            End If

            If String.IsNullOrEmpty(Convert.ToString(objRamalUnidadeConsumidora.entidadeUNIDADECONSUMIDORA.NOME)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objRamalUnidadeConsumidora.entidadeUNIDADECONSUMIDORA.NOME)
            End If

            ' "S" always marks a row loaded from the repository, which the removal handler refuses
            ' to take out of the grid.
            xItem.SubItems.Add("S")

            If String.IsNullOrEmpty(Convert.ToString(BuscaNomeUsuario(objRamalUnidadeConsumidora.IDUSUARIOS))) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(BuscaNomeUsuario(objRamalUnidadeConsumidora.IDUSUARIOS))
            End If

            If String.IsNullOrEmpty(Convert.ToString(objRamalUnidadeConsumidora.IDTIPO_PADRAO_MEDICAO)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objRamalUnidadeConsumidora.IDTIPO_PADRAO_MEDICAO)
            End If

            ' The raw situation code fills the last column, mirroring the 1 placed there for
            ' hand-added rows.
            If String.IsNullOrEmpty(Convert.ToString(objRamalUnidadeConsumidora.IDSITUACAO)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objRamalUnidadeConsumidora.IDSITUACAO)
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub lNew()

        Try

            ' vNew is set before lClear, and any error in either step is swallowed silently.
            vNew = True
            lClear()

        Catch
        End Try

    End Sub

End Class
