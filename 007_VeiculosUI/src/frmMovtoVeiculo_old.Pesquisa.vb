' Loads a vehicle movement and its related data into the form from the database, using ADODB
' recordsets keyed by numeric ids. The search buttons and F3 open lookup dialogs through
' PesquisarOrdem and PesquisarColaborador, which receive the name of a method on this form as a
' string, so renaming LocalizarOrdem or LocalizarColaborador is not caught by the compiler.
' Localizar clears the form, reads the movement row, and then rebuilds the collaborator,
' service-order and history lists. It then applies two lock rules: a cancelled movement disables
' the editing controls, and a movement whose departure or arrival month is before the configured
' closed month is blocked. AddHistorico writes a history row and appends it to the same list that
' LocalizarHistorico rebuilds.
Imports System.Data
Imports Modulos
Imports Modulos.classPrincipal
Imports Modulos.classMySQL
Partial Public Class frmMovtoVeiculo_old
    Inherits System.Windows.Forms.Form

#Region " Variaveis Shared do Form"

#End Region

#Region " Métodos para pesquisa e localização de Ordens de Serviço "

    ' Procedimento de localização de ordem de serviço
    Public Sub LocalizarOrdem(ByVal id As Double)

        ' Every order field is cleared and chkODD is hidden before the query, so an unknown id or
        ' a failed query leaves the section blank instead of showing the previous order.
        Dim STR_SQL As String = ""
        Dim rst As New ADODB.Recordset
        txtCodigoOrdem.Text = ""
        txtOrdem.Text = ""
        txtSubOrdem.Text = ""
        txtDescricaoOrdem.Text = ""
        txtTipoOrdem.Text = ""
        chkODD.Checked = False
        chkODD.Visible = False

        ' busca a ordem de serviço no banco
        STR_SQL = "select cod_ordem,sub_ordem,descricao,modelo_ordem,acoc_dt_emissao "
        ' bd_vida holds the name of another schema, and it is prefixed to the table so that one
        ' connection can query across schemas.
        STR_SQL += "from " & Me.bd_vida & ".cad_ordem "
        STR_SQL += "where id_ordem=" & id

        If Consultar(STR_SQL, rst, True, True) Then

            If rst.RecordCount > 0 Then

                ' Only the code box shows the padded id, for example 42 as "00042", while
                ' cod_ordem and sub_ordem go to their own fields.
                txtCodigoOrdem.Text = Format(id, "00000")
                txtOrdem.Text = CStr(rst.Fields("cod_ordem").Value)
                txtSubOrdem.Text = CStr(rst.Fields("sub_ordem").Value)
                txtDescricaoOrdem.Text = CStr(rst.Fields("descricao").Value)
                txtTipoOrdem.Text = CStr(rst.Fields("modelo_ordem").Value)
                ' The ODD checkbox appears only for ODI orders. It stays unchecked here and is
                ' left for the user to set.
                If txtTipoOrdem.Text = "ODI" Then chkODD.Visible = True
            End If

        End If

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ' An empty bd_vida means no integration schema is configured. The search would then build
        ' SQL with an empty prefix, so the handler warns the user and stops.
        If bd_vida = "" Then
            MsgBox("Não foi possível localizar a integração com o módulo Vida.NET!" + vbCrLf + vbCrLf + "Verifique a propriedade `bd.integracao.vida` na configuração.", MsgBoxStyle.Exclamation, "Vida.NET não localizado")
            Exit Sub
        End If
        ' The search dialog is limited to ODD, ODI and ODS orders whose issue date falls between
        ' dt_incio and dt_fim, formatted yyyy-MM-dd for SQL. Orders with a null or zero date also
        ' pass, because the parentheses group the date test and its OR alternatives.
        PesquisarOrdem(Me, "LocalizarOrdem", bd_vida, "`modelo_ordem` IN('ODD', 'ODI', 'ODS') and (acoc_dt_emissao between '" & Format(dt_incio, "yyyy-MM-dd") & "' and '" & Format(dt_fim, "yyyy-MM-dd") & "' or isnull(acoc_dt_emissao) or acoc_dt_emissao = '0000-00-00' )")

    End Sub

    Private Sub txtCodigoOrdem_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigoOrdem.GotFocus

        ' Selecting the whole text on focus lets a newly typed code replace the old one.
        txtCodigoOrdem.SelectAll()

    End Sub

    Private Sub txtCodigoOrdem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoOrdem.KeyDown

        If e.KeyCode = Keys.F3 Then
            ' SuppressKeyPress keeps F3 out of the textbox, and PerformClick reuses the button's
            ' configuration check.
            e.SuppressKeyPress = True
            Button3.PerformClick()
        ElseIf e.KeyCode = Keys.Enter And txtCodigoOrdem.Text.Length > 0 Then
            e.SuppressKeyPress = True
            ' The text converts implicitly to the Double parameter, so padded text such as "00042"
            ' becomes 42.
            LocalizarOrdem(txtCodigoOrdem.Text)
        End If

    End Sub

    Private Sub txtCodigoOrdem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoOrdem.KeyPress

        SomenteInteger(e.KeyChar, txtCodigoOrdem, False)

    End Sub

#End Region

#Region " Métodos para pesquisa e localização de Colaboradores "

    Private Sub btLimparColaborador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparColaborador.Click
        ' The raw id, the padded code and the name are cleared together, so they never describe
        ' different collaborators.
        txtCodigoPrincipalColaborador.Clear()
        txtCodigoColaborador.Clear()
        txtNomeColaborador.Clear()
    End Sub

    Private Sub txtCodigoColaborador_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigoColaborador.GotFocus

        txtCodigoColaborador.SelectAll()

    End Sub

    Private Sub txtCodigoColaborador_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoColaborador.KeyDown

        If e.KeyCode = Keys.F3 Then

            ' Unlike the order box, this F3 path opens the search directly, with no configuration
            ' check and no suppressed key press.
            PesquisarColaborador(Me, "LocalizarColaborador", bd_veiculos)
        ElseIf e.KeyCode = Keys.Enter And txtCodigoColaborador.Text.Length > 0 Then

            ' The text converts implicitly to Double in the same way as in the order lookup.
            LocalizarColaborador(txtCodigoColaborador.Text)

        End If

    End Sub

    ''' <summary>
    ''' On a hit, the raw id goes to txtCodigoPrincipalColaborador and the padded id to the visible
    ''' box, for example 7 and "00007", and focus moves to btAdd. On a miss, the fields stay cleared
    ''' and focus returns to the empty code box.
    ''' </summary>
    Public Sub LocalizarColaborador(ByVal id As Double)

        ' Monta o SQL de Consulta de Colaborador
        Dim STR_SQL As String = "select nome from " & bd_veiculos & ".colaborador where id=" & id
        Dim rst As New ADODB.Recordset

        ' Limpa os campos
        txtCodigoPrincipalColaborador.Clear()
        txtCodigoColaborador.Clear()
        txtNomeColaborador.Clear()

        ' Consulta
        If Consultar(STR_SQL, rst, True, True) Then
            ' Se tem dado
            If rst.RecordCount > 0 Then
                ' Popula as informações em tela
                txtCodigoPrincipalColaborador.Text = id
                txtCodigoColaborador.Text = Format(id, "00000")
                txtNomeColaborador.Text = rst.Fields("nome").Value.ToString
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

#End Region

#Region " Métodos para pesquisa e localização de MOVIMENTOS "


    Public Sub Localizar(ByVal id As Double)

        Dim STR_SQL As String = "select * from " & bd_veiculos & ".movto_veiculo where id=" & id
        Dim rst As New ADODB.Recordset
        Dim intMunck As Integer = 0

        ' LimparForm resets the whole form first, so an id with no matching row leaves the form
        ' empty apart from the final focus change.
        LimparForm(Me)
        If Consultar(STR_SQL, rst, True, True) Then

            If rst.RecordCount > 0 Then

                ' Verifica se o veículo tem munck

                intMunck = GetValorCampoTabela("munck", bd_veiculos & ".veiculo", "id=" & rst.Fields("id_veiculo").Value, "", True, "")

                ' The munck flag is read from the movement's vehicle row. A value of 1 enables the
                ' munck start and end boxes and their buttons. Any other value disables them and
                ' clears the boxes, so times from an earlier movement are not carried over.
                If intMunck = 1 Then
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


                ' Preenchimento das informações principais
                txtCodigoPrincipal.Text = Format(id, "00000")
                ' txtCodigo mirrors the padded id, and focus returns to it when loading ends.
                txtCodigo.Text = txtCodigoPrincipal.Text

                ' DETALHES DA MOVIMENTAÇÃO
                ' - veiculo
                txtCodigoVeiculo.Text = Format(rst.Fields("id_veiculo").Value, "00000")

                txtIndicativo.Text = rst.Fields("indicativo").Value.ToString
                ' Appending "" turns a DBNull field into an empty string instead of raising an
                ' error.
                txtDescricaoVeiculo.Text = rst.Fields("descricao_veiculo").Value & ""
                txtPlaca.Text = rst.Fields("placa").Value & ""


                ' - ordem
                txtCodigoOrdem.Text = Format(rst.Fields("id_ordem").Value, "00000")
                txtDescricaoOrdem.Text = rst.Fields("descricao_ordem").Value & ""
                txtOrdem.Text = rst.Fields("ordem").Value & ""
                txtSubOrdem.Text = rst.Fields("subordem").Value & ""
                txtTipoOrdem.Text = rst.Fields("tipo").Value & ""


                ' When odd is 1, the checkbox is shown checked. When odd is 0 on an ODI order, it
                ' is shown unchecked so it can be edited. In every other case it is hidden.
                If rst.Fields("odd").Value = 1 Then
                    chkODD.Checked = True
                    chkODD.Visible = True
                ElseIf rst.Fields("odd").Value = 0 And rst.Fields("tipo").Value = "ODI" Then
                    chkODD.Checked = False
                    chkODD.Visible = True
                Else
                    chkODD.Checked = False
                    chkODD.Visible = False
                End If


                ' - data da movimentação e hora de saída
                txtData.Value = Format(rst.Fields("data").Value, "dd/MM/yyyy")
                ' Each time field has its own Try block, so a value that cannot be formatted
                ' empties only that box and does not abort the rest of the load.
                Try
                    ' IIf evaluates both branches, so Format runs even when the value is DBNull.
                    ' Any exception it throws is caught, and the box is cleared.
                    txtHoraSaida.Text = IIf(Not IsDBNull(rst.Fields("hora_saida").Value), Format(rst.Fields("hora_saida").Value, "HH:mm"), "")
                Catch
                    txtHoraSaida.Clear()
                End Try

                Try
                    txtMunckInicio.Text = IIf(Not IsDBNull(rst.Fields("munck_inicio").Value), Format(rst.Fields("munck_inicio").Value, "HH:mm"), "")
                Catch ex As Exception
                    txtMunckInicio.Clear()
                End Try
                Try
                    txtMunckFim.Text = IIf(Not IsDBNull(rst.Fields("munck_fim").Value), Format(rst.Fields("munck_fim").Value, "HH:mm"), "")
                Catch ex As Exception
                    txtMunckFim.Clear()
                End Try

                ' - data da hora do retorno do veículo
                If Not IsDBNull(rst.Fields("hora_chegada").Value) Then
                    ' When hora_chegada is null, dtpDataChegada keeps the value left by
                    ' LimparForm. The closed-month check below still reads that value.
                    dtpDataChegada.Value = rst.Fields("hora_chegada").Value
                End If


                ' Kilometre values are shown exactly as returned. A null value becomes an empty
                ' box.
                txtKmSaida.Text = IIf(Not IsDBNull(rst.Fields("km_saida").Value), rst.Fields("km_saida").Value, "")
                If Not IsDBNull(rst.Fields("hora_chegada").Value) Then
                    txtHoraChegada.Text = Format(rst.Fields("hora_chegada").Value, "HH:mm")
                Else
                    txtHoraChegada.Text = ""

                End If
                txtKmChegada.Text = IIf(Not IsDBNull(rst.Fields("km_chegada").Value), rst.Fields("km_chegada").Value, "")
                ' This expects each combo item to start with a three-digit code followed by " -",
                ' so id 5 searches for "005 -". When nothing matches, FindString returns -1, which
                ' clears the selection.
                cmbMotivoSaida.SelectedIndex = cmbMotivoSaida.FindString(Format(rst.Fields("id_motivo_saida").Value, "000") + " -")

                ' Descrição da Movimentação
                txtDescricao.Text = rst.Fields("descricao").Value & ""
                ' gDescricao keeps the description as it was loaded.
                gDescricao = txtDescricao.Text

                ' Localiza os detalhes da movimentação
                LocalizarDetMovtoVeiculo(txtCodigoPrincipal.Text)

                ' Localiza os históricos do movimento
                LocalizarHistorico(txtCodigoPrincipal.Text)

                ' Destrava os botões
                If Not IsDBNull(rst.Fields("data_cancelamento").Value) Then
                    ' A non-null data_cancelamento marks the movement as cancelled. Saving,
                    ' cancelling, printing and both groups are disabled, and the status shows
                    ' image 0 with "Inutilizado". Otherwise the status shows image 2 with
                    ' "Editável".
                    DestravarCampos(False)
                    lblImageStatus.Image = il.Images.Item(0)
                    lblStatus.Text = "Inutilizado"
                Else
                    DestravarCampos(True)
                    lblImageStatus.Image = il.Images.Item(2)
                    lblStatus.Text = "Editável"
                End If

                ' Verifica a AnoMes de Referencia
                Dim intAnoMes As Integer = 0
                Dim intComparar As Integer = 0
                ' ano_mes is read as a yyyyMM integer. The departure date is converted to the same
                ' form, so a plain numeric comparison orders months correctly. The message
                ' rebuilds the month as MM/YYYY from the right two digits and the left four.
                intAnoMes = GetConfig("ano_mes", Nothing, Me.bd_veiculos, "")

                intComparar = 0
                intComparar = Format(txtData.Value, "yyyyMM")
                If intComparar < intAnoMes Then
                    MsgBox("Esta movimentação não pode sofrer alterações, pois a data de saída do veículo pertence ao mês " & Microsoft.VisualBasic.Right(CStr(intComparar), 2) & "/" & Microsoft.VisualBasic.Left(CStr(intComparar), 4) & ", o qual está fechado!", MsgBoxStyle.Exclamation)
                    BloquearCampos(True)
                Else
                    ' The arrival month is checked only when the departure month is open, so at
                    ' most one warning is shown.
                    intComparar = Format(dtpDataChegada.Value, "yyyyMM")
                    If intComparar < intAnoMes Then
                        MsgBox("Esta movimentação não pode sofrer alterações, pois a data de chegada do veículo pertence ao mês " & Microsoft.VisualBasic.Right(CStr(intComparar), 2) & "/" & Microsoft.VisualBasic.Left(CStr(intComparar), 4) & ", o qual está fechado!", MsgBoxStyle.Exclamation)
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
    ''' The same timestamp dt is written to the database and shown in the list, so the new row
    ''' matches what LocalizarHistorico will later load.
    ''' </summary>
    Private Sub AddHistorico(ByVal id_movto As Double, ByVal historico As String)

        ' Monta o SQL para inserção de histórico
        Dim STR_SQL As String
        Dim li As New ListViewItem
        Dim dt As DateTime = Now

        STR_SQL = "insert into " & bd_veiculos & ".movto_veiculo_historico set "
        STR_SQL += "id_movto_veiculo=" & id_movto & ","
        ' Backslashes are doubled before quotes are doubled, so a value such as O'Brien\x is sent
        ' as O''Brien\\x inside the literal.
        STR_SQL += "historico='" & Replace(Replace(historico, "\", "\\"), "'", "''") & "',"
        STR_SQL += "data='" & Format(dt, "yyyy-MM-dd HH:mm:ss") & "',"
        STR_SQL += "id_usuario=" & usuario.id & ","
        STR_SQL += "nome_usuario='" & Replace(Replace(usuario.nome, "\", "\\"), "'", "''") & "'"

        ' Executa
        Executar(STR_SQL, True, True, 0)

        ' Adiciona na listagem
        li = lvHistorico.Items.Add(Format(dt, "dd/MM/yyyy HH:mm:ss"))
        li.SubItems.Add(historico)
        li.SubItems.Add(usuario.nome)

    End Sub

    Private Sub LocalizarHistorico(ByVal id_movto As Double)

        ' Ordering by data lists entries oldest first, which matches AddHistorico appending new
        ' ones at the end.
        Dim STR_SQL As String = "select * from " & bd_veiculos & ".movto_veiculo_historico where id_movto_veiculo=" & id_movto & " order by data"
        Dim rst As New ADODB.Recordset
        Dim li As New ListViewItem

        ' Limpa a listagem
        lvHistorico.Items.Clear()

        If Consultar(STR_SQL, rst, True, True) Then
            If rst.RecordCount > 0 Then
                While Not rst.EOF

                    ' Consulta os dados
                    li = lvHistorico.Items.Add(Format(rst.Fields("data").Value, "dd/MM/yyyy HH:mm:ss"))
                    li.SubItems.Add(rst.Fields("historico").Value)
                    li.SubItems.Add(rst.Fields("nome_usuario").Value)

                    rst.MoveNext()
                End While
            End If
        End If


    End Sub

    ''' <summary>
    ''' Localizar calls this with the cancellation state, and it switches the buttons and groups
    ''' together. The closed-month lock is applied separately through BloquearCampos.
    ''' </summary>
    Private Sub DestravarCampos(ByVal destravar As Boolean)
        btInutilizar.Enabled = destravar
        btSalvar.Enabled = destravar
        btImprimir.Enabled = destravar
        grpColaborador.Enabled = destravar
        grpLancto.Enabled = destravar
    End Sub

    ''' <summary>
    ''' Both lists are cleared before querying, so a movement without rows shows empty lists. One
    ''' recordset is reused for both queries and closed after each.
    ''' </summary>
    Private Sub LocalizarDetMovtoVeiculo(ByVal id As Double)

        Dim STR_SQL As String
        Dim rst As New ADODB.Recordset
        STR_SQL = "select * from " & bd_veiculos & ".movto_veiculo_det where id_movto_veiculo=" & id

        ' Monta a listagem
        lvColaboradores.Items.Clear()

        If Consultar(STR_SQL, rst, True, True) Then
            If rst.RecordCount > 0 Then
                While Not rst.EOF
                    lvColaboradores.Items.Add(Format(rst.Fields("id_colaborador").Value, "00000"))
                    ' The name becomes a subitem of the row just added, which is the last item in
                    ' the list.
                    lvColaboradores.Items(lvColaboradores.Items.Count - 1).SubItems.Add(rst.Fields("nome_colaborador").Value.ToString)

                    rst.MoveNext()
                End While

            End If

            rst.Close()
        End If

        ' Monta a relação das ordens de serviço
        lvOS.Items.Clear()

        STR_SQL = "select * from " & bd_veiculos & ".movto_veiculo_os where id_movto_veiculo=" & id

        If Consultar(STR_SQL, rst, True, True) Then
            If rst.RecordCount > 0 Then
                While Not rst.EOF
                    ' Each order row holds the protocol, the sub-protocol, the description and the
                    ' movto_veiculo_os row id, in that order. A DBNull sub-protocol or description
                    ' becomes "".
                    Dim li As ListViewItem = lvOS.Items.Add(rst.Fields("protocolo").Value)
                    li.SubItems.Add(rst.Fields("sub_protocolo").Value & "")
                    li.SubItems.Add(rst.Fields("descricao").Value & "")
                    li.SubItems.Add(rst.Fields("id").Value)
                    rst.MoveNext()
                End While
            End If
            rst.Close()
        End If

    End Sub

#End Region

End Class
