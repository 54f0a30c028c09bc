' Fills the vehicle movement form from database lookups: each public Localizar method empties its
' target boxes, runs a SELECT through Consultar and, when a row comes back, copies the columns
' into the boxes, showing ids zero-padded to five digits. The search buttons and F3 hand this form
' and the name of a Localizar method to the Pesquisar helpers, while Enter in a code box calls the
' matching Localizar directly with the typed text. Localizar loads a whole movement, chains into
' LocalizarDetMovtoVeiculo and LocalizarHistorico, and uses the cancellation date and the closed
' month from the ano_mes setting to decide whether the fields stay editable. AddHistorico writes a
' history row and appends it to the list that LocalizarHistorico fills.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Math
Imports System.Drawing.Color
Imports modPesquisa
Imports ADODB
Imports Modulos.classMySQL
Imports Modulos.classPrincipal

Partial Public Class frmMovtoVeiculo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads an active vehicle by numeric id. Its code, indicativo, description, plate and
    ''' departure km are blanked first, so an id with no active row leaves them empty. In that case
    ''' the munck boxes are also cleared, but their Enabled state stays as it was.
    ''' </summary>
    Public Sub LocalizarVeiculoID(ByVal id As Double)
        Dim strSQL As String = "SELECT `indicativo`, `placa`, `descricao`, `km`, `munck` FROM " & strBD_Veiculos & ".`veiculo` WHERE `ativo` = 1 AND `id` =" & id
        Dim rs As New ADODB.Recordset

        txtCodigoVeiculo.Text = ""
        txtDescricaoVeiculo.Text = ""
        txtPlaca.Text = ""
        txtIndicativo.Text = ""
        txtKmSaida.Text = ""

        If Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                ' The padded code comes from the id argument, not from the row; for example, 42
                ' becomes "00042".
                txtCodigoVeiculo.Text = id.ToString.PadLeft(5, "0"c)
                txtIndicativo.Text = rs.Fields("indicativo").Value & ""
                txtDescricaoVeiculo.Text = rs.Fields("descricao").Value & ""
                txtPlaca.Text = rs.Fields("placa").Value & ""
                txtKmSaida.Text = rs.Fields("km").Value
                ' Only a vehicle with munck = 1 gets the munck start and end boxes and their time
                ' buttons enabled. Any other value disables them and clears them, so no munck
                ' times survive from a previously loaded vehicle.
                If rs.Fields("munck").Value = 1 Then
                    txtMunckInicio.Enabled = True
                    btHoraInicioMunck.Enabled = True
                    txtMunckFim.Enabled = True
                    btHoraFimMunck.Enabled = True
                Else
                    txtMunckInicio.Enabled = False
                    btHoraInicioMunck.Enabled = False
                    txtMunckFim.Enabled = False
                    btHoraFimMunck.Enabled = False
                    txtMunckFim.Clear()
                    txtMunckInicio.Clear()
                End If
            Else
                txtMunckInicio.Clear()
                txtMunckFim.Clear()
            End If
        End If

        ' Focus returns to the code box with its text selected, so the next typed id replaces it.
        txtCodigoVeiculo.Select()
        txtCodigoVeiculo.SelectAll()
    End Sub
    ''' <summary>
    ''' Looks up an active vehicle by its indicativo text, which is passed through SetStringMySql
    ''' before it goes into the quoted literal. Unlike LocalizarVeiculoID, it blanks only the code,
    ''' description and plate. The indicativo the user typed and the current km stay when no row
    ''' matches, and focus goes back to the indicativo box.
    ''' </summary>
    Public Sub LocalizarVeiculo(ByVal indicativo As String)
        Dim strSQL As String = "SELECT `id`, `placa`, `descricao`, `km`, `munck` FROM " & strBD_Veiculos & ".`veiculo` WHERE `ativo` = 1 AND `indicativo` = '" & SetStringMySql(indicativo, False) & "'"
        Dim rs As New ADODB.Recordset

        txtCodigoVeiculo.Text = ""
        txtDescricaoVeiculo.Text = ""
        txtPlaca.Text = ""
        If Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                ' Here the padded code comes from the row's id column, because the caller only
                ' knows the indicativo.
                txtCodigoVeiculo.Text = rs.Fields("id").Value.ToString.PadLeft(5, "0"c)
                txtDescricaoVeiculo.Text = rs.Fields("descricao").Value & ""
                txtPlaca.Text = rs.Fields("placa").Value & ""
                txtKmSaida.Text = rs.Fields("km").Value
                If rs.Fields("munck").Value = 1 Then
                    txtMunckInicio.Enabled = True
                    btHoraInicioMunck.Enabled = True
                    txtMunckFim.Enabled = True
                    btHoraFimMunck.Enabled = True
                Else
                    txtMunckInicio.Enabled = False
                    btHoraInicioMunck.Enabled = False
                    txtMunckFim.Enabled = False
                    btHoraFimMunck.Enabled = False
                    txtMunckFim.Clear()
                    txtMunckInicio.Clear()
                End If
            End If
        End If

        txtIndicativo.Select()
        txtIndicativo.SelectAll()
    End Sub

    Private Sub txtCodigo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoVeiculo.KeyPress
        SomenteInteger(e.KeyChar, txtCodigoVeiculo, False)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Opens the vehicle search limited to active vehicles. The string names this form's public
        ' LocalizarVeiculoID method, so keep it in step with that method's name.
        PesquisarVeiculo(Me, "LocalizarVeiculoID", "`ativo` = 1")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        LimparForm(Me)
    End Sub

    Private Sub btAtualizaMotivoSaida_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAtualizaMotivoSaida.Click
        CarregarComboMotivo()
    End Sub

    ''' <summary>
    ''' Loads an order from the strBD_Vida database by id. All order boxes are blanked and the ODD
    ''' checkbox is unchecked and hidden before the query. The checkbox is shown again only for
    ''' orders whose modelo_ordem is "ODI".
    ''' </summary>
    Public Sub LocalizarOrdem(ByVal id As Double)
        Dim strSql As String = ""
        Dim rs As New ADODB.Recordset
        txtCodigoOrdem.Text = ""
        txtOrdem.Text = ""
        txtSubOrdem.Text = ""
        txtDescricaoOrdem.Text = ""
        txtTipoOrdem.Text = ""
        chkODD.Checked = False
        chkODD.Visible = False

        strSql = "SELECT `cod_ordem`, `sub_ordem`, `descricao`, `modelo_ordem`, `acoc_dt_emissao` " & _
                      "FROM " & strBD_Vida & ".`cad_ordem` " & _
                      "WHERE `id_ordem` =" & id
        If Consultar(strSql, rs, True, True) Then
            If rs.RecordCount > 0 Then
                ' An order with an ACOC emission date is checked with OrdemBloqueada. If it is
                ' blocked, a warning is shown and the method returns before any box is filled, so
                ' the order fields stay empty.
                If Not IsDBNull(rs.Fields("acoc_dt_emissao").Value) Then
                    If OrdemBloqueada(rs.Fields("acoc_dt_emissao").Value, strBD_Vida) Then
                        MsgBox("Esta ordem não pode ser utilizada pois o ACOC já foi emitido!", MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If
                End If
                txtCodigoOrdem.Text = Format(id, "00000")
                txtOrdem.Text = rs.Fields("cod_ordem").Value
                txtSubOrdem.Text = rs.Fields("sub_ordem").Value
                txtDescricaoOrdem.Text = rs.Fields("descricao").Value
                txtTipoOrdem.Text = rs.Fields("modelo_ordem").Value

                If txtTipoOrdem.Text = "ODI" Then
                    chkODD.Visible = True
                End If
            End If
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Lists orders of types ODD, ODI or ODS whose ACOC emission date lies between dt_incio and
        ' dt_fim (formatted yyyy-MM-dd), or is null, or is the zero date 0000-00-00.
        PesquisarOrdem(Me, "LocalizarOrdem", strBD_Vida, _
                       "`modelo_ordem` IN('ODD', 'ODI', 'ODS') and (`acoc_dt_emissao` BETWEEN '" & Format(dt_incio, "yyyy-MM-dd") & "' and '" & _
                       Format(dt_fim, "yyyy-MM-dd") & "' OR ISNULL(`acoc_dt_emissao`) OR `acoc_dt_emissao` = '0000-00-00' )")
    End Sub

    Private Sub txtCodigoOrdem_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigoOrdem.GotFocus
        txtCodigoOrdem.SelectAll()
    End Sub

    Private Sub txtCodigoOrdem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoOrdem.KeyDown
        ' F3 opens the order search through Button3. Enter with non-empty text calls
        ' LocalizarOrdem, and the typed text is converted to the Double parameter.
        ' SuppressKeyPress stops either key from also reaching the text box.
        If e.KeyCode = Keys.F3 Then
            e.SuppressKeyPress = True
            Button3.PerformClick()
        ElseIf e.KeyCode = Keys.Enter And txtCodigoOrdem.Text.Length > 0 Then
            e.SuppressKeyPress = True
            LocalizarOrdem(txtCodigoOrdem.Text)
        End If
    End Sub

    Private Sub txtCodigoOrdem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoOrdem.KeyPress
        SomenteInteger(e.KeyChar, txtCodigoOrdem, False)
    End Sub

    Private Sub btLimparColaborador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparColaborador.Click
        txtCodigoPrincipalColaborador.Clear()
        txtCodigoColaborador.Clear()
        txtNomeColaborador.Clear()
    End Sub

    Private Sub txtCodigoColaborador_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigoColaborador.GotFocus
        txtCodigoColaborador.SelectAll()
    End Sub

    Private Sub txtCodigoColaborador_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoColaborador.KeyDown
        If e.KeyCode = Keys.F3 Then
            PesquisarColaborador(Me, "LocalizarColaborador", "")
        ElseIf e.KeyCode = Keys.Enter And txtCodigoColaborador.Text.Length > 0 Then
            LocalizarColaborador(txtCodigoColaborador.Text)
        End If
    End Sub

    ''' <summary>
    ''' Looks up a collaborator's name by id. On a hit, the unpadded id goes into
    ''' txtCodigoPrincipalColaborador, the padded form is shown, and focus jumps to btAdd. On a
    ''' miss, all three boxes stay empty and focus returns to the code box for another try.
    ''' </summary>
    Public Sub LocalizarColaborador(ByVal id As Double)
        Dim strSql As String = "SELECT `nome` FROM " & strBD_Veiculos & ".`colaborador` WHERE `id` = " & id
        Dim rs As New ADODB.Recordset
        txtCodigoPrincipalColaborador.Clear()
        txtCodigoColaborador.Clear()
        txtNomeColaborador.Clear()
        If Consultar(strSql, rs, True, True) Then
            If rs.RecordCount > 0 Then
                txtCodigoPrincipalColaborador.Text = id
                txtCodigoColaborador.Text = Format(id, "00000")
                txtNomeColaborador.Text = rs.Fields("nome").Value.ToString
                btAdd.Select()
            Else
                txtCodigoColaborador.Select()
                txtCodigoColaborador.SelectAll()
            End If

        End If
    End Sub

    Private Sub txtCodigoColaborador_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoColaborador.KeyPress
        SomenteInteger(e.KeyChar, txtCodigoColaborador, False)
    End Sub

    ''' <summary>
    ''' Loads one saved movement into the whole form. LimparForm runs first, so nothing from an
    ''' earlier record survives when the id has no row.
    ''' </summary>
    Public Sub Localizar(ByVal id As Double)
        Dim StrSQL As String = "SELECT * FROM " & strBD_Veiculos & ".`movto_veiculo` WHERE id = " & id
        Dim rs As New ADODB.Recordset
        Dim iMunck As Integer = 0

        LimparForm(Me)
        If Consultar(StrSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                ' The munck flag is read from the vehicle table using the movement's id_veiculo,
                ' not from the movement row itself, so the current vehicle setting decides whether
                ' the munck boxes are usable.
                iMunck = GetValorCampoTabela("munck", strBD_Veiculos & ".veiculo", "id=" & rs.Fields("id_veiculo").Value, "", True, "")
                If iMunck = 1 Then
                    txtMunckInicio.Enabled = True
                    btHoraInicioMunck.Enabled = True
                    txtMunckFim.Enabled = True
                    btHoraFimMunck.Enabled = True
                Else
                    txtMunckInicio.Enabled = False
                    btHoraInicioMunck.Enabled = False
                    txtMunckFim.Enabled = False
                    btHoraFimMunck.Enabled = False
                    txtMunckFim.Clear()
                    txtMunckInicio.Clear()
                End If

                txtCodigoPrincipal.Text = Format(id, "00000")
                txtCodigo.Text = txtCodigoPrincipal.Text
                txtCodigoVeiculo.Text = Format(rs.Fields("id_veiculo").Value, "00000")
                txtIndicativo.Text = rs.Fields("indicativo").Value.ToString
                txtDescricaoVeiculo.Text = rs.Fields("descricao_veiculo").Value & ""
                txtPlaca.Text = rs.Fields("placa").Value & ""
                txtCodigoOrdem.Text = Format(rs.Fields("id_ordem").Value, "00000")
                txtDescricaoOrdem.Text = rs.Fields("descricao_ordem").Value & ""
                txtOrdem.Text = rs.Fields("ordem").Value & ""
                txtSubOrdem.Text = rs.Fields("subordem").Value & ""
                txtTipoOrdem.Text = rs.Fields("tipo").Value & ""
                ' Shows the ODD checkbox ticked when odd = 1, and unticked but visible for an ODI
                ' order with odd = 0. Every other case hides it, which matches the rule used in
                ' LocalizarOrdem.
                If rs.Fields("odd").Value = 1 Then
                    chkODD.Checked = True
                    chkODD.Visible = True
                ElseIf rs.Fields("odd").Value = 0 And rs.Fields("tipo").Value = "ODI" Then
                    chkODD.Checked = False
                    chkODD.Visible = True
                Else
                    chkODD.Checked = False
                    chkODD.Visible = False
                End If

                txtData.Value = Format(rs.Fields("data").Value, "dd/MM/yyyy")

                ' Each time column is formatted inside its own Try. A null or unformattable value
                ' leaves that one box empty without stopping the rest of the load.
                Try
                    txtHoraSaida.Text = IIf(Not IsDBNull(rs.Fields("hora_saida").Value), Format(rs.Fields("hora_saida").Value, "HH:mm"), "")
                Catch
                    txtHoraSaida.Clear()
                End Try
                Try
                    txtMunckInicio.Text = IIf(Not IsDBNull(rs.Fields("munck_inicio").Value), Format(rs.Fields("munck_inicio").Value, "HH:mm"), "")
                Catch ex As Exception
                    txtMunckInicio.Clear()
                End Try
                Try
                    txtMunckFim.Text = IIf(Not IsDBNull(rs.Fields("munck_fim").Value), Format(rs.Fields("munck_fim").Value, "HH:mm"), "")
                Catch ex As Exception
                    txtMunckFim.Clear()
                End Try

                ' hora_chegada feeds both the arrival date picker and the arrival time box. When
                ' it is null, the picker is not set here.
                If Not IsDBNull(rs.Fields("hora_chegada").Value) Then
                    dtpDataChegada.Value = CDate(rs.Fields("hora_chegada").Value)
                End If

                txtKmSaida.Text = IIf(Not IsDBNull(rs.Fields("km_saida").Value), rs.Fields("km_saida").Value, "")
                If Not IsDBNull(rs.Fields("hora_chegada").Value) Then
                    txtHoraChegada.Text = Format(rs.Fields("hora_chegada").Value, "HH:mm")
                Else
                    txtHoraChegada.Text = ""
                End If
                txtKmChegada.Text = IIf(Not IsDBNull(rs.Fields("km_chegada").Value), rs.Fields("km_chegada").Value, "")
                ' Combo items are matched by prefix: a motivo id of 7 searches for "007 -". When
                ' no item starts that way, FindString returns -1, which leaves the combo with no
                ' selection.
                cmbMotivoSaida.SelectedIndex = cmbMotivoSaida.FindString(Format(rs.Fields("id_motivo_saida").Value, "000") & " -")
                txtDescricao.Text = rs.Fields("descricao").Value & ""
                ' Keeps the description as loaded in gDescricao.
                gDescricao = txtDescricao.Text

                ' Both calls get the padded code text. For LocalizarHistorico it converts to the
                ' Double id, so "00042" becomes 42.
                LocalizarDetMovtoVeiculo(txtCodigoPrincipal.Text)
                LocalizarHistorico(txtCodigoPrincipal.Text)

                If Not IsDBNull(rs.Fields("data_atend_chegada").Value) Then
                    dtpDataChegadaLocal.Value = CDate(rs.Fields("data_atend_chegada").Value)
                    txtHoraChegadaLocal.Text = Format(rs.Fields("data_atend_chegada").Value, "HH:mm")
                Else
                    txtHoraChegadaLocal.Text = ""
                End If

                If Not IsDBNull(rs.Fields("data_atend_desalocacao").Value) Then
                    dtpDataSaidaLocal.Value = CDate(rs.Fields("data_atend_desalocacao").Value)
                    txtHoraSaidaLocal.Text = Format(rs.Fields("data_atend_desalocacao").Value, "HH:mm")
                Else
                    txtHoraSaidaLocal.Text = ""
                End If

                ' A movement with a cancellation date is shown as "Inutilizado" with image 0, and
                ' its buttons and groups are disabled through DestravarCampos. Otherwise it is
                ' "Editável" with image 2.
                If Not IsDBNull(rs.Fields("data_cancelamento").Value) Then
                    DestravarCampos(False)
                    lblImageStatus.Image = il.Images(0)
                    lblStatus.Text = "Inutilizado"
                Else
                    DestravarCampos(True)
                    lblImageStatus.Image = il.Images(2)
                    lblStatus.Text = "Editável"
                End If

                'bloquear movimentações de meses antigos
                Dim data_config As Integer = GetConfig("ano_mes", Nothing, strBD_Veiculos, "")
                Dim data_atual As Integer = 0

                ' Year and month packed as yyyyMM form an integer whose order matches calendar
                ' order, so a plain < against the configured ano_mes tells whether the month is
                ' closed. The message splits the number back with Right 2 for the month and Left 4
                ' for the year.
                data_atual = Format(txtData.Value, "yyyyMM")

                If data_atual < data_config Then
                    MsgBox("Esta movimentação não pode sofrer alterações, pois a data de saída do veículo pertence ao mês " & _
                           Strings.Right(data_atual, 2) & "/" & Strings.Left(data_atual, 4) & ", o qual está fechado!", MsgBoxStyle.Exclamation)
                    BloquearCampos(True)
                Else
                    ' The arrival month is checked only when the departure month is open. It uses
                    ' whatever value dtpDataChegada holds at this point.
                    data_atual = Format(dtpDataChegada.Value, "yyyyMM")

                    If data_atual < data_config Then
                        MsgBox("Esta movimentação não pode sofrer alterações, pois a data de chegada do veículo pertence ao mês " & _
                               Strings.Right(data_atual, 2) & "/" & Strings.Left(data_atual, 4) & ", o qual está fechado!", MsgBoxStyle.Exclamation)
                        BloquearCampos(True)
                    Else
                        BloquearCampos(False)
                    End If
                End If
            End If
        End If

        txtCodigo.Select()
        txtCodigo.SelectAll()
    End Sub

    ''' <summary>
    ''' Inserts a history row stamped with the server's CURRENT_TIMESTAMP and the current user. The
    ''' list item uses the local clock from Now, so the time shown can differ slightly from the
    ''' stored one until LocalizarHistorico reloads the list.
    ''' </summary>
    Private Sub AddHistorico(ByVal id_movto As Double, ByVal historico As String)
        Dim strSql As String = "INSERT INTO " & strBD_Veiculos & ".movto_veiculo_historico SET "
        Dim item As New ListViewItem
        Dim dDate As Date = Now()

        strSql &= "id_movto_veiculo=" & id_movto & ","
        strSql &= "historico='" & SetStringMySql(historico, False) & "',"
        strSql &= "data = CURRENT_TIMESTAMP(),"
        strSql &= "id_usuario=" & usuario.id & ","
        strSql &= "nome_usuario='" & SetStringMySql(usuario.nome, False) & "'"

        Executar(strSql, True, True, 0)

        ' Appending at the end keeps the list in the same ascending time order that
        ' LocalizarHistorico produces.
        item = lvHistorico.Items.Add(Format(dDate, "dd/MM/yyyy HH:mm:ss"))
        item.SubItems.Add(historico)
        item.SubItems.Add(usuario.nome)
    End Sub

    ''' <summary>
    ''' Rebuilds the history list for a movement, oldest entry first. The list is emptied even when
    ''' the query finds no rows.
    ''' </summary>
    Private Sub LocalizarHistorico(ByVal id_movto As Double)
        Dim strSql As String = "SELECT * FROM " & strBD_Veiculos & ".`movto_veiculo_historico` WHERE `id_movto_veiculo` = " & id_movto & " ORDER BY `data` ASC"
        Dim rs As New ADODB.Recordset
        Dim item As New ListViewItem

        lvHistorico.Items.Clear()
        If Consultar(strSql, rs, True, True) Then
            If rs.RecordCount > 0 Then
                While Not rs.EOF
                    item = lvHistorico.Items.Add(Format(rs.Fields("data").Value, "dd/MM/yyyy HH:mm:ss"))
                    item.SubItems.Add(rs.Fields("historico").Value)
                    item.SubItems.Add(rs.Fields("nome_usuario").Value)
                    rs.MoveNext()
                End While
            End If
        End If
    End Sub

    ''' <summary>
    ''' One flag drives the inactivate, save and print buttons and the collaborator and entry groups
    ''' together. Passing False makes the loaded movement read-only in those areas.
    ''' </summary>
    Private Sub DestravarCampos(ByVal destravar As Boolean)
        btInutilizar.Enabled = destravar
        btSalvar.Enabled = destravar
        btImprimir.Enabled = destravar
        grpColaborador.Enabled = destravar
        grpLancto.Enabled = destravar
    End Sub

End Class
