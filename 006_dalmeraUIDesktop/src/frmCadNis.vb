' Shows and maintains the rows of the `nis` table for one consumer unit and its account CPF. A
' caller fills the form through SetaNis, which puts the consumer data into labels, loads the best
' matching row into the editing controls and copies the loaded values into the istr/idte snapshot
' fields; leaving the NIS box reloads the same way through BuscaNis. cmdGravar_Click then either
' inserts a new 'I' row or compares the snapshot with the controls and rewrites existing rows as
' 'A', optionally moving them to this unit first, while cmdDesativar and cmdReativar switch the
' event between 'D' and 'A'. Every statement is built as text, string values go through SqlTexto,
' and it runs through one of two entity/repository pairs. Reads also refill the shared DataTable
' fields, so the order of calls matters.
#Region "Imports"
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera
#End Region


Friend Class frmCadNis
    Inherits System.Windows.Forms.Form

#Region "Variáveis"

    ''' <summary>
    ''' Snapshot of the values last loaded by SetaNis or BuscaNis. cmdGravar_Click compares these
    ''' with the controls to decide whether an UPDATE is needed, and istrNis also keys the history
    ''' grid query.
    ''' </summary>
    Private istrNis As String
    Private istrCodFamiliar As String
    Private idteValidade As Date
    Private idteNascimento As Date
    Private istrUFNaciment As String
    Private idteCadbf As Date
    Private idteCadastro As Date
    Private istrCodmunic As String
    Private istrNomeNis As String
    Private istrCpfNis As String
    Private istrRgNis As String
    ''' <summary>
    ''' Hold the loaded bpc and ap_saude flags as 'S' or 'N', with null read as 'N'. Only SetaNis
    ''' fills them.
    ''' </summary>
    Private istrBpc As String
    Private istrApS As String
    Private ifrmQuemChama As System.Windows.Forms.Form

    ''' <summary>
    ''' Shared result tables. dt is reassigned by the lookup in cmdGravar_Click,
    ''' PopulaGridHistorico, BuscaNis and both Valida functions, so code that reads dt gets the
    ''' result of the most recent of those calls, which is not necessarily its own query.
    ''' </summary>
    Dim dt As DataTable
    Dim dt2 As DataTable
    Dim dt3 As DataTable
    Dim dt4 As DataTable
    ''' <summary>
    ''' Read pair: each query sets QUERY_NAME on the entity and passes the entity to Consultar,
    ''' which returns a DataTable. The entity is reused, so QUERY_NAME holds the last statement
    ''' sent.
    ''' </summary>
    Private objAtualizaBancoDados As New Entidade.entidadeAtualizaBancoDados
    Private repositorioAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados

    ''' <summary>
    ''' Write pair, used the same way with Execute for UPDATE and INSERT statements. No result is
    ''' read back.
    ''' </summary>
    Private objExecAtualizaBancoDados As New Entidade.entidadeAtualizaBancoDados
    Private repositorioexecAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados
#End Region

    ''' <summary>
    ''' Form-level keys: Escape (27) closes the form and Enter (13) is accepted but does nothing.
    ''' The key is written back unchanged, and Handled is set only when the code is 0.
    ''' </summary>
    Private Sub frmCadNis_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 27 Then
                Me.Close()
            ElseIf KeyAscii = 13 Then

            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excep As Exception
            ' Err.Description is filled from the caught exception inside a Catch block. The
            ' routine name is appended so the message shows where the error occurred, and every
            ' handler here follows the same pattern.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmCadNis_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCadNis_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmCadNis_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCadNis_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub

    ''' <summary>
    ''' Selecting all the text on entry lets a typed value replace the old one instead of being
    ''' inserted into it. The other Enter handlers use the same pattern.
    ''' </summary>
    Private Sub txtCodFamiliar_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodFamiliar.Enter
        Try
            With txtCodFamiliar
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtCodFamiliar_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Accepts only the digits '0' to '9' (codes 48 to 57) and backspace (8). Any other key becomes
    ''' 0 and is marked Handled, so the box never receives it: 'a' (97) is dropped and '7' (55)
    ''' passes.
    ''' </summary>
    Private Sub txtCodFamiliar_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCodFamiliar.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtCodFamiliar_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same digit-only filter as txtCodFamiliar_KeyPress, so the CPF is typed as raw digits.
    ''' FormataCPF adds the formatting back when focus leaves.
    ''' </summary>
    Private Sub txtCpfNis_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCpfNis.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtCpfNis_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reformats the CPF, then warns when the NIS holder's CPF already has an active ('I' or 'A')
    ''' row in any unit. This handler only warns. The deactivation happens in cmdGravar_Click, and
    ''' only when a new row is inserted.
    ''' </summary>
    Private Sub txtCpfNis_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCpfNis.Leave
        Dim astrMsgAux As String
        Try
            txtCpfNis.Text = FormataCPF(txtCpfNis.Text)
            'Valida se existe NIS com o CPF informado
            If ValidaNisCpfNis(astrMsgAux) Then
                ' The text comes back ByRef from ValidaNisCpfNis, which rewrites it for each
                ' matching row, so with several matches only the last row is named.
                MsgBox(astrMsgAux & vbLf & " se você continuar este registro será desativado! ")
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtCpfNis_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtNIS_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNis.Enter
        Try
            With txtNis
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtNIS_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same digit filter. The NIS is typed without separators and padded to 11 digits only when
    ''' saved.
    ''' </summary>
    Private Sub txtNis_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNis.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtNis_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Leaving a non-blank NIS box reloads the controls from BuscaNis and replaces what SetaNis
    ''' loaded. BuscaNis queries with the text as typed, without the 11-digit padding that
    ''' cmdGravar_Click applies.
    ''' </summary>
    Private Sub txtNis_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNis.Leave
        If Trim(txtNis.Text) <> "" Then BuscaNis()
    End Sub

    Private Sub txtNomeNis_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNomeNis.Enter
        Try
            With txtNomeNis
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtNomeNis_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Passes the text to Str_Retira with ' /-.' before editing, so the box holds the same plain
    ''' digits the KeyPress filter allows. txtCpfNis_Leave puts the formatting back.
    ''' </summary>
    Private Sub txtCpfNis_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCpfNis.Enter
        Try
            With txtCpfNis
                .Text = Str_Retira(.Text, " /-.", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtCpfNis_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Names are kept trimmed and in upper case. The snapshot holds the stored name as loaded, so
    ''' in cmdGravar_Click a change of case alone counts as an edit.
    ''' </summary>
    Private Sub txtNomeNis_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNomeNis.Leave
        txtNomeNis.Text = UCase(Trim(txtNomeNis.Text))
    End Sub

    Private Sub txtRgNis_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRgNis.Enter
        Try
            With txtRgNis
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtRgNis_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtCodMunic_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodMunic.Enter
        Try
            With txtCodMunic
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtCodMunic_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>listar todos nis para c consumidor</summary>
    ''' <param name="astrCpf">Informe o cpf</param>
    ''' <param name="astrNome">Informe o nome</param>
    ''' <param name="astrNrRg">Informe o nr.rg</param>
    ''' <param name="astrZona">Informe a zona</param>
    ''' <param name="astrLivro">Informe o livro</param>
    ''' <param name="astrConta">Informe a conta</param>
    ''' <param name="alngUnidId">Informe o unid_id</param>
    ''' <remarks>populando variaveis</remarks>
    Sub SetaNis(ByVal astrCpf As String, ByVal astrNome As String, ByVal astrNrRg As String, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal alngUnidId As Integer, ByVal afrmQuemChama As System.Windows.Forms.Form)
        ' Entry point for another form. Shows the consumer data in the UC labels, then chooses
        ' which rows to load: the newest 'I' row for this account CPF and unit, or failing that
        ' the newest 'A' row, and filters the main query to that event. When neither exists the
        ' main query has no event filter, so deactivated rows load too and the status label reads
        ' 'Desativado'.
        Try
            Dim strSql As String
            Dim dteXAux As Date = Date.Now
            Dim astrCodEvento As String

            lblNomeConsumidor.Text = astrNome
            lblNumCpf.Text = astrCpf
            lblNumRg.Text = astrNrRg
            lblZonaUC.Text = astrZona
            lblLivroUC.Text = astrLivro
            lblContaUC.Text = astrConta
            ' lblUnidId holds the unit id as text. Later queries convert it back with CInt, so it
            ' has to stay numeric.
            lblUnidId.Text = alngUnidId

            astrCodEvento = ""

            strSql = ""
            strSql = strSql & "SELECT `nis`.`id` "
            strSql = strSql & "  FROM `nis`"
            ' The CPF is compared without separators, the same way cmdGravar_Click stores `cpf`.
            ' ORDER BY id DESC LIMIT 0, 1 keeps only the newest row, although only the row count
            ' is used here.
            strSql = strSql & " WHERE `nis`.`cpf` = " & Chr(34) & SqlTexto(Str_Retira(lblNumCpf.Text, ".-/ ", "")) & Chr(34) & " "
            strSql = strSql & "   AND `nis`.`unid_id` = " & CInt(lblUnidId.Text)
            strSql = strSql & "   AND `nis`.`evento` = 'I' "
            strSql = strSql & " ORDER BY `id` DESC LIMIT 0, 1 "

            objAtualizaBancoDados.QUERY_NAME = strSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' astrCodEvento becomes 'I' when any included row exists. 'A' is looked up only
            ' otherwise, so an 'I' row wins even over a newer 'A' row.
            astrCodEvento = IIf(dt.Rows.Count > 0, "I", "")

            If Trim(astrCodEvento) = "" Then
                strSql = ""
                strSql = strSql & "SELECT `nis`.`id` "
                strSql = strSql & "  FROM `nis`"
                strSql = strSql & " WHERE `nis`.`cpf` = " & Chr(34) & SqlTexto(Str_Retira(lblNumCpf.Text, ".-/ ", "")) & Chr(34) & " "
                strSql = strSql & "   AND `nis`.`unid_id` = " & CInt(lblUnidId.Text)
                strSql = strSql & "   AND `nis`.`evento` = 'A' "
                strSql = strSql & " ORDER BY `id` DESC LIMIT 0, 1 "

                objAtualizaBancoDados.QUERY_NAME = strSql
                dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                astrCodEvento = IIf(dt2.Rows.Count > 0, "A", "")
            End If

            strSql = ""
            strSql = strSql & "SELECT "
            strSql = strSql & "       `nis`.`evento`,"
            strSql = strSql & "       `nis`.`nis`, "
            strSql = strSql & "       `nis`.`data_cadastro`, "
            strSql = strSql & "       `nis`.`data_alteracao`, "
            strSql = strSql & "       `nis`.`data_nascimento`, "
            strSql = strSql & "       `nis`.`uf_nascimento`, "
            strSql = strSql & "       `nis`.`dtcadbf`, "
            strSql = strSql & "       `nis`.`codmunic`, "
            strSql = strSql & "       `nis`.`zona`, "
            strSql = strSql & "       `nis`.`livro`, "
            strSql = strSql & "       `nis`.`conta`, "
            strSql = strSql & "       `nis`.`evento`, "
            strSql = strSql & "       `nis`.`nome_nis`, "
            strSql = strSql & "       `nis`.`cpf_nis`, "
            strSql = strSql & "       `nis`.`rg_nis`, "
            strSql = strSql & "       `nis`.`unid_id`, "
            strSql = strSql & "       `nis`.`validade`, "
            strSql = strSql & "       `nis`.`ap_saude`, "
            strSql = strSql & "       `nis`.`bpc`, "
            strSql = strSql & "       `nis`.`cod_familiar_fam` "
            strSql = strSql & "  FROM `nis` "
            ' Matches the consumer CPF in either column, covering rows where the person is the
            ' account holder (`cpf`) and rows where the person is the NIS holder (`cpf_nis`). Only
            ' the first of these columns was used to choose the event filter.
            strSql = strSql & " WHERE (`nis`.`cpf` = " & Chr(34) & SqlTexto(Str_Retira(lblNumCpf.Text, ".-/ ", "")) & Chr(34) & " OR  `nis`.`cpf_nis` = " & Chr(34) & SqlTexto(Str_Retira(lblNumCpf.Text, ".-/ ", "")) & Chr(34) & " )"
            strSql = strSql & "   AND `nis`.`unid_id` = " & CInt(lblUnidId.Text)
            If Trim(astrCodEvento) <> "" Then strSql = strSql & "   AND `nis`.`evento` = '" & astrCodEvento & "' "

            objAtualizaBancoDados.QUERY_NAME = strSql
            dt3 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt3.Rows.Count > 0 Then
                ' Each returned row overwrites the same controls and snapshot fields, so after the
                ' loop the form shows the last row of dt3. PopulaGridHistorico also reruns once
                ' per row.
                For Each dtRow3 As DataRow In dt3.Rows
                    ' Removes '-' and then cuts the value to 11 characters. For example, a stored
                    ' '1234567890-1' becomes '12345678901'.
                    istrNis = Strings.Left(Replace(Trim(CStr(IIf(IsDBNull(dtRow3("nis")), "", dtRow3("nis")))), "-", ""), 11)

                    txtNis.Text = Strings.Left(istrNis, 11)
                    txtCodFamiliar.Text = Strings.Left(Trim(CStr(IIf(IsDBNull(dtRow3("cod_familiar_fam")), "", dtRow3("cod_familiar_fam")))), 11)

                    ' A null date falls back to the moment SetaNis started (dteXAux), so each
                    ' picker always gets a value.
                    dtpNascimento.Value = CDate(IIf(IsDBNull(dtRow3("data_nascimento")), dteXAux, dtRow3("data_nascimento")))
                    dtpCadastro.Value = CDate(IIf(IsDBNull(dtRow3("data_cadastro")), dteXAux, dtRow3("data_cadastro")))
                    dtpAlteracao.Value = CDate(IIf(IsDBNull(dtRow3("data_alteracao")), dteXAux, dtRow3("data_alteracao")))
                    dtpCadbf.Value = CDate(IIf(IsDBNull(dtRow3("dtcadbf")), dteXAux, dtRow3("dtcadbf")))

                    txtCodMunic.Text = Trim(CStr(IIf(IsDBNull(dtRow3("codmunic")), "", dtRow3("codmunic"))))
                    lblZonaNis.Text = Trim(CStr(IIf(IsDBNull(dtRow3("zona")), "", dtRow3("zona"))))
                    lblLivroNis.Text = Trim(CStr(IIf(IsDBNull(dtRow3("livro")), "", dtRow3("livro"))))
                    lblContaNis.Text = Trim(CStr(IIf(IsDBNull(dtRow3("conta")), "", dtRow3("conta"))))

                    lblCodEvento.Text = Trim(CStr(IIf(IsDBNull(dtRow3("evento")), "", dtRow3("evento"))))
                    ' Maps the stored code to a label: 'I' gives Incluído, 'A' gives Alterado, and
                    ' anything else, including an empty code, gives Desativado.
                    lblCodEvento.Text = CStr(IIf(lblCodEvento.Text = "I", "Incluído", IIf(lblCodEvento.Text = "A", "Alterado", "Desativado")))

                    ' OrElse skips the empty-string comparison when the value is DBNull. An empty
                    ' or null UF falls back to gstrEmpresa_UF, and SetUf leaves the selection
                    ' unchanged when no list item matches.
                    SetUf(UCase(Trim(CStr(IIf(IsDBNull(dtRow3("uf_nascimento")) OrElse dtRow3("uf_nascimento") = "", gstrEmpresa_UF, dtRow3("uf_nascimento"))))))

                    txtNomeNis.Text = Trim(CStr(IIf(IsDBNull(dtRow3("nome_nis")), "", dtRow3("nome_nis"))))
                    txtCpfNis.Text = Trim(CStr(IIf(IsDBNull(dtRow3("cpf_nis")), "", dtRow3("cpf_nis"))))
                    ' The holder CPF is shown formatted. istrCpfNis later snapshots this formatted
                    ' text, so the change check compares formatted text with formatted text.
                    txtCpfNis.Text = FormataCPF(txtCpfNis.Text)
                    txtRgNis.Text = Trim(CStr(IIf(IsDBNull(dtRow3("rg_nis")), "", dtRow3("rg_nis"))))

                    dtpCadbf.Enabled = True
                    dtpCadastro.Enabled = True
                    dtpAlteracao.Enabled = True
                    ' lblUnidIdNis records the unit that the loaded NIS row belongs to, with null
                    ' shown as '0'. cmdGravar_Click compares it with lblUnidId to detect a NIS
                    ' from another unit.
                    lblUnidIdNis.Text = CStr(CInt(IIf(IsDBNull(dtRow3("unid_id")), 0, dtRow3("unid_id"))))
                    istrApS = CStr(IIf(IsDBNull(dtRow3("ap_saude")), "N", dtRow3("ap_saude")))
                    ' 'S' maps to CheckState 1 (Checked) and any other value to 0 (Unchecked).
                    chkApSaude.CheckState = CType(IIf(istrApS = "S", 1, 0), System.Windows.Forms.CheckState)
                    istrBpc = CStr(IIf(IsDBNull(dtRow3("bpc")), "N", dtRow3("bpc")))
                    chkBPC.CheckState = CType(IIf(istrBpc = "S", 1, 0), System.Windows.Forms.CheckState)


                    dtpValidade.Value = CDate(IIf(IsDBNull(dtRow3("validade")), dteXAux, dtRow3("validade")))

                    ' The snapshot is taken after the controls are filled, so it holds the values
                    ' after the trimming, formatting and picker conversion applied above.
                    ' cmdGravar_Click compares against exactly these values.
                    idteValidade = dtpValidade.Value
                    idteNascimento = dtpNascimento.Value
                    istrUFNaciment = VB6.GetItemString(cmbUf, cmbUf.SelectedIndex)
                    idteCadbf = dtpCadbf.Value
                    idteCadastro = dtpCadastro.Value
                    istrCodmunic = txtCodMunic.Text
                    istrNomeNis = txtNomeNis.Text
                    istrCpfNis = txtCpfNis.Text
                    istrRgNis = txtRgNis.Text
                    istrCodFamiliar = txtCodFamiliar.Text

                    ' Refreshes the history grid for istrNis, which this row has just set.
                    PopulaGridHistorico()

                Next
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaNis", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' After a Yes, deactivates the NIS and closes the form. DesativaNis reports its own errors, so
    ''' the form closes whether or not the update went through.
    ''' </summary>
    Private Sub cmdDesativar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDesativar.Click
        Dim uf As String
        Try
            If MsgBox("Deseja desativar as informações do NIS do " & UCase(Trim(txtNomeNis.Text)) & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Mensagem do Sistema") = MsgBoxResult.Yes Then
                DesativaNis(lblNumCpf.Text)
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdDesativar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Marks as deactivated ('D'), with today's alteration date and flgst '*', every active row in
    ''' any unit that has both the given account CPF and the NIS currently in txtNis. Rows already
    ''' at 'D' are not matched, so repeating the call changes nothing.
    ''' </summary>
    Private Sub DesativaNis(ByVal astrCpf As String)
        Try
            Dim strSql As String

            strSql = ""
            strSql = strSql & "UPDATE `nis` "
            strSql = strSql & "   SET `evento`          = " & Chr(34) & "D" & Chr(34) & ", "
            ' Dates are written as yyyy-MM-dd text inside double quotes, and the other string
            ' values are quoted the same way.
            strSql = strSql & "       `data_alteracao`  = " & Chr(34) & VB6.Format(Date.Now, "yyyy-MM-dd") & Chr(34) & ", "
            strSql = strSql & "       `flgst`           = " & Chr(34) & "*" & Chr(34) & " "
            strSql = strSql & " WHERE `nis`.`cpf`     = " & Chr(34) & SqlTexto(Str_Retira(astrCpf, " /.-", "")) & Chr(34) & " "
            strSql = strSql & "   AND `nis`.`nis`     = " & Chr(34) & SqlTexto(Trim(txtNis.Text)) & Chr(34) & " "
            strSql = strSql & "   AND `nis`.`evento` IN ('I','A') "

            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioexecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ' Shown whenever Execute returns without throwing, whatever number of rows changed.
            MsgBox("N.I.S. desativado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: DesativaNis", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Works like DesativaNis but is keyed only on the NIS holder CPF (`cpf_nis`), so it
    ''' deactivates that person's active rows in every unit and under every account CPF.
    ''' </summary>
    Private Sub DesativaNisPeloCpf(ByVal astrCpf As String)
        Try
            Dim strSql As String

            strSql = ""
            strSql = strSql & "UPDATE `nis` "
            strSql = strSql & "   SET `evento`          = " & Chr(34) & "D" & Chr(34) & ", "
            strSql = strSql & "       `data_alteracao`  = " & Chr(34) & VB6.Format(Date.Now, "yyyy-MM-dd") & Chr(34) & ", "
            strSql = strSql & "       `flgst`           = " & Chr(34) & "*" & Chr(34) & " "
            strSql = strSql & " WHERE `nis`.`cpf_nis`     = " & Chr(34) & SqlTexto(Str_Retira(astrCpf, " /.-", "")) & Chr(34) & " "
            strSql = strSql & "   AND `nis`.`evento` IN ('I','A') "

            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioexecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            MsgBox("N.I.S. desativado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: DesativaNisPeloCpf", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reactivation sets the event to 'A', not 'I', and only changes rows that are currently 'D'
    ''' with this account CPF and the typed NIS. data_cadastro is overwritten from the picker, so
    ''' the registration date shown on the form becomes the stored one.
    ''' </summary>
    Private Sub cmdReativar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReativar.Click
        Dim strSql As String
        Try
            If MsgBox("Deseja reativar as informações do NIS do consumidor " & UCase(Trim(txtNomeNis.Text)) & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Mensagem do Sistema") = MsgBoxResult.Yes Then
                strSql = ""
                strSql = strSql & "UPDATE `nis` "
                strSql = strSql & "   SET `evento`          = " & Chr(34) & "A" & Chr(34) & ", "
                strSql = strSql & "       `data_alteracao`  = " & Chr(34) & VB6.Format(Date.Now, "yyyy-MM-dd") & Chr(34) & ", "
                strSql = strSql & "       `data_cadastro`  = " & Chr(34) & VB6.Format(dtpCadastro.Value, "yyyy-MM-dd") & Chr(34) & ", "
                strSql = strSql & "       `flgst`           = " & Chr(34) & "*" & Chr(34) & " "
                strSql = strSql & " WHERE `nis`.`cpf`     = " & Chr(34) & SqlTexto(Str_Retira(lblNumCpf.Text, " /.-", "")) & Chr(34) & " "
                strSql = strSql & "   AND `nis`.`nis`     = " & Chr(34) & SqlTexto(Trim(txtNis.Text)) & Chr(34) & " "
                strSql = strSql & "   AND `nis`.`evento`  = 'D' "

                objExecAtualizaBancoDados.QUERY_NAME = strSql
                repositorioexecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                MsgBox("N.I.S. reativado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdReativar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Save button. Decides between inserting a new row and altering existing ones, asks for
    ''' confirmation, runs the statements, writes unit history through AtualizaHistoricoUnidade and
    ''' closes the form. Nothing is written if the user answers No.
    ''' </summary>
    Private Sub cmdGravar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGravar.Click
        Dim uf As Integer

        Try
            Dim dteXAux As Date
            Dim strNis As String
            Dim astrMsgAux As String = ""
            Dim strSql As String
            Dim NitIncluido As Boolean = False

            ' Pads the NIS to 11 digits, so '12345' becomes '00000012345'. This padded value is
            ' what gets stored and compared below.
            strNis = VB6.Format(Trim(txtNis.Text), "00000000000")
            dteXAux = Date.Now
            ' When both unit ids are known (numeric and above zero) and differ, the loaded NIS
            ' belongs to another unit, so the lookup is skipped and the save counts as an
            ' alteration. For example, '10' against '7' jumps to continuar with NitIncluido False,
            ' while a blank lblUnidIdNis counts as 0 and falls through to the lookup.
            If CInt(IIf(IsNumeric(lblUnidId.Text), lblUnidId.Text, 0)) > 0 And CInt(IIf(IsNumeric(lblUnidIdNis.Text), lblUnidIdNis.Text, 0)) > 0 Then
                If CInt(IIf(IsNumeric(lblUnidId.Text), lblUnidId.Text, 0)) <> CInt(IIf(IsNumeric(lblUnidIdNis.Text), lblUnidIdNis.Text, 0)) Then
                    NitIncluido = False
                    GoTo continuar
                End If
            End If

            ' Looks for a row with this account CPF, this unit and the padded NIS. If none is
            ' found, the save is an inclusion.
            strSql = ""
            strSql = strSql & "SELECT * "
            strSql = strSql & "  FROM `nis` "
            strSql = strSql & " WHERE `nis`.`cpf` = " & Chr(34) & SqlTexto(Str_Retira(lblNumCpf.Text, ".-/ ", "")) & Chr(34) & " "
            strSql = strSql & "   AND `nis`.`unid_id` = " & CInt(lblUnidId.Text)
            strSql = strSql & "   AND `nis`.`nis` = '" & SqlTexto(strNis) & "' "

            objAtualizaBancoDados.QUERY_NAME = strSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' Rows with any event count here, so a deactivated row with the same key makes this an
            ' alteration rather than a new insert.
            NitIncluido = dt.Rows.Count = 0

continuar:
            If MsgBox("Confirma a " & IIf(NitIncluido, "inclusão", "alteração") & " do cadastro do nis ", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Mensagem do Sistema") = MsgBoxResult.Yes Then
                If NitIncluido Then
                    ' Before inserting, any active rows of the NIS holder CPF are deactivated in
                    ' every unit, so that person ends up with only the new row active.
                    If ValidaNisCpfNis(astrMsgAux) Then
                        MsgBox(astrMsgAux & vbLf & " este registro será desativado! ", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                        DesativaNisPeloCpf(txtCpfNis.Text)
                    End If

                    astrMsgAux = ""
                    ' ValidaNisCpf replaces dt with the active rows that carry this NIS under a
                    ' different account CPF. The loop below relies on reading dt after this call,
                    ' not the result of the lookup above.
                    If ValidaNisCpf(astrMsgAux, strNis) Then
                        MsgBox(astrMsgAux, MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                        ' Each of those other account CPFs gets its own DesativaNis call, and each
                        ' call shows its own success message.
                        For Each dtRowCpf As DataRow In dt.Rows
                            DesativaNis(CStr(dtRowCpf("cpf")))
                        Next
                    End If

                    ' INSERT ... SET is MySQL syntax. The new row takes the account CPF, unit and
                    ' UC zona/livro/conta from the labels SetaNis filled, and today's date for
                    ' both data_cadastro and data_alteracao; the registration date picker is not
                    ' used for inclusions.
                    strSql = ""
                    strSql = strSql & "INSERT INTO `nis` " & vbCrLf
                    strSql = strSql & "        SET `cpf`             = " & Chr(34) & SqlTexto(Str_Retira(lblNumCpf.Text, ".-/ ", "")) & Chr(34) & ", " & vbCrLf
                    strSql = strSql & "            `nis`             = " & Chr(34) & SqlTexto(strNis) & Chr(34) & ", " & vbCrLf
                    ' cod_familiar_fam is written as an unquoted number. Val reads the leading
                    ' digits, so '00123' gives 123 and an empty box gives 0.
                    strSql = strSql & "            `cod_familiar_fam`= " & CStr(IIf(Val(txtCodFamiliar.Text) > 0, VB6.Format(Val(txtCodFamiliar.Text), "0"), "0")) & ", " & vbCrLf
                    strSql = strSql & "            `data_cadastro`   = " & Chr(34) & VB6.Format(dteXAux, "yyyy-MM-dd") & Chr(34) & ", " & vbCrLf
                    strSql = strSql & "            `data_alteracao`  = " & Chr(34) & VB6.Format(dteXAux, "yyyy-MM-dd") & Chr(34) & ", " & vbCrLf
                    strSql = strSql & "            `data_nascimento` = " & Chr(34) & VB6.Format(dtpNascimento.Value, "yyyy-MM-dd") & Chr(34) & ", " & vbCrLf
                    strSql = strSql & "            `validade`        = " & Chr(34) & VB6.Format(dtpValidade.Value, "yyyy-MM-dd") & Chr(34) & ", " & vbCrLf
                    strSql = strSql & "            `uf_nascimento`   = " & Chr(34) & SqlTexto(VB6.GetItemString(cmbUf, cmbUf.SelectedIndex)) & Chr(34) & ", " & vbCrLf
                    strSql = strSql & "            `evento`          = " & Chr(34) & "I" & Chr(34) & ", " & vbCrLf
                    strSql = strSql & "            `unid_id`         = " & CInt(lblUnidId.Text) & ", " & vbCrLf
                    strSql = strSql & "            `zona`            = " & Chr(34) & SqlTexto(lblZonaUC.Text) & Chr(34) & ", " & vbCrLf
                    strSql = strSql & "            `livro`           = " & Chr(34) & SqlTexto(lblLivroUC.Text) & Chr(34) & ", " & vbCrLf
                    strSql = strSql & "            `conta`           = " & Chr(34) & SqlTexto(lblContaUC.Text) & Chr(34) & ", " & vbCrLf
                    strSql = strSql & "            `flgst`           = " & Chr(34) & "*" & Chr(34) & ", " & vbCrLf
                    strSql = strSql & "            `dtcadbf`         = " & Chr(34) & VB6.Format(dtpCadbf.Value, "yyyy-MM-dd") & Chr(34) & ", " & vbCrLf
                    strSql = strSql & "            `codmunic`        = " & Chr(34) & SqlTexto(Trim(txtCodMunic.Text)) & Chr(34) & ", " & vbCrLf
                    strSql = strSql & "            `nome_nis`        = " & Chr(34) & SqlTexto(Trim(txtNomeNis.Text)) & Chr(34) & ", " & vbCrLf
                    strSql = strSql & "            `cpf_nis`         = " & Chr(34) & SqlTexto(Str_Retira(Trim(txtCpfNis.Text), ".-/ ", "")) & Chr(34) & ", " & vbCrLf
                    strSql = strSql & "            `rg_nis`          = " & Chr(34) & SqlTexto(Trim(txtRgNis.Text)) & Chr(34) & ", "
                    ' A checked box stores 'S' and any other state stores 'N'.
                    strSql = strSql & "            `bpc`             = " & Chr(34) & IIf(chkBPC.CheckState = System.Windows.Forms.CheckState.Checked, "S", "N") & Chr(34) & ", "
                    strSql = strSql & "            `ap_saude`        = " & Chr(34) & IIf(chkApSaude.CheckState = System.Windows.Forms.CheckState.Checked, "S", "N") & Chr(34) & " "

                    objExecAtualizaBancoDados.QUERY_NAME = strSql
                    repositorioexecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    ' The history text starts with a bracketed day/month/year stamp, followed by
                    ' the padded NIS.
                    AtualizaHistoricoUnidade(CInt(lblUnidId.Text), "B", "[" & VB6.Format(dteXAux, "dd/mm/yyyy") & "]: INCLUIDO NIS: " & strNis)
                Else

                    ' True when the loaded NIS is in a different unit from the one this form was
                    ' opened for.
                    Dim blnOutraUnidade As Boolean = CInt(lblUnidId.Text) <> CInt(lblUnidIdNis.Text)
                    If blnOutraUnidade Then
                        ' On Yes, the NIS rows in the old unit are moved: the unit id, account CPF
                        ' and UC location are replaced with this form's values. Rows are matched
                        ' by holder CPF, old unit and padded NIS with no event filter, so
                        ' deactivated rows move too. Both units get a history entry.
                        If MsgBox("Deseja transferir o NIS para esta Unidade Consumidora " & lblZonaUC.Text & "." & lblLivroUC.Text & "." & lblContaUC.Text & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Mensagem do Sistema") = MsgBoxResult.Yes Then
                            strSql = ""
                            strSql = strSql & "UPDATE `nis` " & vbCrLf
                            strSql = strSql & "   SET `unid_id`   = " & Chr(34) & SqlTexto(lblUnidId.Text) & Chr(34) & ", " & vbCrLf
                            strSql = strSql & "       `cpf`      = " & Chr(34) & SqlTexto(Str_Retira(lblNumCpf.Text, ".-/ ", "")) & Chr(34) & ", " & vbCrLf
                            strSql = strSql & "       `zona`      = " & Chr(34) & SqlTexto(lblZonaUC.Text) & Chr(34) & ", " & vbCrLf
                            strSql = strSql & "       `livro`     = " & Chr(34) & SqlTexto(lblLivroUC.Text) & Chr(34) & ", " & vbCrLf
                            strSql = strSql & "       `conta`     = " & Chr(34) & SqlTexto(lblContaUC.Text) & Chr(34) & " " & vbCrLf
                            strSql = strSql & " WHERE `nis`.`cpf_nis` = " & Chr(34) & SqlTexto(Str_Retira(txtCpfNis.Text, ".-/ ", "")) & Chr(34) & " " & vbCrLf
                            strSql = strSql & "   AND `nis`.`unid_id` = " & CInt(lblUnidIdNis.Text)
                            strSql = strSql & "   AND `nis`.`nis` = " & Chr(34) & SqlTexto(strNis) & Chr(34) & " " & vbCrLf

                            objExecAtualizaBancoDados.QUERY_NAME = strSql
                            repositorioexecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                            AtualizaHistoricoUnidade(CInt(lblUnidId.Text), "B", "[" & VB6.Format(dteXAux, "dd/mm/yyyy") & "]: TRANSF. NIS: " & strNis & " DE " & lblZonaNis.Text & "." & lblLivroNis.Text & "." & lblContaNis.Text)
                            AtualizaHistoricoUnidade(CInt(lblUnidIdNis.Text), "B", "[" & VB6.Format(dteXAux, "dd/mm/yyyy") & "]: TRANSF. NIS: " & strNis & " PARA " & lblZonaUC.Text & "." & lblLivroUC.Text & "." & lblContaUC.Text)
                            ' The rows now carry the new unit id, so lblUnidIdNis must be updated
                            ' before the UPDATE below, whose filter uses it. If the user answers
                            ' No, lblUnidIdNis keeps the old unit and that UPDATE edits the rows
                            ' there.
                            lblUnidIdNis.Text = lblUnidId.Text
                        End If
                    End If

                    ' Runs the UPDATE only when some field differs from the snapshot taken at load
                    ' time. Strings are compared exactly, so changes of spacing or case count. The
                    ' NIS snapshot may be unpadded, so a snapshot of '12345' against '00000012345'
                    ' also counts as a change.
                    If Trim(istrNis) <> Trim(strNis) Or idteNascimento <> dtpNascimento.Value Or _
                        istrUFNaciment <> VB6.GetItemString(cmbUf, cmbUf.SelectedIndex) Or _
                        idteCadbf <> dtpCadbf.Value Or istrCodmunic <> txtCodMunic.Text Or _
                        istrNomeNis <> txtNomeNis.Text Or istrCpfNis <> txtCpfNis.Text Or _
                        istrRgNis <> txtRgNis.Text Or _
                        istrBpc <> IIf(chkBPC.CheckState = System.Windows.Forms.CheckState.Checked, "S", "N") Or _
                        istrApS <> IIf(chkApSaude.CheckState = System.Windows.Forms.CheckState.Checked, "S", "N") Or _
                        idteValidade <> dtpValidade.Value Or idteCadastro <> dtpCadastro.Value Or _
                        istrCodFamiliar <> txtCodFamiliar.Text Then

                        strSql = ""
                        strSql = strSql & "UPDATE `nis` " & vbCrLf
                        ' The NIS number itself can change here. `nis` is set to the new padded
                        ' value, while the other-unit WHERE below matches the old number from
                        ' istrNis, padded the same way.
                        strSql = strSql & "   SET `nis`             = " & Chr(34) & SqlTexto(strNis) & Chr(34) & ", " & vbCrLf
                        strSql = strSql & "       `cod_familiar_fam`= " & CStr(IIf(Val(txtCodFamiliar.Text) > 0, VB6.Format(Val(txtCodFamiliar.Text), "0"), "0")) & ", " & vbCrLf
                        strSql = strSql & "       `data_alteracao`  = " & Chr(34) & VB6.Format(dteXAux, "yyyy-MM-dd") & Chr(34) & ", " & vbCrLf
                        strSql = strSql & "       `data_nascimento` = " & Chr(34) & VB6.Format(dtpNascimento.Value, "yyyy-MM-dd") & Chr(34) & ", " & vbCrLf
                        strSql = strSql & "       `data_cadastro`   = " & Chr(34) & VB6.Format(dtpCadastro.Value, "yyyy-MM-dd") & Chr(34) & ", " & vbCrLf
                        strSql = strSql & "       `validade`        = " & Chr(34) & VB6.Format(dtpValidade.Value, "yyyy-MM-dd") & Chr(34) & ", " & vbCrLf
                        strSql = strSql & "       `uf_nascimento`   = " & Chr(34) & SqlTexto(VB6.GetItemString(cmbUf, cmbUf.SelectedIndex)) & Chr(34) & ", " & vbCrLf
                        strSql = strSql & "       `evento`          = " & Chr(34) & "A" & Chr(34) & ", " & vbCrLf
                        strSql = strSql & "       `flgst`           = " & Chr(34) & "*" & Chr(34) & ", " & vbCrLf
                        strSql = strSql & "       `dtcadbf`         = " & Chr(34) & VB6.Format(dtpCadbf.Value, "yyyy-MM-dd") & Chr(34) & ", " & vbCrLf
                        strSql = strSql & "       `codmunic`        = " & Chr(34) & SqlTexto(Trim(txtCodMunic.Text)) & Chr(34) & ", " & vbCrLf
                        strSql = strSql & "       `nome_nis`        = " & Chr(34) & SqlTexto(Trim(txtNomeNis.Text)) & Chr(34) & ", " & vbCrLf
                        strSql = strSql & "       `cpf_nis`         = " & Chr(34) & SqlTexto(Str_Retira(Trim(txtCpfNis.Text), ".-/ ", "")) & Chr(34) & ", " & vbCrLf
                        strSql = strSql & "       `rg_nis`          = " & Chr(34) & SqlTexto(Trim(txtRgNis.Text)) & Chr(34) & ", " & vbCrLf
                        strSql = strSql & "       `bpc`             = " & Chr(34) & IIf(chkBPC.CheckState = System.Windows.Forms.CheckState.Checked, "S", "N") & Chr(34) & ", "
                        strSql = strSql & "       `ap_saude`        = " & Chr(34) & IIf(chkApSaude.CheckState = System.Windows.Forms.CheckState.Checked, "S", "N") & Chr(34) & " "
                        ' There is no event filter here. Every row with this consumer CPF in the
                        ' unit the NIS is in is rewritten and set to 'A', including deactivated
                        ' rows. When the NIS came from another unit, transferred or not, only its
                        ' rows with the loaded NIS number in the unit it is now in are rewritten.
                        If blnOutraUnidade Then
                            strSql = strSql & " WHERE `nis`.`nis` = " & Chr(34) & SqlTexto(VB6.Format(Trim(istrNis), "00000000000")) & Chr(34) & " " & vbCrLf
                        Else
                            strSql = strSql & " WHERE `nis`.`cpf` = " & Chr(34) & SqlTexto(Str_Retira(lblNumCpf.Text, ".-/ ", "")) & Chr(34) & " " & vbCrLf
                        End If
                        strSql = strSql & "   AND `nis`.`unid_id` = " & CInt(lblUnidIdNis.Text)

                        objExecAtualizaBancoDados.QUERY_NAME = strSql
                        repositorioexecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                        ' The history entry goes to the unit the rows are in after any transfer.
                        AtualizaHistoricoUnidade(CInt(lblUnidIdNis.Text), "B", "[" & VB6.Format(dteXAux, "dd/mm/yyyy") & "]: ATUALIZADO NIS: " & strNis)
                    End If
                End If

                ' Shown after both inclusion and alteration, including when no field changed and
                ' no UPDATE ran.
                MsgBox("Gravação concluída!", MsgBoxStyle.Information, "Mensagem do Sistema")
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdGravar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Other handlers call this directly to close the form after a save or a status change.
    ''' </summary>
    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Selects the cmbUf item whose text equals astrUf exactly; callers pass it trimmed and in
    ''' upper case. Setting lngJCount to Items.Count ends the loop at the first match. A blank UF,
    ''' or one not in the list, leaves the current selection as it was.
    ''' </summary>
    Private Sub SetUf(ByVal astrUf As String)
        Try
            If Len(Trim(astrUf)) > 0 Then
                Dim lngJCount As Integer = 0
                With cmbUf
                    Do While lngJCount < .Items.Count
                        If VB6.GetItemString(cmbUf, lngJCount) = astrUf Then
                            .SelectedIndex = lngJCount
                            lngJCount = .Items.Count
                        End If
                        lngJCount = lngJCount + 1
                    Loop
                End With
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetUf", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Rebuilds the history grid from every row with the loaded NIS, across all units and events,
    ''' oldest id first. The grid therefore shows each unit the NIS has been in and the registration
    ''' date there.
    ''' </summary>
    Private Sub PopulaGridHistorico()
        Dim strZona As String
        Dim strLivro As String
        Dim strConta As String
        Dim strEvento As String
        Dim dteDataCadastro As Date
        Dim strSql As String

        Try
            With mfgDados
                ' Resetting to one row keeps only the header line, and Clear blanks any text left
                ' in it before the captions are set.
                .Cols = 5
                .Rows = 1
                .Clear()
                .set_TextMatrix(0, 0, "Zona")
                .set_TextMatrix(0, 1, "Livro")
                .set_TextMatrix(0, 2, "Conta")
                .set_TextMatrix(0, 3, "Evento")
                .set_TextMatrix(0, 4, "Cadastro")
            End With

            strSql = ""
            strSql = strSql & "SELECT `nis`.`id`, "
            strSql = strSql & "       `nis`.`zona`, "
            strSql = strSql & "       `nis`.`livro`, "
            strSql = strSql & "       `nis`.`conta`, "
            strSql = strSql & "       `nis`.`evento`, "
            strSql = strSql & "       `nis`.`data_cadastro` "
            strSql = strSql & "  FROM `nis` "
            ' Uses istrNis, so callers must set it before calling. This call also replaces the
            ' shared dt.
            strSql = strSql & " WHERE `nis`.`nis` = '" & SqlTexto(Strings.Left(istrNis, 11)) & "' "
            strSql = strSql & " ORDER BY `id` ASC "

            objAtualizaBancoDados.QUERY_NAME = strSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                For Each dtRow As DataRow In dt.Rows
                    strZona = Trim(CStr(IIf(IsDBNull(dtRow("zona")), "", dtRow("zona"))))
                    strLivro = Trim(CStr(IIf(IsDBNull(dtRow("livro")), "", dtRow("livro"))))
                    strConta = Trim(CStr(IIf(IsDBNull(dtRow("conta")), "", dtRow("conta"))))
                    ' A null event shows as 'I' and a null registration date as the current time.
                    ' The event is shown as its raw code, not the label used in lblCodEvento.
                    strEvento = Trim(CStr(IIf(IsDBNull(dtRow("evento")), "I", dtRow("evento"))))
                    dteDataCadastro = CDate(IIf(IsDBNull(dtRow("data_cadastro")), Date.Now, dtRow("data_cadastro")))

                    With mfgDados
                        ' Each result row appends one grid line and fills it, so grid row n+1
                        ' holds result row n.
                        .Rows = .Rows + 1
                        .set_TextMatrix(.Rows - 1, 0, strZona)
                        .set_TextMatrix(.Rows - 1, 1, strLivro)
                        .set_TextMatrix(.Rows - 1, 2, strConta)
                        .set_TextMatrix(.Rows - 1, 3, strEvento)
                        .set_TextMatrix(.Rows - 1, 4, CStr(dteDataCadastro))
                    End With
                Next
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PopulaGridHistorico", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the controls from the rows matching the typed NIS that are not deactivated, in
    ''' whichever unit they are, without touching the UC labels. Unlike SetaNis it does not select
    ''' validade, bpc or ap_saude, so those controls and their snapshot fields keep their earlier
    ''' values.
    ''' </summary>
    Private Sub BuscaNis()
        Dim uf As String
        Dim strSql As String
        Dim dteXAux As Date = Date.Now

        Try
            strSql = ""
            strSql = strSql & "SELECT "
            strSql = strSql & "       `nis`.`evento`,"
            strSql = strSql & "       `nis`.`nis`, "
            strSql = strSql & "       `nis`.`data_cadastro`, "
            strSql = strSql & "       `nis`.`data_alteracao`, "
            strSql = strSql & "       `nis`.`data_nascimento`, "
            strSql = strSql & "       `nis`.`uf_nascimento`, "
            strSql = strSql & "       `nis`.`dtcadbf`, "
            strSql = strSql & "       `nis`.`codmunic`, "
            strSql = strSql & "       `nis`.`zona`, "
            strSql = strSql & "       `nis`.`livro`, "
            strSql = strSql & "       `nis`.`conta`, "
            strSql = strSql & "       `nis`.`evento`, "
            strSql = strSql & "       `nis`.`nome_nis`, "
            strSql = strSql & "       `nis`.`cpf_nis`, "
            strSql = strSql & "       `nis`.`rg_nis`, "
            strSql = strSql & "       `nis`.`unid_id`, "
            strSql = strSql & "       `nis`.`cod_familiar_fam` "
            strSql = strSql & "  FROM `nis` "
            strSql = strSql & " WHERE `nis`.`nis` = '" & SqlTexto(txtNis.Text) & "' "
            strSql = strSql & "   AND `nis`.`evento` NOT IN ('D') "

            objAtualizaBancoDados.QUERY_NAME = strSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                ' For Each reads dt.Rows once at the start, so PopulaGridHistorico reassigning dt
                ' inside the loop does not change the rows being looped. As in SetaNis, the last
                ' row is the one left on screen.
                For Each dtRow As DataRow In dt.Rows
                    txtCodFamiliar.Text = Strings.Left(Trim(CStr(IIf(IsDBNull(dtRow("cod_familiar_fam")), "", dtRow("cod_familiar_fam")))), 11)
                    dtpNascimento.Value = CDate(IIf(IsDBNull(dtRow("data_nascimento")), dteXAux, dtRow("data_nascimento")))
                    dtpCadastro.Value = CDate(IIf(IsDBNull(dtRow("data_cadastro")), dteXAux, dtRow("data_cadastro")))
                    dtpAlteracao.Value = CDate(IIf(IsDBNull(dtRow("data_alteracao")), dteXAux, dtRow("data_alteracao")))
                    ' A null dtcadbf falls back to the fixed date 1900-01-01 here, whereas SetaNis
                    ' uses the current date.
                    dtpCadbf.Value = CDate(IIf(IsDBNull(dtRow("dtcadbf")), "1900-01-01", dtRow("dtcadbf")))
                    txtCodMunic.Text = Trim(CStr(IIf(IsDBNull(dtRow("codmunic")), "", dtRow("codmunic"))))
                    lblZonaNis.Text = Trim(CStr(IIf(IsDBNull(dtRow("zona")), "", dtRow("zona"))))
                    lblLivroNis.Text = Trim(CStr(IIf(IsDBNull(dtRow("livro")), "", dtRow("livro"))))
                    lblContaNis.Text = Trim(CStr(IIf(IsDBNull(dtRow("conta")), "", dtRow("conta"))))
                    lblCodEvento.Text = Trim(CStr(IIf(IsDBNull(dtRow("evento")), "", dtRow("evento"))))
                    lblCodEvento.Text = CStr(IIf(lblCodEvento.Text = "I", "Incluído", IIf(lblCodEvento.Text = "A", "Alterado", "Desativado")))
                    SetUf(UCase(Trim(CStr(IIf(IsDBNull(dtRow("uf_nascimento")) OrElse dtRow("uf_nascimento") = "", gstrEmpresa_UF, dtRow("uf_nascimento"))))))
                    txtNomeNis.Text = Trim(CStr(IIf(IsDBNull(dtRow("nome_nis")), "", dtRow("nome_nis"))))
                    txtCpfNis.Text = Trim(CStr(IIf(IsDBNull(dtRow("cpf_nis")), "", dtRow("cpf_nis"))))
                    txtCpfNis.Text = FormataCPF(txtCpfNis.Text)
                    txtRgNis.Text = Trim(CStr(IIf(IsDBNull(dtRow("rg_nis")), "", dtRow("rg_nis"))))
                    dtpCadbf.Enabled = True
                    dtpCadastro.Enabled = True
                    dtpAlteracao.Enabled = True
                    lblUnidIdNis.Text = CStr(CInt(IIf(IsDBNull(dtRow("unid_id")), 0, dtRow("unid_id"))))
                    idteNascimento = dtpNascimento.Value
                    istrUFNaciment = VB6.GetItemString(cmbUf, cmbUf.SelectedIndex)
                    idteCadbf = dtpCadbf.Value
                    istrCodmunic = txtCodMunic.Text
                    istrNomeNis = txtNomeNis.Text
                    istrCpfNis = txtCpfNis.Text
                    istrRgNis = txtRgNis.Text
                    ' istrNis takes the NIS as typed, without padding, and cmdGravar_Click
                    ' compares it with the padded value.
                    istrNis = txtNis.Text
                    istrCodFamiliar = txtCodFamiliar.Text

                    PopulaGridHistorico()
                Next
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaNis", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Checks whether the NIS holder CPF in txtCpfNis already has active ('I' or 'A') rows in any
    ''' unit. Returns True if so, with astrMsgAux naming the NIS and UC of the last such row.
    ''' Because the result is assigned only at the end, an exception shows the error and the
    ''' function returns False.
    ''' </summary>
    Private Function ValidaNisCpfNis(ByRef astrMsgAux As String) As Boolean
        Dim blnResp As Boolean
        Dim strSql As String
        Try
            blnResp = False
            astrMsgAux = ""
            strSql = ""
            strSql = strSql & "SELECT `nis`.`cpf`, "
            strSql = strSql & "       `nis`.`zona`, "
            strSql = strSql & "       `nis`.`livro`, "
            strSql = strSql & "       `nis`.`conta`, "
            strSql = strSql & "       `nis`.`nis` "
            strSql = strSql & "  FROM `nis` "
            ' The holder CPF is compared without separators, the same way cmdGravar_Click stores
            ' `cpf_nis`.
            strSql = strSql & " WHERE `nis`.`cpf_nis` = " & Chr(34) & SqlTexto(Str_Retira(Trim(txtCpfNis.Text), ".-/ ", "")) & Chr(34) & " "
            strSql = strSql & "   AND `nis`.`evento` IN ('I','A') "

            objAtualizaBancoDados.QUERY_NAME = strSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            blnResp = dt.Rows.Count > 0

            If blnResp Then
                For Each dtRow4 As DataRow In dt.Rows
                    astrMsgAux = ("Este CPF possui o nis " & CStr(IIf(IsDBNull(dtRow4("nis")), "", dtRow4("nis"))) & Chr(10) & " na unidade " & _
                                CStr(IIf(IsDBNull(dtRow4("zona")), "", dtRow4("zona"))) & "." & _
                                CStr(IIf(IsDBNull(dtRow4("livro")), "", dtRow4("livro"))) & "." & _
                                CStr(IIf(IsDBNull(dtRow4("conta")), "", dtRow4("conta"))))
                Next
            End If

            ValidaNisCpfNis = blnResp
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ValidaNisCpfNis", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Checks whether astrNisAux is active under an account CPF other than this form's consumer.
    ''' Returns True if so, leaving dt holding those rows for the caller and astrMsgAux naming the
    ''' CPF of the last one. Otherwise, or on an error, it returns False with an empty message.
    ''' </summary>
    Private Function ValidaNisCpf(ByRef astrMsgAux As String, ByVal astrNisAux As String) As Boolean
        Dim blnResp As Boolean
        Dim strSql As String
        Try
            blnResp = False
            astrMsgAux = ""
            strSql = ""
            strSql = strSql & "SELECT `nis`.`cpf`, "
            strSql = strSql & "       `nis`.`zona`, "
            strSql = strSql & "       `nis`.`livro`, "
            strSql = strSql & "       `nis`.`conta` "
            strSql = strSql & "  FROM `nis` "
            strSql = strSql & " WHERE `nis`.`nis`  = " & Chr(34) & SqlTexto(astrNisAux) & Chr(34) & " "
            strSql = strSql & "   AND `nis`.`cpf` <> " & Chr(34) & SqlTexto(Str_Retira(lblNumCpf.Text, ".-/ ", "")) & Chr(34) & " "
            strSql = strSql & "   AND `nis`.`evento` IN ('I','A') "

            objAtualizaBancoDados.QUERY_NAME = strSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            blnResp = dt.Rows.Count > 0

            If blnResp Then
                For Each dtRow4 As DataRow In dt.Rows
                    astrMsgAux = ("Este NIS já está cadastrado!" & Chr(10) & "no CPF " & CStr(IIf(IsDBNull(dtRow4("cpf")), "", dtRow4("cpf"))) & Chr(10) & " este registro será desativado! ")
                Next
            Else
                astrMsgAux = ""
            End If

            ValidaNisCpf = blnResp
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ValidaNisCpf", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Escapes a value for a quoted literal that uses backslash escapes. The backslash is doubled
    ''' first so that the backslashes added before quotes are not doubled again: O'Hara becomes
    ''' O\'Hara and a\b becomes a\\b. Both quote kinds are escaped because statements here use
    ''' single and double quotes, and a Nothing argument gives an empty string.
    ''' </summary>
    Private Function SqlTexto(ByVal astrValor As String) As String
        If astrValor Is Nothing Then Return ""
        Return astrValor.Replace("\", "\\").Replace("'", "\'").Replace("""", "\""").Replace(vbNullChar, "\0")
    End Function

End Class
