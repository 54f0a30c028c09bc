' Saves the vehicle movement shown on the form, then passes some of its data on to other tables.
' Salvar first validates required fields, the order of the four trip times, closed months and
' mileage, and any failed check returns before anything is written. It then inserts or updates
' movto_veiculo, records the linked order, writes history, copies the site times to the os table
' of the integration database, and finally stores the arrival km on the vehicle.
' txtCodigoPrincipal drives the whole flow: empty means a new record, and after an insert it holds
' the new id that every later step uses.
Imports Modulos.classPrincipal
Imports Modulos.classMySQL

Partial Public Class frmMovtoVeiculo
    Inherits System.Windows.Forms.Form


    Private Sub Salvar(Optional ByVal limpar As Boolean = True)
        Dim campos() As Control = {txtCodigoVeiculo, cmbMotivoSaida}
        ' TestarCampos returns a message listing what is missing; an empty string means the
        ' vehicle code and exit reason are filled.
        Dim c = TestarCampos(campos)

        Dim I As Integer
        Dim z As String = ""
        Dim zUsuario As String = ""
        Dim zRecordset As New ADODB.Recordset
        Dim iKmDiferenca As Integer
        Dim campo As String

        Dim iAnoMesSelecao As Integer
        Dim iAnoMesDatabase As Integer

        Dim id_veiculo As Long
        Dim km As Long
        Dim kmUltimo As Long

        Dim boProblemaHorario As Boolean = True

        If c.Length > 0 Then
            MsgBox(c, MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        ' Four checks enforce departure ≤ final arrival, departure ≤ site arrival, site arrival ≤
        ' site departure, and site departure ≤ final arrival. A pair is compared only when both
        ' date-plus-time strings parse, so an empty time box skips its checks. Dates come from
        ' separate pickers, so leaving at 08:00 and arriving at 07:30 is rejected on the same day
        ' but accepted when the arrival picker is on the next day.
        If IsDate(Format(txtData.Value, "dd/MM/yyyy") & " " & txtHoraSaida.Text) And
            IsDate(Format(dtpDataChegada.Value, "dd/MM/yyyy") & " " & txtHoraChegada.Text) Then

            If txtHoraChegada.Text <> "" Then
                Dim iHoraSaida As Date = CDate(Format(txtData.Value, "dd/MM/yyyy") & " " & txtHoraSaida.Text)
                Dim iHoraChegada As Date = CDate(Format(dtpDataChegada.Value, "dd/MM/yyyy") & " " & txtHoraChegada.Text)

                If iHoraChegada < iHoraSaida Then
                    MsgBox("A hora de chegada não pode ser anterior a hora de saída de execução!", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            End If
        End If
        If IsDate(Format(txtData.Value, "dd/MM/yyyy") & " " & txtHoraSaida.Text) And
            IsDate(Format(dtpDataChegadaLocal.Value, "dd/MM/yyyy") & " " & txtHoraChegadaLocal.Text) Then

            If txtHoraChegadaLocal.Text <> "" Then
                Dim iHoraSaida As Date = CDate(Format(txtData.Value, "dd/MM/yyyy") & " " & txtHoraSaida.Text)
                Dim iHoraChegadaLocal As Date = CDate(Format(dtpDataChegadaLocal.Value, "dd/MM/yyyy") & " " & txtHoraChegadaLocal.Text)

                If iHoraChegadaLocal < iHoraSaida Then
                    MsgBox("A hora de chegada ao local não pode ser anterior a hora de saída para execução!", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            End If
        End If
        If IsDate(Format(dtpDataChegadaLocal.Value, "dd/MM/yyyy") & " " & txtHoraChegadaLocal.Text) And
             IsDate(Format(dtpDataSaidaLocal.Value, "dd/MM/yyyy") & " " & txtHoraSaidaLocal.Text) Then

            If txtHoraSaidaLocal.Text <> "" Then
                Dim iHoraChegadaLocal As Date = CDate(Format(dtpDataChegadaLocal.Value, "dd/MM/yyyy") & " " & txtHoraChegadaLocal.Text)
                Dim iHoraSaidaLocal As Date = CDate(Format(dtpDataSaidaLocal.Value, "dd/MM/yyyy") & " " & txtHoraSaidaLocal.Text)

                If iHoraSaidaLocal < iHoraChegadaLocal Then
                    MsgBox("A hora de saída do local não pode ser anterior a hora de chegada do local!", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            End If
        End If

        If IsDate(Format(dtpDataSaidaLocal.Value, "dd/MM/yyyy") & " " & txtHoraSaidaLocal.Text) And
            IsDate(Format(dtpDataChegada.Value, "dd/MM/yyyy") & " " & txtHoraChegada.Text) Then

            If txtHoraChegada.Text <> "" Then
                Dim iHoraSaidaLocal As Date = CDate(Format(dtpDataSaidaLocal.Value, "dd/MM/yyyy") & " " & txtHoraSaidaLocal.Text)
                Dim iHoraChegadaFinal As Date = CDate(Format(dtpDataChegada.Value, "dd/MM/yyyy") & " " & txtHoraChegada.Text)

                If iHoraChegadaFinal < iHoraSaidaLocal Then
                    MsgBox("A hora de chegada final não pode ser anterior a hora de saída do local!", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            End If
        End If

        ' ano_mes is compared as a yyyyMM integer, and such integers sort in time order, so a
        ' plain < finds months before the open one. Right and Left split the value back into
        ' MM/yyyy for the message.
        iAnoMesDatabase = GetConfig("ano_mes", Nothing, strBD_Veiculos, "")

        iAnoMesSelecao = 0
        ' Format$ returns text, which is converted to Integer on assignment.
        iAnoMesSelecao = Format$(txtData.Value, "yyyyMM")
        If iAnoMesSelecao < iAnoMesDatabase Then
            MsgBox("A data de saída do veículo pertence ao mês " &
                Strings.Right(iAnoMesSelecao, 2) & "/" & Strings.Left(iAnoMesSelecao, 4) & ", o qual está fechado!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' The arrival month is checked separately because a trip can cross into a new month.
        iAnoMesSelecao = Format$(dtpDataChegada.Value, "yyyyMM")
        If iAnoMesSelecao < iAnoMesDatabase Then
            MsgBox("A data de entrada do veículo pertence ao mês " &
                Strings.Right(iAnoMesSelecao, 2) & "/" & Strings.Left(iAnoMesSelecao, 4) & ", o qual está fechado!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' The order check runs only when both km boxes are filled.
        If txtKmChegada.Text.Length > 0 And txtKmSaida.Text.Length > 0 Then
            If Convert.ToDouble(txtKmChegada.Text) < Convert.ToDouble(txtKmSaida.Text) Then
                MsgBox("A KM de chegada é menor que a de saída." & vbNewLine &
                       "Por favor verifique antes de continuar.", MsgBoxStyle.Exclamation, "Inconsistência")
                txtKmChegada.Focus()
                Exit Sub
            End If
        End If

        ' An empty km box counts as 0. With arrival km 500, no departure km and a km_movimento of
        ' 300, the difference 500 exceeds 300 and the user must confirm.
        iKmDiferenca = GetConfig("km_movimento", Nothing, strBD_Veiculos, "")
        If txtKmChegada.Text.Length > 0 Then
            km = CLng(txtKmChegada.Text)
        End If
        If txtKmSaida.Text.Length > 0 Then
            kmUltimo = CLng(txtKmSaida.Text)
        End If
        If (km - kmUltimo) > iKmDiferenca Then
            If MsgBox("A quilometragem total dessa movimentação está superior a " & iKmDiferenca & " km rodados." & vbLf & "Deseja continuar?",
                   vbQuestion + vbYesNo, strTituloMensagem) = vbNo Then
                txtKmChegada.Focus()
                Exit Sub
            End If
        End If

        If zRecordset.State = ADODB.ObjectStateEnum.adStateOpen Then zRecordset.Close()
        ' The same SET list serves both INSERT and UPDATE; only an existing code turns the
        ' statement into an UPDATE, and the WHERE is added further down.
        z = "INSERT INTO " & strBD_Veiculos & ".`movto_veiculo` SET " & vbNewLine
        If txtCodigoPrincipal.Text.Length > 0 Then
            z = "UPDATE " & strBD_Veiculos & ".`movto_veiculo` SET " & vbNewLine
        End If
        ' The description is also kept in gDescricao, which lives outside this method.
        gDescricao = txtDescricao.Text
        ' When txtData does not hold a date, the current moment is saved instead.
        z = z & " `data`='" & SetDateMySql(IIf(IsDate(txtData.Value), txtData.Value, Now), False) & "'," & vbNewLine
        z = z & " descricao = '" & SetStringMySql(txtDescricao.Text, False) & "'," & vbNewLine
        ' Non-numeric codes are saved as 0 rather than failing the conversion.
        z = z & " id_ordem = " & CLng(IIf(IsNumeric(txtCodigoOrdem.Text), txtCodigoOrdem.Text, 0)) & "," & vbNewLine
        z = z & " ordem = '" & SetStringMySql(txtOrdem.Text, False) & "'," & vbNewLine
        z = z & " subordem = '" & SetStringMySql(txtSubOrdem.Text, False) & "'," & vbNewLine
        z = z & " descricao_ordem = '" & SetStringMySql(txtDescricaoOrdem.Text, False) & "'," & vbNewLine
        z = z & " id_veiculo = " & CLng(IIf(IsNumeric(txtCodigoVeiculo.Text), txtCodigoVeiculo.Text, 0)) & "," & vbNewLine
        z = z & " descricao_veiculo = '" & SetStringMySql(txtDescricaoVeiculo.Text, False) & "'," & vbNewLine
        z = z & " indicativo = '" & SetStringMySql(UCase(txtIndicativo.Text), False) & "'," & vbNewLine
        z = z & " placa = '" & SetStringMySql(txtPlaca.Text, False) & "'," & vbNewLine
        z = z & " tipo = '" & SetStringMySql(txtTipoOrdem.Text, False) & "'," & vbNewLine
        z = z & " odd = " & IIf(chkODD.Checked, 1, 0) & "," & vbNewLine
        ' Excluding prompts and literals makes an untouched "__:__" mask read as empty, so Length
        ' > 0 means a time was typed. Literals are then switched back on so the text reads as
        ' HH:mm and can be joined with the date. Empty times are left out of SET, so an update
        ' keeps the stored value.
        txtHoraSaida.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
        If txtHoraSaida.Text.Length > 0 Then
            txtHoraSaida.TextMaskFormat = MaskFormat.IncludeLiterals
            Dim dtHoraSaida As Date = Convert.ToDateTime(Format(txtData.Value, "yyyy-MM-dd") & " " & txtHoraSaida.Text)
            Dim dtSaida = Format(dtHoraSaida, "yyyy-MM-dd HH:mm:ss")
            z = z & " hora_saida = '" & dtSaida & "'," & vbNewLine
        End If
        If txtKmSaida.Text.Length > 0 Then
            Dim km_Savida As String = txtKmSaida.Text '45.00 / 90,52
            ' Dots are dropped as thousands separators and the comma becomes the decimal point, so
            ' "1.234,5" is written as 1234.5.
            Dim kmSaidaCorrigido As String = Replace(Replace(km_Savida, ".", ""), ",", ".")
            z = z & " km_saida = " & kmSaidaCorrigido & "," & vbNewLine
        End If
        txtHoraChegada.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
        If txtHoraChegada.Text.Length > 0 Then
            txtHoraChegada.TextMaskFormat = MaskFormat.IncludeLiterals
            Dim dtHoraChegada As Date = Convert.ToDateTime(Format(dtpDataChegada.Value, "yyyy-MM-dd") & " " & txtHoraChegada.Text)
            Dim dtChegada = Format(dtHoraChegada, "yyyy-MM-dd HH:mm:ss")
            z = z & " hora_chegada = '" & dtChegada & "'," & vbNewLine
        End If
        txtMunckInicio.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
        If txtMunckInicio.Text.Length > 0 Then
            txtMunckInicio.TextMaskFormat = MaskFormat.IncludeLiterals
            ' Munck start takes the departure date, while Munck end takes the arrival date.
            Dim dtHoraMunckInicio As Date = Convert.ToDateTime(Format(txtData.Value, "yyyy-MM-dd") & " " & txtMunckInicio.Text)
            Dim dtMunckInicio = Format(dtHoraMunckInicio, "yyyy-MM-dd HH:mm:ss")
            z = z & " munck_inicio = '" & dtMunckInicio & "'," & vbNewLine
        End If
        txtMunckFim.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
        If txtMunckFim.Text.Length > 0 Then
            txtMunckFim.TextMaskFormat = MaskFormat.IncludeLiterals
            Dim dtHoraMunckFim As Date = Convert.ToDateTime(Format(dtpDataChegada.Value, "yyyy-MM-dd") & " " & txtMunckFim.Text)
            Dim dtMunckFim = Format(dtHoraMunckFim, "yyyy-MM-dd HH:mm:ss")
            z = z & " munck_fim = '" & dtMunckFim & "'," & vbNewLine
        End If
        If txtKmChegada.Text.Length > 0 Then
            Dim km_cheganda As String = txtKmChegada.Text '45.00 / 90,52
            Dim kmChegandaCorrigido As String = Replace(Replace(km_cheganda, ".", ""), ",", ".")
            z = z & " km_chegada = " & kmChegandaCorrigido & "," & vbNewLine
        End If
        txtHoraChegadaLocal.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
        If txtHoraChegadaLocal.Text.Length > 0 Then
            txtHoraChegadaLocal.TextMaskFormat = MaskFormat.IncludeLiterals
            Dim dtHoraChegadaLocal As Date = Convert.ToDateTime(Format(dtpDataChegadaLocal.Value, "yyyy-MM-dd") & " " & txtHoraChegadaLocal.Text)
            Dim dtChegadaLocal = Format(dtHoraChegadaLocal, "yyyy-MM-dd HH:mm:ss")
            z = z & " data_atend_chegada = '" & dtChegadaLocal & "'," & vbNewLine
        End If
        txtHoraSaidaLocal.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
        If txtHoraSaidaLocal.Text.Length > 0 Then
            txtHoraSaidaLocal.TextMaskFormat = MaskFormat.IncludeLiterals
            Dim dtHoraSaidaLocal As Date = Convert.ToDateTime(Format(dtpDataSaidaLocal.Value, "yyyy-MM-dd") & " " & txtHoraSaidaLocal.Text)
            Dim dtSaidaLocal = Format(dtHoraSaidaLocal, "yyyy-MM-dd HH:mm:ss")
            z = z & " data_atend_desalocacao = '" & dtSaidaLocal & "'," & vbNewLine
        End If
        ' The combo text is read as a three-digit code followed by the description from character
        ' 7. For example, "012 - Manutenção" gives id 12 and "Manutenção"; a non-numeric prefix
        ' gives 0.
        z = z & " id_motivo_saida = " & CLng(IIf(IsNumeric(Mid(cmbMotivoSaida.Text, 1, 3)), Mid(cmbMotivoSaida.Text, 1, 3), 0)) & "," & vbNewLine
        z = z & " descricao_motivo_saida = '" & SetStringMySql(Mid(cmbMotivoSaida.Text, 7), False) & "'," & vbNewLine
        z = z & " id_usuario = " & usuario.id & "," & vbNewLine
        z = z & " nome_usuario = '" & SetStringMySql(usuario.nome, False) & "'," & vbNewLine
        ' This is the only entry without a trailing comma, so the WHERE can follow it directly.
        z = z & " data_usuario = CURRENT_TIMESTAMP()" & vbNewLine

        If txtCodigoPrincipal.Text.Length > 0 Then
            z = z & " WHERE `id` = " & CLng(IIf(IsNumeric(txtCodigoPrincipal.Text), txtCodigoPrincipal.Text, 0))
        End If

        ' If the main save fails, nothing after it runs: no link, no history, no OS times and no
        ' vehicle km.
        If Not Executar(z, True, True, 0) Then Exit Sub

        ' boNovo must be read before the code box is filled. The new id is shown with five digits,
        ' so 42 becomes "00042".
        Dim boNovo As Boolean = txtCodigoPrincipal.Text.Length <= 0
        If boNovo Then txtCodigoPrincipal.Text = Format(GetLastInsertID(strBD_Veiculos & ".movto_veiculo"), "00000")

        ' adicona na tebela a quem [movto] é vinculado
        If CLng(IIf(IsNumeric(txtCodigoPrincipal.Text), txtCodigoPrincipal.Text, 0)) > 0 And _
            IIf(IsNumeric(txtCodigoOrdem.Text), txtCodigoOrdem.Text, 0) > 0 Then

            ' The link table holds one row per movement, keyed by id_movto_veiculo. An existing
            ' row is updated and a missing one inserted, and the result of Executar is not
            ' checked.
            Dim bExisteLink As Boolean = VerificaRegistroTabela("id_movto_veiculo", strBD_Veiculos & ".movto_veiculo_ordem", "id_movto_veiculo=" & txtCodigoPrincipal.Text)

            If bExisteLink Then
                z = "update " & strBD_Veiculos & ".movto_veiculo_ordem set "

            Else
                z = "insert into " & strBD_Veiculos & ".movto_veiculo_ordem set " & vbNewLine

            End If

            z = z & " id_movto_veiculo = " & CLng(IIf(IsNumeric(txtCodigoPrincipal.Text), txtCodigoPrincipal.Text, 0)) & "," & vbNewLine
            z = z & " id_ordem = " & CDbl(IIf(IsNumeric(txtCodigoOrdem.Text), txtCodigoOrdem.Text, 0)) & "," & vbNewLine
            z = z & " ordem = '" & SetStringMySql(txtOrdem.Text, False) & "'," & vbNewLine
            z = z & " subordem = '" & SetStringMySql(txtSubOrdem.Text, False) & "'," & vbNewLine
            z = z & " descricao = '" & SetStringMySql(txtDescricaoOrdem.Text, False) & "'," & vbNewLine
            z = z & " tipo = '" & SetStringMySql(txtTipoOrdem.Text, False) & "'," & vbNewLine
            ' No trailing comma here, so the WHERE for the update can be appended directly.
            z = z & " odd = " & IIf(chkODD.Checked, 1, 0) & vbNewLine

            If bExisteLink Then
                z = z & " where id_movto_veiculo = " & txtCodigoPrincipal.Text
            End If
            Executar(z, True, True, 0)
        End If

        If boNovo Then
            ' Only new records copy the main code into txtCodigo. History marks the save as an
            ' inclusion or as an alteration.
            txtCodigo.Text = txtCodigoPrincipal.Text
            AddHistorico(txtCodigoPrincipal.Text, "INCLUSÃO")
            AddHistoricoMelreLia("MOVTO DE VEÍCULO " & txtCodigoPrincipal.Text & " ADICIONADA")

        Else
            AddHistorico(txtCodigoPrincipal.Text, "ALTERAÇÃO/ATUALIZAÇÃO")
            AddHistoricoMelreLia("MOVTO DE VEÍCULO " & txtCodigoPrincipal.Text & " ALTERADA/ATUALIZADA")
        End If

        'Salvar datas de locação
        txtHoraChegadaLocal.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
        ' The three time boxes are set back to prompt-free text so that empty ones test as empty;
        ' each branch turns literals on again before reading its time.
        txtHoraSaidaLocal.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
        txtHoraChegada.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
        If txtHoraChegadaLocal.Text.Length > 0 Or txtHoraSaidaLocal.Text.Length > 0 Or txtHoraChegada.Text.Length > 0 = True Then
            ' The database that holds the os table is named by this configuration value.
            Dim dbLink As Object = GetConfig("integracao.bd.fatd", Nothing, "", "")
            Dim sSql As String = ""

            sSql &= " UPDATE `" & dbLink & "`.`os` SET " & vbNewLine

            If txtHoraChegadaLocal.Text.Length > 0 Then
                txtHoraChegadaLocal.TextMaskFormat = MaskFormat.IncludeLiterals
                Dim dtHoraChegadaLocal As Date = Convert.ToDateTime(Format(dtpDataChegadaLocal.Value, "yyyy-MM-dd") & " " & txtHoraChegadaLocal.Text)
                Dim dtChegadaLocal = Format(dtHoraChegadaLocal, "yyyy-MM-dd HH:mm:ss")

                sSql &= " `data_atend_chegada` = '" & dtChegadaLocal & "'," & vbNewLine
                ' Site arrival is written to both data_atend_chegada and data_atend_localizacao,
                ' and the final arrival below goes to data_atend_fim_previsto.
                sSql &= " `data_atend_localizacao`    = '" & dtChegadaLocal & "'," & vbNewLine
            End If
            If txtHoraSaidaLocal.Text.Length > 0 Then
                txtHoraSaidaLocal.TextMaskFormat = MaskFormat.IncludeLiterals
                Dim dtHoraSaidaLocal As Date = Convert.ToDateTime(Format(dtpDataSaidaLocal.Value, "yyyy-MM-dd") & " " & txtHoraSaidaLocal.Text)
                Dim dtSaidaLocal = Format(dtHoraSaidaLocal, "yyyy-MM-dd HH:mm:ss")

                sSql &= " `data_atend_desalocacao`    = '" & dtSaidaLocal & "'," & vbNewLine
            End If

            If txtHoraChegada.Text.Length > 0 Then
                txtHoraChegada.TextMaskFormat = MaskFormat.IncludeLiterals
                Dim dtHoraChegada As Date = Convert.ToDateTime(Format(dtpDataChegada.Value, "yyyy-MM-dd") & " " & txtHoraChegada.Text)
                Dim dtChegada = Format(dtHoraChegada, "yyyy-MM-dd HH:mm:ss")

                sSql &= " `data_atend_fim_previsto`   = '" & dtChegada & "'," & vbNewLine
            End If

            If sSql.EndsWith(",") Then sSql = sSql.Substring(0, sSql.Length - 1)

            ' With an empty lvOS, only the form's own protocolo/sub_protocolo row is updated.
            ' Otherwise that pair and every listed pair are matched as "id-id_sub" text; for
            ' example, protocol 10 sub 1 plus a row 11/2 gives IN ('10-1', '11-2').
            If lvOS.Items.Count = 0 Then
                sSql += String.Format(" WHERE `id` = '{0}'", protocolo)
                sSql += String.Format("   AND `id_sub` = '{0}'", sub_protocolo)
            Else
                Dim strListas As String
                strListas = String.Format("'{0}-{1}'", protocolo, sub_protocolo)
                For Each item As ListViewItem In lvOS.Items
                    strListas += String.Format(", '{0}-{1}'", item.SubItems(1).Text, item.SubItems(3).Text)
                Next

                sSql += String.Format(" WHERE CONCAT(`id`, '-', `id_sub`) IN ({0})", strListas)
            End If

            ' Every SET fragment ends with a comma and newline, so the last comma is removed where
            ' it meets the WHERE.
            sSql = sSql.Replace("," & vbNewLine & " WHERE", " WHERE")

            ' SalvouLC records whether the OS times were saved; the warning appears only when
            ' tela_Conclusao is set.
            If Executar(sSql, True, True, 0) Then
                SalvouLC = True
            Else
                If tela_Conclusao = True Then
                    MsgBox("Não foi possivel salvar as alterações de data e hora, tente novamente antes de Concluir a Ordem de Serviço.", MsgBoxStyle.Exclamation, "Alerta")
                End If

                SalvouLC = False
            End If

        End If
        ' Literals are switched back on so the boxes show HH:mm again, including when the OS block
        ' was skipped.
        txtHoraChegadaLocal.TextMaskFormat = MaskFormat.IncludeLiterals
        txtHoraSaidaLocal.TextMaskFormat = MaskFormat.IncludeLiterals
        txtHoraChegada.TextMaskFormat = MaskFormat.IncludeLiterals

        ' Reaching this point means the main record was saved, whatever happened with the OS
        ' times.
        MsgBox("Registro salvo com sucesso.", vbInformation, "Salvo")

        'inseri o km na tabela de veículo
        If txtKmChegada.Text.Length > 0 And txtCodigoVeiculo.Text.Length > 0 Then
            Dim km_cheganda As String = txtKmChegada.Text '45.00 / 90,52
            Dim kmChegandaCorrigido As String = Replace(Replace(km_cheganda, ".", ""), ",", ".")

            z = "update " & strBD_Veiculos & ".veiculo set km=" & kmChegandaCorrigido & " where id=" & CLng(IIf(IsNumeric(txtCodigoVeiculo.Text), txtCodigoVeiculo.Text, 0))
            Executar(z, True, True, 0)
        End If

    End Sub

End Class
