Imports dalmera.BLL.Repositorio

Partial Public Class frmTeste_Funcoes
    Inherits System.Windows.Forms.Form

    ''' <summary>Brings the social-tariff beneficiaries from the MelreLia database, the step the month's import runs.</summary>
    Private Sub btnTarifaSocial_Click(sender As Object, e As EventArgs) Handles btnTarifaSocial.Click
        Try
            Dim importador As New clsImportadorMelreLia
            importador.Insert_Update("tarifa social")
            MessageBox.Show("Tarifa Social importada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btnTarifaSocial_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The due dates of the unit (zona, livro and conta, 3 + 2 + 6 digits) for the presentation
    ''' date: normal, public bodies, and the unit's own from its due day, based on the public one
    ''' for classes 6 and 7 as the billing does.
    ''' </summary>
    Private Sub btnCalcularVencimento_Click(sender As Object, e As EventArgs) Handles btnCalcularVencimento.Click
        Try
            Dim zlc As String = txtIdentificacaoConsumidor.Text.Trim()
            Dim dt As DataTable = repositorioBase.ConsultarTabela("SELECT `id`, `diavenc`, `clas` FROM `uc_faturamento` WHERE `zona` = @zona AND `livro` = @livro AND `conta` = @conta",
                                                                 New With {.zona = Mid(zlc, 1, 3), .livro = Mid(zlc, 4, 2), .conta = Mid(zlc, 6)})
            If dt.Rows.Count = 0 Then
                MessageBox.Show("Unidade Consumidora não localizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim mBll As New classAPIAnalizeProcessamentoFaturas()
            Dim unidade As DataRow = dt.Rows(0)
            dtpDataVencimentoNormal.Value = mBll.BuscaDtVcto(dtpDataApresentacao.Value, 0)
            dtpDataVencimentoPP.Value = mBll.BuscaDtVcto(dtpDataApresentacao.Value, 6)
            Dim strClasse As String = Convert.ToString(unidade("clas"))
            Dim blnPoderPublico As Boolean = strClasse.StartsWith("6") OrElse strClasse.StartsWith("7")
            dtpVencimentoReal.Value = mBll.CalculaVencimento_Novo(If(IsDBNull(unidade("diavenc")), 0, unidade("diavenc")),
                                                                If(blnPoderPublico, dtpDataVencimentoPP.Value, dtpDataVencimentoNormal.Value), unidade("id"))
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btnCalcularVencimento_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
