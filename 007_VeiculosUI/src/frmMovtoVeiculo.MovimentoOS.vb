' Handles the buttons, keys and list of the vehicle movement form, apart from saving the movement.
' Time buttons stamp the current 24-hour time into masked boxes, which Salvar later joins with the
' date pickers. The OS region keeps the edit boxes in step with the selected row of lvOS, deletes
' selected rows from movto_veiculo_os, and looks up a service order by its sequence number. lvOS
' columns 1 and 3 are also read by Salvar to pick which os rows get the site times.
Imports Modulos
Imports Modulos.classPrincipal

Partial Public Class frmMovtoVeiculo
    Inherits System.Windows.Forms.Form

#Region "Movimento"

    Private Sub btHoraSaida_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btHoraSaida.Click
        ' "HH:mm" gives 24-hour text such as 14:05, which Salvar joins with txtData's date to
        ' build hora_saida.
        txtHoraSaida.Text = Format(Now, "HH:mm")

    End Sub

    Private Sub btHoraChegada_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btHoraChegada.Click
        txtHoraChegada.Text = Format(Now, "HH:mm")
    End Sub

    Private Sub btImprimir_Click(sender As Object, e As EventArgs) Handles btImprimir.Click
        ' A movement with no numeric main code has not been saved yet, so the click does nothing.
        If Not IsNumeric(txtCodigoPrincipal.Text) Then Exit Sub
        Relatorio.UI.modImpressao.ImprimirMovimentoVeiculos(Me, 0, CInt(txtCodigoPrincipal.Text), Nothing, Nothing, "", "")
    End Sub

    Private Sub txtIndicativo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIndicativo.GotFocus
        ' Selecting the whole text lets a newly typed indicativo replace the old one instead of
        ' being appended to it.
        txtIndicativo.SelectAll()

    End Sub

    Private Sub txtIndicativo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIndicativo.KeyDown
        ' The lookup runs only on Enter and only when something was typed.
        If e.KeyCode = Keys.Enter And txtIndicativo.Text.Length > 0 Then
            LocalizarVeiculo(txtIndicativo.Text)
        End If
    End Sub

#End Region

#Region "OS"

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        SalvarOS()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Each selected row gets its own DELETE, keyed by column 0. A row leaves the list, with
        ' its own success message, only when Executar returns True, so rows whose delete failed
        ' stay visible.
        If MsgBox("Deseja excluir o registro selecionado?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Exclusão") = MsgBoxResult.Yes Then
            For Each Item As ListViewItem In lvOS.SelectedItems
                Dim strSQLOS As String
                strSQLOS = "delete from " & strBD_Veiculos & ".movto_veiculo_os where id=" & Item.SubItems(0).Text
                If classMySQL.Executar(strSQLOS, True, True, 0) Then
                    'LVOS
                    Item.Remove()
                    MsgBox("Registro excluído com sucesso.", MsgBoxStyle.Information, "Excluído")
                End If
            Next
            ' The edit boxes are cleared whatever the delete results were, because the rows they
            ' showed may be gone.
            txtProtocoloOS.Clear()
            txtSubProtocoloOS.Clear()
            txtCodigoMovto_OS.Clear()
            txtDescricaoOS.Clear()
        End If

    End Sub

    Private Sub lvOS_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvOS.SelectedIndexChanged
        ' The boxes are filled only for exactly one selected row; none or several selected rows
        ' clear them.
        If lvOS.SelectedItems.Count = 1 Then
            ' Column layout is 0 link row id, 1 protocol, 2 description, 3 sub-protocol.
            txtProtocoloOS.Text = lvOS.SelectedItems(0).SubItems(1).Text
            txtSubProtocoloOS.Text = lvOS.SelectedItems(0).SubItems(3).Text
            txtCodigoMovto_OS.Text = lvOS.SelectedItems(0).SubItems(0).Text
            txtDescricaoOS.Text = lvOS.SelectedItems(0).SubItems(2).Text
            ' The sequence number is read from the os table by the protocol and sub-protocol pair
            ' just copied into the boxes.
            txtSequenciaOS.Text = GetValorCampoTabela("sequencia_os", "os", " id = " & txtProtocoloOS.Text & " AND id_sub = " & txtSubProtocoloOS.Text, "", True, "")
        Else
            txtProtocoloOS.Clear()
            txtSubProtocoloOS.Clear()
            txtCodigoMovto_OS.Clear()
            txtDescricaoOS.Clear()
        End If
    End Sub

    Private Sub btPesqColaborador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesqColaborador.Click
        PesquisarColaborador(Me, "LocalizarColaborador", "")
    End Sub

    Private Sub btHoraInicioMunk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btHoraInicioMunck.Click
        txtMunckInicio.Text = Format(Now, "HH:mm")
    End Sub

    Private Sub btHoraFimMunk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btHoraFimMunck.Click
        txtMunckFim.Text = Format(Now, "HH:mm")
    End Sub

    Private Sub btHoraSaidaLocal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btHoraSaidaLocal.Click
        txtHoraSaidaLocal.Text = Format(Now, "HH:mm")
    End Sub

    Private Sub btHoraChegadaLocal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btHoraChegadaLocal.Click
        txtHoraChegadaLocal.Text = Format(Now, "HH:mm")
    End Sub

    Private Sub txtSequenciaOS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSequenciaOS.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key stops Enter from also reaching the control after the lookup.
            e.SuppressKeyPress = True
            If IsNumeric(txtSequenciaOS.Text) Then
                ' Three separate lookups by sequencia_os fill protocol, sub-protocol and name.
                ' Non-numeric input leaves every box unchanged.
                txtProtocoloOS.Text = GetValorCampoTabela("id", "os", " sequencia_os = " & txtSequenciaOS.Text, "", True, "")
                txtSubProtocoloOS.Text = GetValorCampoTabela("id_sub", "os", " sequencia_os = " & txtSequenciaOS.Text, "", True, "")
                txtDescricaoOS.Text = GetValorCampoTabela("nome", "os", " sequencia_os = " & txtSequenciaOS.Text, "", True, "")
            End If
        End If
    End Sub


#End Region


End Class
