' Looks up one record by ID in a table chosen by name and copies it into this form's controls.
' SetaCodigo picks a branch from the upper-cased table name, builds that table's entity with only
' its ID set, and passes it to the matching repository's Select, then writes each returned row
' into the form. Most branches fill one ID/description pair of text boxes. The RAMAL branch
' instead loads a whole record for editing: it sets vNew, calls lClear, fills every field, replays
' the Leave handlers of the lookup fields and finally calls lAtualizaList. Any exception ends in a
' generic error dialog.
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Partial Friend Class frmCadastroRamal
    Inherits System.Windows.Forms.Form


#Region "LocalizarCodigo"

    ''' <summary>
    ''' Only alngId_A takes part in the lookup. astrTabela is upper-cased before comparison, so
    ''' "ramal_formacao" and "RAMAL_FORMACAO" select the same branch.
    ''' </summary>
    Sub SetaCodigo(ByVal astrTabela As String, ByVal alngId_A As Integer, Optional ByVal alngId_B As Integer = 0, Optional ByVal alngId_C As Integer = 0, Optional ByVal alngId_D As Integer = 0)

        Try

            ' A zero or negative ID skips every branch silently: no message is shown and no
            ' control is changed. A table name that matches no branch behaves the same way.
            If alngId_A > 0 Then
                If astrTabela.ToUpper = "RAMAL_FORMACAO" Then
                    Dim vEntidade As New entidadeRamalFormacao
                    Dim vRepositorio As New BLL.Repositorio.repositorioRamalFormacao
                    vEntidade.ID = alngId_A
                    ' Select receives an entity carrying just the ID as its filter. The result is
                    ' held as Object, so Count and the For Each over it are resolved late-bound at
                    ' run time.
                    Dim ds As Object = vRepositorio.Select(vEntidade)
                    ' If Select returns more than one row, the loop overwrites the same text boxes
                    ' each time, so the last row's values are what remain.
                    If ds.Count > 0 Then
                        For Each dr As entidadeRamalFormacao In ds
                            ' IIf evaluates both of its arguments before choosing, so dr.ID is
                            ' read even when the null test is true. FormatNumber with zero
                            ' decimals renders the ID with the current culture's digit grouping,
                            ' and DESCRICAO is trimmed of surrounding spaces.
                            Me.txtIdRamalFormacao.Text = FormatNumber(Convert.ToInt64(IIf(IsDBNull(dr.ID), 0, dr.ID)), 0)
                            Me.txtDsRamalFormacao.Text = Trim(IIf(IsDBNull(dr.DESCRICAO), "", dr.DESCRICAO))
                        Next dr
                    Else
                        ' When nothing is found, only the description is cleared. The typed ID
                        ' stays in place and focus returns to its box so the user can correct it.
                        MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.txtDsRamalFormacao.Text = String.Empty
                        Me.txtIdRamalFormacao.Focus()
                    End If
                ElseIf astrTabela.ToUpper = "RAMAL_ISOLACAO" Then
                    Dim vEntidade As New entidadeRamalIsolacao
                    Dim vRepositorio As New BLL.Repositorio.repositorioRamalIsolacao
                    vEntidade.ID = alngId_A
                    Dim ds As Object = vRepositorio.Select(vEntidade)
                    If ds.Count > 0 Then
                        For Each dr As entidadeRamalIsolacao In ds
                            Me.txtIdRamalIsolacao.Text = FormatNumber(Convert.ToInt64(IIf(IsDBNull(dr.ID), 0, dr.ID)), 0)
                            Me.txtDsRamalIsolacao.Text = Trim(IIf(IsDBNull(dr.DESCRICAO), "", dr.DESCRICAO))
                        Next dr
                    Else
                        MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.txtDsRamalIsolacao.Text = String.Empty
                        Me.txtIdRamalIsolacao.Focus()
                    End If
                ElseIf astrTabela.ToUpper = "RAMAL_MATERIAL" Then
                    Dim vEntidade As New entidadeRamalMaterial
                    Dim vRepositorio As New BLL.Repositorio.repositorioRamalMaterial
                    vEntidade.ID = alngId_A
                    Dim ds As Object = vRepositorio.Select(vEntidade)
                    If ds.Count > 0 Then
                        For Each dr As entidadeRamalMaterial In ds
                            Me.txtIdRamalMaterial.Text = FormatNumber(Convert.ToInt64(IIf(IsDBNull(dr.ID), 0, dr.ID)), 0)
                            Me.txtDsRamalMaterial.Text = Trim(IIf(IsDBNull(dr.DESCRICAO), "", dr.DESCRICAO))
                        Next dr
                    Else
                        MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.txtDsRamalMaterial.Text = String.Empty
                        Me.txtIdRamalMaterial.Focus()
                    End If
                ElseIf astrTabela.ToUpper = "RAMAL_TENSAO_ISOLACAO" Then
                    Dim vEntidade As New entidadeRamalTensaoIsolacao
                    Dim vRepositorio As New BLL.Repositorio.repositorioRamalTensaoIsolacao
                    vEntidade.ID = alngId_A
                    Dim ds As Object = vRepositorio.Select(vEntidade)
                    If ds.Count > 0 Then
                        For Each dr As entidadeRamalTensaoIsolacao In ds
                            Me.txtIdRamalTensaoIsolacao.Text = FormatNumber(Convert.ToInt64(IIf(IsDBNull(dr.ID), 0, dr.ID)), 0)
                            Me.txtDsRamalTensaoIsolacao.Text = Trim(IIf(IsDBNull(dr.DESCRICAO), "", dr.DESCRICAO))
                        Next dr
                    Else
                        MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.txtDsRamalTensaoIsolacao.Text = String.Empty
                        Me.txtIdRamalTensaoIsolacao.Focus()
                    End If
                ElseIf astrTabela.ToUpper = "PROPRIETARIO" Then
                    Dim vEntidade As New entidadeProprietario
                    Dim vRepositorio As New BLL.Repositorio.repositorioProprietario
                    vEntidade.ID = alngId_A
                    Dim ds As Object = vRepositorio.Select(vEntidade)
                    If ds.Count > 0 Then
                        For Each dr As entidadeProprietario In ds
                            Me.txtIdProprietario.Text = FormatNumber(Convert.ToInt64(IIf(IsDBNull(dr.ID), 0, dr.ID)), 0)
                            Me.txtDsProprietario.Text = Trim(IIf(IsDBNull(dr.DESCRICAO), "", dr.DESCRICAO))
                        Next dr
                    Else
                        MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.txtDsProprietario.Text = String.Empty
                        Me.txtIdProprietario.Focus()
                    End If
                ElseIf astrTabela.ToUpper = "SITUACAO" Then
                    Dim vEntidade As New entidadeSituacao
                    Dim vRepositorio As New BLL.Repositorio.repositorioSituacao
                    vEntidade.ID = alngId_A
                    Dim ds As Object = vRepositorio.Select(vEntidade)
                    If ds.Count > 0 Then
                        For Each dr As entidadeSituacao In ds
                            Me.txtIdSituacao.Text = FormatNumber(Convert.ToInt64(IIf(IsDBNull(dr.ID), 0, dr.ID)), 0)
                            Me.txtDsSituacao.Text = Trim(IIf(IsDBNull(dr.DESCRICAO), "", dr.DESCRICAO))
                        Next dr
                    Else
                        MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.txtDsSituacao.Text = String.Empty
                        Me.txtIdSituacao.Focus()
                    End If
                ElseIf astrTabela.ToUpper = "UNIDADE_CONSUMIDORA" Then
                    ' i holds the consumer unit's meter ID. A unit is accepted only when it is
                    ' linked to a meter, which means i is greater than zero.
                    Dim i As Integer
                    Dim vEntidade As New entidadeUnidadeConsumidora
                    Dim vRepositorio As New BLL.Repositorio.repositorioUnidadeConsumidora
                    vEntidade.ID = alngId_A
                    Dim ds As Object = vRepositorio.Select(vEntidade)
                    If ds.Count > 0 Then
                        For Each dr As entidadeUnidadeConsumidora In ds
                            i = IIf(IsDBNull(dr.IDMEDIDOR), 0, dr.IDMEDIDOR)

                            ' If the unit has no meter (i = 0), none of the unit's fields are
                            ' filled. The user gets a message, and focus moves to the unit search
                            ' button.
                            If i > 0 Then

                                Me.txtIdUnidadeConsumidora.Text = FormatNumber(CInt(IIf(IsDBNull(dr.ID), 0, dr.ID)), 0)
                                Me.txtZona.Text = Trim(IIf(IsDBNull(dr.ZONA), "", dr.ZONA))
                                Me.txtLivro.Text = Trim(IIf(IsDBNull(dr.LIVRO), "", dr.LIVRO))
                                Me.txtConta.Text = Trim(IIf(IsDBNull(dr.CONTA), "", dr.CONTA))
                                Me.txtNomeUnidadeConsumidora.Text = Trim(IIf(IsDBNull(dr.NOME), "", dr.NOME))

                                ' The measurement standard type comes from the meter, not from the
                                ' unit. BuscaTipoPadraoMedidor_Medidores is called with the meter
                                ' ID, and its result is shown formatted.
                                Me.txtIdTipoPadraoMedicao.Text = FormatNumber(BuscaTipoPadraoMedidor_Medidores(i), 0)

                                ' The formatted text is parsed back. If it is not numeric, it
                                ' counts as 0. A result of 0 undoes the whole selection: every
                                ' unit field filled above is blanked so that no unit stays
                                ' selected without a standard type.
                                If CInt(IIf(IsNumeric(Me.txtIdTipoPadraoMedicao.Text), Me.txtIdTipoPadraoMedicao.Text, 0)) = 0 Then
                                    MessageBox.Show("Não foi definido a tipo de padrão da medição para o medidor da unidade consumidora selecionada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Me.txtIdUnidadeConsumidora.Text = String.Empty
                                    Me.txtZona.Text = String.Empty
                                    Me.txtLivro.Text = String.Empty
                                    Me.txtConta.Text = String.Empty
                                    Me.txtNomeUnidadeConsumidora.Text = String.Empty
                                    Me.txtIdTipoPadraoMedicao.Text = String.Empty
                                    Me.cmdLocalizarUnidadeConsumdiora.Focus()
                                End If
                            Else
                                MessageBox.Show("Não pode ser selecionado unidade consumidora sem vínculo com o cadastro de medidor!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Me.cmdLocalizarUnidadeConsumdiora.Focus()

                            End If
                        Next dr
                    Else
                        ' Unlike the other lookup branches, there is no description box to clear
                        ' here. Focus goes to the search button instead of an ID box.
                        MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.cmdLocalizarUnidadeConsumdiora.Focus()
                    End If
                ElseIf astrTabela.ToUpper = "RAMAL" Then
                    Dim vEntidade As New entidadeRamal
                    Dim vRepositorio As New BLL.Repositorio.repositorioRamal
                    vEntidade.ID = alngId_A
                    Dim ds As Object = vRepositorio.Select(vEntidade)
                    If ds.Count > 0 Then
                        For Each dr As entidadeRamal In ds
                            ' vNew = False marks the form as editing an existing record. lClear
                            ' runs before any field is written, so whatever it resets cannot
                            ' overwrite the values loaded below.
                            vNew = False
                            lClear()
                            Me.txtId.Text = FormatNumber(CInt(IIf(IsDBNull(dr.ID), 0, dr.ID)), 0)
                            Me.txtDescricao.Text = Trim(IIf(IsDBNull(dr.DESCRICAO), "", dr.DESCRICAO))
                            ' A null phase value defaults to "ABCN", which checks all four phase
                            ' boxes. Each box is checked when its letter appears anywhere in the
                            ' string, so "AC" checks A and C and leaves B and N unchecked
                            ' (CheckState 1 = Checked, 0 = Unchecked).
                            Dim lstrFase As String = Trim(IIf(IsDBNull(dr.FASE_LIGACAO), "ABCN", dr.FASE_LIGACAO))
                            Me.chkFaseA.CheckState = IIf(InStr(1, lstrFase, "A") > 0, 1, 0)
                            Me.chkFaseB.CheckState = IIf(InStr(1, lstrFase, "B") > 0, 1, 0)
                            Me.chkFaseC.CheckState = IIf(InStr(1, lstrFase, "C") > 0, 1, 0)
                            Me.chkFaseN.CheckState = IIf(InStr(1, lstrFase, "N") > 0, 1, 0)
                            ' A null connection type defaults to "A" and selects opbArea. Any
                            ' other value, including a lowercase "a", selects opbSubterranea.
                            Dim lstrTipo_Ligacao As String = Trim(IIf(IsDBNull(dr.TIPO_LIGACAO), "A", dr.TIPO_LIGACAO))
                            If lstrTipo_Ligacao = "A" Then
                                Me.opbArea.Checked = True
                            Else
                                Me.opbSubterranea.Checked = True
                            End If
                            ' The related IDs are written as plain integers without FormatNumber,
                            ' so a null foreign key appears as "0" rather than an empty box.
                            Me.txtIdRamalFormacao.Text = CInt(IIf(IsDBNull(dr.IDRAMAL_FORMACAO), 0, dr.IDRAMAL_FORMACAO))
                            Me.txtIdRamalIsolacao.Text = CInt(IIf(IsDBNull(dr.IDRAMAL_ISOLACAO), 0, dr.IDRAMAL_ISOLACAO))
                            Me.txtIdRamalMaterial.Text = CInt(IIf(IsDBNull(dr.IDRAMAL_MATERIAL), 0, dr.IDRAMAL_MATERIAL))
                            Me.txtIdRamalTensaoIsolacao.Text = CInt(IIf(IsDBNull(dr.IDRAMAL_TENSAO_ISOLACAO), 0, dr.IDRAMAL_TENSAO_ISOLACAO))
                            Me.txtIdProprietario.Text = CInt(IIf(IsDBNull(dr.IDPROPRIETARIO), 0, dr.IDPROPRIETARIO))
                            Me.txtIdSituacao.Text = CInt(IIf(IsDBNull(dr.IDSITUACAO), 0, dr.IDSITUACAO))
                            Me.txtBitola.Text = IIf(IsDBNull(dr.BITOLA), "", dr.BITOLA)
                            Me.txtComprimento.Text = IIf(IsDBNull(dr.COMPRIMENTO), "", dr.COMPRIMENTO)
                            ' Each Leave handler is called directly, with its own text box as
                            ' sender, only after all six IDs have been set. This runs for the
                            ' loaded IDs the same handling that runs when the user leaves those
                            ' fields.
                            txtIdRamalFormacao_Leave(txtIdRamalFormacao, New System.EventArgs)
                            txtIdRamalIsolacao_Leave(txtIdRamalIsolacao, New System.EventArgs)
                            txtIdRamalMaterial_Leave(txtIdRamalMaterial, New System.EventArgs)
                            txtIdRamalTensaoIsolacao_Leave(txtIdRamalTensaoIsolacao, New System.EventArgs)
                            txtIdProprietario_Leave(txtIdProprietario, New System.EventArgs)
                            txtIdSituacao_Leave(txtIdSituacao, New System.EventArgs)
                            '----------------------------------------------------------------------------------------------
                            lblSituacao.Text = "Situação: " & Trim(IIf(IsDBNull(dr.SITUACAO), "Ativo", dr.SITUACAO)) & "  -  último acesso: " & BuscaNomeUsuario(CInt(IIf(IsDBNull(dr.IDUSUARIOS), 0, dr.IDUSUARIOS)))
                            ' The status label shows SITUACAO, or "Ativo" when it is null,
                            ' followed by the name returned by BuscaNomeUsuario for IDUSUARIOS (0
                            ' when null). lAtualizaList receives the ID read back from txtId, so
                            ' it depends on the formatted text converting back to the same
                            ' integer.
                            lAtualizaList(CInt(Me.txtId.Text))
                        Next dr
                    Else
                        ' A missing ramal only shows the message. The form is left as it was, and
                        ' vNew and lClear are not touched.
                        MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any exception raised in a lookup, a conversion or a called handler is caught here.
            ' The user sees only this generic dialog, and the exception details are not displayed.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


#End Region

End Class
