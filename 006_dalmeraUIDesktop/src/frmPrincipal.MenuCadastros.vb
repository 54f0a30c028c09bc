' Opens the screens reached from the main window's Cadastros menus. Every Click handler here
' builds a new instance of one form class and shows it modeless, with frmPrincipal as its owner.
' The handlers share no state and keep no reference to the window they open, so clicking the same
' item twice opens two independent windows instead of bringing the first one forward. Each handler
' is tied to its menu item by a Handles clause, which requires that item to be a WithEvents member
' of frmPrincipal. An exception thrown while the child form is constructed or shown is caught in
' the handler and reported with one fixed error dialog, so the main window stays usable.
Imports dalmera.UI.BLL
Imports dalmera.UI.ENTIDADE
Imports MetroFramework
Imports MetroFramework.Drawing
Imports dalmera.Util
Imports AutoUpdate
Imports System.Diagnostics.Eventing
Imports MsGraphGMCAPI

Partial Public Class frmPrincipal
    Inherits Form

#Region "Eventos Menu"
    ''' <summary>
    ''' Handles the Feriados item. The steps here (construct, Show with an owner, catch-all dialog)
    ''' are repeated in every handler below, so a change to how these screens open has to be made in
    ''' each handler.
    ''' </summary>
    Private Sub mnuCadastros_Auxiliares_Feriados_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Auxiliares_Feriados.Click
        Try
            ' A new instance is created on each click and is not stored anywhere. Its lifetime
            ' therefore depends only on the user closing it and on its owner closing.
            Dim feriados As New frmCadastroFeriados()
            ' Show(Me) returns at once and makes frmPrincipal the owner, so the child stays above
            ' the main window and is minimized and closed along with it. Exceptions raised later
            ' by the child's own buttons or timers do not come back through this Try.
            feriados.Show(Me)
        Catch ex As Exception
            ' The text is fixed and uses nothing from ex, so the dialog alone does not show
            ' whether the constructor or the showing step failed.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmCadastroOcorrencias. The Handles target must match the menu member's exact
    ''' spelling, Ocorrecias, or the click is never wired.
    ''' </summary>
    Private Sub mnuCadastros_Auxiliares_Ocorrecias_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Auxiliares_Ocorrecias.Click
        Try
            ' If the frmCadastroOcorrencias constructor throws, control jumps to the Catch before
            ' Show runs, so no window appears.
            Dim ocorrencia As New frmCadastroOcorrencias()
            ocorrencia.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmCadastroMensagens as an owned, modeless window. Several of these windows can be
    ''' open together, each with its own state.
    ''' </summary>
    Private Sub mnuCadastros_Auxiliares_MensagensPadroesFaturas_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Auxiliares_MensagensPadroesFaturas.Click
        Try
            Dim mensagens As New frmCadastroMensagens()
            mensagens.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmCadastroTensao. The main form is not disabled while it is open, because Show,
    ''' unlike ShowDialog, does not block input to the owner.
    ''' </summary>
    Private Sub mnuCadastros_Auxiliares_Tensao_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Auxiliares_Tensao.Click
        Try
            Dim tensao As New frmCadastroTensao()
            tensao.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmCadastroRegiao. The local variable goes out of scope when the handler returns, but
    ''' the window stays open because WinForms keeps open forms in Application.OpenForms and in the
    ''' owner's OwnedForms.
    ''' </summary>
    Private Sub mnuCadastros_Auxiliares_Regiao_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Auxiliares_Regiao.Click
        Try
            ' The local named precos holds the frmCadastroRegiao instance. Only the class after
            ' New decides which screen opens.
            Dim precos As New frmCadastroRegiao()
            precos.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmCadastroPrecosMae with the same construct-then-Show order. Swapping the two steps
    ''' is not possible, because Show needs the instance.
    ''' </summary>
    Private Sub mnuCadastros_Auxiliares_PrecosMae_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Auxiliares_PrecosMae.Click
        Try
            Dim precosMae As New frmCadastroPrecosMae()
            precosMae.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens frmCadastroContratos from the ContratoskWh item.
    ''' </summary>
    Private Sub mnuCadastros_Auxiliares_ContratoskWh_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Auxiliares_ContratoskWh.Click
        Try
            Dim contratosKwh As New frmCadastroContratos()
            contratosKwh.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmControleUltrapassagemDevolucao. Its class name lacks the Cadastro prefix the
    ''' neighbouring screens use, but it is opened and guarded in the same way.
    ''' </summary>
    Private Sub mnuCadastros_Auxiliares_ControleUltrapassagemDevolucao_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Auxiliares_ControleUltrapassagemDevolucao.Click
        Try
            Dim controleUltrapassagemDevolucao As New frmControleUltrapassagemDevolucao()
            controleUltrapassagemDevolucao.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmCadastroIluminacaoPublica as a window owned by frmPrincipal. Closing the main
    ''' window also closes this one.
    ''' </summary>
    Private Sub mnuCadastros_Auxiliares_IluminacaoPublica_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Auxiliares_IluminacaoPublica.Click
        Try
            Dim iluminacaoPublica As New frmCadastroIluminacaoPublica()
            iluminacaoPublica.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens frmCadastroNovaTarifas, a separate class from the frmCadastroTarifas opened by the
    ''' next handler. Neither handler checks whether the other screen is open, so both can be used
    ''' at once.
    ''' </summary>
    Private Sub mnuCadastros_Auxiliares_NovaTarifas_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Auxiliares_NovaTarifas.Click
        Try
            Dim novaTarifa As New frmCadastroNovaTarifas()
            novaTarifa.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmCadastroTarifas. Any coordination between it and frmCadastroNovaTarifas has to
    ''' happen inside those forms, since nothing is passed to either constructor.
    ''' </summary>
    Private Sub mnuCadastros_Auxiliares_Tarifas_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Auxiliares_Tarifas.Click
        Try
            Dim tarifa As New frmCadastroTarifas()
            tarifa.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmCadastroTributos. The constructor takes no arguments, so the form must load
    ''' whatever data it needs by itself.
    ''' </summary>
    Private Sub mnuCadastros_Auxiliares_Tributos_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Auxiliares_Tributos.Click
        Try
            Dim tributos As New frmCadastroTributos()
            tributos.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The CorrecaoMonetaria item opens frmCadastroIndiceCM. The menu name and form name differ, so
    ''' finding the screen for a menu entry means reading the New line, not matching names.
    ''' </summary>
    Private Sub mnuCadastros_Auxiliares_CorrecaoMonetaria_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Auxiliares_CorrecaoMonetaria.Click
        Try
            Dim correcaoMonetaria As New frmCadastroIndiceCM()
            correcaoMonetaria.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmCadastroRota with the owner set, so it shares the main window's taskbar presence
    ''' and minimizes with it.
    ''' </summary>
    Private Sub mnuCadastros_Auxiliares_Rota_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Auxiliares_Rota.Click
        Try
            Dim rota As New frmCadastroRota()
            rota.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmCadastroCodigoClasse from the CadastroClasseCodigos item.
    ''' </summary>
    Private Sub mnuCadastros_Auxiliares_CadastroClasseCodigos_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Auxiliares_CadastroClasseCodigos.Click
        Try
            Dim classeCodigo As New frmCadastroCodigoClasse()
            classeCodigo.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' First handler of the IndicadoresContinuidade group. It opens frmCadastroMetasIndicadores
    ''' through the same owned, modeless path.
    ''' </summary>
    Private Sub mnuCadastros_IndicadoresContinuidade_TabelaMetasDICFICDMIC_Click(sender As Object, e As EventArgs) Handles mnuCadastros_IndicadoresContinuidade_TabelaMetasDICFICDMIC.Click
        Try
            Dim continuidade As New frmCadastroMetasIndicadores()
            continuidade.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The ImportarIndicadores item opens frmIndicadorContinuidade. Any import work runs inside
    ''' that form after Show returns, so failures during it are not reported by this Catch.
    ''' </summary>
    Private Sub mnuCadastros_IndicadoresContinuidade_ImportarIndicadores_Click(sender As Object, e As EventArgs) Handles mnuCadastros_IndicadoresContinuidade_ImportarIndicadores.Click
        Try
            Dim importarIndicadores As New frmIndicadorContinuidade()
            importarIndicadores.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' First of the Medicao auxiliary handlers. It opens frmCadastroFabricantes.
    ''' </summary>
    Private Sub mnuCadastros_Medicao_Auxiliar_Fabricantes_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Medicao_Auxiliar_Fabricantes.Click
        Try
            Dim fabricante As New frmCadastroFabricantes()
            fabricante.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens frmCadastroSituacao. A failure shows the same generic dialog as every other item, so
    ''' the dialog does not say which screen failed.
    ''' </summary>
    Private Sub mnuCadastros_Medicao_Auxiliar_Situacao_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Medicao_Auxiliar_Situacao.Click
        Try
            Dim situacao As New frmCadastroSituacao()
            situacao.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmCadastroDisjuntor as an owned window.
    ''' </summary>
    Private Sub mnuCadastros_Medicao_Auxiliar_Disjuntor_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Medicao_Auxiliar_Disjuntor.Click
        Try
            Dim disjuntor As New frmCadastroDisjuntor()
            disjuntor.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens frmCadastroBobinaCorrente. The following handler opens a different class,
    ''' frmCadastroBobinaTensao, from a sibling item.
    ''' </summary>
    Private Sub mnuCadastros_Medicao_Auxiliar_BobinaCorrente_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Medicao_Auxiliar_BobinaCorrente.Click
        Try
            Dim bobinaCorrente As New frmCadastroBobinaCorrente()
            bobinaCorrente.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens frmCadastroBobinaTensao as an owned, modeless window.
    ''' </summary>
    Private Sub mnuCadastros_Medicao_Auxiliar_BobinaTensao_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Medicao_Auxiliar_BobinaTensao.Click
        Try
            Dim bobinaTensao As New frmCadastroBobinaTensao()
            bobinaTensao.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Both the handler and its menu member are named
    ''' nuCadastros_Medicao_Auxiliar_TipoPadraoMedicao. The Handles clause must keep exactly that
    ''' name for the click to reach frmCadastroTipoPadraoMedicao.
    ''' </summary>
    Private Sub nuCadastros_Medicao_Auxiliar_TipoPadraoMedicao_Click(sender As Object, e As EventArgs) Handles nuCadastros_Medicao_Auxiliar_TipoPadraoMedicao.Click
        Try
            Dim tipoPadraoMedicao As New frmCadastroTipoPadraoMedicao()
            tipoPadraoMedicao.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmCadastroTipoGrandezaMedicao. No arguments are passed, so the screen cannot tell
    ''' which menu or context opened it.
    ''' </summary>
    Private Sub mnuCadastros_Medicao_Auxiliar_TipoGrandezaMedicao_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Medicao_Auxiliar_TipoGrandezaMedicao.Click
        Try
            Dim tipoGrandezaMedicao As New frmCadastroTipoGrandezaMedicao()
            tipoGrandezaMedicao.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmCadastroTipoFases as an owned window.
    ''' </summary>
    Private Sub mnuCadastros_Medicao_Auxiliar_TipoFases_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Medicao_Auxiliar_TipoFases.Click
        Try
            Dim tipoFases As New frmCadastroTipoFases()
            tipoFases.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Last of the Medicao auxiliary handlers. It opens frmCadastroTipoMedidor.
    ''' </summary>
    Private Sub mnuCadastros_Medicao_Auxiliar_TipoMedidor_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Medicao_Auxiliar_TipoMedidor.Click
        Try
            Dim tipoMedidor As New frmCadastroTipoMedidor()
            tipoMedidor.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The Medidor item opens frmCadastroMedidores, not one of the auxiliary type screens above.
    ''' </summary>
    Private Sub mnuCadastros_Medicao_Medidor_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Medicao_Medidor.Click
        Try
            Dim medidor As New frmCadastroMedidores()
            medidor.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmCadastroRamal from the Ramal_Ramal item.
    ''' </summary>
    Private Sub mnuCadastros_Medicao_Ramal_Ramal_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Medicao_Ramal_Ramal.Click
        Try
            Dim ramal As New frmCadastroRamal()
            ramal.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The ImprimeFichaUCBT item opens frmRelatorioMedidoresLevantamento, a report form rather than
    ''' a Cadastro screen.
    ''' </summary>
    Private Sub mnuCadastros_Medicao_ImprimeFichaUCBT_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Medicao_ImprimeFichaUCBT.Click
        Try
            ' New without parentheses calls the same parameterless constructor as New
            ' frmRelatorioMedidoresLevantamento() would.
            Dim imprimeFichaUCBT As New frmRelatorioMedidoresLevantamento
            imprimeFichaUCBT.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The ConsultaAlteracoes item opens frmVisAuditoriaTabelas. Its name points to a viewing
    ''' screen, but only its own code decides whether anything can be edited.
    ''' </summary>
    Private Sub mnuCadastros_Medicao_ConsultaAlteracoes_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Medicao_ConsultaAlteracoes.Click
        Try
            Dim consultaAlteracoes As New frmVisAuditoriaTabelas()
            consultaAlteracoes.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The ExportaImprimeDadosMedicao item opens frmVisualizaDadosMedicao. Any export or printing
    ''' is started from inside that form, after this handler has returned.
    ''' </summary>
    Private Sub mnuCadastros_Medicao_ExportaImprimeDadosMedicao_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Medicao_ExportaImprimeDadosMedicao.Click
        Try
            Dim exportaImprimeDadosMedicao As New frmVisualizaDadosMedicao()
            exportaImprimeDadosMedicao.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Menu Comercial"

    ''' <summary>
    ''' First handler of the Comercial menu. Here the forms are created with New and no parentheses,
    ''' which calls the same parameterless constructors as in the region above.
    ''' </summary>
    Private Sub mnuCadastros_Comercial_Classificacao_Grupos_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Comercial_Classificacao_Grupos.Click
        Try
            Dim classificacaoGrupo As New frmCadastroClassificacaoGrupos
            classificacaoGrupo.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens frmCadastroClassificacaoTipos. It is independent of the groups screen opened just
    ''' above, since neither receives a reference to the other.
    ''' </summary>
    Private Sub mnuCadastros_Comercial_Classificacao_Tipos_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Comercial_Classificacao_Tipos.Click
        Try
            Dim classificacaoTipos As New frmCadastroClassificacaoTipos
            classificacaoTipos.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmCadastroSetoresGrupos as an owned, modeless window.
    ''' </summary>
    Private Sub mnuCadastros_Comercial_Setores_Grupos_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Comercial_Setores_Grupos.Click
        Try
            Dim setoresGrupos As New frmCadastroSetoresGrupos
            setoresGrupos.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The Setores_Setor item opens frmCadastroSetoresDet.
    ''' </summary>
    Private Sub mnuCadastros_Comercial_Setores_Setor_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Comercial_Setores_Setor.Click
        Try
            Dim setoresDet As New frmCadastroSetoresDet
            setoresDet.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmCadastroSetoresUsuarios. The local is capitalized as Setores, but Visual Basic
    ''' names are not case-sensitive, and the name exists only inside this handler.
    ''' </summary>
    Private Sub mnuCadastros_Comercial_Setores_Usuarios_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Comercial_Setores_Usuarios.Click
        Try
            Dim Setores As New frmCadastroSetoresUsuarios
            Setores.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmCadastroTipoBandeira from the Bandeiras submenu.
    ''' </summary>
    Private Sub mnuCadastros_Comercial_Bandeiras_TipoBandeira_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Comercial_Bandeiras_TipoBandeira.Click
        Try
            Dim TipoBandeira As New frmCadastroTipoBandeira
            TipoBandeira.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Last handler in this part of frmPrincipal. It opens frmCadastroBandeiras, and any exception
    ''' is shown with the same fixed error dialog as all the others.
    ''' </summary>
    Private Sub mnuCadastros_Comercial_Bandeiras_Bandeiras_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Comercial_Bandeiras_Bandeiras.Click
        Try
            Dim Bandeira As New frmCadastroBandeiras
            Bandeira.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region


End Class
