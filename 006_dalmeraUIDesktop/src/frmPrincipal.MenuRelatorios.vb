' Each handler answers a click on one entry of the main form's reports menu by creating a new
' instance of the matching report or query form and displaying it. A few shared forms are first
' pointed at a particular report, through a string property or an enum property that is set before
' the form is shown. The handlers differ in how the window appears: modal or modeless, and with
' the main form as owner or with no owner. No state is kept between clicks, so every click builds
' a fresh form. Every handler wraps its work in a Try block that turns any failure into a message
' box.
Imports dalmera.Facade
Imports dalmera.Domain
Imports dalmera.ENTIDADE
Imports dalmera.UI.Desktop.frmConsultaCliente
Imports dalmera.UI.Desktop.frmConsultaParcelamento
Imports dalmera.UI.Desktop.frmConsultaRefaturamento
Imports dalmera.UI.Desktop.frmLancamentosEnergia

Partial Public Class frmPrincipal

    ''' <summary>
    ''' The Handles clause binds this method to the menu item's Click event, which requires that
    ''' item to be a WithEvents field of this partial class; sender and e are not read.
    ''' </summary>
    Private Sub mnuRelatorio_Fechamento_ReceitaBandeiras_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Fechamento_ReceitaBandeiras.Click

        ' The Try covers both construction and display, so an exception thrown by the form's
        ' constructor or by the Show call ends up in the Catch instead of propagating out of the
        ' click handler.
        Try

            Dim _frmRelReceitaBandeirasArwe2510 As New frmRelReceitaBandeira

            ' Show(Me) makes the main form the owner, so the report stays in front of it and is
            ' minimized and closed along with it, while the main form stays usable.
            _frmRelReceitaBandeirasArwe2510.Show(Me)

        Catch ex As Exception

            ' The caught exception is neither inspected nor kept; the user sees only this fixed
            ' message, and the handler then returns.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same modeless, owned pattern as the handler above, with frmRelIcmsPisCofins_v2
    ''' as the form created.
    ''' </summary>
    Private Sub mnuRelatorio_Fechamento_IcmsSpeedFiscal_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Fechamento_IcmsSpeedFiscal.Click
        Try
            Dim _frmRelIcmsPisCofins As New frmRelIcmsPisCofins_v2

            ' Show returns at once, so a second click opens a second, independent instance rather
            ' than bringing the first one forward.
            _frmRelIcmsPisCofins.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmRelRendaNaoFaturadaNovo modelessly, owned by the main form, and passes it no
    ''' parameters.
    ''' </summary>
    Private Sub mnuRelatorio_Fechamento_RendaNaoFaturada_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Fechamento_RendaNaoFaturada.Click
        Try
            Dim _frmRelRenda As New frmRelRendaNaoFaturadaNovo

            _frmRelRenda.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Creates frmRelRetencoes with no settings, so anything the report needs has to be entered on
    ''' that form.
    ''' </summary>
    Private Sub mnuRelatorio_Fechamento_RetencoesPeriodo_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Fechamento_RetencoesPeriodo.Click

        Try
            Dim _frmRelRetencoes As New frmRelRetencoes

            _frmRelRetencoes.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The menu item is bound to frmRelSampNovo, although the local variable is named
    ''' _frmRelSamp945; only the type after New decides which form opens.
    ''' </summary>
    Private Sub mnuRelatorio_Fechamento_Samp945_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Fechamento_Samp945.Click

        Try
            Dim _frmRelSamp945 As New frmRelSampNovo

            _frmRelSamp945.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The _1 suffix is just part of the method name; the link to the menu item comes from the
    ''' Handles clause alone, so renaming the method does not unhook it.
    ''' </summary>
    Private Sub mnuRelatorio_Fechamento_TotalConsumidoresBaixaRendaMes_Click_1(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Fechamento_TotalConsumidoresBaixaRendaMes.Click


        Try
            Dim _frmFechBaixaRenda As New FrmRelConsumBaixaRenda

            _frmFechBaixaRenda.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Opens frmEmissaoBaixaRenda modelessly with the main form as owner.
    ''' </summary>
    Private Sub mnuRelatorio_Fechamento_EmissaoPlanilhaBaixaRenda_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Fechamento_EmissaoPlanilhaBaixaRenda.Click

        Try
            Dim _frmFechEmissaoPlanilha As New frmEmissaoBaixaRenda

            _frmFechEmissaoPlanilha.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Reuses the variable name from the previous handler, but each is a separate local, and this
    ''' one holds frmEmissaoBaixaRendaVI.
    ''' </summary>
    Private Sub mnuRelatorio_Fechamento_EmissaoPlanilhaAnexoVI_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Fechamento_EmissaoPlanilhaAnexoVI.Click

        Try
            Dim _frmFechEmissaoPlanilha As New frmEmissaoBaixaRendaVI

            _frmFechEmissaoPlanilha.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Differs from the other closing-report handlers in showing its form without an owner.
    ''' </summary>
    Private Sub mnuRelatorio_Fechamento_TotalFaturamentoMes911_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Fechamento_TotalFaturamentoMes911.Click

        Try
            Dim frmFechamento As New frmFechamentoFaturamento911

            ' With no owner, this window is not kept above the main form and is not minimized with
            ' it; it behaves like an independent top-level window.
            frmFechamento.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' FrmRecebimentos is shared with the open-items handler further down, which tells it apart
    ''' from this one only by the value put into sRelatorio.
    ''' </summary>
    Private Sub mnuRelatorio_Arrecadacao_Recebimentos_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Arrecadacao_Recebimentos.Click

        Try
            Dim _frmRecebimentos As FrmRecebimentos = New FrmRecebimentos
            ' sRelatorio is a plain string, so this exact text, "Recebimento", is what the form
            ' receives; it is set before ShowDialog so that it is already in place when the form
            ' loads.
            _frmRecebimentos.sRelatorio = "Recebimento"
            ' ShowDialog(Me) is modal: the main form is disabled and this handler does not return
            ' until the report window closes.
            _frmRecebimentos.ShowDialog(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens FrmRelRecebDiaBanco modally over the main form, with no properties set.
    ''' </summary>
    Private Sub mnuRelatorio_Arrecadacao_RecebimentosDiaBanco_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Arrecadacao_RecebimentosDiaBanco.Click

        Try
            Dim _frmRelBancoDia As FrmRelRecebDiaBanco = New FrmRelRecebDiaBanco
            _frmRelBancoDia.ShowDialog(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens FrmRelRecebDiario modally over the main form, with no properties set.
    ''' </summary>
    Private Sub mnuRelatorio_Arrecadacao_RecebimentosDia_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Arrecadacao_RecebimentosDia.Click
        Try
            Dim _frmRelDia As FrmRelRecebDiario = New FrmRelRecebDiario
            _frmRelDia.ShowDialog(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens FrmRelRecebDiaBancoClasse modally over the main form, with no properties set.
    ''' </summary>
    Private Sub mnuRelatorio_Arrecadacao_RecebimentosDiaBancoClasse_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Arrecadacao_RecebimentosDiaBancoClasse.Click
        Try
            Dim _frmRelBancoDiaClasse As FrmRelRecebDiaBancoClasse = New FrmRelRecebDiaBancoClasse
            _frmRelBancoDiaClasse.ShowDialog(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Modal like the other collection reports; blank lines aside, it only creates
    ''' frmRelDuplicidadePagto and shows it.
    ''' </summary>
    Private Sub mnuRelatorio_Arrecadacao_DuplicidadePagamento_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Arrecadacao_DuplicidadePagamento.Click
        Try

            Dim _frmrelDuplicidadePagto As New frmRelDuplicidadePagto
            _frmrelDuplicidadePagto.ShowDialog(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' frmRecebimentos98Abertos96 serves three menu entries, and the tipoRelatorio enum picks the
    ''' report; here that value is Recebimentos.
    ''' </summary>
    Private Sub mnuRelatorio_Arrecadacao_Recebimentos98_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Arrecadacao_Recebimentos98.Click
        Try
            Dim _frmRecebimentos As frmRecebimentos98Abertos96 = New frmRecebimentos98Abertos96
            ' The mode is assigned before Show, so it is already in place when the form's Load
            ' runs during Show; assigning it afterwards would leave Load seeing the previous
            ' value.
            _frmRecebimentos.relatorio = frmRecebimentos98Abertos96.tipoRelatorio.Recebimentos
            _frmRecebimentos.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same shared form as the Recebimentos98 handler, but with the Aberto mode.
    ''' </summary>
    Private Sub mnuRelatorio_EmAbertos_ConsumidoresAbertoMes_Novo_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_EmAbertos_ConsumidoresAbertoMes_Novo.Click
        Try
            Dim _frmRecebimentos As frmRecebimentos98Abertos96 = New frmRecebimentos98Abertos96
            _frmRecebimentos.relatorio = frmRecebimentos98Abertos96.tipoRelatorio.Aberto
            ' Modeless and owned, like the other entries that use frmRecebimentos98Abertos96, so
            ' several modes can be open side by side.
            _frmRecebimentos.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This method has no Handles clause, so it runs only if it is attached with AddHandler or
    ''' called directly; a click alone does not reach it.
    ''' </summary>
    Private Sub mnuRelatorio_EmAbertos_ConsumidoresAbertoMes_Click(sender As System.Object, e As System.EventArgs)
        Try
            Dim _frmRecebimentos As FrmRecebimentos = New FrmRecebimentos
            ' "Em Aberto" is the second string mode of FrmRecebimentos, next to "Recebimento"; the
            ' spelling is passed through exactly as written.
            _frmRecebimentos.sRelatorio = "Em Aberto"
            _frmRecebimentos.ShowDialog(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Declaring frmVenc first and constructing it on a later line works the same as As New; the
    ''' form is created only when this handler runs.
    ''' </summary>
    Private Sub mnuRelatorio_EmAbertos_TotalVencidosVencer_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_EmAbertos_TotalVencidosVencer.Click
        Try
            Dim _frmVencidosAvencer As frmVenc

            _frmVencidosAvencer = New frmVenc()

            ' Modal with the main form as owner, so the menu is blocked until frmVenc closes.
            _frmVencidosAvencer.ShowDialog(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmRelAbertos modally, with the main form as owner.
    ''' </summary>
    Private Sub mnuRelatorio_EmAbertos_ConsumidoresAbertoPeriodo_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_EmAbertos_ConsumidoresAbertoPeriodo.Click
        Try
            Dim _frmRelAbertos As frmRelAbertos = New frmRelAbertos

            _frmRelAbertos.ShowDialog(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmRelConsumVencto modally, with the main form as owner.
    ''' </summary>
    Private Sub mnuRelatorio_EmAbertos_ConsumidoresVencimento_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_EmAbertos_ConsumidoresVencimento.Click
        Try
            Dim _frmRelConsumVencto As frmRelConsumVencto = New frmRelConsumVencto
            _frmRelConsumVencto.ShowDialog(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The Call keyword in front of ShowDialog is optional in VB and only discards the returned
    ''' DialogResult.
    ''' </summary>
    Private Sub mnuRelatorio_Terceiros_IluminacaoPublica_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Terceiros_IluminacaoPublica.Click

        Try
            Dim _fromRelIluminacao As New frmRelIluminacao

            Call _fromRelIluminacao.ShowDialog(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same shape as the public-lighting handler: frmRelConvenios is shown modally and its
    ''' DialogResult is ignored.
    ''' </summary>
    Private Sub mnuRelatorio_Terceiros_Convenios_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Terceiros_Convenios.Click

        Try
            Dim _fromRelConvenios As New frmRelConvenios

            Call _fromRelConvenios.ShowDialog(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' frmImpFat takes its mode from the impServ string, and "Serviços Taxados", with its accented
    ''' characters, is passed exactly as written.
    ''' </summary>
    Private Sub mnuRelatorio_Servicos_ServicosTaxados_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Servicos_ServicosTaxados.Click
        Try
            Dim _frmImpFat As frmImpFat = New frmImpFat
            ' Set before ShowDialog, so the value is present during the form's Load and for the
            ' whole modal session.
            _frmImpFat.impServ = "Serviços Taxados"
            _frmImpFat.ShowDialog(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens frmRelDivConvTax modally over the main form, with no parameters.
    ''' </summary>
    Private Sub mnuRelatorio_Servicos_ConveniosDiversos_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Servicos_ConveniosDiversos.Click
        Try
            Dim _frmRelConvDiv As frmRelDivConvTax = New frmRelDivConvTax
            _frmRelConvDiv.ShowDialog(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmConsultaFaturas modelessly with the main form as owner; the handler sets no filter
    ''' or mode on it.
    ''' </summary>
    Private Sub mnuRelatorios_Faturas_Canceladas_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorios_Faturas_Canceladas.Click
        Try
            Dim _frmRelFat As frmConsultaFaturas = New frmConsultaFaturas
            _frmRelFat.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Third user of frmRecebimentos98Abertos96, here set to the PCLD value of tipoRelatorio.
    ''' </summary>
    Private Sub mnuRelatorio_Outros_PCLD_Novo_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Outros_PCLD_Novo.Click
        Try
            Dim _frmRecebimentos As frmRecebimentos98Abertos96 = New frmRecebimentos98Abertos96
            _frmRecebimentos.relatorio = frmRecebimentos98Abertos96.tipoRelatorio.PCLD
            _frmRecebimentos.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' ShowDialog with no argument lets WinForms use the currently active window as owner, which is
    ''' usually, but not always, the main form.
    ''' </summary>
    Private Sub mnuRelatorio_Outros_ReservaPDD_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Outros_ReservaPDD.Click
        Try
            Dim _frmRelPDD As FrmPDD = New FrmPDD
            _frmRelPDD.ShowDialog()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' FrmRelPDD is a different type from FrmPDD in the handler above, even though the local
    ''' variable has the same name.
    ''' </summary>
    Private Sub mnuRelatorio_Outros_Reserva_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Outros_Reserva.Click
        Try
            Dim _frmRelPDD As FrmRelPDD = New FrmRelPDD
            _frmRelPDD.ShowDialog()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmRelNovoPDD modally, again with no explicit owner.
    ''' </summary>
    Private Sub mnuRelatorio_Outros_ReservaSintetico_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Outros_ReservaSintetico.Click

        Try

            Dim _frmNovoPDD As New frmRelNovoPDD
            _frmNovoPDD.ShowDialog()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Opens frmRelMercado modally, with no explicit owner.
    ''' </summary>
    Private Sub mnuRelatorio_Outros_Mercado_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Outros_Mercado.Click
        Try
            Dim _frmMercado As New frmRelMercado
            _frmMercado.ShowDialog()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike most entries in this group, it is modeless and owned by the main form, so it can stay
    ''' open while other menus are used.
    ''' </summary>
    Private Sub mnuRelatorio_Outros_EstatisticaOperacao_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Outros_EstatisticaOperacao.Click
        Try
            Dim frmEstatOp As frmRelEstatisticaOperacao_Novo = New frmRelEstatisticaOperacao_Novo
            frmEstatOp.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuRelatorio_Outros_Diversos_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Outros_Diversos.Click
        Try
            ' The local variable has the same name as its type; within this method the name refers
            ' to the new instance, so ShowDialog runs on that instance rather than on the form's
            ' default instance.
            Dim frmRelDiversos As frmRelDiversos = New frmRelDiversos
            frmRelDiversos.ShowDialog()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub mnuRelatorio_Outros_DesligadosLigadosFase_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Outros_DesligadosLigadosFase.Click
        Try
            ' The variable shadows the type name in the same way as in the previous handler, so
            ' the call goes to the instance just created.
            Dim frmRelDesligados As frmRelDesligados = New frmRelDesligados
            frmRelDesligados.ShowDialog()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Show() without an owner, so each click opens another free-standing frmRelMediaTusd window.
    ''' </summary>
    Private Sub mnuRelatorio_Outros_MediaTusd_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Outros_MediaTusd.Click
        Try
            Dim _frmRelMediaTusd As New frmRelMediaTusd

            _frmRelMediaTusd.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' The menu entry is bound to frmRelTransferenciaTusd, which is shown modeless and without an
    ''' owner, like the one above.
    ''' </summary>
    Private Sub mnuRelatorio_Outros_MediaTusdNovo_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Outros_MediaTusdNovo.Click
        Try
            Dim _frmRelTransferenciaTusd As frmRelTransferenciaTusd = New frmRelTransferenciaTusd
            _frmRelTransferenciaTusd.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Opens frmRelNis modeless and unowned; it survives on its own even if the main form is
    ''' minimized.
    ''' </summary>
    Private Sub mnuRelatorio_Outros_Nis_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Outros_Nis.Click

        Try

            Dim _frmRelNis As New frmRelNis

            _frmRelNis.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Opens frmRelOrdemServico modeless and unowned, with no settings passed in.
    ''' </summary>
    Private Sub mnuRelatorio_Outros_OrdemServico_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Outros_OrdemServico.Click
        Try
            Dim _frmRelOrdemServico As New frmRelOrdemServico

            _frmRelOrdemServico.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub mnuRelatorio_Outros_Medidores_Click(sender As System.Object, e As System.EventArgs) Handles mnuRelatorio_Outros_Medidores.Click
        Try
            ' The variable's type comes from local type inference; with Option Infer on it is
            ' typed as frmRelMedidores, and with it off it is Object and Show binds at run time.
            Dim _frmMedidores = New frmRelMedidores
            _frmMedidores.Show()
        Catch ex As Exception
            ' In VB a Catch block fills the Err object, so Err.Description carries the caught
            ' exception's message here; of all these handlers, only this one shows the error text.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdImprimir_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
