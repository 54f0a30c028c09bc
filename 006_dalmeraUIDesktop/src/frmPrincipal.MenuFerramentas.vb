' Menu click handlers of the main form, each of which opens a report, tool or billing screen, plus
' the client side of the manual update check. Most handlers build a fresh form and show it
' modelessly inside a Try whose Catch shows one fixed error box. Those that call Show(Me) make
' this form the owner; the rest open as independent top-level windows. Two billing entries check
' the "iniciou.faturamento" setting, in opposite directions. The update check runs in two steps:
' the menu handler fills shared fields, clears the status and starts TimerCheckUpdate, and the
' timer's Tick polls strAtualizacaoDisponivel until a result letter appears.
Imports MetroFramework
Imports fatf.com.bm
Imports AutoUpdate
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Most handlers below follow this pattern. Each click creates a new instance, so clicking the
    ''' same item twice opens two separate windows rather than bringing the first one forward.
    ''' </summary>
    Private Sub mnuRelatorio_Outros_Pee_Click(sender As Object, e As EventArgs) Handles mnuRelatorio_Outros_Pee.Click
        Try
            ' Show() with no owner makes the report an independent window: it is not kept above
            ' the main form and is not minimized with it.
            Dim t As New frmRelPee
            t.Show()
        Catch ex As Exception
            ' Any exception from the form's constructor or from Show ends up here. The text is
            ' fixed and ex is not read, so the user sees the same message whatever failed.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuRelatorio_Outros_Reclamacoes_ReclamacaoGeral_Click(sender As Object, e As EventArgs) Handles mnuRelatorio_Outros_Reclamacoes_ReclamacaoGeral.Click
        Try
            Dim t As New frmRelReclamacao
            t.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuRelatorio_Outros_Gtf_Click(sender As Object, e As EventArgs) Handles mnuRelatorio_Outros_Gtf.Click
        Try
            Dim t As New frmRelGtf
            t.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuRelatorio_Outros_LactoCvTxDv_Click(sender As Object, e As EventArgs) Handles mnuRelatorio_Outros_LactoCvTxDv.Click
        Try
            ' Same open-and-show pattern. Only the form type changes between these report
            ' handlers.
            Dim t As New frmRelLactoCvTxDv
            t.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuRelatorio_Outros_PEE_Periodo_Click(sender As Object, e As EventArgs) Handles mnuRelatorio_Outros_PEE_Periodo.Click
        Try
            Dim t As New frmRelPeePeriodo
            t.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuRelatorio_Outros_BonusItaipu_Click(sender As Object, e As EventArgs) Handles mnuRelatorio_Outros_BonusItaipu.Click
        Try
            Dim t As New frmRelItaipuRepasse
            t.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuRelatorio_Outros_MediaConsumos_Click(sender As Object, e As EventArgs) Handles mnuRelatorio_Outros_MediaConsumos.Click
        Try
            Dim t As New frmRelMediaConsumo
            t.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuRelatorio_Outros_Inadimplencia_Click(sender As Object, e As EventArgs) Handles mnuRelatorio_Outros_Inadimplencia.Click
        Try
            Dim t As New frmRelInadimplencia
            t.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuRelatorio_Outros_Consumidores_Click(sender As Object, e As EventArgs) Handles mnuRelatorio_Outros_Consumidores.Click
        Try
            Dim t As New frmRelQuantidadesConsumidores
            t.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuFerramentas_Utilitarios_EditorConfiguracoes_Click(sender As Object, e As EventArgs) Handles mnuFerramentas_Utilitarios_EditorConfiguracoes.Click
        Try
            ' The configuration editor is shown without an owner, like the reports above, so it
            ' can stay open independently of the main window's state.
            Dim t As New frmConfig
            t.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuFerramentas_Controle_Usuarios_Click(sender As Object, e As EventArgs) Handles mnuFerramentas_Controle_Usuarios.Click
        Try
            Dim t As New frmCadastroUsuarios
            t.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuFerramentas_Controle_Permissoes_Click(sender As Object, e As EventArgs) Handles mnuFerramentas_Controle_Permissoes.Click
        Try
            ' The permissions screen is the only one here that receives an argument: this form's
            ' MenuPrincipal is handed to its constructor.
            Dim t As New frmCadastroPermissaoMenu(MenuPrincipal)
            ' Show(Me) makes the main form the owner. The child stays above it, is minimized with
            ' it, and is closed when the main form closes.
            t.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuFerramentas_BancoDados_Configurar_Click(sender As Object, e As EventArgs) Handles mnuFerramentas_BancoDados_Configurar.Click
        Try
            ' The database screens use Show(Me), so they stay tied to the main window.
            Dim t As New frmMySqlConfig
            t.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuFerramentas_BancoDados_Backup_Click(sender As Object, e As EventArgs) Handles mnuFerramentas_BancoDados_Backup.Click
        Try
            Dim t As New frmMySqlBackUp
            t.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuFerramentas_BancoDados_RestaurarBackup_Click(sender As Object, e As EventArgs) Handles mnuFerramentas_BancoDados_RestaurarBackup.Click
        Try
            Dim t As New frmMySqlRestore
            t.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuFerramentas_BancoDados_ExecutaComandos_Click(sender As Object, e As EventArgs) Handles mnuFerramentas_BancoDados_ExecutaComandos.Click
        Try
            ' The command-execution screen is opened with Show() and no owner, unlike the other
            ' database screens next to it.
            Dim t As New frmMySqlExecuteCommand
            t.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuFerramentas_FazerBackupBancoDados_Click(sender As Object, e As EventArgs) Handles mnuFerramentas_FazerBackupBancoDados.Click
        Try
            Dim t As New frmMySqlBackupBD
            t.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuFerramentas_Faturamento_ImportaMelreLia_Click(sender As Object, e As EventArgs) Handles mnuFerramentas_Faturamento_ImportaMelreLia.Click
        Try
            ' The result of GetConfig is used directly as the If condition, so it must convert to
            ' Boolean. A True value means billing has started, and the import is then refused.
            If GetConfig("iniciou.faturamento", Nothing, Nothing, "") Then
                MessageBox.Show("O faturamento já foi iniciado, está função só pode ser executada após o encerramento do mês de faturamento atual.")
            Else
                ' The import runs on the UI thread inside this handler. The menu stays
                ' unresponsive until Importar_Dados_Link_Center returns, and any exception it
                ' throws reaches the generic Catch below.
                Dim objImportadorMelreLia As New clsImportadorMelreLia
                objImportadorMelreLia.Importar_Dados_Link_Center()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuFerramentas_Faturamento_GerencialMelreLia_Click(sender As Object, e As EventArgs) Handles mnuFerramentas_Faturamento_GerencialMelreLia.Click
        Try
            ' Opens the management screen as an owned window, so it is closed when the main form
            ' closes.
            Dim t As New frmGerenciador_Link_Center_v2
            t.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuFerramentas_Faturamento_IsentaMultaJuroCM_Click(sender As Object, e As EventArgs) Handles mnuFerramentas_Faturamento_IsentaMultaJuroCM.Click
        Try
            Dim t As New frmIsento
            t.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuFerramentas_Faturamento_ConveniosDiversosTaxas_Click(sender As Object, e As EventArgs) Handles mnuFerramentas_Faturamento_ConveniosDiversosTaxas.Click
        Try
            Dim t As New frmConvenios
            t.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuFerramentas_Faturamento_MetaDesconto_Click(sender As Object, e As EventArgs) Handles mnuFerramentas_Faturamento_MetaDesconto.Click
        Try
            Dim t As New frmMetaDesconto
            t.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuFerramentas_ExportaContabilidade_Click(sender As Object, e As EventArgs) Handles mnuFerramentas_ExportaContabilidade.Click
        Try
            Dim t As New frmExportaContabilidade
            t.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuFerramentas_Servicos_Click(sender As Object, e As EventArgs) Handles mnuFerramentas_Servicos.Click
        Try
            Dim t As New FrmServicos
            t.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuManutencao_GerarUpdate_Click(sender As Object, e As EventArgs) Handles mnuManutencao_GerarUpdate.Click
        Try
            ' Passes two file names separated by a semicolon as one string, plus an empty second
            ' argument. Any exception in building the files is reported only through the generic
            ' message.
            MontaUpdateDat("update.dat;version.dat", "")
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuManutencao_VerificaAtualizacao_Click(sender As Object, e As EventArgs) Handles mnuManutencao_VerificaAtualizacao.Click
        Try
            ' The entry assembly's name is stored in lower case so the value does not depend on
            ' how the executable is capitalised.
            strAssemblyName = System.Reflection.Assembly.GetEntryAssembly.GetName.Name.ToLower
            strNomeSistema = vstrNomeSistema
            intIdEmpresa = gintEmpresa_Codigo
            intIdUsuario = vUsuario.ID
            ' The status is cleared before the timer starts. This way a result left over from an
            ' earlier check ("S", "N" or "E") cannot be acted on at the first Tick.
            strAtualizacaoDisponivel = ""
            ' The timer polls the shared status. The check itself does not report back to this
            ' handler, which returns as soon as the check has been started.
            TimerCheckUpdate.Enabled = True
            ' False marks this as a check the user asked for. The Tick handler then also reports
            ' "already up to date" and error results, which it stays silent about when the flag is
            ' True.
            bolVerificacaoInicial = False
            ' The repository path is read from configuration on every manual check, so a change to
            ' "autoUpdate.caminhoRepositorio" takes effect without restarting.
            strRemotePath = GetConfig("autoUpdate.caminhoRepositorio", "", Nothing, "")
            ' All the shared fields above are assigned before this call, since it is the last
            ' step. The "N" argument and the Sistema type are passed as they stand.
            AutoUpdate.modUpdate.IniciaVerificacao("N", AutoUpdate.modPrincipal.TipoUpdate.Sistema)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Close goes through the form's normal closing sequence. Owned windows opened with Show(Me)
    ''' are closed along with it.
    ''' </summary>
    Private Sub mnuSair_Click(sender As Object, e As EventArgs) Handles mnuSair.Click
        Try
            Close()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuLeiturasFaturamento_GrupoA_ImportarLeituras_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuLeiturasFaturamento_GrupoA_ImportarLeituras.Click
        Try
            Dim t As New FrmImportaLeiturasGrupoA
            ' The Group A reading import is opened as an owned window.
            t.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuFerramentas_Faturamento_VoltarFaturaArrecadacao_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFerramentas_Faturamento_VoltarFaturaArrecadacao.Click
        Try
            Dim t As New frmDesFaturamento
            t.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike its neighbours, this handler has no Try. An exception from the constructor or from
    ''' Show propagates out of the click event instead of showing the generic message.
    ''' </summary>
    Private Sub mnuFerramentas_Faturamento_VoltarFaturaArrecadacao_A_IP_Click(sender As Object, e As EventArgs) Handles mnuFerramentas_Faturamento_VoltarFaturaArrecadacao_A_IP.Click
        Dim t As New frmDesFaturamento_A_IP
        t.Show(Me)
    End Sub

    Private Sub mnuLeiturasFaturamento_GrupoB_RefaturamentoCanceladas_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuLeiturasFaturamento_GrupoB_RefaturamentoCanceladas.Click
        ' This is the reverse of the import check above: refaturamento is allowed only while
        ' billing is in progress, that is, when the setting converts to True.
        If Not GetConfig("iniciou.faturamento", Nothing, Nothing, "") Then
            MessageBox.Show("O faturamento ainda não foi iniciado!")
            Exit Sub
        End If
        Dim frmTelaRefaturamento As New frmVerifContaGBNovo
        ' The mode "R" is set before Show, so the form already has its parameter when it first
        ' loads. This handler also has no Try, so a failure propagates.
        frmTelaRefaturamento.SetaParamentros("R")
        ' Shown without an owner, so this screen is not closed when the main form closes.
        frmTelaRefaturamento.Show()
    End Sub

    Private Sub mnuRelatorio_Fechamento_TotalFaturamentoMesVw_Click(sender As Object, e As EventArgs) Handles mnuRelatorio_Fechamento_TotalFaturamentoMesVw.Click
        Try
            ' Same owned-window pattern as the other report screens.
            Dim t As New frmRelEFechamentoVw

            t.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub mnuRelatorio_Outros_EnvioEmail_Click(sender As Object, e As EventArgs) Handles mnuRelatorio_Outros_EnvioEmail.Click
        Try
            ' The e-mail sending screen is opened as an owned window.
            Dim t As New frmEmailEnvio
            t.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Runs on each timer interval while a check is pending. An empty or unknown status matches no
    ''' Case, so the timer keeps firing until the check writes "S", "N" or "E".
    ''' </summary>
    Private Sub TimerCheckUpdate_Tick(sender As Object, e As EventArgs) Handles TimerCheckUpdate.Tick
        Select Case strAtualizacaoDisponivel
            Case "S"
                ' The timer is disabled first in each branch so that the dialogs below are not
                ' shown again on the next Tick while the user is still reading the message.
                TimerCheckUpdate.Enabled = False
                ' LCase makes the login comparison case-insensitive, so "Admin" and "SUPORTE"
                ' match too. Or evaluates both comparisons, which has no side effects here.
                If LCase(vUsuario.LOGIN) = "admin" Or LCase(vUsuario.LOGIN) = "suporte" Then
                    ' Only these two logins may decline. If they answer No, nothing else is done
                    ' apart from stopping the update thread below.
                    If MsgBox("Existem atualizações disponíveis!" & vbNewLine & vbNewLine & "Deseja atualizar agora?", vbQuestion + vbYesNo, "Atualização Automática") = MsgBoxResult.Yes Then
                        Dim frm As New frmAtualizacaoAutomatica
                        frm.Show(Me)
                        frm.ExecutarAtualizacao()
                    End If
                Else
                    ' Every other user is only informed. Once OK is pressed the update starts with
                    ' no option to refuse.
                    MsgBox("Existem atualizações disponíveis!" & vbNewLine & vbNewLine &
                               "Clique no botão OK para iniciar o processo de atualização. Assim que o processo for concluído, o sistema reiniciará automaticamente.",
                                MsgBoxStyle.Information, "Atualização Automática")
                    ' The form is shown before ExecutarAtualizacao is called, so the user can see
                    ' the progress window while the update runs.
                    Dim f As New frmAtualizacaoAutomatica
                    f.Show(Me)
                    f.ExecutarAtualizacao()
                End If
                ' Abort is wrapped in a Try with an empty Catch. Any exception it raises, for
                ' example when the thread has already finished, is ignored, and the Tick handler
                ' carries on.
                Try
                    threadAutoUpdate.Abort()
                Catch ex As Exception
                End Try
            ' "N" means no update was found. The message appears only for a check started from the
            ' menu.
            Case "N"
                TimerCheckUpdate.Enabled = False
                If Not bolVerificacaoInicial Then
                    MsgBox("O sistema já está atualizado!", vbInformation)
                End If
            ' "E" means the check failed. As with "N", startup checks stay silent and only a
            ' menu-started check shows anything.
            Case "E"
                TimerCheckUpdate.Enabled = False
                If Not bolVerificacaoInicial Then
                    ' When strMensagemErro is empty only the generic sentence is shown. Otherwise
                    ' the detail is added after a blank line. For example, "timeout" would appear
                    ' two lines below the sentence.
                    If strMensagemErro = "" Then
                        MsgBox("Ocorreu um erro ao verificar se existem atualizações disponíveis!", vbExclamation, "Atualização Automática")
                    Else
                        MsgBox("Ocorreu um erro ao verificar se existem atualizações disponíveis!" & vbNewLine & vbNewLine &
                               strMensagemErro, vbExclamation, "Atualização Automática")
                    End If
                End If
        End Select
    End Sub

    Private Sub mnuRelatorio_UC_Sem_Fatura_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRelatorio_UC_Sem_Fatura.Click
        Try
            ' Opens the report of units without a bill as an owned window, using the same Try
            ' pattern as the rest of the file.
            Dim t As New frmRelUCSemFatura
            t.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
