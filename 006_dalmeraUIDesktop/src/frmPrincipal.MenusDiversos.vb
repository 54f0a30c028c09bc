' Menu and key handlers of the main window, most of which create a report, registration or file
' screen and show it, usually with this window as owner. The owner matters because the FormClosing
' handler closes owned screens together with the window. Two flows read the configuration store
' first: the "iniciou.faturamento" flag blocks the data import while billing is under way, and it
' also gates the final-invoice check for users other than admin. The reminder handler queries
' overdue unpaid invoices, opens frmReaviso in its automatic mode when any exist and logs the run.
' The "processamento.fatura" key holds the login that has invoice processing, and
' LiberaProcessamentoFaturas clears it on window close and in AppExit and ProcessExit, but only
' for that same user.
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handlers in this shape create a new instance on every click, so repeated clicks open
    ''' separate copies of the screen. Any exception thrown while constructing or showing it is
    ''' caught and replaced by a fixed message, without the exception text.
    ''' </summary>
    Private Sub mnuRelatorio_AcimaAbaixoDaMedia_Click(ByVal sender As System.Object, _
                                                    ByVal e As System.EventArgs) Handles mnuRelatorio_AcimaAbaixoDaMedia.Click
        Try
            Dim frm_Principal As New frmRelConsumoMedia
            ' Passing Me makes this window the owner, which puts the screen in OwnedForms for the
            ' loop in frmPrincipal_FormClosing.
            frm_Principal.Show(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuRelatorio_MicroGeracao_Movimentacao_Click(ByVal sender As System.Object, _
                                                    ByVal e As System.EventArgs) Handles mnuRelatorio_MicroGeracao_Movimentacao.Click
        Try
            Dim frm_Principal As New frmRelMovimentacaoMicrogeracao
            frm_Principal.Show(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuRelatorio_Conferencia_Consumo_Click(ByVal sender As System.Object, _
                                                ByVal e As System.EventArgs) Handles mnuRelatorio_Conferencia_Consumo.Click
        Try
            Dim frm_Principal As New frmRelConferenciaConsumo
            frm_Principal.Show(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuRelatorio_MicrogeradorXVinculados_Click(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) Handles mnuRelatorio_MicrogeradorXVinculados.Click
        Try
            Dim frm_Principal As New frmRelMicrogeracaoXVinculados
            frm_Principal.Show(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuRelatorio_DataDeLeitura_Click(ByVal sender As System.Object, _
                                                ByVal e As System.EventArgs) Handles mnuRelatorio_DataDeLeitura.Click
        Try
            Dim frmRelLeituraMensal As New frmRelLeituraMensal
            frmRelLeituraMensal.Show(Me)

        Catch ex As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DescontosGDToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DescontosGDToolStripMenuItem.Click
        MsgBox("Ferramenta em Desenvolvimento!")
    End Sub

    Private Sub mnuCadastros_Auxiliares_Leiturista_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Auxiliares_Leiturista.Click
        Try
            Dim frm As New frmCadastroLeituristas
            frm.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuRelatorio_Outros_LogLeituristaRota_Click(sender As Object, e As EventArgs) Handles mnuRelatorio_Outros_LogLeituristaRota.Click
        Try
            Dim frm As New frmRelLeituristaRota
            frm.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub IniciarToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles IniciarToolStripMenuItem.Click
        Try
            ' While the flag reads True the import is refused. An exception from the conversion or
            ' from the import falls into the Catch below.
            If CBool(GetConfig("iniciou.faturamento", Nothing, Nothing, "")) Then
                MessageBox.Show("O faturamento já foi iniciado, está função só pode ser executada após o encerramento do mês de faturamento atual.")
            Else
                ' The import only runs when billing has not been started for the month.
                Dim importador As New clsImportadorMelreLia
                importador.Importar_Dados_Link_Center()
            End If
        Catch ex As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub FaturasCanceladasToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FaturasCanceladasToolStripMenuItem.Click
        Try

            Dim frm As New frmRelFaturasCanceladas
            frm.Show(Me)


        Catch ex As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub FaturaFinalToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FaturaFinalToolStripMenuItem.Click
        ' Only the exact login "admin" skips the billing-started check. Both branches then open
        ' the same screen with parameter "F".
        If Not vUsuario.LOGIN = "admin" Then
            If Not GetConfig("iniciou.faturamento", Nothing, Nothing, "") Then
                MessageBox.Show("O faturamento ainda não foi iniciado!")
                Exit Sub
            End If

            With New frmVerifContaGBNovo
                .SetaParamentros("F")
                ' Shown without an owner, so this screen is not in OwnedForms and stays open when
                ' the main window closes.
                .Show()
            End With
        Else
            With New frmVerifContaGBNovo
                .SetaParamentros("F")
                .Show()
            End With
        End If
    End Sub

    Private Sub TestesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TestesToolStripMenuItem.Click
        Dim frmTesteFuncao = New frmTeste_Funcoes
        ' Like the other screens opened with a bare Show() below, this one has no owner and no Try
        ' block, so an exception here is not caught by this handler.
        frmTesteFuncao.Show()
    End Sub

    Private Sub mnuCadastros_Auxiliares_CADRNF_Click(sender As System.Object, e As System.EventArgs) Handles mnuCadastros_Auxiliares_CADRNF.Click
        Dim formCadastroCONTAS_RNF = New frmCadastroContasRNF
        formCadastroCONTAS_RNF.Show()
    End Sub

    Private Sub mnuRelatorio_Outros_Parcelamento_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Outros_Parcelamento.Click
        Dim formRelParcelamento = New frmRelParcelamento
        formRelParcelamento.Show()
    End Sub

    Private Sub mnuMovimentacaoArquivos_ArquivoAneel_Click(sender As System.Object, e As System.EventArgs) Handles mnuMovimentacaoArquivos_ArquivoAneel.Click
        Dim formArquivoAneel = New frmArquivoDevec
        formArquivoAneel.Show()
    End Sub

    Private Sub mnuFerramentas_Faturamento_Fotos_Click_1(sender As System.Object, e As System.EventArgs) Handles mnuFerramentas_Faturamento_Fotos.Click
        Dim formGaleriaFotosAnteriores = New frmGaleriaFotosAnteriores
        formGaleriaFotosAnteriores.Show()
    End Sub

    Private Sub FaturasPagasBancosToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FaturasPagasBancosToolStripMenuItem.Click
        Try
            Dim frm As New frmRelFaturasPagas

            ' ShowDialog blocks this handler and the main window until the report is closed,
            ' unlike the Show(Me) calls elsewhere.
            frm.ShowDialog(Me)

        Catch ex As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SaldoMovimentaçãoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SaldoMovimentaçãoToolStripMenuItem.Click
        Try
            Dim frm As New frmGDCompensacao
            frm.Show(Me)
        Catch ex As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmPrincipal_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.Shift AndAlso e.KeyCode = Keys.F12 Then
            ' My.Forms returns the project's default instance, so repeated Shift+F12 presses reuse
            ' one form instead of creating new ones.
            My.Forms.frmGerarDadosSiase.Show()
        End If
    End Sub

    Private Sub mnuMovimentacaoArquivos_NF3E_Consultar_Click(sender As System.Object, e As System.EventArgs) Handles mnuMovimentacaoArquivos_NF3E_Consultar.Click
        Try
            Dim frm As New frmConsultaNF3e
            frm.Show(Me)

        Catch ex As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuMovimentacaoArquivos_ExportaRelatorios_Click(sender As System.Object, e As System.EventArgs) Handles mnuMovimentacaoArquivos_ExportaRelatorios.Click
        Try
            Dim frm As New frmExportaRelatorios
            frm.Show(Me)

        Catch ex As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuMovimentacaoArquivos_ExportarDeve_Click(sender As System.Object, e As System.EventArgs) Handles mnuMovimentacaoArquivos_ExportarDevec.Click
        Try
            Dim frm As New frmExportaArquivoDevec
            frm.Show(Me)

        Catch ex As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuMovimentacaoArquivos_NF3E_Substituir_Click(sender As System.Object, e As System.EventArgs) Handles mnuMovimentacaoArquivos_NF3E_Substituir.Click
        Try
            Dim frm As New frmSubstituirNF3e
            frm.Show(Me)

        Catch ex As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Queries invoices eligible for a payment reminder and, when at least one exists, runs
    ''' frmReaviso in automatic mode and logs the run. Users with login "admin" or "dev" skip all of
    ''' this, and only the cursor is reset.
    ''' </summary>
    Private Sub GerarReavisoAutomáticoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GerarReavisoAutomáticoToolStripMenuItem.Click
        Dim sSql As String = ""
        Dim dt As DataTable

        Dim objEntidade As New entidadeAtualizaBancoDados
        Dim objRepositorio As New repositorioAtualizaBancoDados

        Try
            ' The wait cursor is reset on the normal path and in the Catch, so a failure does not
            ' leave it busy.
            Cursor.Current = Cursors.WaitCursor

            If Not vUsuario.LOGIN = "admin" And Not vUsuario.LOGIN = "dev" Then
                sSql = sSql & " SELECT `nf`.`numnf`, `nf`.`mesano`, CONCAT(`nf`.`zona`, '  ', `nf`.`livro`, '  ', `nf`.`conta`) AS `identificador`, `nf`.`cons_id`, `nf`.`unid_id` "
                sSql = sSql & " FROM `nf` "
                sSql = sSql & " LEFT JOIN `concorte`       ON `concorte`.`numnf`    = `nf`.`numnf`   AND `concorte`.`mesano`        = `nf`.`mesano`"
                sSql = sSql & " LEFT JOIN `uc_faturamento` ON `uc_faturamento`.`id` = `nf`.`unid_id` AND `uc_faturamento`.`cons_id` = `nf`.`cons_id` "
                ' The due date must be at least two days in the past. For example, if NOW() is the
                ' 12th at 15:00, the cutoff is the 10th at 15:00, and an invoice due on the 10th
                ' qualifies.
                sSql = sSql & " WHERE `nf`.`datavenc` <= DATE_SUB(NOW(), INTERVAL 2 DAY)  "
                sSql = sSql & "   AND `nf`.`flgst` = '' "
                ' An invoice counts as unpaid when its payment date is the zero date, 1900-01-01
                ' or NULL.
                sSql = sSql & "   AND (`nf`.`datapag` = '0000-00-00' OR `nf`.`datapag` = '1900-01-01' OR `nf`.`datapag` IS NULL)"
                ' This test turns the LEFT JOIN into a required match, so an invoice with no
                ' uc_faturamento row for the same unit and consumer is dropped.
                sSql = sSql & "   AND `uc_faturamento`.`id` IS NOT NULL "
                ' COALESCE maps a NULL situation to 'I', so units with no situation are excluded
                ' just like 'D' and 'I'.
                sSql = sSql & "   AND COALESCE(`uc_faturamento`.`situacao`, 'I') NOT IN ('D', 'I');"

                objEntidade.QUERY_NAME = sSql
                dt = objRepositorio.Consultar(objEntidade)

                ' Only the row count is used. The rows themselves are not passed to frmReaviso.
                If dt.Rows.Count > 0 Then
                    'Gera Automaticamente o Reaviso
                    With New frmReaviso
                        ' The flag is set before Show so it is already in place when the form is
                        ' first displayed. The form is then closed right after Show returns, so it
                        ' does not stay open.
                        .sExecutaAutomatico = True

                        .Show(Me)

                        .Close()
                    End With

                    ' The log row records the time, the fixed origin "MENU SISTEMA" and the
                    ' current user's ID. It is written only when the reminder form was run.
                    objEntidade.QUERY_NAME = "INSERT INTO `log_execucao_automatica_reaviso` (`data_execucao`, `descricao`, `id_usuario`) VALUES (NOW(), 'MENU SISTEMA', '" & vUsuario.ID & "');"
                    objRepositorio.Execute(objEntidade)
                End If
            End If

            Cursor.Current = Cursors.Default
        Catch ex As Exception
            ' The message uses Err.Description, which holds the text of the caught exception.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Closing" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub mnuCadastros_Auxiliares_CadContasContabilizacao_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Auxiliares_CadContasContabilizacao.Click
        Dim frm = New frmCadastroContasContabilizacao
        frm.Show()
    End Sub

    Private Sub frmPrincipal_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' The processing lock is released before the owned screens are closed.
        LiberaProcessamentoFaturas()
        ' The screens shown with Show(Me) close with the menu, as .NET closes owned forms (Mono leaves them open).
        For Each frm As Form In OwnedForms
            ' OwnedForms returns an array, so closing forms inside the loop does not disturb the
            ' iteration. Hidden owned forms are skipped.
            If frm.Visible Then frm.Close()
        Next
    End Sub

    Private Sub mnuMovimentacaoConsultarFaturaPendente_Click(sender As Object, e As EventArgs) Handles mnuMovimentacaoConsultarFaturaPendente.Click
        Try
            Dim frm As New frmConsultaNF3ePendente
            frm.Show(Me)

        Catch ex As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuMovimentacaoArquivos_Bancos_ConsultaBoleto_Click(sender As Object, e As EventArgs) Handles mnuMovimentacaoArquivos_Bancos_ConsultaBoleto.Click
        Try
            Dim frm As New frmConsultaBoletoHibridoBancos
            frm.Show(Me)

        Catch ex As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuLeiturasFaturamento_GrupoB_Click(sender As Object, e As EventArgs) Handles mnuLeiturasFaturamento_GrupoB.Click

    End Sub

    Private Sub mnuFerramentas_Email_Click(sender As Object, e As EventArgs) Handles mnuFerramentas_Email.Click
        Try
            Dim frm As New frmConfiguracaoEmail
            frm.Show(Me)

        Catch ex As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ConsultaMédiaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnuRelatorios_Faturas_ConsultaMedia.Click
        Try
            Dim frm As New frmPesquisaConsumoMedia
            frm.Show(Me)

        Catch ex As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it only runs if attached with AddHandler. It releases the same
    ''' lock as the FormClosing handler.
    ''' </summary>
    Private Sub AppExit(sender As Object, e As EventArgs)
        LiberaProcessamentoFaturas()
    End Sub

    Private Sub ProcessExit(sender As Object, e As EventArgs)
        LiberaProcessamentoFaturas()
    End Sub

    ''' <summary>
    ''' Clears the "processamento.fatura" entry only when it names the current user, so a lock held
    ''' by someone else is kept. Calling it again after a release finds the value empty and does
    ''' nothing, which makes the repeated calls from closing and exit harmless.
    ''' </summary>
    Private Sub LiberaProcessamentoFaturas()
        Try
            ' Logins "admin" and "dev" never release the entry.
            If Not vUsuario.LOGIN = "admin" And Not vUsuario.LOGIN = "dev" Then
                Dim usuario As Object = GetConfig("processamento.fatura", Nothing, Nothing, "")

                If usuario <> "" Then
                    ' The stored login is trimmed and upper-cased before the comparison, and
                    ' vUsuario.LOGIN is upper-cased as well.
                    If usuario.Trim.ToUpper = vUsuario.LOGIN.ToUpper Then
                        ' Writes an empty string back under the same key, which frees processing
                        ' for other users.
                        SetConfig("processamento.fatura", "String", "", "", "Processamento de Faturas", 1)
                    End If
                End If
            End If
        Catch
        End Try
    End Sub
End Class
