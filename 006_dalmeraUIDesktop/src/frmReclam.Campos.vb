' Handlers for the complaint form's field events, plus a loader that fills the form from a
' consumer unit's billing record. Entering most text boxes selects their whole contents. Leaving
' the document box checks and formats it as a CPF or CNPJ. Leaving the zone, book or account box
' zero-pads that value, and once all three are filled it calls SetaCodigo. SetaCodigo either
' copies the values into the boxes or runs two queries: the first finds the unit and its consumer
' id, and the second uses that id to fetch the telephone.
Imports dalmera.Facade
Imports dalmera.Util
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmReclam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes dots, dashes, slashes and spaces, then picks the check by digit count: 11 or fewer
    ''' digits is tested as a CPF, more as a CNPJ. For example, "123.456.789-09" becomes
    ''' "12345678909", which has 11 digits and takes the CPF path. A valid value is written back
    ''' formatted. An invalid one raises a warning and returns focus to the box, so the user cannot
    ''' tab past it silently. An empty box is left alone.
    ''' </summary>
    Private Sub txtCPF_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCpf.Leave
        Try
            Dim wstrAux As String

            wstrAux = Str_Retira(txtCpf.Text, ".-/ ", "")
            If Len(wstrAux) > 0 Then
                If Len(Trim(wstrAux)) <= 11 Then
                    If CPFOk(wstrAux) Then
                        txtCpf.Text = FormataCPF(wstrAux)
                    Else
                        ' Len returns an integer, which is converted to Boolean here, so any
                        ' non-zero length counts as true.
                        If Len(txtCpf.Text) Then
                            MsgBox("CPF inválido!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Mensagem do Sistema")
                            txtCpf.Focus()
                        End If
                    End If
                Else
                    ' Reached only when more than 11 characters remain after stripping.
                    If Int_Valida_CNPJ((wstrAux)) Then
                        txtCpf.Text = FormataCNPJ(wstrAux)
                    Else
                        If Len(txtCpf.Text) Then
                            MsgBox("CNPJ inválido!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Mensagem do Sistema")
                            txtCpf.Focus()
                        End If
                    End If
                End If
            End If

        Catch excep As Exception
            ' Any exception in this handler is reported in a message box that names the routine,
            ' and the form stays open.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtCPF_Leave", "Aviso de Erro",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Selects the whole text on entry so that typing replaces the old value instead of adding to
    ''' it. The Enter handlers below for district, street, lot, name, requester, number, block, RG,
    ''' telephone and state do the same for their own boxes.
    ''' </summary>
    Private Sub txtDdd_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDdd.Enter
        Try
            With txtDdd
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDdd_Enter", "Aviso de Erro",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtDistrito_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDistrito.Enter
        Try
            With txtDistrito
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDistrito_Enter", "Aviso de Erro",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtEnd_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEnd.Enter
        Try
            With txtEnd
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtEnd_Enter", "Aviso de Erro",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtLote_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLote.Enter
        Try
            With txtLote
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLote_Enter", "Aviso de Erro",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtNome_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNome.Enter
        Try
            With txtNome
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtNome_Enter", "Aviso de Erro",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Upper-cases the name on exit. If the requester box is still blank, it copies the name into
    ''' it, so the requester defaults to the account holder but a requester typed earlier is kept.
    ''' </summary>
    Private Sub txtNome_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNome.Leave
        Try
            txtNome.Text = UCase(txtNome.Text)
            If Len(Trim(txtNomeSol.Text)) = 0 Then
                txtNomeSol.Text = txtNome.Text
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtNome_Leave", "Aviso de Erro",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub txtNomeSol_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNomeSol.Enter
        Try
            With txtNomeSol
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtNomeSol_Enter", "Aviso de Erro",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Upper-cases the requester name. Unlike the other handlers it has no Try block, so an
    ''' exception here is not caught locally.
    ''' </summary>
    Private Sub txtNomeSol_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNomeSol.Leave
        txtNomeSol.Text = UCase(txtNomeSol.Text)
    End Sub
    Private Sub txtNumero_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNumero.Enter
        Try
            With txtNumero
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtNumero_Enter", "Aviso de Erro",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtQuadra_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtQuadra.Enter
        Try
            With txtQuadra
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtQuadra_Enter", "Aviso de Erro",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtRg_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRg.Enter
        Try
            With txtRg
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtRg_Enter", "Aviso de Erro",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtTelefone_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTelefone.Enter
        Try
            With txtTelefone
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtTelefone_Enter", "Aviso de Erro",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtUf_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtUf.Enter
        Try
            With txtUf
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtUf_Enter", "Aviso de Erro",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Zero-pads the zone to three digits, so "5" becomes "005". When the book and account are also
    ''' filled, the lookup runs with unit id 0 and with group "B" or "A" taken from the radio
    ''' buttons.
    ''' </summary>
    Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave
        Try
            With txtZona
                If Len(Trim(.Text)) > 0 Then
                    .Text = VB6.Format(.Text, "000")
                    ' And in VB evaluates both sides, so both Trim calls always run. The result is
                    ' the same as a short-circuit check would give here.
                    If Len(Trim(txtConta.Text)) > 0 And Len(Trim(txtLivro.Text)) > 0 Then
                        SetaCodigo(0, .Text, txtLivro.Text, txtConta.Text, IIf(opbGrupoB.Checked, "B", "A"))
                    End If
                End If
            End With

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_Leave", "Aviso de Erro",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Zero-pads the book to two digits, so "7" becomes "07", and triggers the lookup once the zone
    ''' and account are present.
    ''' </summary>
    Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave
        Try
            With txtLivro
                If Len(Trim(.Text)) > 0 Then
                    .Text = VB6.Format(.Text, "00")
                    If Len(Trim(txtConta.Text)) > 0 And Len(Trim(txtZona.Text)) > 0 Then
                        SetaCodigo(0, txtZona.Text, .Text, txtConta.Text, IIf(opbGrupoB.Checked, "B", "A"))
                    End If
                End If
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_Leave", "Aviso de Erro",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Zero-pads the account to six digits, so "123" becomes "000123", and triggers the lookup once
    ''' the zone and book are present. Whichever of the three boxes is left last starts the search.
    ''' </summary>
    Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave
        Try
            With txtConta
                If Len(Trim(.Text)) > 0 Then
                    .Text = VB6.Format(.Text, "000000")
                    If Len(Trim(txtLivro.Text)) > 0 And Len(Trim(txtZona.Text)) > 0 Then
                        SetaCodigo(0, txtZona.Text, txtLivro.Text, .Text, IIf(opbGrupoB.Checked, "B", "A"))
                    End If
                End If
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_Leave", "Aviso de Erro",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Doubles every backslash and every double quote, so the value can sit inside the
    ''' double-quoted literals that SetaCodigo builds. For example, a"b becomes a""b. Backslashes
    ''' are replaced first, and the quote step adds no backslashes.
    ''' </summary>
    Private Function EscapaSql(ByVal astrValor As String) As String
        Return Replace(Replace(astrValor, "\", "\\"), """", """""")
    End Function
    ''' <summary>
    ''' Fills the unit fields in one of two ways, depending on istrTipoLoc. With "F", it only copies
    ''' the given values into the boxes and labels, with no query. In any other mode, it clears the
    ''' form and loads the unit from uc_faturamento. Passing an id of 0 searches by zone, book and
    ''' account alone.
    ''' </summary>
    Public Sub SetaCodigo(ByVal alngUnidId As Integer, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal astrGrupo As String)
        Try
            Dim wstrAux As String, wstrAux1 As String
            If istrTipoLoc = "F" Then
                txtZona.Text = astrZona
                txtLivro.Text = astrLivro
                txtConta.Text = astrConta
                ' The integer id is converted implicitly to text for the label.
                lblUnidId.Text = alngUnidId
                lblGrupo.Text = astrGrupo
            Else
                ' Resets both ids before the query. If no row matches, ilngConsId stays 0 and the
                ' telephone lookup below is skipped.
                ilngUnidId = 0

                ilngConsId = 0
                LimpaCamposReclam(fmeSolicitante)
                Select Case astrGrupo
                    Case "B" : opbGrupoB.Checked = True
                    Case Else : opbGrupoA.Checked = True
                End Select
                wstrAux = ""
                ' The query matches on zone, book and account, and on id only when an id above 0
                ' is given. Each text value passes through EscapaSql before it is placed between
                ' double quotes.
                wstrAux = wstrAux & "SELECT * "
                wstrAux = wstrAux & "  FROM `uc_faturamento` AS `uc` "
                wstrAux = wstrAux & " WHERE `uc`.`zona`    = """ & EscapaSql(astrZona) & """ "
                wstrAux = wstrAux & "   AND `uc`.`livro`   = """ & EscapaSql(astrLivro) & """ "
                wstrAux = wstrAux & "   AND `uc`.`conta`   = """ & EscapaSql(astrConta) & """ "
                If alngUnidId > 0 Then
                    ' The numeric id is also quoted, so the comparison is made against a string
                    ' literal.
                    wstrAux = wstrAux & "   AND `uc`.`id` = """ & alngUnidId & """ "
                End If
                objAtualizaBancoDados.QUERY_NAME = wstrAux
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dt.Rows.Count > 0 Then
                    ' Every returned row overwrites the same boxes, so when several units share
                    ' zone, book and account, the last row read is what the form shows.
                    For Each dr As DataRow In dt.Rows
                        ' IIf evaluates both branches before choosing. Each IsDBNull test supplies
                        ' an empty string, or the value the caller passed in, in place of a
                        ' database null.
                        txtNome.Text = IIf(IsDBNull(dr("nome")), "", dr("nome"))
                        txtNomeSol.Text = txtNome.Text
                        ' A null id falls back to the id the caller supplied, and a null consumer
                        ' id becomes 0, which disables the telephone query.
                        ilngUnidId = IIf(IsDBNull(dr("id")), alngUnidId, dr("id"))
                        ilngConsId = IIf(IsDBNull(dr("cons_id")), 0, dr("cons_id"))
                        txtZona.Text = IIf(IsDBNull(dr("zona")), astrZona, dr("zona"))
                        txtLivro.Text = IIf(IsDBNull(dr("livro")), astrLivro, dr("livro"))
                        txtConta.Text = IIf(IsDBNull(dr("conta")), astrConta, dr("conta"))
                        txtRota.Text = IIf(IsDBNull(dr("rota")), "", dr("rota"))
                        ' A null region defaults to "U". "U" selects the first combo entry and any
                        ' other code selects the second. The combo is then locked after
                        ' TravaRotaRegiao, so the loaded region cannot be changed.
                        wstrAux1 = Trim(IIf(IsDBNull(dr("regiao")), "U", dr("regiao")))
                        Select Case wstrAux1
                            Case "U" : cmbRegiao.SelectedIndex = 0
                            Case Else : cmbRegiao.SelectedIndex = 1
                        End Select
                        TravaRotaRegiao()
                        cmbRegiao.Enabled = False
                        txtEnd.Text = IIf(IsDBNull(dr("end")), "", dr("end"))
                        txtNumero.Text = IIf(IsDBNull(dr("numero")), "", dr("numero"))
                        txtComplement.Text = IIf(IsDBNull(dr("complement")), "", dr("complement"))
                        txtBairro.Text = IIf(IsDBNull(dr("bairro")), "", dr("bairro"))
                        txtCidade.Text = IIf(IsDBNull(dr("cidade")), "", dr("cidade"))
                        txtDistrito.Text = IIf(IsDBNull(dr("distrito")), "", dr("distrito"))
                        ' The postal code is trimmed before formatting, so padding spaces from the
                        ' column do not reach FormataCep.
                        txtCep.Text = Trim(IIf(IsDBNull(dr("cep")), "", dr("cep")))
                        txtCep.Text = FormataCep(txtCep.Text)
                        txtUf.Text = IIf(IsDBNull(dr("uf")), "", dr("uf"))
                        txtLote.Text = IIf(IsDBNull(dr("lote")), "", dr("lote"))
                        txtQuadra.Text = IIf(IsDBNull(dr("quadra")), "", dr("quadra"))
                        txtCpf.Text = Trim(IIf(IsDBNull(dr("cpf_cnpj")), "", dr("cpf_cnpj")))
                        ' The stored document is formatted by length: more than 11 characters is
                        ' treated as a CNPJ, otherwise as a CPF, which is the same split used on
                        ' leaving the box.
                        If Len(txtCpf.Text) > 11 Then
                            txtCpf.Text = FormataCNPJ(txtCpf.Text)
                        Else
                            txtCpf.Text = FormataCPF(txtCpf.Text)
                        End If
                        txtRg.Text = Trim(IIf(IsDBNull(dr("rg")), "", dr("rg")))
                        ' When the RG is empty, the insc column is used instead, so the same box
                        ' shows whichever identifier the record has.
                        If Len(txtRg.Text) = 0 Then
                            txtRg.Text = Trim(IIf(IsDBNull(dr("insc")), "", dr("insc")))
                        End If
                    Next
                End If
                ' The telephone is fetched only for a known consumer. The numeric id is
                ' concatenated without quotes.
                If ilngConsId > 0 Then
                    wstrAux = ""
                    wstrAux = wstrAux & "SELECT `consum`.`dddtel`, `consum`.`telefone` "
                    wstrAux = wstrAux & "  FROM `consum` "
                    wstrAux = wstrAux & " WHERE `consum`.`consreg` = " & ilngConsId
                    objAtualizaBancoDados.QUERY_NAME = wstrAux
                    dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                    If dt2.Rows.Count > 0 Then
                        ' As with the unit query, each row overwrites the DDD and telephone, so
                        ' the last one read is kept. The number is passed through FormataTel after
                        ' it is loaded.
                        For Each dr As DataRow In dt2.Rows
                            txtDdd.Text = IIf(IsDBNull(dr("dddtel")), "", dr("dddtel"))
                            txtTelefone.Text = IIf(IsDBNull(dr("telefone")), "", dr("telefone"))
                            txtTelefone.Text = FormataTel(txtTelefone.Text)
                        Next
                    End If
                End If
            End If

        Catch excep As Exception
            ' Errors from either query or from filling the boxes are reported here. Fields filled
            ' before the failure keep their new values.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaCodigo", "Aviso de Erro",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
