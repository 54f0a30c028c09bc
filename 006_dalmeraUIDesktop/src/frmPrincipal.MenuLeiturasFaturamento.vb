Imports dalmera.Domain.Global
Imports dalmera.Domain.Enum

Imports VB = Microsoft.VisualBasic
Imports System.Net.Mail

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

#Region "Menu Novo Cadastros"

    Private Sub mnuNewCadastros_Comercial_Bandeiras_TipoBandeira_Click(sender As Object, e As EventArgs) Handles mnuNewCadastros_Comercial_Bandeiras_TipoBandeira.Click
        Try
            ' The grid opens modeless with this window as owner. It stays above the main window
            ' and is minimized and closed along with it. The same holds for every other screen
            ' opened with Show(Me).
            Dim oForm As New frmGridCadastros(EModoFormulario.Consultar)
            oForm.Show(Me)
        Catch ex As Exception
            ' MENS_M015 supplies a user text and a technical text. ex.Message is appended on its
            ' own line after them.
            mensagemForm = EMensagemForm.MENS_M015
            Dim retorno = mensagemForm.ObterMensagens
            mensagem = retorno.Item1
            mensagemTecnica = retorno.Item2
            MessageBox.Show($"{mensagem}{Environment.NewLine}{mensagemTecnica}{Environment.NewLine}{ex.Message}", "Aviso",
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuNewCadastros_Comercial_Bandeiras_Bandeiras_Click(sender As Object, e As EventArgs) Handles mnuNewCadastros_Comercial_Bandeiras_Bandeiras.Click
        Try
            ' This is the same grid as the tariff-flag types entry, opened in ConsultaBandeiras
            ' mode instead of Consultar.
            Dim oForm As New frmGridCadastros(EModoFormulario.ConsultaBandeiras)
            oForm.Show(Me)
        Catch ex As Exception
            mensagemForm = EMensagemForm.MENS_M015
            Dim retorno = mensagemForm.ObterMensagens
            mensagem = retorno.Item1
            mensagemTecnica = retorno.Item2
            MessageBox.Show($"{mensagem}{Environment.NewLine}{mensagemTecnica}{Environment.NewLine}{ex.Message}", "Aviso",
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Menu Leituras / Faturamento"

    ''' <summary>
    ''' Menu faturamento Grupo A. Faturamento do banco de dados precisa estar com faturamento aberto. Abrir um frmFaturamentoGRupoA.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuLeiturasFaturamento_GrupoA_Calculo_Click(sender As Object, e As EventArgs) Handles mnuLeiturasFaturamento_GrupoA_Calculo.Click

        'Abrindo o PC para testes!
        If Environment.MachineName = "DEVPC.example" Then

            ' On the machine named DEVPC.example this screen opens directly. Neither the
            ' open-billing check nor ValidaBandeira runs, and vValidacaoBandeira keeps whatever
            ' value an earlier call left in it.
            Dim frm As New frmFaturamentoGrupoA

            frm.Show(Me)

        Else

            'Verificação 1: Se há faturamento aberto!
            If Not GetConfig("iniciou.faturamento") Then
                ' This check sits outside the Try below, so an exception raised by GetConfig here
                ' does not reach this handler's error box. When "iniciou.faturamento" is not set,
                ' the handler stops here before any form is created.
                MessageBox.Show("O faturamento ainda não foi iniciado!")
                Exit Sub
            End If


            'Criando a classe Sistema, que garantirá o funcionamento do projeto!
            Try

                ' vValidacaoBandeira is assigned before the form is constructed in both branches.
                ' Code that reads it while frmFaturamentoGrupoA is being built or loaded therefore
                ' sees the result of this check.
                If Not ValidaBandeira() Then

                    vValidacaoBandeira = False

                    Dim frm As New frmFaturamentoGrupoA

                    ' When the flag check fails, the form is created but not shown here. It is
                    ' passed together with this window to frmLoginAdministrador, and only that
                    ' screen is displayed. frmLoginAdministrador is reached through its default
                    ' instance, so the same login form is used again until it is disposed.
                    frmLoginAdministrador.SetParametros(frm, Me)
                    ' The notice is modal, so the login screen appears only after the user
                    ' dismisses it.
                    MessageBox.Show("Foi feito uma verificação e constatado que o valor de Bandeira encontra-se divergente. Caso queira entrar nesta tela, precisará de um usuário e senha administrador! ", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    frmLoginAdministrador.Show()

                Else

                    vValidacaoBandeira = True

                    Dim frm As New frmFaturamentoGrupoA

                    frm.Show(Me)

                End If

            Catch Ex As Exception
                ' The exception detail is dropped and only the fixed text reaches the user. A
                ' failure in ValidaBandeira or in building the form shows the same message.
                MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

                Exit Sub
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Caderno de Leitura Manual, para ser levado a campo e coletado as leituras! Note que o faturamento já precisa estar aberto antes do caderno ser usado.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuLeiturasFaturamento_GrupoB_CadernoLeitura_Click(sender As Object, e As EventArgs) Handles mnuLeiturasFaturamento_GrupoB_CadernoLeitura.Click

        ' Unlike the Grupo A entry, the billing check here runs inside the Try, so a GetConfig
        ' failure ends in the error box. When billing has not started, no form is created.
        Try

            'Teste: Verificar se o faturamento já foi iniciado! 
            If Not GetConfig("iniciou.faturamento") Then
                MessageBox.Show("O faturamento ainda não foi iniciado!")
                Exit Sub
            End If

            'Iniciando a tentiva de geração dos dados, criando os diferentes objetos da coleção.
            Dim frm As New frmLeituraManual

            frm.Show(Me)

        Catch Ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Subrotina que irá montar o arquivo de texto de acordo com as exigências das coletoras Motorola (Coletoras Palm).
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuLeiturasFaturamento_GrupoB_EnviarReceberDadosPalm_Click(sender As Object, e As EventArgs) Handles mnuLeiturasFaturamento_GrupoB_EnviarReceberDadosPalm.Click

        ' This entry opens frmPalm without checking that billing has started, unlike the reading
        ' book and app route entries.
        Try

            'Definindo as operações do formulário, e iniciando a chamada do método de geração dos arquivos.
            Dim frm As New frmPalm

            frm.Show(Me)

        Catch Ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Formulário que irá enviar/configurar a rota para o aplicativo de mobile para leitura!
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuLeiturasFaturamento_GrupoB_EnviarRotaParaLeituraDoAPP_Click(sender As Object, e As EventArgs) Handles mnuLeiturasFaturamento_GrupoB_EnviarRotaParaLeituraDoAPP.Click

        Try

            ' Billing must have started before either route screen can be chosen. The
            ' instant-billing setting is read only after this check passes.
            If Not GetConfig("iniciou.faturamento") Then
                MessageBox.Show("O faturamento ainda não foi iniciado!")
                Exit Sub
            End If

            ' Instant billing or the development machine selects frmEnviarRotasAPP, and every
            ' other case opens frmEnviarRotaParaLeituraAPP. Because this is Or rather than OrElse,
            ' GetConfig is called even on the development machine.
            If GetConfig("faturamento.instantaneo.ativo", False) Or Environment.MachineName = "DEVPC.example" Then

                Dim frmEnviarRotas = New frmEnviarRotasAPP

                frmEnviarRotas.Show(Me)

            Else

                Dim frm As New frmEnviarRotaParaLeituraAPP

                frm.Show(Me)

            End If

        Catch Ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Exit Sub
        End Try

    End Sub


    ''' <summary>
    ''' Formulário que contém a análise de erros que podem ocorrer no faturamento. Vale para toda a base nesse sistema novo.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuLeiturasFaturamento_GrupoB_AnalizeProcessamentoFaturas_Click(sender As Object, e As EventArgs) Handles mnuLeiturasFaturamento_GrupoB_AnalizeProcessamentoFaturas.Click

        Try

            'Teste: Verificar se o faturamento já foi iniciado!
            If Not GetConfig("iniciou.faturamento") Then
                MessageBox.Show("O faturamento ainda não foi iniciado!")
                Exit Sub
            End If

            'Testando se há o problema com a bandeira em todo processamento!
            If Not ValidaBandeira() Then

                ' This follows the same rule as the Grupo A entry. The flag result is recorded
                ' first, and a failed check sends the screen through administrator login instead
                ' of opening it.
                vValidacaoBandeira = False

                Dim frm As New frmVerifContaGBNovo
                ' SetaParamentros("N") is applied in both branches before the form is handed over
                ' or shown. The form gets the same parameter whether it is opened directly or
                ' after login.
                frm.SetaParamentros("N")

                ' Here the notice comes before SetParametros, while the Grupo A entry calls
                ' SetParametros first. In both entries the login screen is shown only after the
                ' notice is dismissed.
                MessageBox.Show("Foi feito uma verificação e constatado que o valor de Bandeira encontra-se divergente. Caso queira entrar nesta tela, precisará de um usuário e senha administrador! ", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)

                frmLoginAdministrador.SetParametros(frm, Me)

                frmLoginAdministrador.Show()

            Else

                vValidacaoBandeira = True

                Dim frm As New frmVerifContaGBNovo
                frm.SetaParamentros("N")

                frm.Show(Me)

            End If

        Catch Ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Menu HTML posteriormente. Formulário para poder se solicitar as faturas avulsas.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuLeiturasFaturamento_GrupoB_FaturaAvulsa_Click(sender As Object, e As EventArgs) Handles mnuLeiturasFaturamento_GrupoB_FaturaAvulsa.Click

        Try

            'Teste: Verificar se o faturamento já foi iniciado! 
            If Not GetConfig("iniciou.faturamento") Then
                MessageBox.Show("O faturamento ainda não foi iniciado!")
                Exit Sub
            End If


            'Iniciando a tentiva de geração dos dados, criando os diferentes objetos da coleção.
            Dim frm As New frmFaturaAvulsa

            frm.Show(Me)

        Catch Ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Exit Sub
        End Try


    End Sub

    ''' <summary>
    ''' Menu de autoleitura para quando for encontrado casas desabitadas!
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuLeiturasFaturamento_GrupoB_AutoLeitura_Click(sender As Object, e As EventArgs) Handles mnuLeiturasFaturamento_GrupoB_AutoLeitura.Click

        Try

            ' Self-reading opens without an open-billing check.
            Dim frm As New frmAutoLeitura

            frm.Show(Me)

        Catch Ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Exit Sub
        End Try


    End Sub

    ''' <summary>
    ''' Menu que irá para a geração de relatórios de ocorrências. Isso é, todas as leituras impedidas.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuLeiturasFaturamento_GrupoB_RelatorioOcorrencias_Click(sender As Object, e As EventArgs) Handles mnuLeiturasFaturamento_GrupoB_RelatorioOcorrencias.Click


        Try

            Dim frm As New frmRelOcorrencias

            frm.Show(Me)

        Catch Ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Exit Sub
        End Try


    End Sub

    ''' <summary>
    ''' Formulário que tem o fim de analisar todos os tipos de leitura. Mais aprimorado! Lembrando que o relatório irá levar em consideração a primeira leitura de qualquer 
    ''' fatura! Residual o usuário sabe que não há registros de leitura.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuLeiturasFaturamento_GrupoB_AnaliseLeituraMedia_Click(sender As Object, e As EventArgs) Handles mnuLeiturasFaturamento_GrupoB_AnaliseLeituraMedia.Click

        Try

            Dim frm As New frmAnaliseLeituraMedia

            frm.Show(Me)

        Catch Ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Exit Sub
        End Try


    End Sub

    ''' <summary>
    ''' Utilizar quando: o órgão solicitar relatórios de como for o faturamento, por algum agrupamento. Separado por agrupamento, quantidade de produto "2" ou "C", etc...
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuLeiturasFaturamento_GrupoB_FatPorAgrup_Click(sender As Object, e As EventArgs) Handles mnuLeiturasFaturamento_GrupoB_FatPorAgrup.Click

        Try

            Dim frm As New frmRelFaturasPorAgrupamento

            frm.Show(Me)

        Catch Ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Exit Sub
        End Try


    End Sub


    ''' <summary>
    ''' Emitir fatura para quando o usuário devolver uma determinada fatura. Ou seja, havendo uma divergência de valores, mesmo parcelada, será emitida uma fatura de complemento!
    ''' Verificá-la. Geralmente, utilizado no meio do mês, somente após a devolução bancária, caso o usuário faça o pagamento em uma agência incapaz de identificar com pagamento manual!
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuLeiturasFaturamento_DeclaracaoQuitacao_Click(sender As Object, e As EventArgs) Handles mnuLeiturasFaturamento_DeclaracaoQuitacao.Click

        Try

            Dim frm As New frmDeclaracaoQuitacao

            frm.Show(Me)

        Catch Ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Exit Sub
        End Try


    End Sub

    ''' <summary>
    ''' Formulário que emitirá uma fatura complementar ao cliente. Isso é, o usuário ao dar pagamento, dataria e valor do pagamento menor e verificado! Mesmo se tratando de 
    ''' documentos diferentes, então, uma fatura complementar deve ser dada!
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuLeiturasFaturamento_CalculoFaturaComplementar_Click(sender As Object, e As EventArgs) Handles mnuLeiturasFaturamento_CalculoFaturaComplementar.Click

        Try

            Dim frm As New frmCalculoFaturaComplementar

            frm.Show(Me)

        Catch Ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Exit Sub
        End Try


    End Sub

    ''' <summary>
    ''' Formulário que se alterado será utilizado por várias partes do sistema! Oda DAOMySql quanto ao programa gerencial.
    ''' Esquema novo de boleto, manipulando de faturas e por cliente e fatura. O faturamento aberto precisa estar em aberto e faturado para poder se imprimir
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuLeiturasFaturamento_ImpressaoFaturas_Click(sender As Object, e As EventArgs) Handles mnuLeiturasFaturamento_ImpressaoFaturas.Click

        Try

            Dim frm As New frmImpressaoFaturas_v2

            frm.Show(Me)

        Catch Ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Exit Sub
        End Try


    End Sub

    ''' <summary>
    ''' Recálculo do nível de tensão!
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuLeiturasFaturamento_CalculoNivelTensao_Click(sender As Object, e As EventArgs) Handles mnuLeiturasFaturamento_CalculoNivelTensao.Click

        Try

            Dim frm As New frmCalcNivelTensao

            frm.Show(Me)

        Catch Ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Exit Sub
        End Try


    End Sub

    ''' <summary>
    ''' Sub rotina que irá cancelar Notas Fiscais Exportadas!
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuLeiturasFaturamento_CancelamentoFaturas_Click(sender As Object, e As EventArgs) Handles mnuLeiturasFaturamento_CancelamentoFaturas.Click

        Try

            Dim frm As New frmCancelaNF

            frm.Show(Me)

        Catch Ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Irá finalizar a rota, após se verificar o processamento de faturas. Outrora, Finalizar Mês. Os métodos de finalização serão distitos!
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuLeiturasFaturamento_Finalizar_Rota_Click(sender As Object, e As EventArgs) Handles mnuLeiturasFaturamento_Finalizar_Rota.Click

        Try

            Dim frm As New frmFinalizarRota

            frm.Show(Me)

        Catch Ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Finalizar o mês realmente. Marcará todos os códigos da combinação com a situação "O"! Vejam que os desligamentos por motivo finalizações de unidades só podem ser realizados
    ''' pós este procedimento
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuLeiturasFaturamento_Finalizar_Mes_Click(sender As Object, e As EventArgs) Handles mnuLeiturasFaturamento_Finalizar_Mes.Click

        Try

            Dim frm As New frmFinalizarMes

            frm.Show(Me)

        Catch Ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' The reminder screen opens modeless with no precondition, and errors get the same fixed
    ''' message as the other entries.
    ''' </summary>
    Private Sub ReavisoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReavisoToolStripMenuItem.Click

        Try
            Dim frm As New frmReaviso
            frm.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Formulário responsável por enviar as faturas dos clientes de faturamento, por e-mail.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuLeiturasFaturamento_FaturaEmail_Click(sender As Object, e As EventArgs) Handles mnuLeiturasFaturamento_FaturaEmail.Click

        Try

            Dim frm As New frmEnvioFaturaEmail_v2

            frm.Show(Me)

        Catch Ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Reorganizar as rotas e o último ciclo de faturamento!
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuLeiturasFaturamento_ReorganizarRotas_Click(sender As Object, e As EventArgs) Handles mnuLeiturasFaturamento_ReorganizarRotas.Click

        Try

            Dim frm As New frmReorganizarRotas

            frm.Show(Me)

        Catch Ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Exit Sub
        End Try

    End Sub


#End Region

#Region "Menu Movimentação Arquivos"

    ''' <summary>
    ''' mnuMovimentacaoArquivos_Bancos_Boleto_Click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuMovimentacaoArquivos_Bancos_Boleto_Click(sender As Object, e As EventArgs) Handles mnuMovimentacaoArquivos_Bancos_Boleto.Click

        Try

            Dim frm As New FrmEnviarBcos
            ' FrmEnviarBcos serves three menu entries, and sRemessaBoleto is what tells them
            ' apart: "B" here, "R" for remessa, "BPP" for boletos paid by Pix. It must be set
            ' before Show, since the form's Load runs when it is shown.
            frm.sRemessaBoleto = "B"
            frm.Show(Me)

        Catch Ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Exit Sub
        End Try


    End Sub

    ''' <summary>
    ''' mnuMovimentacaoArquivos_Bancos_Remessa_Click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuMovimentacaoArquivos_Bancos_Remessa_Click(sender As Object, e As EventArgs) Handles mnuMovimentacaoArquivos_Bancos_Remessa.Click

        Try

            Dim frm As New FrmEnviarBcos
            ' This is the same form as the boleto entry, selected by "R".
            frm.sRemessaBoleto = "R"
            frm.Show(Me)

        Catch Ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Exit Sub
        End Try


    End Sub

    ''' <summary>
    ''' mnuMovimentacaoArquivos_Bancos_Boleto_Pagos_Pix_Click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuMovimentacaoArquivos_Bancos_Boleto_Pagos_Pix_Click(sender As Object, e As EventArgs) Handles mnuMovimentacaoArquivos_Bancos_Boleto_Pagos_Pix.Click

        Try

            Dim frm As New FrmEnviarBcos
            ' This is the same form again, selected by "BPP".
            frm.sRemessaBoleto = "BPP"
            frm.Show(Me)

        Catch Ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' mnuMovimentacaoArquivos_CriacaoPixECodigoBarras_Click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuMovimentacaoArquivos_CriacaoPixECodigoBarras_Click(sender As Object, e As EventArgs) Handles mnuMovimentacaoArquivos_CriacaoPixECodigoBarras.Click

        Try

            Dim frm As New FrmEnviarBcosPix
            frm.Show(Me)

        Catch Ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Exit Sub
        End Try


    End Sub

    ''' <summary>
    ''' Retorno do banco etc. Já existente. Acesso via ctrl+R, utilizando tecla de atalho.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuMovimentacaoArquivos_RetornoBanco_Click(sender As Object, e As EventArgs) Handles mnuMovimentacaoArquivos_RetornoBanco.Click

        Try

            Dim frm As New frmRetornoBancos

            frm.Show(Me)

        Catch Ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Exit Sub
        End Try

    End Sub

    Private Sub mnuMovimentacaoArquivos_Bancos_Liberar_Fatura_Mobile_Click(sender As Object, e As EventArgs) Handles mnuMovimentacaoArquivos_Bancos_Liberar_Fatura_Mobile.Click

        Try
            ' This screen opens without an open-billing check or flag validation.
            Dim frm As New frmLiberarFaturaMobileProcessamento
            frm.Show(Me)
        Catch Ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Exit Sub
        End Try


    End Sub

    ''' <summary>
    ''' Método responsável por montar um arquivo de baixa de pix utilizando retorno de boletos dos bancos. fatobbd Parâmetro "pixinformado". Utilizar 
    ''' método de banco de dados, criado com rotina CancelarPixMobilePagaporBoleto.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuMovimentacaoArquivos_Bancos_Baixar_Pix_Fatura_Mobile_Click(sender As Object, e As EventArgs) Handles mnuMovimentacaoArquivos_Bancos_Baixar_Pix_Fatura_Mobile.Click

        Try

            Dim FormProgress As New ReportaProgresso()

            ' Unlike the other entries, this one runs modally with ShowDialog and no owner, so the
            ' main window is blocked until the progress form closes.
            ' CancelarPixFaturasMobilePagasBoleto is passed as the routine the progress form runs.
            Dim frm As New FrmBarraProgressoGenerica(AddressOf CancelarPixFaturasMobilePagasBoleto)
            ' pMensagem and Label2 receive the same text before the dialog opens. Changing one
            ' without the other makes them disagree.
            frm.pMensagem = "Processando baixas de QRCode de faturas mobile pagas por boleto ..."
            frm.Label2.Text = "Processando baixas de QRCode de faturas mobile pagas por boleto ..."
            frm.ShowDialog()
            frm.Dispose()

        Catch Ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Exit Sub
        End Try


    End Sub

    ''' <summary>
    ''' Enviar para a gráfica!
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuMovimentacaoArquivos_Grafica_Click(sender As Object, e As EventArgs) Handles mnuMovimentacaoArquivos_Grafica.Click

        Try

            Dim frm As New frmEnvioGrafica

            frm.Show(Me)

        Catch Ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Exit Sub
        End Try

    End Sub

#End Region

End Class
