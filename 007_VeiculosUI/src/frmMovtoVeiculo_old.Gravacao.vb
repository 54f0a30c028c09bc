' Saves a vehicle movement record from the form. Salvar checks the required fields, times, open
' month and odometer readings, then builds one MySQL insert or update, writes history, updates the
' vehicle's odometer and copies the departure and arrival times to each linked service order.
' SalvarColaborador and SalvarOS add child rows for crew members and service orders, and both need
' the main record to exist first, calling Salvar(False) when the user agrees. txtCodigoPrincipal
' is the shared state: blank means a new record, and after an insert it holds the new id, which
' every later statement uses as the parent key. The masked time boxes are switched between mask
' formats so that emptiness can be tested before their text is formatted into SQL.
Imports Modulos.classPrincipal
Imports Modulos.classMySQL

Partial Public Class frmMovtoVeiculo_old
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When limpar is True the form is cleared after a successful save. The save button,
    ''' SalvarColaborador and SalvarOS all pass False, so the record stays on screen for further
    ''' edits.
    ''' </summary>
    Private Sub Salvar(Optional limpar As Boolean = True)

        Dim campos() As Control = {txtCodigoVeiculo, cmbMotivoSaida}
        Dim msg As String
        msg = TestarCampos(campos)
        If msg.Length > 0 Then
            MsgBox(msg, MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        ' The time order check runs only when both strings parse as dates, so a blank or
        ' half-typed hour box skips it and the save goes on. The departure time is built on
        ' txtData and the arrival time on dtpDataChegada, so a trip that passes midnight compares
        ' correctly.
        If IsDate(Format(txtData.Value, "dd/MM/yyyy") & " " & txtHoraSaida.Text) And IsDate(Format(txtData.Value, "dd/MM/yyyy") & " " & txtHoraChegada.Text) Then
            Dim ds As Date = CType(Format(txtData.Value, "dd/MM/yyyy") & " " & txtHoraSaida.Text, Date)
            Dim dc As Date = CType(Format(dtpDataChegada.Value, "dd/MM/yyyy") & " " & txtHoraChegada.Text, Date)
            ' Equal times are rejected too, so the arrival must be strictly later than the
            ' departure.
            If dc < ds Then
                MsgBox("A hora de chegada não pode ser anterior a hora de saída!", MsgBoxStyle.Exclamation)
                Exit Sub
            ElseIf ds = dc Then
                MsgBox("É necessário informar a hora de chegada maior do que a de saída", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End If

        ' ano_mes is read as a yyyyMM integer for the earliest open month. Any movement in an
        ' earlier month is refused.
        Dim anoMesAberto As Integer = CInt(GetConfig("ano_mes", Nothing, bd_veiculos, ""))
        Dim dataMovto As Integer = 0

        ' For example, a departure month of 202403 is below an open month of 202404, so it is
        ' rejected and shown as "03/2024" by taking the right two and left four digits.
        dataMovto = CInt(Format(txtData.Value, "yyyyMM"))
        If dataMovto < anoMesAberto Then
            MsgBox("A data de saída do veículo pertence ao mês " & Microsoft.VisualBasic.Right(dataMovto, 2) & "/" & Microsoft.VisualBasic.Left(dataMovto, 4) & ", o qual está fechado!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' The arrival month is checked on its own because dtpDataChegada can fall in a different
        ' month than txtData.
        dataMovto = CInt(Format(dtpDataChegada.Value, "yyyyMM"))
        If dataMovto < anoMesAberto Then
            MsgBox("A data de entrada do veículo pertence ao mês " & Microsoft.VisualBasic.Right(dataMovto, 2) & "/" & Microsoft.VisualBasic.Left(dataMovto, 4) & ", o qual está fechado!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' The check runs only when both readings are filled. CDbl reads them with the current
        ' culture's separators, and equal readings are refused like a lower arrival reading.
        If txtKmChegada.Text.Length > 0 And txtKmSaida.Text.Length > 0 Then
            If CDbl(txtKmChegada.Text) < CDbl(txtKmSaida.Text) Then
                MsgBox("A KM de chegada é menor que a de saída." & vbNewLine & "Por favor verifique antes de continuar.", MsgBoxStyle.Exclamation, "Inconsistência")
                txtKmChegada.Focus()
                Exit Sub
            ElseIf CDbl(txtKmChegada.Text) = CDbl(txtKmSaida.Text) Then
                MsgBox("A KM de chegada é igual que a de saída." & vbNewLine & "Por favor verifique antes de continuar.", MsgBoxStyle.Exclamation, "Inconsistência")
                txtKmChegada.Focus()
                Exit Sub
            End If
        End If

        ' A blank txtCodigoPrincipal means a new row. Otherwise the same SET list becomes an
        ' update, and its WHERE clause is added after the list is complete.
        Dim strSQL As String = "insert into " & bd_veiculos & ".movto_veiculo set "
        If txtCodigoPrincipal.Text.Length > 0 Then strSQL = "update " & bd_veiculos & ".movto_veiculo set "
        ' gDescricao keeps the description as saved, and the closing check compares the text box
        ' against it.
        gDescricao = txtDescricao.Text

        ' Text values go through TextoSql, and id_ordem falls back to 0 when the order code is
        ' blank. chkODD.Checked joins as True or False, which MySQL reads as 1 or 0.
        strSQL &= "data='" & Format(txtData.Value, "yyyy-MM-dd") & "'," &
            "descricao='" & TextoSql(txtDescricao.Text) & "'," &
            "id_ordem=" & IIf(txtCodigoOrdem.Text.Length > 0, txtCodigoOrdem.Text, "0") & "," &
            "ordem='" & TextoSql(txtOrdem.Text) & "'," &
            "subordem='" & TextoSql(txtSubOrdem.Text) & "'," &
            "descricao_ordem='" & TextoSql(txtDescricaoOrdem.Text) & "'," &
            "id_veiculo=" & txtCodigoVeiculo.Text & "," &
            "descricao_veiculo='" & TextoSql(txtDescricaoVeiculo.Text) & "'," &
            "indicativo='" & TextoSql(UCase(txtIndicativo.Text)) & "'," &
            "placa='" & TextoSql(txtPlaca.Text) & "'," &
            "tipo='" & TextoSql(txtTipoOrdem.Text) & "'," &
            "odd=" & chkODD.Checked & ","

        ' With ExcludePromptAndLiterals, an untouched mask yields empty Text because the separator
        ' is left out. IncludeLiterals is restored before the value is read, so it parses as a
        ' time such as "08:30".
        txtHoraSaida.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
        If txtHoraSaida.Text.Length > 0 Then
            txtHoraSaida.TextMaskFormat = MaskFormat.IncludeLiterals

            ' The time is joined to the departure date and stored as a full datetime, for example
            ' "08:30" becomes "yyyy-MM-dd 08:30:00" for that day.
            strSQL &= "hora_saida='" & Format(Convert.ToDateTime(Format(txtData.Value, "yyyy-MM-dd") & " " & txtHoraSaida.Text), "yyyy-MM-dd HH:mm:ss") & "',"
        End If

        ' Dots are dropped as thousands separators and the comma becomes the decimal point, so
        ' "12.345,6" is written as 12345.6.
        If txtKmSaida.Text.Length > 0 Then strSQL &= "km_saida=" & Replace(Replace(txtKmSaida.Text, ".", ""), ",", ".") & ","

        txtHoraChegada.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
        If txtHoraChegada.Text.Length > 0 Then
            txtHoraChegada.TextMaskFormat = MaskFormat.IncludeLiterals

            strSQL &= "hora_chegada='" & Format(Convert.ToDateTime(Format(dtpDataChegada.Value, "yyyy-MM-dd") & " " & txtHoraChegada.Text), "yyyy-MM-dd HH:mm:ss") & "',"
        End If

        ' The crane start time uses the departure date, and the crane end time uses the arrival
        ' date, matching the departure and arrival hours.
        txtMunckInicio.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
        If txtMunckInicio.Text.Length > 0 Then
            txtMunckInicio.TextMaskFormat = MaskFormat.IncludeLiterals

            strSQL &= "munck_inicio='" & Format(Convert.ToDateTime(Format(txtData.Value, "yyyy-MM-dd") & " " & txtMunckInicio.Text), "yyyy-MM-dd HH:mm:ss") & "',"
        End If

        txtMunckFim.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
        If txtMunckFim.Text.Length > 0 Then
            txtMunckFim.TextMaskFormat = MaskFormat.IncludeLiterals

            strSQL &= "munck_fim='" & Format(Convert.ToDateTime(Format(dtpDataChegada.Value, "yyyy-MM-dd") & " " & txtMunckFim.Text), "yyyy-MM-dd HH:mm:ss") & "',"
        End If

        If txtKmChegada.Text.Length > 0 Then strSQL &= "km_chegada=" & Replace(Replace(txtKmChegada.Text, ".", ""), ",", ".") & ","
        ' The combo text has the form "NNN - description", so the first three characters give the
        ' id and the text from position 7 gives the description. For example "007 - X" gives 007
        ' and "X". data_usuario has no trailing comma, so it closes the SET list.
        strSQL &= "id_motivo_saida=" & Mid(cmbMotivoSaida.Text, 1, 3) & "," &
            "descricao_motivo_saida='" & TextoSql(Mid(cmbMotivoSaida.Text, 7)) & "'," &
            "id_usuario=" & usuario.id & "," &
            "nome_usuario='" & TextoSql(usuario.nome) & "'," &
            "data_usuario='" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "'"

        If txtCodigoPrincipal.Text.Length > 0 Then strSQL &= " where id=" & txtCodigoPrincipal.Text

        ' If the main statement fails, nothing else runs: no history, no odometer or service-order
        ' update, and the form is not cleared.
        If Not Executar(strSQL, True, True, 0) Then Exit Sub

        If txtCodigoPrincipal.Text.Length < 1 Then
            ' The value from GetLastInsertID is padded to five digits, for example 42 becomes
            ' "00042". It is stored before the history calls below, which read txtCodigoPrincipal.
            txtCodigoPrincipal.Text = Format(GetLastInsertID(bd_veiculos & ".movto_veiculo"), "00000")
            txtCodigo.Text = txtCodigoPrincipal.Text

            AddHistorico(txtCodigoPrincipal.Text, "INCLUSÃO")
            ' Service-order history is written only when a bd_melrelia database name was given to
            ' the form.
            If bd_melrelia.Length > 0 Then
                AddHistoricoMelreLia("MOVTO DE VEÍCULO " & txtCodigoPrincipal.Text & " ADICIONADA")
            End If
        Else
            AddHistorico(txtCodigoPrincipal.Text, "ALTERAÇÃO/ATUALIZAÇÃO")
            If bd_melrelia.Length > 0 Then
                AddHistoricoMelreLia("MOVTO DE VEÍCULO " & txtCodigoPrincipal.Text & " ALTERADA/ATUALIZADA")
            End If
        End If

        ' This message appears before the odometer and service-order updates below, and their
        ' results are not checked.
        MsgBox("Registro salvo com sucesso.", MsgBoxStyle.Information, "Salvo")

        If txtKmChegada.Text.Length > 0 And txtCodigoVeiculo.Text.Length > 0 Then
            ' The vehicle's km becomes the arrival reading, so the next LocalizarVeiculoID call
            ' offers it as the departure km.
            strSQL = "update " & bd_veiculos & ".veiculo set km=" & Replace(Replace(txtKmChegada.Text, ".", ""), ",", ".") & " where id=" & txtCodigoVeiculo.Text

            Executar(strSQL, True, True, 0)
        End If

        If lvOS.Items.Count > 0 Then

            ' Columns 0 and 1 of each lvOS row hold the protocol and sub-protocol, as added by
            ' SalvarOS, and they match the os id and id_sub.
            For Each item As ListViewItem In lvOS.Items
                strSQL = "update " & bd_melrelia & ".os set "
                txtHoraSaida.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
                If txtHoraSaida.Text.Length > 0 Then
                    txtHoraSaida.TextMaskFormat = MaskFormat.IncludeLiterals

                    strSQL &= "data_atend_alocacao='" & Format(Convert.ToDateTime(Format(txtData.Value, "yyyy-MM-dd") & " " & txtHoraSaida.Text), "yyyy-MM-dd HH:mm:ss") & "'"

                End If

                txtHoraChegada.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
                If txtHoraChegada.Text.Length > 0 Then
                    txtHoraChegada.TextMaskFormat = MaskFormat.IncludeLiterals
                    ' The IIf adds a separating comma only when the departure assignment was
                    ' already appended.
                    strSQL &= IIf(strSQL.EndsWith(" set "), "", ",") & "data_atend_fim='" & Format(Convert.ToDateTime(Format(dtpDataChegada.Value, "yyyy-MM-dd") & " " & txtHoraChegada.Text), "yyyy-MM-dd HH:mm:ss") & "'"
                End If

                ' With neither time filled the SET list would be empty, so that order is skipped.
                If strSQL.EndsWith(" set ") Then Continue For
                strSQL &= " where id=" & item.SubItems(0).Text & " and id_sub=" & item.SubItems(1).Text

                Executar(strSQL, True, True, 0)
            Next
        End If

        If limpar Then
            LimparForm(Me)

        End If

    End Sub

    ''' <summary>
    ''' Inserts one os_historico row for each service order linked to this movement. id_uc,
    ''' id_consumidor and id_reclamante are copied from the matching os row through subqueries.
    ''' txtCodigoPrincipal must already hold the saved id.
    ''' </summary>
    Private Sub AddHistoricoMelreLia(historico As String)
        ' protocolo and sub_protocolo are aliased as id and id_sub to match the os key columns
        ' used below.
        Dim strSQL As String = "select sub_protocolo as id_sub,protocolo as id from " & bd_veiculos & ".movto_veiculo_os where id_movto_veiculo=" & txtCodigoPrincipal.Text

        Dim rs As New ADODB.Recordset
        If Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then

                Do While Not rs.EOF
                    strSQL = "insert into " & bd_melrelia & ".os_historico set "
                    strSQL &= "historico='" & TextoSql(historico) & "',"
                    strSQL &= "data='" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "',"
                    strSQL &= "id_uc=(select id_uc from " & bd_melrelia & ".os where id=" & rs.Fields("id").Value & " and id_sub=" & rs.Fields("id_sub").Value & "),"
                    strSQL &= "id_consumidor=(select id_consumidor from " & bd_melrelia & ".os where id=" & rs.Fields("id").Value & " and id_sub=" & rs.Fields("id_sub").Value & "),"
                    strSQL &= "id_reclamante=(select id_reclamante from " & bd_melrelia & ".os where id=" & rs.Fields("id").Value & " and id_sub=" & rs.Fields("id_sub").Value & "),"
                    strSQL &= "id_atendimento=" & rs.Fields("id").Value & ","
                    strSQL &= "id_sub=" & rs.Fields("id_sub").Value & ","
                    strSQL &= "id_usuario=" & usuario.id & ","
                    strSQL &= "data_hora_usuario='" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "'"
                    Executar(strSQL, True, True, 0)
                    rs.MoveNext()
                Loop
            End If
        End If

    End Sub

    ''' <summary>
    ''' Nothing becomes an empty string. Backslashes and single quotes are doubled so the value
    ''' stays literal inside a MySQL quoted string, for example it's becomes it''s.
    ''' </summary>
    Private Function TextoSql(valor As String) As String
        If valor Is Nothing Then Return ""
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' If the record is unsaved, the user is asked to save first. If that save fails,
    ''' txtCodigoPrincipal stays blank and TestarCampos below stops the method.
    ''' </summary>
    Private Sub SalvarColaborador()

        Dim strSQL As String
        Dim item As ListViewItem
        Dim campos() As Control

        If txtCodigoPrincipal.Text = "" Then
            If MsgBox("É necessário salvar o documento antes de continuar." & vbNewLine & "Deseja salvar agora?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Salvamento requerido") = MsgBoxResult.No Then
                Exit Sub
            Else
                Salvar(False)
            End If

        End If

        campos = {txtCodigoPrincipal, txtCodigoColaborador}
        Dim msg As String
        msg = TestarCampos(campos)
        If msg.Length > 0 Then
            MsgBox(msg, MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        ' A blank internal collaborator id is treated as not found, even when a code was typed.
        If txtCodigoPrincipalColaborador.Text.Length < 1 Then
            MsgBox("Colaborador não localizado.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        ' A collaborator already in the list has its row deleted and its list entry removed first,
        ' so adding them again replaces the entry instead of duplicating it.
        For Each item In lvColaboradores.Items
            If CDbl(item.SubItems(0).Text) = CDbl(txtCodigoPrincipalColaborador.Text) Then
                strSQL = "DELETE FROM " & bd_veiculos & ".`movto_veiculo_det` WHERE `id_movto_veiculo` = " & txtCodigoPrincipal.Text & " AND `id_colaborador` = " & txtCodigoPrincipalColaborador.Text & " "

                If Executar(strSQL, True, True, 0) Then
                    item.Remove()
                End If
            End If
        Next

        strSQL = "insert into " & bd_veiculos & ".movto_veiculo_det set "
        strSQL &= "id_movto_veiculo=" & txtCodigoPrincipal.Text & ", "
        strSQL &= "id_colaborador=" & txtCodigoColaborador.Text & ", "
        strSQL &= "nome_colaborador='" & TextoSql(txtNomeColaborador.Text) & "', "
        strSQL &= "id_usuario=" & usuario.id & ", "
        strSQL &= "nome_usuario='" & TextoSql(usuario.nome) & "', "
        strSQL &= "data_usuario='" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "' "

        Executar(strSQL, True, True, 0)

        AddHistorico(txtCodigoPrincipal.Text, "INCLUSÃO DE COLABORADOR (" & txtNomeColaborador.Text & ")")
        ' The list shows the internal id padded to five digits. The duplicate check above and
        ' btDel_Click compare against this first column.
        lvColaboradores.Items.Add(Format(CInt(txtCodigoPrincipalColaborador.Text), "00000"))
        lvColaboradores.Items(lvColaboradores.Items.Count - 1).SubItems.Add(txtNomeColaborador.Text)

        ' The inputs are cleared and focus returns to the code box, ready for the next
        ' collaborator.
        txtCodigoPrincipalColaborador.Text = ""
        txtCodigoColaborador.Text = ""
        txtNomeColaborador.Text = ""

        txtCodigoColaborador.Select()

    End Sub

    ''' <summary>
    ''' Uses the same save-first rule as SalvarColaborador. A blank txtCodigoMovto_OS means a new
    ''' link row, otherwise it is the id of the row being edited.
    ''' </summary>
    Private Sub SalvarOS()

        If txtCodigoPrincipal.Text.Length < 1 Then
            If MsgBox("É necessário salvar o documento antes de continuar." & vbNewLine & "Deseja salvar agora?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Salvamento requerido") = MsgBoxResult.No Then
                Exit Sub
            Else
                Salvar(False)
            End If

        End If

        Dim campos() As Control = {txtCodigoPrincipal, txtProtocolo}

        Dim msg As String
        msg = TestarCampos(campos)
        If msg.Length > 0 Then
            MsgBox(msg, MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub

        End If

        Dim item As New ListViewItem

        Dim strSQL As String = "insert into " & bd_veiculos & ".movto_veiculo_os set "

        If txtCodigoMovto_OS.Text.Length > 0 Then strSQL = "update movto_veiculo_os set "
        strSQL &= "id_movto_veiculo=" & txtCodigoPrincipal.Text & ",sub_protocolo=" & txtSubProtocolo.Text & ",protocolo=" & txtProtocolo.Text & ",descricao='" & TextoSql(txtDescricaoOS.Text) & "'"

        If txtCodigoMovto_OS.Text.Length > 0 Then strSQL &= " where id=" & txtCodigoMovto_OS.Text

        Executar(strSQL, True, True, 0)

        If txtCodigoMovto_OS.Text.Length < 1 Then
            ' The new link id goes into the list's fourth column, which is how an edited row is
            ' found and replaced in the Else branch.
            txtCodigoMovto_OS.Text = GetLastInsertID(bd_veiculos & ".movto_veiculo_os")
        Else
            For Each item In lvOS.Items
                If CDbl(item.SubItems(3).Text) = CDbl(txtCodigoMovto_OS.Text) Then
                    item.Remove()
                End If
            Next
        End If

        ' Column order is protocol, sub-protocol, description, link id. Salvar reads columns 0 and
        ' 1 when it updates the orders.
        item = lvOS.Items.Add(txtProtocolo.Text)
        item.SubItems.Add(txtSubProtocolo.Text)
        item.SubItems.Add(txtDescricaoOS.Text)
        item.SubItems.Add(txtCodigoMovto_OS.Text)

        ' The inputs are cleared so the next order starts as a new link row.
        txtCodigoMovto_OS.Text = ""
        txtProtocolo.Text = ""
        txtDescricaoOS.Text = ""
        txtSubProtocolo.Text = ""

    End Sub

    Private Sub btAdd_Click(sender As System.Object, e As System.EventArgs) Handles btAdd.Click
        SalvarColaborador()
    End Sub

    ''' <summary>
    ''' Saves without clearing, so crew and orders can still be added to the loaded record.
    ''' </summary>
    Private Sub btSalvar_Click(sender As System.Object, e As System.EventArgs) Handles btSalvar.Click
        Salvar(False)
    End Sub

    ''' <summary>
    ''' Selecting all lets a newly typed value replace the whole field.
    ''' </summary>
    Private Sub txtHoraSaida_GotFocus(sender As Object, e As System.EventArgs) Handles txtHoraSaida.GotFocus
        txtHoraSaida.SelectAll()
    End Sub

    Private Sub txtKmSaida_GotFocus(sender As Object, e As System.EventArgs) Handles txtKmSaida.GotFocus
        txtKmSaida.SelectAll()
    End Sub

    Private Sub txtHoraChegada_GotFocus(sender As Object, e As System.EventArgs) Handles txtHoraChegada.GotFocus
        txtHoraChegada.SelectAll()
    End Sub

    Private Sub txtKmChegada_GotFocus(sender As Object, e As System.EventArgs) Handles txtKmChegada.GotFocus
        txtKmChegada.SelectAll()
    End Sub

    Private Sub btPesquisar_Click(sender As System.Object, e As System.EventArgs) Handles btPesquisar.Click
        PesquisarMovtoVeiculo(Me, "Localizar", bd_veiculos)
    End Sub

    ''' <summary>
    ''' Each selected collaborator is deleted by the id in column 0, and column 1 supplies the name
    ''' for the history entry. Only rows whose delete succeeded are removed from the list.
    ''' </summary>
    Private Sub btDel_Click(sender As System.Object, e As System.EventArgs) Handles btDel.Click

        If MsgBox("Deseja excluir o registro selecionado?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Exclusão") = MsgBoxResult.Yes Then
            For Each item As ListViewItem In lvColaboradores.SelectedItems
                Dim strSQL = "DELETE FROM " & bd_veiculos & ".`movto_veiculo_det` WHERE `id_movto_veiculo` = " & txtCodigoPrincipal.Text & " AND `id_colaborador` = " & item.SubItems(0).Text & " "
                Dim afetadas As Integer = 0
                If Executar(strSQL, True, True, afetadas) Then
                    AddHistorico(txtCodigoPrincipal.Text, "EXCLUSÃO DE COLABORADOR (" & item.SubItems(1).Text & ")")
                    item.Remove()
                    MsgBox("Registro excluído com sucesso.", MsgBoxStyle.Information, "Excluído")
                End If
            Next

            txtCodigoPrincipalColaborador.Clear()
            txtCodigoColaborador.Clear()
            txtNomeColaborador.Clear()

        End If
    End Sub

    ''' <summary>
    ''' F3 opens the movement search with "Localizar" as the callback name, and Enter with a code
    ''' loads that record directly.
    ''' </summary>
    Private Sub txtCodigo_KeyDown1(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCodigo.KeyDown
        If e.KeyCode = Keys.F3 Then
            PesquisarMovtoVeiculo(Me, "Localizar", bd_veiculos)
        ElseIf e.KeyCode = Keys.Enter And txtCodigo.Text.Length > 0 Then
            Localizar(txtCodigo.Text)
        End If
    End Sub

    Private Sub txtCodigo_KeyPress1(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        SomenteInteger(e.KeyChar, txtCodigo, False)
    End Sub
End Class
