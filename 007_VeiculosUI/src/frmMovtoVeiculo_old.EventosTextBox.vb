' Event handlers for a vehicle movement form. They copy the selected row of the collaborator and
' OS lists into text boxes, clear order fields, and stamp the current time into hour boxes. They
' also print and delete records and open search windows. The OS search window is given the name of
' a callback, LocalizarOS or LocalizarOSMelreLia, and that method loads the protocol and
' description from MySQL. Selecting a row in the OS list, those lookups and the delete button all
' use txtProtocolo, txtSubProtocolo and txtDescricaoOS, so whichever runs last decides what those
' boxes show.
Imports System.Windows.Forms

Partial Public Class frmMovtoVeiculo_old
    Inherits System.Windows.Forms.Form

    'Base de dados da partição central, onde serão importados os dados

    'Base de dados da partição onde estão as tabelas da rotina

#Region "Eventos Grid"

    ''' <summary>
    ''' The boxes are filled only when exactly one row is selected, and are cleared for no selection
    ''' or several. Column 0 goes into both code boxes and column 1 into the name box.
    ''' </summary>
    Private Sub lv_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvColaboradores.SelectedIndexChanged
        If lvColaboradores.SelectedItems.Count = 1 Then

            txtCodigoPrincipalColaborador.Text = lvColaboradores.SelectedItems(0).SubItems(0).Text
            txtCodigoColaborador.Text = lvColaboradores.SelectedItems(0).SubItems(0).Text
            txtNomeColaborador.Text = lvColaboradores.SelectedItems(0).SubItems(1).Text
        Else
            txtCodigoPrincipalColaborador.Clear()
            txtCodigoColaborador.Clear()
            txtNomeColaborador.Clear()
        End If
    End Sub

#End Region

#Region "Eventos TextBox"

    ''' <summary>
    ''' chkODD is hidden as well as unchecked, so after a reset it stays hidden until other code
    ''' shows it again.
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
        txtProtocolo.Clear()
    End Sub

    Private Sub btPesqOS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesqOS.Click
        ' A non-empty "bd.integracao.melrelia" setting switches the search to open link-center
        ' orders; otherwise it uses the billing solserv table.
        If Modulos.classPrincipal.GetConfig("bd.integracao.melrelia", Nothing, bd_veiculos, "") <> "" Then
            Dim frm As New DorvoLia.Frm_Pesquisa_Simples
            frm.pFrm_Owner = Me
            ' The callback is named by a string, so renaming LocalizarOSMelreLia breaks this
            ' search without a compile error.
            frm.pstr_Method_Owner = "LocalizarOSMelreLia"
            frm.pstr_Table_Name = bd_melrelia & ".os"
            ' Only orders with neither a completion date nor a cancellation date are listed,
            ' newest first.
            frm.pstr_Criterion_Optional = "isnull(data_conclusao) and isnull(data_cancelamento)"
            frm.pstr_Order_By = "data desc"
            frm.pstr_Columns_Friends = modPesquisa.p6OS_lc
            frm.pstr_Columns_Names = modPesquisa.p7OS_lc
            frm.pstr_Column_Filters = modPesquisa.p8OS_lc
            frm.pbln_Result_Return = True
            ' Two return columns, matching the two parameters LocalizarOSMelreLia takes.
            frm.pint_Quantity_Of_Return = 2
            frm.Show(Me)
        Else
            'essa sera a base utilizada atualmente, na implementacao para uso interno tecnico
            Dim frm As New DorvoLia.Frm_Pesquisa_Simples
            frm.pFrm_Owner = Me
            frm.pstr_Method_Owner = "LocalizarOS"
            frm.pstr_Table_Name = Modulos.classPrincipal.GetConfig("bd.integracao.faturamento", Nothing, "", "") & ".solserv"
            frm.pstr_Criterion_Optional = ""
            frm.pstr_Order_By = "data_soli desc"
            frm.pstr_Columns_Friends = modPesquisa.p6OS
            frm.pstr_Columns_Names = modPesquisa.p7OS
            frm.pstr_Column_Filters = modPesquisa.p8OS
            frm.pbln_Result_Return = True
            frm.Show(Me)
        End If
    End Sub

    ''' <summary>
    ''' F3 acts like clicking the search button. Enter on a non-empty box only shows a message, so a
    ''' typed protocol is never looked up directly and the search window is the only way to fill it.
    ''' </summary>
    Private Sub txtCodigoOS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProtocolo.KeyDown

        If e.KeyCode = Keys.F3 Then
            btPesqOS.PerformClick()
        ElseIf e.KeyCode = Keys.Enter And _
            txtProtocolo.Text.Length > 0 Then
            MsgBox("Utilize a lupa para pesquisar.", MsgBoxStyle.Information, "Atenção")
            Return
        End If
    End Sub

    ''' <summary>
    ''' The id is the solserv cod of the chosen row. All three boxes are cleared before the query,
    ''' so a failed or empty query leaves them blank rather than showing the previous OS. For
    ''' example, with id 15 the query ends in "where cod=15", and on a hit txtSubProtocolo shows 15
    ''' while txtProtocolo gets the stored protocolo.
    ''' </summary>
    Public Sub LocalizarOS(ByVal id As Double)
        Dim sSql As String = "select protocolo,descr_serv from " & Modulos.classPrincipal.GetConfig("bd.integracao.faturamento", Nothing, "", "") & ".solserv where cod=" & id
        Dim rsProdutos As New ADODB.Recordset

        txtProtocolo.Text = ""
        txtDescricaoOS.Text = ""
        txtSubProtocolo.Text = ""

        If Modulos.classMySQL.Consultar(sSql, rsProdutos, True, True) Then
            If rsProdutos.RecordCount > 0 Then
                txtSubProtocolo.Text = id
                txtProtocolo.Text = rsProdutos.Fields("protocolo").Value
                txtDescricaoOS.Text = rsProdutos.Fields("descr_serv").Value.ToString
            End If
        End If


        ' The protocol box gets focus with its text selected whether or not a row was found.
        txtProtocolo.Select()
        txtProtocolo.SelectAll()
    End Sub

    ''' <summary>
    ''' Unlike LocalizarOS, the protocol box gets the order id itself, and the query only checks
    ''' that the order exists and fetches its nome. For example, with id 42 and id_sub 3, on a hit
    ''' txtProtocolo shows 42, txtSubProtocolo shows 3 and the description is the order's nome.
    ''' </summary>
    Public Sub LocalizarOSMelreLia(ByVal id As Double, ByVal id_sub As Double)
        Dim sSql As String = "select nome from " & bd_melrelia & ".os where id=" & id
        Dim rsProdutos As New ADODB.Recordset

        txtProtocolo.Text = ""
        txtDescricaoOS.Text = ""
        txtSubProtocolo.Text = ""

        If Modulos.classMySQL.Consultar(sSql, rsProdutos, True, True) Then
            If rsProdutos.RecordCount > 0 Then
                txtSubProtocolo.Text = id_sub
                txtProtocolo.Text = id
                txtDescricaoOS.Text = rsProdutos.Fields("nome").Value.ToString
            End If
        End If

        txtProtocolo.Select()
        txtProtocolo.SelectAll()


    End Sub
#End Region


    Private Sub btHoraSaida_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btHoraSaida.Click
        ' Now is formatted in 24-hour time, so 2:05 pm becomes 14:05. The other hour buttons below
        ' use the same format.
        txtHoraSaida.Text = Format(Now, "HH:mm")
    End Sub

    Private Sub btHoraChegada_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btHoraChegada.Click
        txtHoraChegada.Text = Format(Now, "HH:mm")
    End Sub

    Private Sub btImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btImprimir.Click
        ' Nothing is printed until a saved record is loaded.
        If Not IsNumeric(txtCodigoPrincipal.Text) Then Exit Sub
        ' Only the record code comes from the form; every other argument is a fixed value.
        Call Relatorio.UI.modImpressao.ImprimirMovimentoVeiculos(Me, 0, CInt(txtCodigoPrincipal.Text), DateTime.MinValue, DateTime.MinValue, "", "")
    End Sub

    Private Sub txtIndicativo_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIndicativo.GotFocus
        ' The whole plate text is selected on focus, so typing replaces it instead of adding to
        ' it.
        txtIndicativo.SelectAll()
    End Sub

    Private Sub txtIndicativo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIndicativo.KeyDown

        ' Enter on an empty box does nothing. Otherwise the typed text is passed to
        ' LocalizarVeiculo as it stands.
        If e.KeyCode = Keys.Enter And _
           txtIndicativo.Text.Length > 0 Then
            Call LocalizarVeiculo(txtIndicativo.Text)
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Call SalvarOS()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim item As ListViewItem
        If MsgBox("Deseja excluir o registro selecionado?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Exclusão") = MsgBoxResult.Yes Then

            ' Each selected row is deleted on its own. A row stays in the list if its movement code
            ' column is not a whole number or if the delete fails, and every success shows its own
            ' message.
            For Each item In lvOS.SelectedItems
                Dim idMovto As Long
                ' Column 3 holds the movement id, the same column lvOS_SelectedIndexChanged copies
                ' into txtCodigoMovto_OS.
                If Long.TryParse(item.SubItems(3).Text, idMovto) Then
                    Dim sSql As String = "delete from " & bd_veiculos & ".movto_veiculo_os where id=" & idMovto
                    Dim retorno As Integer = 0
                    If Modulos.classMySQL.Executar(sSql, True, True, retorno) Then
                        item.Remove()
                        MsgBox("Registro excluído com sucesso.", MsgBoxStyle.Information, "Excluído")
                    End If
                End If
            Next

            ' The detail boxes are cleared after the loop whether or not any delete succeeded.
            txtProtocolo.Clear()
            txtSubProtocolo.Clear()
            txtCodigoMovto_OS.Clear()
            txtDescricaoOS.Clear()
        End If
    End Sub

    ''' <summary>
    ''' The columns map as follows: 0 is the protocol, 1 the sub-protocol, 2 the description and 3
    ''' the movement code. Unlike the lookup methods, this fills txtCodigoMovto_OS.
    ''' </summary>
    Private Sub lvOS_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvOS.SelectedIndexChanged
        If lvOS.SelectedItems.Count = 1 Then
            txtProtocolo.Text = lvOS.SelectedItems(0).SubItems(0).Text
            txtSubProtocolo.Text = lvOS.SelectedItems(0).SubItems(1).Text
            txtCodigoMovto_OS.Text = lvOS.SelectedItems(0).SubItems(3).Text
            txtDescricaoOS.Text = lvOS.SelectedItems(0).SubItems(2).Text
        Else
            txtProtocolo.Clear()
            txtSubProtocolo.Clear()
            txtCodigoMovto_OS.Clear()
            txtDescricaoOS.Clear()
        End If
    End Sub

    Private Sub btPesqColaborador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesqColaborador.Click
        ' The collaborator search gets the callback name LocalizarColaborador as a string, so
        ' renaming that method breaks the search without a compile error.
        Call modPesquisa.PesquisarColaborador(Me, "LocalizarColaborador", bd_veiculos)
    End Sub

    Private Sub btHoraInicioMunk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btHoraInicioMunck.Click
        ' Fills the crane start time, which btHoraFimMunk_Click pairs with an end time in the same
        ' HH:mm format.
        txtMunckInicio.Text = Format(Now, "HH:mm")
    End Sub

    Private Sub btHoraFimMunk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btHoraFimMunck.Click
        txtMunckFim.Text = Format(Now, "HH:mm")
    End Sub

    Private Sub txtCodigoVeiculo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCodigoVeiculo.TextChanged
    End Sub

End Class
